' Restores two groups of calculation inputs, Srrc and Srrd, from matching subkeys under the
' current user's registry area into module-level variables that the rest of Module1 shares. Each
' loader reads every stored value and falls back to writing defaults when no main size was found.
' It then turns the Face, ASMEClass and Sch text into 1-based positions in FaceIndex,
' ASMEClassIndex and ScheduleIndex, and sets the NPS and DN size prefixes from ListUnits. Both
' loaders write the same shared variables, so whichever is called last decides what the rest of
' the program sees.
Partial Module Module1









    ' settings Srrc and Srrd
    Public Sub LoadSettingsSrrc()
        ' Loads the Srrc group. The step order matters: the defaults check needs MainSize read
        ' first, and the index mapping must run after any defaults are applied so it maps the
        ' values AddDefaultSettings leaves rather than what was read.
        Try

            'load stored values
            MainSize = 0

            ' MainSize doubles as the first-use marker. A missing value name returns the ""
            ' default, which Val turns into 0, and stored text with no leading number, such as
            ' "abc", also gives 0. Val stops at the first non-numeric character, so "12.5in" gives
            ' 12.5.
            MainSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "MainSize", ""))

            ' Text settings are kept as read, without conversion, and a missing value name leaves
            ' the "" default in the variable.
            ASMEClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "ASMEClass", "")
            Face = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "Face", "")
            Sch = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "Sch", "")
            SmallSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "SmallSize", ""))
            Rating = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "Rating", "")

            ' Index-type settings go through Val, so a missing entry becomes index 0 rather than
            ' raising an error.
            APIRatingIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "APIRatingIndex", ""))

            DinClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "DinClass", "")

            Table = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "Table", "")
            ValveClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "ValveClass", "")

            ' The pipe bore, reduced size and wall thickness entries are kept as text straight
            ' from the registry, not converted with Val.
            PipeNominalBore = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "PipeNominalBore", "")
            PipeNominalBore2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "PipeNominalBore2", "")
            PipeReducedSize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "PipeReducedSize", "")
            PipeWallThk = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "PipeWallThk", "")

            ASMEClass2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "ASMEClass2", "")
            InsThkIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "InsThkIndex", ""))
            InsThk2Index = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "InsThk2Index", ""))

            Material = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "Material", "")
            FullorEmpty = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "FullorEmpty", "")
            ' Temperatures, length, pressure and allowance are read with Val, which accepts only a
            ' period as decimal separator whatever the user's regional settings, so "1,5" gives 1.
            AmbTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "AmbTemp", ""))
            DesTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "DesTemp", ""))
            Length = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "Length", ""))
            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "CorrosionAllowance", ""))
            ' MillTolerance and Fluid are kept as text, unlike the Val-converted values around
            ' them.
            MillTolerance = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "MillTolerance", "")
            Fluid = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "Fluid", "")
            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "Flowrate", ""))

            ShapeIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "ShapeIndex", ""))
            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "NominalWeightIndex", ""))


            ' If first use then add default settings.
            If MainSize = 0 Then
                ' Defaults are applied only when MainSize came back as 0, so a stored main size of
                ' 0 is treated the same as a first run and replaced.
                AddDefaultSettings()
                ' Saving straight away stores the defaults, so the next load skips this branch as
                ' long as the defaults give MainSize a nonzero value.
                SaveSettings()
            End If

            'find the correct index for the inputfields.
            If Face = "RF" Then
                ' Only the exact text "RF" gives index 1, and every other value, including an
                ' empty string, gives 2.
                FaceIndex = 1
            Else
                FaceIndex = 2
            End If

            ' Each class test is a separate If rather than ElseIf, and because the seven texts
            ' differ, at most one matches. For example "600#" sets ASMEClassIndex to 4. A value
            ' matching none of them, such as "" or "600", leaves ASMEClassIndex at whatever it
            ' held before this call.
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

            ' Schedule texts map to 1 through 18 in the order listed, with the lettered labels
            ' placed by position: "STD" is 8 and plain "40" is 9, while "XS" is 12 and "80" is 13.
            ' As with the class, an unmatched Sch leaves ScheduleIndex unchanged from its earlier
            ' value.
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

            'Main

            If ListUnits = "Inches" Then
                'Main
                NPS = "NPS"
                ' Afterwards exactly one of NPS and DN is non-empty. Only the exact value "Inches"
                ' selects NPS, and any other ListUnits value, including empty, selects DN.
                DN = ""
            Else
                'Main
                NPS = ""
                DN = "DN"

            End If


        Catch
            ' Any exception in the loading steps lands here. Values assigned before the failure
            ' keep their new contents while later ones keep their old ones, and ActiveSub is set
            ' from ActiveTab before ErrorCatch runs.
            ActiveSub = ActiveTab
            ErrorCatch()

        End Try
    End Sub
    ''' <summary>
    ''' Runs the same steps as LoadSettingsSrrc but reads the SettingsSrrd subkey into the same
    ''' shared variables, so the two loaders must be kept in step when a stored setting is added or
    ''' renamed.
    ''' </summary>
    Public Sub LoadSettingsSrrd()
        Try

            'load stored values
            MainSize = 0

            ' As in the Srrc loader, a missing or non-numeric MainSize gives 0 and sends the load
            ' through the default-settings branch below.
            MainSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "MainSize", ""))

            ASMEClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "ASMEClass", "")
            Face = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "Face", "")
            Sch = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "Sch", "")
            SmallSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "SmallSize", ""))
            Rating = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "Rating", "")

            APIRatingIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "APIRatingIndex", ""))

            DinClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "DinClass", "")

            Table = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "Table", "")
            ValveClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "ValveClass", "")

            PipeNominalBore = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "PipeNominalBore", "")
            PipeNominalBore2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "PipeNominalBore2", "")
            PipeReducedSize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "PipeReducedSize", "")
            PipeWallThk = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "PipeWallThk", "")

            ASMEClass2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "ASMEClass2", "")
            ' Insulation thickness indices come through Val, so an absent entry becomes 0.
            InsThkIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "InsThkIndex", ""))
            InsThk2Index = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "InsThk2Index", ""))

            Material = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "Material", "")
            FullorEmpty = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "FullorEmpty", "")
            AmbTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "AmbTemp", ""))
            DesTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "DesTemp", ""))
            Length = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "Length", ""))
            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "CorrosionAllowance", ""))
            MillTolerance = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "MillTolerance", "")
            Fluid = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "Fluid", "")
            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "Flowrate", ""))

            ShapeIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "ShapeIndex", ""))
            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "NominalWeightIndex", ""))
            'Main
            ' If first use then add default settings.
            If MainSize = 0 Then
                ' Calls the same AddDefaultSettings and SaveSettings pair as the Srrc loader, and
                ' nothing here tells them which group is being loaded.
                AddDefaultSettings()
                SaveSettings()
            End If

            'find the correct index for the inputfields.
            If Face = "RF" Then
                FaceIndex = 1
            Else
                FaceIndex = 2
            End If

            ' The mapping matches the Srrc loader, with "150#" to "2500#" giving 1 to 7. An
            ' unknown class keeps the previous ASMEClassIndex, which may have been set by an
            ' earlier Srrc load.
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

            ' Schedule positions run 1 to 18 exactly as in the Srrc loader, so "XXS" is 18, and an
            ' unmatched value keeps the prior ScheduleIndex.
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

            'Main

            If ListUnits = "Inches" Then
                'Main
                NPS = "NPS"
                ' In inch units the DN prefix is cleared, so size labels carry only the NPS
                ' prefix.
                DN = ""
            Else
                'Main
                NPS = ""
                ' Any units other than "Inches" give the DN prefix and an empty NPS.
                DN = "DN"

            End If



        Catch
            ' On failure the remaining settings keep whatever an earlier load or calculation left
            ' in them, and ActiveSub records ActiveTab before ErrorCatch is called.
            ActiveSub = ActiveTab
            ErrorCatch()

        End Try
    End Sub

End Module
