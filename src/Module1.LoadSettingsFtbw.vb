' Restores the last-used inputs for the active tab from per-user registry values under the
' SettingsFtbw key into module-level fields, then derives index fields from some of the string
' settings. Every value is read first. The schedule may then be normalised and saved for one tab,
' and defaults are added and saved when no main size was stored. Only after that are the Face,
' ASMEClass and Sch strings mapped to 1-based indexes, and the NPS/DN labels set from ListUnits.
' Any exception hands off to ErrorCatch, with ActiveSub set to the current tab.
Partial Module Module1

    Public Sub LoadSettingsFtbw()
        ' ---------------------------------------------------------------------------------------------------
        ' Purpose...: To load the last used input data
        ' ---------------------------------------------------------------------------------------------------
        Try

            ' Reset first so a value left from an earlier load cannot hide a missing one. If the
            ' value is absent, GetValue returns the "" default and Val("") gives 0, which the
            ' check below treats as no saved data.
            MainSize = 0 'This will check if Applicationdata was saved

            MainSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "MainSize", ""))
            ' Text settings are stored as read, while numeric ones are wrapped in Val, which
            ' parses only leading numeric text, e.g. Val("12.5") is 12.5 and Val("abc") is 0.
            ASMEClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "ASMEClass", "")
            Face = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "Face", "")
            Sch = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "Sch", "")
            SmallSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "SmallSize", ""))
            Rating = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "Rating", "")
            APIRatingIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "APIRatingIndex", ""))
            DinClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "DinClass", "")
            Table = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "Table", "")
            ValveClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "ValveClass", "")
            PipeNominalBore = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "PipeNominalBore", "")
            PipeNominalBore2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "PipeNominalBore2", "")
            PipeReducedSize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "PipeReducedSize", "")
            PipeWallThk = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "PipeWallThk", "")
            ASMEClass2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "ASMEClass2", "")
            InsThkIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "InsThkIndex", ""))
            InsThk2Index = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "InsThk2Index", ""))
            Material = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "Material", "")
            FullorEmpty = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "FullorEmpty", "")
            AmbTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "AmbTemp", ""))
            DesTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "DesTemp", ""))
            Length = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "Length", ""))
            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "CorrosionAllowance", ""))
            MillTolerance = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "MillTolerance", "")
            Fluid = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "Fluid", "")
            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "Flowrate", ""))
            ShapeIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "ShapeIndex", ""))
            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "NominalWeightIndex", ""))

            ' Only on tab Ftbw11, a schedule other than 5s, 10s or 40s is replaced by 10s and
            ' saved back, so later loads on this tab already hold an allowed value.
            If ActiveTab = "Ftbw11" Then
                If Not Sch = "5s" And Not Sch = "10s" And Not Sch = "40s" Then
                    Sch = "10s"
                    SaveSettings()
                End If
            End If
            ' Runs after the schedule check, so the index mapping below uses whatever values
            ' AddDefaultSettings assigned, and saving keeps them for the next load.
            If MainSize = 0 Then
                AddDefaultSettings()
                SaveSettings()
            End If
            ' Any face other than "RF", including an empty one, gives index 2.
            If Face = "RF" Then
                FaceIndex = 1
            Else
                FaceIndex = 2
            End If
            ' These are independent tests with no Else, so a class matching none of them, such as
            ' an empty string, leaves ASMEClassIndex at its previous value.
            If ASMEClass = "150#" Then ASMEClassIndex = 1
            If ASMEClass = "300#" Then ASMEClassIndex = 2
            If ASMEClass = "400#" Then ASMEClassIndex = 3
            If ASMEClass = "600#" Then ASMEClassIndex = 4
            If ASMEClass = "900#" Then ASMEClassIndex = 5
            If ASMEClass = "1500#" Then ASMEClassIndex = 6
            If ASMEClass = "2500#" Then ASMEClassIndex = 7
            ' Schedules map in a fixed order from 1 to 18, e.g. "STD" gives 8 and "XXS" gives 18.
            ' An unlisted value leaves ScheduleIndex unchanged.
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


            ' Exactly one of the two labels is filled and the other is empty. Any units value
            ' other than "Inches" selects DN.
            If ListUnits = "Inches" Then
                NPS = "NPS"
                DN = ""
            Else
                NPS = ""
                DN = "DN"
            End If

        Catch
            ' Fields read before the failing step keep their new values and later ones keep their
            ' old values, since nothing is rolled back before ErrorCatch runs.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
End Module
