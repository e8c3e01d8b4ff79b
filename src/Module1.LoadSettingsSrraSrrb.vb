' Loads the saved inputs of the Srra and Srrb pages from their own subkeys under the current
' user's registry key into the module's shared variables. It then turns the loaded text into the
' list positions the pages use. Each routine reads every value first, then runs a class correction
' for the sector's second page, then falls back to defaults when no main size was stored. Both of
' these changes are saved at once, before FaceIndex, ASMEClassIndex and ScheduleIndex are derived.
' The NPS/DN size labels follow ListUnits. Any exception goes to ErrorCatch with ActiveSub set to
' the current tab.
Partial Module Module1

    ''' <summary>
    ''' Fills the shared settings from the SettingsSrra subkey and leaves FaceIndex, ASMEClassIndex,
    ''' ScheduleIndex, NPS and DN consistent with them. The variables are shared, so whatever it
    ''' does not overwrite keeps the value left by the page loaded before.
    ''' </summary>
    Sub LoadSettingsSrra()
        Try

            ' The full key path is rebuilt from this constant on every read, so changing it moves
            ' all of this routine's reads at once but not those of LoadSettingsSrrb, which has its
            ' own copy.
            Const sKey As String = "Cyvibex-Pro 14.1"
            ' If GetValue raises before the next line completes, MainSize stays 0 rather than
            ' keeping the previous page's size.
            MainSize = 0
            ' A missing value name returns the "" default, which Val turns into 0. Val also reads
            ' only a leading number, so "12abc" gives 12 and "abc" gives 0.
            MainSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "MainSize", ""))
            ' Text settings are kept exactly as stored, for example "600#". The comparisons below
            ' are plain string equality, so spacing and case must match the lists exactly.
            ASMEClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "ASMEClass", "")
            Face = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "Face", "")
            Sch = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "Sch", "")
            SmallSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "SmallSize", ""))
            Rating = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "Rating", "")
            ' The index settings go through Val, so an absent or non-numeric entry becomes 0
            ' instead of raising.
            APIRatingIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "APIRatingIndex", ""))
            DinClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "DinClass", "")
            Table = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "Table", "")
            ValveClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "ValveClass", "")
            PipeNominalBore = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "PipeNominalBore", "")
            PipeNominalBore2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "PipeNominalBore2", "")
            PipeReducedSize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "PipeReducedSize", "")
            PipeWallThk = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "PipeWallThk", "")
            ASMEClass2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "ASMEClass2", "")
            InsThkIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "InsThkIndex", ""))
            InsThk2Index = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "InsThk2Index", ""))
            Material = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "Material", "")
            FullorEmpty = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "FullorEmpty", "")
            AmbTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "AmbTemp", ""))
            DesTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "DesTemp", ""))
            Length = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "Length", ""))
            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "CorrosionAllowance", ""))
            MillTolerance = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "MillTolerance", "")
            Fluid = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "Fluid", "")
            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "Flowrate", ""))
            ShapeIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "ShapeIndex", ""))
            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrra\", "NominalWeightIndex", ""))
            ' On page Srra2 a stored class of 600# is replaced by 300# and saved straight away, so
            ' the page never opens on 600#. Any other class, and every other page, is left
            ' unchanged.
            If ActiveTab = "Srra2" AndAlso ASMEClass = "600#" Then
                ASMEClass = "300#"
                SaveSettings()
            End If
            ' For a numeric variable, Nothing compares as 0, so this is true when MainSize was
            ' absent, empty, zero or non-numeric. The mapping below then works from the variables
            ' as they stand after the defaults are added and saved.
            If MainSize = Nothing Then
                AddDefaultSettings()
                SaveSettings()
            End If
            ' Only the exact text "RF" gives 1; any other value, including an empty or lower-case
            ' one, gives 2.
            If Face = "RF" Then
                FaceIndex = 1
            Else
                FaceIndex = 2
            End If
            ' These tests are independent and at most one can match. An unlisted or empty class
            ' leaves ASMEClassIndex at its previous value; for example, "900#" gives 5 and "750#"
            ' changes nothing.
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

            ' Positions follow the schedule list order from 1 to 18, with "40s", "STD" and "40" as
            ' three separate entries (7, 8 and 9). As with the class, an unmatched schedule keeps
            ' the old ScheduleIndex.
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
            ' Only "Inches" selects the NPS label; every other ListUnits value, empty included,
            ' selects DN.
            If ListUnits = "Inches" Then
                NPS = "NPS"
                DN = ""
            Else
                NPS = ""
                DN = "DN"
            End If
        Catch
            ' A failure part-way leaves the values read so far in place and skips the class
            ' correction, the defaults and all index mapping. ErrorCatch is told the page through
            ' ActiveSub.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Works the same way as LoadSettingsSrra but reads the SettingsSrrb subkey. Its second-page
    ''' correction lowers 300# to 150# on Srrb2.
    ''' </summary>
    Sub LoadSettingsSrrb()
        Try

            Const sKey As String = "Cyvibex-Pro 14.1"
            ' As above, a failed read leaves MainSize at 0 rather than the size of the page loaded
            ' before.
            MainSize = 0
            MainSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "MainSize", ""))
            ASMEClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "ASMEClass", "")
            Face = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "Face", "")
            Sch = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "Sch", "")
            SmallSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "SmallSize", ""))
            Rating = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "Rating", "")
            APIRatingIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "APIRatingIndex", ""))
            DinClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "DinClass", "")
            Table = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "Table", "")
            ValveClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "ValveClass", "")
            PipeNominalBore = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "PipeNominalBore", "")
            PipeNominalBore2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "PipeNominalBore2", "")
            PipeReducedSize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "PipeReducedSize", "")
            PipeWallThk = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "PipeWallThk", "")
            ASMEClass2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "ASMEClass2", "")
            InsThkIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "InsThkIndex", ""))
            InsThk2Index = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "InsThk2Index", ""))
            Material = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "Material", "")
            FullorEmpty = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "FullorEmpty", "")
            AmbTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "AmbTemp", ""))
            DesTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "DesTemp", ""))
            Length = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "Length", ""))
            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "CorrosionAllowance", ""))
            MillTolerance = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "MillTolerance", "")
            Fluid = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "Fluid", "")
            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "Flowrate", ""))
            ShapeIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "ShapeIndex", ""))
            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\" & sKey & "\SettingsSrrb\", "NominalWeightIndex", ""))
            ' On Srrb2 a stored 300# becomes 150# and is saved at once; 600# and higher classes
            ' pass through unchanged.
            If ActiveTab = "Srrb2" AndAlso ASMEClass = "300#" Then
                ASMEClass = "150#"
                SaveSettings()
            End If
            ' This runs after the class correction, so both saves can happen in one call when the
            ' page has no stored size.
            If MainSize = Nothing Then
                AddDefaultSettings()
                SaveSettings()
            End If
            If Face = "RF" Then
                FaceIndex = 1
            Else
                FaceIndex = 2
            End If
            ' The same class-to-position table as LoadSettingsSrra; the two must be changed
            ' together to stay in step.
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

            ' The same 18-entry schedule table as LoadSettingsSrra, with the same rule that an
            ' unmatched text keeps the old index.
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
            If ListUnits = "Inches" Then
                NPS = "NPS"
                DN = ""
            Else
                NPS = ""
                DN = "DN"
            End If
        Catch
            ' As in LoadSettingsSrra, any exception skips the index mapping and the unit labels.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
End Module
