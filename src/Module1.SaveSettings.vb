Partial Module Module1

    ''' <summary>
    ''' Writes the current selections under the key of the active tab, chosen by the first four
    ''' characters of ActiveTab. Any ActiveTab whose prefix matches no case, including one shorter
    ''' than four characters, is saved under the general Settings key.
    ''' </summary>
    Public Sub SaveSettings()
        ' Errors are skipped line by line. A failed SetValue is passed over, the remaining values
        ' are still written, and the caller is never told. SetValue throws on a Nothing value, so
        ' a string field left as Nothing keeps whatever an earlier save stored.
        On Error Resume Next
        ' Only the prefix is compared. Tab names must differ within their first four characters,
        ' as "Srra" to "Srre" do, or two tabs would share one key.
        Select Case Mid(ActiveTab, 1, 4)
            ' Select Case tests the cases from the top and runs only the first match, so each call
            ' writes one key. For example, ActiveTab "FtbwMain" gives the prefix "Ftbw" and runs
            ' SaveSettingsFtbw. "Ftb" gives "Ftb", matches nothing and falls to Case Else. Unless
            ' Option Compare Text is in effect, the match is case-sensitive, so "ftbwMain" also
            ' lands in Case Else.
            Case "Ftbw"
                ' When this sub returns, the Select ends, so the general Settings key and every
                ' other tab's key keep whatever they held before.
                SaveSettingsFtbw()
            Case "Ftsc"
                SaveSettingsFtsc()
            Case "Ftsw"
                SaveSettingsFtsw()
            Case "Fswa"
                SaveSettingsFswa()
            Case "Flan"
                SaveSettingsFlan()
            Case "Flaa"
                SaveSettingsFlaa()
            Case "Flap"
                SaveSettingsFlap()
            Case "Orif"
                SaveSettingsOrif()
            Case "Flre"
                SaveSettingsFlre()
            Case "Flco"
                SaveSettingsFlco()
            Case "Fl6b"
                SaveSettingsFl6b()
            Case "Flbx"
                SaveSettingsFlbx()
            Case "Fldi"
                SaveSettingsFldi()
            Case "Flhb"
                SaveSettingsFlhb()
            Case "Flbs"
                SaveSettingsFlbs()
            Case "Gflt"
                SaveSettingsGflt()
            Case "Gspr"
                SaveSettingsGspr()
            Case "Grtj"
                SaveSettingsGrtj()
            Case "Vlfl"
                SaveSettingsVlfl()
            Case "Vlbw"
                SaveSettingsVlbw()
            Case "Vlsc"
                SaveSettingsVlsc()
            Case "Vlsw"
                SaveSettingsVlsw()
            Case "Wbol"
                SaveSettingsWbol()
            Case "Nuts"
                SaveSettingsNuts()
            Case "Blnu"
                SaveSettingsBlnu()
            ' The five Srr cases differ only in their fourth character, so all four characters are
            ' needed to tell them apart. Comparing only three would send all five to
            ' SaveSettingsSrra, the first of them to match.
            Case "Srra"
                SaveSettingsSrra()
            Case "Srrb"
                SaveSettingsSrrb()
            Case "Srrc"
                SaveSettingsSrrc()
            Case "Srrd"
                SaveSettingsSrrd()
            Case "Srre"
                SaveSettingsSrre()
            Case "Fxly"
                SaveSettingsFxly()
            Case "Span"
                SaveSettingsSpan()
            Case "Gpas"
                SaveSettingsGpas()
            ' Every prefix outside the 33 cases above lands here, including an empty ActiveTab,
            ' because Mid of an empty string returns an empty string. All such tabs share one key,
            ' so saving from one overwrites what another saved. A tab that needs its own key needs
            ' both a new Case with its four-character prefix and a sub of its own.
            Case Else
                ' Registry.SetValue creates the key when it is missing, so the first save needs no
                ' setup. The value names are the stored identifiers, so renaming one leaves
                ' earlier saves under the old name.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "MainSize", MainSize)
                ' HKEY_CURRENT_USER belongs to the signed-in Windows user, so each account that
                ' runs the program keeps its own copy of these values.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "ASMEClass", ASMEClass)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "Face", Face)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "Sch", Sch)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "SmallSize", SmallSize)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "Rating", Rating)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "APIRatingIndex", APIRatingIndex)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "DinClass", DinClass)
                ' An empty string is written as an empty string value and so replaces the old one.
                ' A field left as Nothing fails instead and leaves the old value in place.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "Table", Table)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "ValveClass", ValveClass)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "PipeNominalBore", PipeNominalBore)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "PipeNominalBore2", PipeNominalBore2)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "PipeReducedSize", PipeReducedSize)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "PipeWallThk", PipeWallThk)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "ASMEClass2", ASMEClass2)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "InsThkIndex", InsThkIndex)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "InsThk2Index", InsThk2Index)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "Material", Material)
                ' Writes go on past any failing line, so after a partial failure this key can hold
                ' a mix of values from this save and from earlier ones. Nothing here records which
                ' values were written.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "FullorEmpty", FullorEmpty)
                ' Only Int32 values are stored as DWORDs. Single fields such as AmbTemp, DesTemp
                ' and Length are stored as strings.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "AmbTemp", AmbTemp)
                ' The text comes from the value's ToString under the current culture, so 12.5 can
                ' be written as "12,5" where a comma is the decimal separator. Whatever parses
                ' these values back has to use a matching culture.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "DesTemp", DesTemp)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "Length", Length)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "DesignPressure", DesignPressure)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "CorrosionAllowance", CorrosionAllowance)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "MillTolerance", MillTolerance)
                ' Each SetValue opens or creates the key, writes one value and closes the key
                ' again. The writes are therefore independent, and one that fails does not stop
                ' the next from reaching the key.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "Fluid", Fluid)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "Flowrate", Flowrate)
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "ShapeIndex", ShapeIndex)
                ' This is the last of the 29 names. The two tab subs below write the same 29 names
                ' in the same order, so a name added only here is saved just for tabs that fall to
                ' this branch.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Settings\", "NominalWeightIndex", NominalWeightIndex)
        End Select
    End Sub
    ''' <summary>
    ''' Writes the same value names as the general branch, but under SettingsFtbw, so this tab's
    ''' selections do not overwrite those of other tabs. Keep this list in step with SaveSettings
    ''' when a field is added.
    ''' </summary>
    Public Sub SaveSettingsFtbw()
        ' Needed here even though SaveSettings has its own handler. Without it, the first failing
        ' write would return straight to SaveSettings and skip every later value in this sub.
        On Error Resume Next
        ' Only the key path differs from the general branch, by its Ftbw suffix, so the tab key
        ' and the general key each keep their own copy of every name. For example, MainSize saved
        ' here leaves MainSize under Settings unchanged.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "Face", Face)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "SmallSize", SmallSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "Rating", Rating)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "DinClass", DinClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "Table", Table)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "ValveClass", ValveClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "PipeReducedSize", PipeReducedSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "PipeWallThk", PipeWallThk)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "ASMEClass2", ASMEClass2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "InsThk2Index", InsThk2Index)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "Material", Material)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "FullorEmpty", FullorEmpty)
        ' From here on the Single fields follow. They are stored as text, as in the general
        ' branch, so the same culture rule for the decimal separator holds under this key.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "Length", Length)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "DesignPressure", DesignPressure)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "Flowrate", Flowrate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "ShapeIndex", ShapeIndex)
        ' Once this last write has been tried, control returns to SaveSettings, whose Select then
        ' ends.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtbw\", "NominalWeightIndex", NominalWeightIndex)
    End Sub
    ''' <summary>
    ''' Same list and error handling as SaveSettingsFtbw, written under SettingsFtsc.
    ''' </summary>
    Public Sub SaveSettingsFtsc()
        On Error Resume Next
        ' This sub is reached when ActiveTab starts with "Ftsc", for example "FtscEdit". Apart
        ' from the key path, each line matches its counterpart in SaveSettingsFtbw, so the names
        ' and their order have to be changed in both subs together.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "Face", Face)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "SmallSize", SmallSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "Rating", Rating)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "DinClass", DinClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "Table", Table)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "ValveClass", ValveClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "PipeReducedSize", PipeReducedSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "PipeWallThk", PipeWallThk)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "ASMEClass2", ASMEClass2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "InsThk2Index", InsThk2Index)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "Material", Material)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "FullorEmpty", FullorEmpty)
        ' As in the other two branches, the values from here to Length are Single fields, so the
        ' registry holds them as text and not as DWORDs.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "Length", Length)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "DesignPressure", DesignPressure)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "Flowrate", Flowrate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "ShapeIndex", ShapeIndex)
        ' Nothing follows this write, so any error it raises is dropped, and SaveSettings sees the
        ' sub return normally.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsc\", "NominalWeightIndex", NominalWeightIndex)
    End Sub

End Module
