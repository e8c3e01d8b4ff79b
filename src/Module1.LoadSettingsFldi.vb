' Restores the Fldi input state for the current tab from the per-user registry key into
' module-level fields, then normalises it. Each value is read with an empty-string default, so a
' missing entry becomes "" for text fields and 0 for numeric ones. DinClass and MainSize are then
' corrected for the active tab, with each correction written back through SaveSettings. A zero
' MainSize falls back to AddDefaultSettings. Finally, display strings are mapped to the list
' indexes and unit labels that the rest of the module reads.
Imports Microsoft.Win32
Imports System.Math

Partial Module Module1

    ''' <summary>
    ''' Any exception ends loading at that point, so fields assigned before the failure keep their
    ''' new values and later ones keep their old values.
    ''' </summary>
    Sub LoadSettingsFldi()
        Try
            ' MainSize is cleared first, so a failed read cannot leave a stale size behind.
            MainSize = 0
            ' Val parses only the leading numeric part of the text and returns 0 for "", so CInt
            ' never sees an empty string. CInt then rounds, so a stored "6.5" gives 6 (round to
            ' even).
            MainSize = CInt(Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "MainSize", "")))
            ' String settings go through CStr unchanged, and a missing value name yields the ""
            ' default.
            ASMEClass = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "ASMEClass", ""))
            Face = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "Face", ""))
            Sch = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "Sch", ""))
            SmallSize = CInt(Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "SmallSize", "")))
            Rating = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "Rating", ""))
            APIRatingIndex = CInt(Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "APIRatingIndex", "")))
            DinClass = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "DinClass", ""))
            Table = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "Table", ""))
            ValveClass = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "ValveClass", ""))
            PipeNominalBore = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "PipeNominalBore", ""))
            PipeNominalBore2 = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "PipeNominalBore2", ""))
            PipeReducedSize = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "PipeReducedSize", ""))
            PipeWallThk = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "PipeWallThk", ""))
            ASMEClass2 = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "ASMEClass2", ""))
            InsThkIndex = CInt(Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "InsThkIndex", "")))
            InsThk2Index = CInt(Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "InsThk2Index", "")))
            Material = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "Material", ""))
            FullorEmpty = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "FullorEmpty", ""))
            ' Temperatures and length are narrowed to Single after Val parses them as Double.
            AmbTemp = CSng(Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "AmbTemp", "")))
            DesTemp = CSng(Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "DesTemp", "")))
            Length = CSng(Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "Length", "")))
            ' These results are assigned without an explicit conversion, so the field's own
            ' declared type decides how Val's Double is stored.
            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "CorrosionAllowance", ""))
            MillTolerance = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "MillTolerance", ""))
            Fluid = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "Fluid", ""))
            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "Flowrate", ""))
            ShapeIndex = CInt(Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "ShapeIndex", "")))
            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "NominalWeightIndex", ""))

            ' On the Fldi4 and Fldi5 tabs, DIN class "2.5" is raised to "6" and persisted
            ' immediately.
            If (ActiveTab = "Fldi4" Or ActiveTab = "Fldi5") AndAlso DinClass = "2.5" Then
                DinClass = "6"
                SaveSettings()
            End If
            ' Classes 160 to 400 are kept only on the Fldi3 tab; every other tab demotes them to
            ' "100" and saves the change.
            If ActiveTab <> "Fldi3" AndAlso (DinClass = "160" Or DinClass = "250" Or DinClass = "320" Or DinClass = "400") Then
                DinClass = "100"
                SaveSettings()
            End If
            ' Because of the demotion above, this block can only run on the Fldi3 tab. Sizes 6 and
            ' 8 are stepped to 7 and 9. The test for 8 reads the updated value, but 6 becomes 7,
            ' not 8, so a size moves at most one step.
            If DinClass = "160" Or DinClass = "250" Or DinClass = "320" Or DinClass = "400" Then
                If MainSize = 6 Then
                    MainSize = 7
                End If
                If MainSize = 8 Then
                    MainSize = 9
                End If
                SaveSettings()
            End If

            ' A zero MainSize comes from a missing, empty or non-numeric stored value, so it
            ' triggers AddDefaultSettings, and the defaults are persisted. This check runs after
            ' the DIN corrections, so their SaveSettings calls may already have written the zero
            ' size.
            If MainSize = 0 Then
                AddDefaultSettings()
                SaveSettings()
            End If

            ' Any Face value other than "RF", including "", selects index 2.
            If Face = "RF" Then
                FaceIndex = 1
            Else
                FaceIndex = 2
            End If

            ' ASMEClass is matched against each literal in turn. A value that matches none leaves
            ' ASMEClassIndex at whatever it held before this call, rather than resetting it.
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

            ' The schedule indexes run 1 to 18 in the order of the checks. For example, "STD"
            ' gives 8 and "XXS" gives 18. An unmatched Sch keeps the previous ScheduleIndex.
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
            ' Exactly one of NPS and DN holds a label and the other is "". Any ListUnits value
            ' other than "Inches" selects the DN label.
            If ListUnits = "Inches" Then
                NPS = "NPS"
                DN = ""
            Else
                NPS = ""
                DN = "DN"
            End If
        Catch ex As Exception
            ' ActiveSub is set to the tab name before ErrorCatch runs, so the handler sees which
            ' tab's load failed.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
