' Loads the saved inputs for one calculation screen from a per-user registry key into module-level
' variables, then works out numeric indices and size-label prefixes from the loaded text. The two
' subs do the same steps and differ only in the subkey they read, SettingsNuts or SettingsBlnu.
' Control runs in a fixed order: read every value, fall back to AddDefaultSettings and
' SaveSettings when MainSize comes back as zero, map Face, ASMEClass and Sch to indices, then set
' NPS and DN from ListUnits. All results go into shared state that the rest of the program reads
' after the call, and any exception is passed to ErrorCatch.
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks

Partial Module Module1

#Region "Public Variables"
#End Region

#Region "Settings"
    ''' <summary>
    ''' Fills the shared input variables from the SettingsNuts subkey under HKEY_CURRENT_USER.
    ''' Callers should run it before reading those variables or the index fields it derives.
    ''' </summary>
    Public Sub LoadSettingsNuts()
        Try

            ' MainSize is cleared first so that a value left over from an earlier load or another
            ' screen cannot hide the "nothing saved" case tested below.
            MainSize = 0
            ' A missing value name returns the default "", and Val("") gives 0. Val reads only the
            ' leading number, so "6.5in" gives 6.5 and "abc" gives 0. Every field wrapped in Val
            ' follows this rule.
            MainSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "MainSize", ""))
            ' Text fields take the stored value unchanged. A missing value leaves an empty string,
            ' which the mapping steps below treat as "no match".
            ASMEClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "ASMEClass", "")
            Face = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "Face", "")
            Sch = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "Sch", "")
            SmallSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "SmallSize", ""))
            Rating = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "Rating", "")
            APIRatingIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "APIRatingIndex", ""))
            DinClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "DinClass", "")
            Table = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "Table", "")
            ValveClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "ValveClass", "")
            PipeNominalBore = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "PipeNominalBore", "")
            PipeNominalBore2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "PipeNominalBore2", "")
            PipeReducedSize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "PipeReducedSize", "")
            PipeWallThk = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "PipeWallThk", "")
            ASMEClass2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "ASMEClass2", "")
            InsThkIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "InsThkIndex", ""))
            InsThk2Index = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "InsThk2Index", ""))
            Material = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "Material", "")
            FullorEmpty = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "FullorEmpty", "")
            AmbTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "AmbTemp", ""))
            DesTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "DesTemp", ""))
            Length = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "Length", ""))
            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "CorrosionAllowance", ""))
            MillTolerance = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "MillTolerance", "")
            Fluid = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "Fluid", "")
            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "Flowrate", ""))
            ShapeIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "ShapeIndex", ""))
            ' This is the last value read. The order matters only when the Try block fails: values
            ' read before the failing call hold their new contents, and those after it keep their
            ' previous ones.
            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", "NominalWeightIndex", ""))

            ' If no settings have been previously saved to registry then add defaults.
            If MainSize = 0 Then
                ' MainSize is the only sentinel checked. A saved main size of 0, or one whose text
                ' does not start with a number, sends every field back to its defaults. This
                ' happens before the mappings below, so the indices are computed from whatever
                ' AddDefaultSettings assigned.
                AddDefaultSettings()
                ' Save default settings to registry for next use.
                SaveSettings()
            End If

            ' This is a two-way split: "RF" gives 1, and any other text, including an empty one,
            ' gives 2.
            If Face = "RF" Then
                FaceIndex = 1
            Else
                FaceIndex = 2
            End If

            ' The ASMEClass checks are separate Ifs, and at most one of them matches. A class not
            ' in this list, such as "", leaves ASMEClassIndex at whatever value it held before.
            ' The numbers follow the order written, so "900#" gives 5.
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

            ' The Sch text is mapped to 1 through 18 in the order the checks are written, so "STD"
            ' gives 8, "XS" gives 12 and "XXS" gives 18. An unlisted schedule leaves ScheduleIndex
            ' unchanged from its earlier value.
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


            ' Exactly one of NPS and DN is non-empty after this step. Only the exact text "Inches"
            ' picks the NPS label, and any other ListUnits value, including an empty one, picks
            ' DN.
            If ListUnits = "Inches" Then
                NPS = "NPS"
                DN = ""
            Else
                NPS = ""
                DN = "DN"
            End If



        Catch
            ' Any exception in the block skips every remaining step. ActiveTab is copied into
            ' ActiveSub before ErrorCatch runs, so that value is already set when the shared
            ' handler starts.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Does the same work as LoadSettingsNuts but reads the SettingsBlnu subkey. A change to the
    ''' read list or the mappings has to be made in both subs to keep them in step.
    ''' </summary>
    Public Sub LoadSettingsBlnu()
        Try

            ' MainSize is reset here for the same reason as in LoadSettingsNuts: so the zero test
            ' below reflects only what this subkey holds.
            MainSize = 0
            MainSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "MainSize", ""))
            ASMEClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "ASMEClass", "")
            Face = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "Face", "")
            Sch = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "Sch", "")
            SmallSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "SmallSize", ""))
            Rating = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "Rating", "")
            APIRatingIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "APIRatingIndex", ""))
            DinClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "DinClass", "")
            Table = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "Table", "")
            ValveClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "ValveClass", "")
            PipeNominalBore = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "PipeNominalBore", "")
            PipeNominalBore2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "PipeNominalBore2", "")
            PipeReducedSize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "PipeReducedSize", "")
            PipeWallThk = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "PipeWallThk", "")
            ASMEClass2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "ASMEClass2", "")
            InsThkIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "InsThkIndex", ""))
            InsThk2Index = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "InsThk2Index", ""))
            Material = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "Material", "")
            FullorEmpty = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "FullorEmpty", "")
            AmbTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "AmbTemp", ""))
            DesTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "DesTemp", ""))
            Length = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "Length", ""))
            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "CorrosionAllowance", ""))
            MillTolerance = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "MillTolerance", "")
            Fluid = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "Fluid", "")
            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "Flowrate", ""))
            ShapeIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "ShapeIndex", ""))
            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", "NominalWeightIndex", ""))

            ' If no settings have been previously saved to registry then add defaults.
            If MainSize = 0 Then
                ' If this subkey has no usable MainSize, defaults are applied and SaveSettings is
                ' called, in the same order as in LoadSettingsNuts.
                AddDefaultSettings()
                ' Save default settings to registry for next use.
                SaveSettings()
            End If

            ' Face maps the same way here: "RF" gives 1, and any other text gives 2.
            If Face = "RF" Then
                FaceIndex = 1
            Else
                FaceIndex = 2
            End If

            ' This uses the same class-to-index table as LoadSettingsNuts, "150#" to "2500#"
            ' giving 1 to 7. An unmatched class keeps the earlier index.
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

            ' The schedule numbering must stay identical to LoadSettingsNuts. For example, "40s"
            ' gives 7 and "40" gives 9 in both subs.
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


            ' The size-label choice depends only on ListUnits and not on anything read from this
            ' subkey.
            If ListUnits = "Inches" Then
                NPS = "NPS"
                DN = ""
            Else
                NPS = ""
                DN = "DN"
            End If



        Catch
            ' Errors are reported through the same handler as LoadSettingsNuts. Values read before
            ' the failure remain in the shared variables.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

#End Region

End Module
