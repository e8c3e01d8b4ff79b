' Restores saved inputs from the SettingsGrtj registry key under HKEY_CURRENT_USER into
' module-level variables, passing numeric entries through Val and assigning the rest straight from
' GetValue. A MainSize of zero is treated as meaning no saved settings exist, and
' AddDefaultSettings and then SaveSettings run before anything is derived. The stored Face,
' ASMEClass and Sch text is then turned into 1-based FaceIndex, ASMEClassIndex and ScheduleIndex
' numbers, and ListUnits chooses between the NPS and DN size labels. Any exception stops the
' sequence and goes to ErrorCatch after ActiveTab is copied into ActiveSub.
Partial Module Module1

    Sub LoadSettingsGrtj()
        Try
            ' Reset first so that if the registry read below throws, MainSize is left at 0 rather
            ' than a value from an earlier load.
            MainSize = 0
            ' GetValue gives Nothing when the key is missing and the "" default when only the
            ' value is missing; Val turns both into 0 and reads only the leading number, so "6.5"
            ' gives 6.5 and "8 in" gives 8.
            MainSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "MainSize", ""))
            ' Text entries skip Val, so a missing value comes through as the empty-string default
            ' and a missing key as Nothing.
            ASMEClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "ASMEClass", "")
            Face = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "Face", "")
            Sch = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "Sch", "")
            SmallSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "SmallSize", ""))
            Rating = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "Rating", "")
            APIRatingIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "APIRatingIndex", ""))
            DinClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "DinClass", "")
            Table = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "Table", "")
            ValveClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "ValveClass", "")
            PipeNominalBore = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "PipeNominalBore", "")
            PipeNominalBore2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "PipeNominalBore2", "")
            PipeReducedSize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "PipeReducedSize", "")
            PipeWallThk = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "PipeWallThk", "")
            ASMEClass2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "ASMEClass2", "")
            InsThkIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "InsThkIndex", ""))
            InsThk2Index = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "InsThk2Index", ""))
            Material = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "Material", "")
            FullorEmpty = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "FullorEmpty", "")
            AmbTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "AmbTemp", ""))
            DesTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "DesTemp", ""))
            Length = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "Length", ""))
            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "CorrosionAllowance", ""))
            MillTolerance = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "MillTolerance", "")
            Fluid = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "Fluid", "")
            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "Flowrate", ""))
            ShapeIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "ShapeIndex", ""))
            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "NominalWeightIndex", ""))

            ' A zero MainSize can come from a missing entry, a non-numeric entry, or a stored 0.
            ' The index mappings below run after this step and use whatever Face, ASMEClass and
            ' Sch hold at that point.
            If MainSize = 0 Then
                AddDefaultSettings()
                SaveSettings()
            End If

            ' Only the exact text "RF" gives 1; every other value, including an empty or missing
            ' one, gives 2.
            If Face = "RF" Then
                FaceIndex = 1
            Else
                FaceIndex = 2
            End If

            ' Each check stands alone, so text that matches none of the seven classes, such as
            ' "150" without the #, leaves ASMEClassIndex at its previous value. Example: "600#"
            ' gives 4.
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
            ' Eighteen schedule strings map to 1 through 18 in the listed order, which interleaves
            ' the s-suffixed and named schedules with the numbered ones; for example, "STD" is 8
            ' and "40" is 9. An unlisted value leaves ScheduleIndex unchanged.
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

            ' Exactly one of the two labels is non-empty. "Inches" selects NPS, and any other
            ' ListUnits value, including an empty one, selects DN.
            If ListUnits = "Inches" Then
                NPS = "NPS"
                DN = ""
            Else
                NPS = ""
                DN = "DN"
            End If
        Catch
            ' An exception in any read or mapping skips every later step, so the remaining
            ' variables and both labels keep their earlier values. ActiveTab is copied into
            ' ActiveSub before ErrorCatch is called.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
