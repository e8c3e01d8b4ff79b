' Restores the module's calculation inputs from saved settings whenever a tab becomes active.
' LoadSettings looks at the first four characters of ActiveTab and hands off to a per-tab loader,
' or, for any other prefix, reads a shared set of values from the application's Settings key under
' HKEY_CURRENT_USER. Both routes feed the same module-level fields. MainSize works as the
' "settings found" flag: if it is still zero after loading, defaults are created and written back.
' The loaded strings are then converted into the index and label fields used elsewhere, and any
' exception is passed to ErrorCatch together with the active tab's name.
Partial Module Module1


    ''' <summary>
    ''' Requires ActiveTab and ListUnits to be set before the call, because both choose what gets
    ''' loaded and which labels are produced.
    ''' </summary>
    Public Sub LoadSettings()
        Try
            ' Resetting MainSize to zero first means that only a loader or a registry value that
            ' actually stores a non-zero size can prevent the default-settings step below.
            MainSize = 0
            ' Mid returns the whole string when ActiveTab is shorter than four characters, so a
            ' short or empty tab name matches no prefix and falls through to Case Else.
            Dim L4 As String = Mid(ActiveTab, 1, 4)
            Select Case L4
                Case "Ftbw"
                    LoadSettingsFtbw()
                Case "Ftsc"
                    LoadSettingsFtsc()
                Case "Ftsw"
                    LoadSettingsFtsw()
                Case "Fswa"
                    LoadSettingsFswa()
                Case "Flan"
                    LoadSettingsFlan()
                Case "Flaa"
                    LoadSettingsFlaa()
                Case "Flap"
                    LoadSettingsFlap()
                Case "Orif"
                    LoadSettingsOrif()
                Case "Flre"
                    LoadSettingsFlre()
                Case "Flco"
                    LoadSettingsFlco()
                Case "Fl6b"
                    LoadSettingsFl6b()
                Case "Flbx"
                    LoadSettingsFlbx()
                Case "Fldi"
                    LoadSettingsFldi()
                Case "Flhb"
                    LoadSettingsFlhb()
                Case "Flbs"
                    LoadSettingsFlbs()

                Case "Gflt"
                    LoadSettingsGflt()
                Case "Gspr"
                    LoadSettingsGspr()
                Case "Grtj"
                    LoadSettingsGrtj()

                Case "Vlfl"
                    LoadSettingsVlfl()
                Case "Vlbw"
                    LoadSettingsVlbw()
                Case "Vlsc"
                    LoadSettingsVlsc()
                Case "Vlsw"
                    LoadSettingsVlsw()

                Case "Wbol"
                    LoadSettingsWbol()
                Case "Nuts"
                    LoadSettingsNuts()
                Case "Blnu"
                    LoadSettingsBlnu()

                Case "Srra"
                    LoadSettingsSrra()
                Case "Srrb"
                    LoadSettingsSrrb()
                Case "Srrc"
                    LoadSettingsSrrc()
                Case "Srrd"
                    LoadSettingsSrrd()
                Case "Srre"
                    LoadSettingsSrre()

                Case "Fxly"
                    LoadSettingsFxly()

                Case "Span"
                    LoadSettingsSpan()

                Case "Gpas"
                    LoadSettingsGpas()


                ' GetValue returns the default "" when a value name is missing, and Val turns that
                ' into 0, so a first run with no stored MainSize leaves it at 0. Val also reads
                ' only the leading number, so "12.5mm" gives 12.5. The string fields are assigned
                ' without conversion.
                Case Else
                    MainSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "MainSize", ""))

                    ASMEClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "ASMEClass", "")
                    Face = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "Face", "")
                    Sch = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "Sch", "")

                    SmallSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "SmallSize", ""))
                    Rating = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "Rating", "")

                    APIRatingIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "APIRatingIndex", ""))

                    DinClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "DinClass", "")

                    Table = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "Table", "")
                    ValveClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "ValveClass", "")
                    PipeNominalBore = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "PipeNominalBore", "")
                    PipeNominalBore2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "PipeNominalBore2", "")

                    PipeReducedSize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "PipeReducedSize", "")
                    PipeWallThk = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "PipeWallThk", "")
                    ASMEClass2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "ASMEClass2", "")

                    ' These index settings are stored as text and converted with Val, so a missing
                    ' entry becomes index 0 rather than an error.
                    InsThkIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "InsThkIndex", ""))
                    InsThk2Index = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "InsThk2Index", ""))

                    Material = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "Material", "")
                    FullorEmpty = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "FullorEmpty", "")
                    AmbTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "AmbTemp", ""))
                    DesTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "DesTemp", ""))
                    Length = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "Length", ""))
                    DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "DesignPressure", ""))
                    CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "CorrosionAllowance", ""))
                    MillTolerance = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "MillTolerance", "")
                    Fluid = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "Fluid", "")
                    Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "Flowrate", ""))

                    ShapeIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "ShapeIndex", ""))
                    NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "NominalWeightIndex", ""))
            End Select

            ' Zero after loading means no usable saved size was found. AddDefaultSettings fills
            ' the fields and SaveSettings then persists them, so the next load on this tab or key
            ' finds non-zero values. Saving before adding the defaults would write the empty
            ' values instead.
            If MainSize = 0 Then
                AddDefaultSettings()
                SaveSettings()
            End If

            ' Only an exact "RF" gives 1. Any other value, including an empty string from a
            ' missing setting, gives 2, so FaceIndex is always set.
            If Face = "RF" Then
                FaceIndex = 1
            Else
                FaceIndex = 2
            End If

            ' Each class string must match exactly, including the "#". For example, "300#" sets 2
            ' and "2500#" sets 7. If nothing matches, ASMEClassIndex is not reset and keeps
            ' whatever value it had before this call.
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

            ' The schedule strings map to 1 through 18 in the order tested. For example, "STD"
            ' gives 8 and "40" gives 9, so "40" and "40s" (7) stay distinct. An unrecognised or
            ' empty Sch leaves ScheduleIndex unchanged.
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


            ' Exactly one of NPS and DN becomes non-empty. Only the exact text "Inches" selects
            ' the NPS label; every other ListUnits value, including an empty one, selects DN.
            If ListUnits = "Inches" Then
                NPS = "NPS"
                DN = ""
            Else
                NPS = ""
                DN = "DN"
            End If


        Catch
            ' Any exception, including one raised inside a per-tab loader, AddDefaultSettings or
            ' SaveSettings, jumps here and skips every index and label step after it. ActiveSub is
            ' set to the tab name first so that ErrorCatch receives that context.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
