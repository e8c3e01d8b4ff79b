' Reads a saved set of piping inputs from the current user's registry into the module's shared
' fields, then turns the saved flange face, pressure class and schedule text into list positions.
' The two subs differ only in the subkey they read, SettingsGflt or SettingsGspr. Both write the
' same module fields, so whichever ran last decides the values the rest of the program sees. A
' zero main size counts as "nothing saved yet", and it triggers AddDefaultSettings and
' SaveSettings before the text-to-index mapping. Any exception is passed to ErrorCatch instead of
' being raised to the caller.
Option Strict Off
Option Explicit On

Partial Module Module1

    ''' <summary>
    ''' Loads the SettingsGflt subkey. Text values are stored as read, and numeric ones go through
    ''' Val. The derived FaceIndex, ASMEClassIndex and ScheduleIndex come from the text after any
    ''' defaults have been applied.
    ''' </summary>
    Sub LoadSettingsGflt()
        Try
            ' Zeroing first means that if the read below throws, MainSize is left at 0, not at a
            ' value from an earlier load.
            MainSize = 0
            ' When the value is absent, GetValue returns the empty-string default, and Val of an
            ' empty string is 0. Val also stops at the first character it cannot parse, so a
            ' stored "4 in" gives 4.
            MainSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "MainSize", ""))
            ' Under Option Strict Off, the Object returned by GetValue is converted implicitly to
            ' the field's type, so no explicit cast is needed on these text reads.
            ASMEClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "ASMEClass", "")
            Face = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "Face", "")
            Sch = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "Sch", "")
            ' Val never throws on text it cannot read; it yields 0 or the leading numeric part, so
            ' bad registry data becomes a zero value, not an error.
            SmallSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "SmallSize", ""))
            Rating = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "Rating", "")
            APIRatingIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "APIRatingIndex", ""))
            DinClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "DinClass", "")
            Table = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "Table", "")
            ValveClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "ValveClass", "")
            PipeNominalBore = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "PipeNominalBore", "")
            PipeNominalBore2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "PipeNominalBore2", "")
            PipeReducedSize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "PipeReducedSize", "")
            PipeWallThk = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "PipeWallThk", "")
            ASMEClass2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "ASMEClass2", "")
            InsThkIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "InsThkIndex", ""))
            InsThk2Index = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "InsThk2Index", ""))
            Material = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "Material", "")
            FullorEmpty = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "FullorEmpty", "")
            AmbTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "AmbTemp", ""))
            DesTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "DesTemp", ""))
            Length = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "Length", ""))
            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "CorrosionAllowance", ""))
            MillTolerance = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "MillTolerance", "")
            Fluid = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "Fluid", "")
            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "Flowrate", ""))
            ShapeIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "ShapeIndex", ""))
            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGflt" & "\", "NominalWeightIndex", ""))
            ' MainSize is the only value tested for "no saved settings". A stored main size of 0,
            ' or one that Val reads as 0, is treated the same as a missing key.
            If MainSize = 0 Then
                ' The index mapping below runs after these calls, so it sees any values they
                ' assign to Face, ASMEClass and Sch.
                AddDefaultSettings()
                SaveSettings()
            End If
            ' This is a two-way split: anything other than exactly "RF", including an empty value,
            ' gives index 2.
            If Face = "RF" Then
                FaceIndex = 1
            Else
                FaceIndex = 2
            End If
            ' These are independent Ifs, not an Else chain. A class that matches none of the seven
            ' strings leaves ASMEClassIndex holding whatever it had before this call. For example,
            ' "600#" gives 4.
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
            ' The schedule text maps to positions 1 to 18 in a fixed order. Suffixed and named
            ' schedules get their own positions, such as "40s" at 7, "STD" at 8 and "40" at 9. As
            ' with the class, unmatched text leaves ScheduleIndex unchanged.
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
            ' The match is on the whole string, so "40s" and "40" never both fire. Only one of the
            ' eighteen tests can set the index on a given call.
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
            ' Exactly one of NPS and DN ends up non-empty. Any ListUnits value other than
            ' "Inches", including an empty one, selects the DN label.
            If ListUnits = "Inches" Then
                NPS = "NPS"
                DN = ""
            Else
                NPS = ""
                DN = "DN"
            End If
        Catch
            ' ActiveSub takes ActiveTab's value before ErrorCatch runs. Because the Try covers the
            ' whole body, a failure skips every later read and mapping step, so those fields keep
            ' their earlier values.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' This is the same sequence as LoadSettingsGflt, read from the SettingsGspr subkey. It fills
    ''' the same shared fields and index variables, so calling it overwrites anything
    ''' LoadSettingsGflt loaded.
    ''' </summary>
    Sub LoadSettingsGspr()
        Try

            ' As above, the reset leaves MainSize at 0 if reading the SettingsGspr value throws,
            ' which the default check then cannot see because control jumps to the Catch.
            MainSize = 0
            MainSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "MainSize", ""))
            ASMEClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "ASMEClass", "")
            Face = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "Face", "")
            Sch = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "Sch", "")
            SmallSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "SmallSize", ""))
            Rating = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "Rating", "")
            APIRatingIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "APIRatingIndex", ""))
            DinClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "DinClass", "")
            Table = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "Table", "")
            ValveClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "ValveClass", "")
            PipeNominalBore = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "PipeNominalBore", "")
            PipeNominalBore2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "PipeNominalBore2", "")
            PipeReducedSize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "PipeReducedSize", "")
            PipeWallThk = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "PipeWallThk", "")
            ASMEClass2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "ASMEClass2", "")
            InsThkIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "InsThkIndex", ""))
            InsThk2Index = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "InsThk2Index", ""))
            Material = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "Material", "")
            FullorEmpty = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "FullorEmpty", "")
            AmbTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "AmbTemp", ""))
            DesTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "DesTemp", ""))
            Length = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "Length", ""))
            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "CorrosionAllowance", ""))
            MillTolerance = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "MillTolerance", "")
            Fluid = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "Fluid", "")
            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "Flowrate", ""))
            ShapeIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "ShapeIndex", ""))
            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\" & "SettingsGspr" & "\", "NominalWeightIndex", ""))
            ' A zero or missing SettingsGspr main size brings in the defaults and a save, using
            ' the same test and order as LoadSettingsGflt.
            If MainSize = 0 Then
                AddDefaultSettings()
                SaveSettings()
            End If
            ' Any face text other than "RF" gives 2, empty included.
            If Face = "RF" Then
                FaceIndex = 1
            Else
                FaceIndex = 2
            End If
            ' Unmatched class text leaves ASMEClassIndex from a previous load or call. For
            ' example, "1500#" gives 6.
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
            ' Same eighteen-entry schedule order as LoadSettingsGflt. For example, "XS" gives 12
            ' and "XXS" gives 18. Unmatched text leaves the index as it was.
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
            ' "STD" and "40" are separate positions, 8 and 9, even though they sit next to each
            ' other in the list.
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

            ' The size labels depend only on ListUnits, not on anything read from the SettingsGspr
            ' subkey, so they come out the same after either load.
            If ListUnits = "Inches" Then
                NPS = "NPS"
                DN = ""
            Else
                NPS = ""
                DN = "DN"
            End If

        Catch
            ' A registry or conversion failure ends the load at that point, and earlier fields
            ' keep whatever was already assigned in this call.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
