' Loads one stored set of piping-calculation inputs from the current user's registry into shared
' module variables, then turns some stored text codes into numeric selection indexes.
' LoadSettingsSpan and LoadSettingsGpas follow the same steps and fill the same variables,
' differing only in the registry subkey they read, so whichever runs last decides the current
' values. Each one reads every value, seeds and saves defaults when MainSize comes back as 0, and
' then maps Face, ASMEClass and Sch to FaceIndex, ASMEClassIndex and ScheduleIndex. Any exception
' is passed to ErrorCatch with ActiveSub set to ActiveTab, and the remaining steps are skipped.
Partial Module Module1


    ''' <summary>
    ''' Reads the SettingsSpan subkey; a value that is missing comes back as the "" default, so it
    ''' loads as an empty string or, through Val, as 0.
    ''' </summary>
    Public Sub LoadSettingsSpan()

        ' If any read or conversion throws, the assignments before it keep their new values and
        ' the ones after it keep whatever they held before, because the Catch ends the sub.
        Try
            ' Clearing MainSize first means a MainSize read that throws leaves 0 rather than a
            ' value from an earlier load, though the Catch then skips the default-settings step.
            MainSize = 0
            ' Val parses leading numeric text and returns 0 for an empty string, so "6" gives 6,
            ' "12.5 mm" gives 12.5, and a missing or non-numeric value gives 0, the value that
            ' triggers the defaults below.
            MainSize = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "MainSize", "")))
            ' Values read without Val are stored as returned, so text values such as ASMEClass,
            ' Face and Sch keep their exact stored spelling for the comparisons further down.
            ASMEClass = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "ASMEClass", ""))
            Face = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "Face", ""))
            Sch = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "Sch", ""))

            SmallSize = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "SmallSize", "")))
            Rating = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "Rating", ""))
            APIRatingIndex = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "APIRatingIndex", "")))
            DinClass = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "DinClass", ""))
            Table = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "Table", ""))
            ValveClass = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "ValveClass", ""))

            PipeNominalBore = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "PipeNominalBore", ""))
            PipeNominalBore2 = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "PipeNominalBore2", ""))

            PipeReducedSize = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "PipeReducedSize", ""))
            PipeWallThk = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "PipeWallThk", ""))
            ASMEClass2 = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "ASMEClass2", ""))
            InsThkIndex = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "InsThkIndex", "")))
            InsThk2Index = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "InsThk2Index", "")))
            Material = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "Material", ""))
            FullorEmpty = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "FullorEmpty", ""))
            ' Temperatures, length, pressure, corrosion allowance, flowrate and the index values
            ' pass through Val, so a blank or malformed entry silently becomes 0 instead of
            ' raising an error.
            AmbTemp = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "AmbTemp", "")))
            DesTemp = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "DesTemp", "")))
            Length = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "Length", "")))
            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "CorrosionAllowance", ""))
            MillTolerance = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "MillTolerance", ""))
            Fluid = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "Fluid", ""))
            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "Flowrate", ""))
            ShapeIndex = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "ShapeIndex", "")))
            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "NominalWeightIndex", ""))
            ' MainSize 0 is treated as the sign that no usable settings are stored, so
            ' AddDefaultSettings runs and SaveSettings writes the result back; the index mappings
            ' below read Face, ASMEClass and Sch after this call, so they translate whatever those
            ' variables hold once it returns.
            If MainSize = 0 Then
                AddDefaultSettings()
                SaveSettings()
            End If
            ' Only the exact text "RF" gives index 1; every other value, including an empty
            ' string, gives 2, so FaceIndex is always set.
            If Face = "RF" Then
                FaceIndex = 1
            Else
                FaceIndex = 2
            End If
            ' Each ASMEClass test is separate and the seven codes are distinct, so at most one
            ' matches, e.g. "600#" gives 4. A value outside the list, or an empty one, leaves
            ' ASMEClassIndex at its previous value rather than resetting it.
            If ASMEClass = "150#" Then
                ASMEClassIndex = 1
            End If
            If ASMEClass = "300#" Then
                ASMEClassIndex = 2
            End If
            If ASMEClass = "400#" Then
                ASMEClassIndex = 3
            End If
            If ASMEClass = "600#" Then
                ASMEClassIndex = 4
            End If
            If ASMEClass = "900#" Then
                ASMEClassIndex = 5
            End If
            If ASMEClass = "1500#" Then
                ASMEClassIndex = 6
            End If
            If ASMEClass = "2500#" Then
                ASMEClassIndex = 7
            End If
            ' Schedule codes map to indexes 1 to 18 in the listed order, with the "s" variants and
            ' the STD, XS and XXS names as separate entries, e.g. "40s" gives 7, "STD" gives 8 and
            ' "40" gives 9. As with ASMEClass, an unlisted code leaves ScheduleIndex unchanged.
            If Sch = "5s" Then
                ScheduleIndex = 1
            End If
            If Sch = "5" Then
                ScheduleIndex = 2
            End If
            If Sch = "10s" Then
                ScheduleIndex = 3
            End If
            If Sch = "10" Then
                ScheduleIndex = 4
            End If
            If Sch = "20" Then
                ScheduleIndex = 5
            End If
            If Sch = "30" Then
                ScheduleIndex = 6
            End If
            If Sch = "40s" Then
                ScheduleIndex = 7
            End If
            If Sch = "STD" Then
                ScheduleIndex = 8
            End If
            If Sch = "40" Then
                ScheduleIndex = 9
            End If
            If Sch = "60" Then
                ScheduleIndex = 10
            End If
            If Sch = "80s" Then
                ScheduleIndex = 11
            End If
            If Sch = "XS" Then
                ScheduleIndex = 12
            End If
            If Sch = "80" Then
                ScheduleIndex = 13
            End If
            If Sch = "100" Then
                ScheduleIndex = 14
            End If
            If Sch = "120" Then
                ScheduleIndex = 15
            End If
            If Sch = "140" Then
                ScheduleIndex = 16
            End If
            If Sch = "160" Then
                ScheduleIndex = 17
            End If
            If Sch = "XXS" Then
                ScheduleIndex = 18
            End If

            ' ListUnits chooses which size label is used: "Inches" sets NPS to "NPS" and clears
            ' DN, and any other value clears NPS and sets DN to "DN", so exactly one of the two
            ' labels is non-empty.
            If ListUnits = "Inches" Then
                NPS = "NPS"
                DN = ""
            Else
                NPS = ""
                DN = "DN"
            End If

        Catch
            ' ActiveSub is set before ErrorCatch runs; the exception itself is not kept, and the
            ' sub returns with the shared variables only partly updated.
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as LoadSettingsSpan, reading from the SettingsGpas subkey; a change to the
    ''' value list or the mappings needs to be made in both subs to keep the two loads consistent.
    ''' </summary>
    Public Sub LoadSettingsGpas()

        Try
            ' Resets MainSize so a value left over from an earlier SettingsSpan load cannot count
            ' as a valid Gpas setting if this read fails.
            MainSize = 0
            MainSize = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "MainSize", "")))
            ASMEClass = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "ASMEClass", ""))
            Face = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "Face", ""))
            Sch = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "Sch", ""))

            SmallSize = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "SmallSize", "")))
            Rating = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "Rating", ""))
            APIRatingIndex = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "APIRatingIndex", "")))
            DinClass = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "DinClass", ""))
            Table = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "Table", ""))
            ValveClass = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "ValveClass", ""))

            PipeNominalBore = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "PipeNominalBore", ""))
            PipeNominalBore2 = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "PipeNominalBore2", ""))

            PipeReducedSize = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "PipeReducedSize", ""))
            PipeWallThk = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "PipeWallThk", ""))
            ASMEClass2 = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "ASMEClass2", ""))
            InsThkIndex = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "InsThkIndex", "")))
            InsThk2Index = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "InsThk2Index", "")))
            Material = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "Material", ""))
            FullorEmpty = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "FullorEmpty", ""))
            AmbTemp = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "AmbTemp", "")))
            DesTemp = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "DesTemp", "")))
            Length = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "Length", "")))
            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "CorrosionAllowance", ""))
            MillTolerance = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "MillTolerance", ""))
            Fluid = (My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "Fluid", ""))
            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "Flowrate", ""))
            ShapeIndex = (Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "ShapeIndex", "")))
            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "NominalWeightIndex", ""))
            ' Defaults are decided by MainSize alone, so a stored Gpas set whose MainSize is 0 or
            ' unreadable goes through AddDefaultSettings and SaveSettings even when its other
            ' values are present.
            If MainSize = 0 Then
                AddDefaultSettings()
                SaveSettings()
            End If
            ' "RF" gives 1 and any other value gives 2, as in LoadSettingsSpan.
            If Face = "RF" Then
                FaceIndex = 1
            Else
                FaceIndex = 2
            End If
            ' The same seven class codes and indexes as in LoadSettingsSpan; an unmatched value
            ' keeps the index from the last load, which may be a Span value.
            If ASMEClass = "150#" Then
                ASMEClassIndex = 1
            End If
            If ASMEClass = "300#" Then
                ASMEClassIndex = 2
            End If
            If ASMEClass = "400#" Then
                ASMEClassIndex = 3
            End If
            If ASMEClass = "600#" Then
                ASMEClassIndex = 4
            End If
            If ASMEClass = "900#" Then
                ASMEClassIndex = 5
            End If
            If ASMEClass = "1500#" Then
                ASMEClassIndex = 6
            End If
            If ASMEClass = "2500#" Then
                ASMEClassIndex = 7
            End If
            ' The same eighteen schedule codes and order as in LoadSettingsSpan; an unmatched code
            ' leaves ScheduleIndex as it was.
            If Sch = "5s" Then
                ScheduleIndex = 1
            End If
            If Sch = "5" Then
                ScheduleIndex = 2
            End If
            If Sch = "10s" Then
                ScheduleIndex = 3
            End If
            If Sch = "10" Then
                ScheduleIndex = 4
            End If
            If Sch = "20" Then
                ScheduleIndex = 5
            End If
            If Sch = "30" Then
                ScheduleIndex = 6
            End If
            If Sch = "40s" Then
                ScheduleIndex = 7
            End If
            If Sch = "STD" Then
                ScheduleIndex = 8
            End If
            If Sch = "40" Then
                ScheduleIndex = 9
            End If
            If Sch = "60" Then
                ScheduleIndex = 10
            End If
            If Sch = "80s" Then
                ScheduleIndex = 11
            End If
            If Sch = "XS" Then
                ScheduleIndex = 12
            End If
            If Sch = "80" Then
                ScheduleIndex = 13
            End If
            If Sch = "100" Then
                ScheduleIndex = 14
            End If
            If Sch = "120" Then
                ScheduleIndex = 15
            End If
            If Sch = "140" Then
                ScheduleIndex = 16
            End If
            If Sch = "160" Then
                ScheduleIndex = 17
            End If
            If Sch = "XXS" Then
                ScheduleIndex = 18
            End If

            ' The label choice depends only on ListUnits, not on anything read from SettingsGpas,
            ' so both loads give the same NPS and DN for the same unit setting.
            If ListUnits = "Inches" Then
                NPS = "NPS"
                DN = ""
            Else
                NPS = ""
                DN = "DN"
            End If

        Catch
            ' Any failure in the Gpas load is reported the same way as in LoadSettingsSpan, and
            ' the remaining values and index mappings are skipped.
            ActiveSub = ActiveTab : ErrorCatch()
        End Try

    End Sub

End Module
