' Loads the saved inputs for the Vlfl calculations from the current user's registry key into
' module-level variables, then derives the index and label variables that other code reads. Text
' settings are copied as stored, and numeric ones go through Val. Some values are then adjusted,
' and settings are saved again when that happens. The Vlfl7/Vlfl8 class limit is applied first,
' then defaults are applied if nothing has been saved, then the class, schedule, face and unit
' values are mapped. Any exception stops the load and is passed to ErrorCatch.
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.Win32


Partial Module Module1



    Sub LoadSettingsVlfl()

        Try

            ' Resetting to 0 first means a failed read below leaves MainSize at 0 rather than at
            ' the previous load's value.
            MainSize = 0
            ' A missing value returns the "" default, and Val("") is 0. Val keeps only a leading
            ' number, so "12abc" gives 12. This 0 is what later sends the load into the defaults
            ' branch.
            MainSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "MainSize", ""))
            ASMEClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "ASMEClass", "")

            Face = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "Face", "") 'Reduced Crossovers
            Sch = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "Sch", "")
            SmallSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "SmallSize", "")) 'Reduced Crossovers
            Rating = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "Rating", "")
            APIRatingIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "APIRatingIndex", ""))  'Reduced Crossovers
            DinClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "DinClass", "") 'Reduced Crossovers
            Table = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "Table", "")
            ValveClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "ValveClass", "") 'Reduced Crossovers

            PipeNominalBore = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "PipeNominalBore", "")
            PipeNominalBore2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "PipeNominalBore2", "")
            PipeReducedSize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "PipeReducedSize", "")
            PipeWallThk = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "PipeWallThk", "")
            ASMEClass2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "ASMEClass2", "")
            InsThkIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "InsThkIndex", ""))
            InsThk2Index = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "InsThk2Index", ""))
            Material = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "Material", "")
            Actuator = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "Actuator", "")
            FullorEmpty = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "FullorEmpty", "")

            ' Numeric settings go through Val, so an absent or non-numeric entry becomes 0 instead
            ' of raising a conversion error.
            AmbTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "AmbTemp", ""))
            DesTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "DesTemp", ""))
            Length = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "Length", ""))
            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "CorrosionAllowance", ""))
            MillTolerance = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "MillTolerance", "")
            Fluid = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "Fluid", "")
            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "Flowrate", ""))

            ShapeIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "ShapeIndex", "")) 'Large pipe
            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsVlfl\", "NominalWeightIndex", ""))

            ' On these two tabs, a stored class above 600# is lowered to 600# and written back at
            ' once. The ASMEClassIndex mapping below then gives 4.
            If ActiveTab = "Vlfl7" Or ActiveTab = "Vlfl8" Then
                If ASMEClass = "900#" Or ASMEClass = "1500#" Or ASMEClass = "2500#" Then ASMEClass = "600#" : SaveSettings() 'Limited buttons
            End If

            ' A MainSize of 0 is treated as no saved settings. The mappings below run after this,
            ' so they read the variables as they stand once defaults are applied.
            If MainSize = 0 Then AddDefaultSettings() : SaveSettings()

            ' Any value other than "RF", including an empty one, gives 2.
            If Face = "RF" Then FaceIndex = 1 Else FaceIndex = 2 'No 3rd option. FF,RJ Table Reduced Crossovers

            ' Each class string maps to its position, from 150# → 1 up to 2500# → 7. A string not
            ' in the list, such as "800#", matches no line and leaves ASMEClassIndex at its
            ' previous value.
            If ASMEClass = "150#" Then ASMEClassIndex = 1
            If ASMEClass = "300#" Then ASMEClassIndex = 2
            If ASMEClass = "400#" Then ASMEClassIndex = 3
            If ASMEClass = "600#" Then ASMEClassIndex = 4
            If ASMEClass = "900#" Then ASMEClassIndex = 5
            If ASMEClass = "1500#" Then ASMEClassIndex = 6
            If ASMEClass = "2500#" Then ASMEClassIndex = 7

            ' Each schedule is matched by exact string, so "40s", "STD" and "40" map to 7, 8 and 9
            ' separately. A string not in the list leaves ScheduleIndex unchanged.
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


            ' Exactly one of the two size labels is filled. "Inches" gives NPS = "NPS" with an
            ' empty DN, and any other unit gives DN = "DN" with an empty NPS.
            If ListUnits = "Inches" Then
                NPS = "NPS"
                DN = ""
            Else
                NPS = ""
                DN = "DN"
            End If


        Catch
            ' The active tab is recorded before ErrorCatch runs. Variables assigned before the
            ' failing line keep their new values, and every later step keeps its old values.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

End Module
