' Loads saved inputs for two calculation modes from the current user's registry into module-level
' variables, then derives index values and size-label prefixes from them. LoadSettingsFlhb reads
' the SettingsFlhb key and LoadSettingsFlbs reads the SettingsFlbs key, but both fill the same
' shared variables, so the state reflects whichever routine ran last. Each routine reads every
' value first. When MainSize comes back as zero it falls back to AddDefaultSettings and
' SaveSettings. Only after that does it map Face, ASMEClass and Sch to FaceIndex, ASMEClassIndex
' and ScheduleIndex, and choose NPS or DN from ListUnits. Any exception goes to ErrorCatch with
' ActiveSub set to ActiveTab.
Partial Module Module1

    ''' <summary>
    ''' Restores the state saved under the SettingsFlhb key. Callers should run it before anything
    ''' that reads FaceIndex, ASMEClassIndex, ScheduleIndex, NPS or DN, because those are only set
    ''' near its end.
    ''' </summary>
    Public Sub LoadSettingsFlhb()
        Try
            'Load Settings
            MainSize = 0
            ' GetValue returns the "" default when a value name is missing, and Val turns that
            ' into 0. Val also keeps only a leading number, so "12.5mm" gives 12.5 and "abc" gives
            ' 0. A zero MainSize is what later triggers the default settings.
            MainSize = Val((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "MainSize", "")))
            ' Text settings are assigned straight from GetValue without Val, so a missing value
            ' name leaves them as "". The index mapping further down then finds no match for them.
            ASMEClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "ASMEClass", "")
            Face = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "Face", "")
            Sch = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "Sch", "")
            SmallSize = Val((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "SmallSize", "")))
            Rating = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "Rating", "")
            ' Values stored as indices go through Val like the sizes do, so a missing or
            ' non-numeric entry becomes 0 rather than raising an error.
            APIRatingIndex = Val((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "APIRatingIndex", "")))
            DinClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "DinClass", "")
            Table = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "Table", "")
            ValveClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "ValveClass", "")
            PipeNominalBore = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "PipeNominalBore", "")
            PipeNominalBore2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "PipeNominalBore2", "")
            PipeReducedSize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "PipeReducedSize", "")
            PipeWallThk = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "PipeWallThk", "")
            ASMEClass2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "ASMEClass2", "")
            InsThkIndex = Val((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "InsThkIndex", "")))
            InsThk2Index = Val((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "InsThk2Index", "")))
            Material = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "Material", "")
            FullorEmpty = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "FullorEmpty", "")
            AmbTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "AmbTemp", ""))
            'DesTemp
            DesTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "DesTemp", ""))
            Length = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "Length", ""))
            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "CorrosionAllowance", ""))
            ' MillTolerance is kept as text rather than passed through Val, unlike the other
            ' numeric design inputs around it.
            MillTolerance = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "MillTolerance", "")
            Fluid = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "Fluid", "")
            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "Flowrate", ""))
            ShapeIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "ShapeIndex", ""))
            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "NominalWeightIndex", ""))
            ' A zero MainSize is taken to mean nothing usable was saved, for example on first run.
            ' AddDefaultSettings then fills the variables and SaveSettings stores them. Because
            ' this runs before the mappings below, those mappings see the default values rather
            ' than the empty ones read above.
            If MainSize = 0 Then
                AddDefaultSettings()
                SaveSettings()
            End If
            ' Only the exact text "RF" gives index 1. Every other value, including an empty one,
            ' gives 2, so FaceIndex is always set.
            If Face = "RF" Then
                FaceIndex = 1
            Else
                FaceIndex = 2
            End If

            ' Each known class maps to its position in the list 150# to 2500#, so "600#" gives 4.
            ' A value outside the list, such as "150" without the #, matches nothing and leaves
            ' ASMEClassIndex at whatever it held before.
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
            ' Schedules are numbered 1 to 18 in the order they are tested, so "STD" gives 8 and
            ' the plain "40" gives 9. The tested strings are all different, so at most one branch
            ' fires. An unknown schedule leaves ScheduleIndex unchanged from before.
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

            ' Only the units choice decides which size prefix is filled: "Inches" gives the NPS
            ' label, and any other value, including an empty one, gives DN. The unused prefix is
            ' set to "" so the two can be joined without a test.
            If ListUnits = "Inches" Then
                NPS = "NPS"
                DN = ""
            Else
                NPS = ""
                DN = "DN"
            End If
        Catch
            ' Any exception ends the load at that point, so variables read earlier keep their new
            ' values and later ones keep their old values. ActiveSub is set to ActiveTab before
            ' ErrorCatch runs.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as LoadSettingsFlhb but reads the SettingsFlbs key. It overwrites the same
    ''' shared variables, so calling it after LoadSettingsFlhb replaces that state entirely.
    ''' </summary>
    Public Sub LoadSettingsFlbs()
        Try
            'Load Settings
            MainSize = 0
            ' As in the Flhb routine, a missing value name reads as "" and Val gives 0, which is
            ' what selects the defaults below.
            MainSize = Val((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "MainSize", "")))
            ASMEClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "ASMEClass", "")
            Face = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "Face", "")
            Sch = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "Sch", "")
            SmallSize = Val((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "SmallSize", "")))
            Rating = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "Rating", "")
            APIRatingIndex = Val((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "APIRatingIndex", "")))
            DinClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "DinClass", "")
            Table = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "Table", "")
            ValveClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "ValveClass", "")
            PipeNominalBore = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "PipeNominalBore", "")
            PipeNominalBore2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "PipeNominalBore2", "")
            PipeReducedSize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "PipeReducedSize", "")
            PipeWallThk = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "PipeWallThk", "")
            ASMEClass2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "ASMEClass2", "")
            InsThkIndex = Val((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "InsThkIndex", "")))
            InsThk2Index = Val((My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "InsThk2Index", "")))
            Material = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "Material", "")
            FullorEmpty = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "FullorEmpty", "")
            AmbTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "AmbTemp", ""))
            'DesTemp
            DesTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "DesTemp", ""))
            Length = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "Length", ""))
            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "CorrosionAllowance", ""))
            MillTolerance = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "MillTolerance", "")
            Fluid = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "Fluid", "")
            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "Flowrate", ""))
            ShapeIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "ShapeIndex", ""))
            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "NominalWeightIndex", ""))
            ' The zero-size fallback runs before the index mappings, so those mappings see the
            ' default values. The same AddDefaultSettings and SaveSettings calls are made here as
            ' in the Flhb routine.
            If MainSize = 0 Then
                AddDefaultSettings()
                SaveSettings()
            End If
            ' Any value other than "RF" gives FaceIndex 2.
            If Face = "RF" Then
                FaceIndex = 1
            Else
                FaceIndex = 2
            End If

            ' Unmatched class text leaves ASMEClassIndex at its previous value, which may have
            ' been set by the other loader.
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
            ' The same 1 to 18 numbering as the Flhb routine, for example "XS" gives 12. An
            ' unknown value keeps the previous ScheduleIndex.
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

            ' The prefix depends on ListUnits rather than on this key, so it comes out the same
            ' whichever loader runs.
            If ListUnits = "Inches" Then
                NPS = "NPS"
                DN = ""
            Else
                NPS = ""
                DN = "DN"
            End If
        Catch
            ' On failure the state may be partly loaded from SettingsFlbs and partly left from
            ' earlier, before ErrorCatch runs.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
