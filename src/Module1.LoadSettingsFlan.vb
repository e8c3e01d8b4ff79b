' Loads the flange calculator's saved inputs from the current user's registry key SettingsFlan
' into shared module variables. It then corrects values that the active tab does not offer and
' saves them back through SaveSettings. If no main size is stored, it falls back to
' AddDefaultSettings and saves. It derives the face, class and schedule indexes and the size-label
' prefixes from those variables. Any exception is passed to ErrorCatch, with ActiveSub set to the
' tab that was loading.
Partial Module Module1

    Sub LoadSettingsFlan()
        Try
            ' Clearing MainSize first means that if the read below throws, MainSize is left at 0
            ' rather than holding a value from an earlier load.
            MainSize = 0
            ' Numeric settings go through Val, which parses the leading number (for example "12.5"
            ' gives 12.5) and gives 0 for a missing or non-numeric value, so an absent MainSize
            ' reads as 0.
            MainSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "MainSize", ""))
            ' Text settings are assigned as read, so a missing value leaves the variable as the
            ' empty default "".
            ASMEClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "ASMEClass", "")
            Face = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "Face", "")
            Sch = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "Sch", "")
            SmallSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "SmallSize", ""))
            Rating = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "Rating", "")
            APIRatingIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "APIRatingIndex", ""))
            DinClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "DinClass", "")
            Table = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "Table", "")
            ValveClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "ValveClass", "")
            PipeNominalBore = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "PipeNominalBore", "")
            PipeNominalBore2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "PipeNominalBore2", "")
            PipeReducedSize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "PipeReducedSize", "")
            PipeWallThk = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "PipeWallThk", "")
            ASMEClass2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "ASMEClass2", "")
            InsThkIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "InsThkIndex", ""))
            InsThk2Index = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "InsThk2Index", ""))
            Material = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "Material", "")
            FullorEmpty = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "FullorEmpty", "")
            AmbTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "AmbTemp", ""))
            DesTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "DesTemp", ""))
            Length = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "Length", ""))
            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "CorrosionAllowance", ""))
            MillTolerance = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "MillTolerance", "")
            Fluid = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "Fluid", "")
            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "Flowrate", ""))
            ShapeIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "ShapeIndex", ""))
            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "NominalWeightIndex", ""))

            ' The tab fixes below change only the variables listed in them and save straight away,
            ' so the registry agrees with what the tab will show.
            If ActiveTab = "Flan2" Then
                If ASMEClass = "2500#" Then
                    ASMEClass = "1500#"
                    SaveSettings()
                End If
            End If

            If ActiveTab = "Flan5" Then
                If ASMEClass = "400#" Then
                    ASMEClass = "600#"
                    SaveSettings()
                End If
                ' This runs after the 400# check, so 400# becomes 600# and is not tested again,
                ' while 900# and 2500# both end as 1500#.
                If ASMEClass = "900#" Or ASMEClass = "2500#" Then
                    ASMEClass = "1500#"
                    SaveSettings()
                End If
            End If

            If ActiveTab = "Flan6" Then
                ' Any schedule other than 5s, 10s or 40s becomes 40s here, including an empty or
                ' missing value.
                If Not Sch = "5s" And Not Sch = "10s" And Not Sch = "40s" Then
                    Sch = "40s"
                    SaveSettings()
                End If
            End If

            ' A MainSize of 0 is taken to mean that no settings were saved. The tab fixes above
            ' ran before this, so values set by AddDefaultSettings do not pass through them.
            If MainSize = 0 Then
                AddDefaultSettings()
                SaveSettings()
            End If

            ' Only the exact text "RF" gives 1, and every other value, empty included, gives 2.
            If Face = "RF" Then
                FaceIndex = 1
            Else
                FaceIndex = 2
            End If

            ' Each class string maps to its position from 1 to 7, for example "900#" gives 5. An
            ' unmatched string leaves ASMEClassIndex at whatever value it already held.
            If ASMEClass = "150#" Then ASMEClassIndex = 1
            If ASMEClass = "300#" Then ASMEClassIndex = 2
            If ASMEClass = "400#" Then ASMEClassIndex = 3
            If ASMEClass = "600#" Then ASMEClassIndex = 4
            If ASMEClass = "900#" Then ASMEClassIndex = 5
            If ASMEClass = "1500#" Then ASMEClassIndex = 6
            If ASMEClass = "2500#" Then ASMEClassIndex = 7

            ' Schedules map to 1 to 18 in the order listed, for example "STD" gives 8 and "XXS"
            ' gives 18. An unmatched value leaves ScheduleIndex unchanged.
            If Sch = "5s" Then ScheduleIndex = 1
            If Sch = "5" Then ScheduleIndex = 2
            If Sch = "10s" Then ScheduleIndex = 3
            If Sch = "10" Then ScheduleIndex = 4
            If Sch = "20" Then ScheduleIndex = 5
            If Sch = "30" Then ScheduleIndex = 6
            If Sch = "40s" Then ScheduleIndex = 7
            If Sch = "STD" Then ScheduleIndex = 8
            If Sch = "40" Then ScheduleIndex = 9
            If Sch = "60" Then ScheduleIndex = 10
            If Sch = "80s" Then ScheduleIndex = 11
            If Sch = "XS" Then ScheduleIndex = 12
            If Sch = "80" Then ScheduleIndex = 13
            If Sch = "100" Then ScheduleIndex = 14
            If Sch = "120" Then ScheduleIndex = 15
            If Sch = "140" Then ScheduleIndex = 16
            If Sch = "160" Then ScheduleIndex = 17
            If Sch = "XXS" Then ScheduleIndex = 18


            'checks Units
            If ListUnits = "Inches" Then
                ' With inches, sizes are labelled with the NPS prefix and the DN prefix is
                ' blanked. Any other unit setting does the reverse.
                NPS = "NPS"
                DN = ""
            Else
                NPS = ""
                DN = "DN"
            End If

        Catch
            ' A failure part-way through keeps every variable read before it and skips the
            ' defaults, the index mapping and the unit labels.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
