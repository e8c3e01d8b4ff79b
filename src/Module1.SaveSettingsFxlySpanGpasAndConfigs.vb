' Stores the program's current selections and unit settings in the current user's registry, and
' reads the unit settings back into shared module-level globals. Three save routines write the
' same set of shared input values under three sibling subkeys. LoadConfigs turns the four stored
' unit choices into sign strings and conversion factors, and SaveConfigs writes those choices
' back. InitializeforDistribution deletes the whole registry tree, rebuilds a default state
' through the other save routines, and then ends the process. The active-tab routines record the
' current tab name in the registry or in a small text file.
Partial Module Module1

    ''' <summary>
    ''' Writes the shared input values under the SettingsFxly subkey. Registry.SetValue creates the
    ''' subkey if it does not exist, so this works on a fresh or just-wiped registry.
    ''' </summary>
    Public Sub SaveSettingsFxly()
        ' With Resume Next, a SetValue that throws is skipped and the next one still runs. A
        ' single unstorable value therefore drops only that entry, and the caller is never told.
        On Error Resume Next
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "Face", Face)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "SmallSize", SmallSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "Rating", Rating)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "DinClass", DinClass)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "Table", Table)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "ValveClass", ValveClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "PipeReducedSize", PipeReducedSize)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "PipeWallThk", PipeWallThk)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "ASMEClass2", ASMEClass2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "InsThk2Index", InsThk2Index)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "Material", Material)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "FullorEmpty", FullorEmpty)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "Length", Length)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "DesignPressure", DesignPressure)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "Flowrate", Flowrate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "ShapeIndex", ShapeIndex)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFxly\", "NominalWeightIndex", NominalWeightIndex)
    End Sub

    ''' <summary>
    ''' Writes the same 29 value names, in the same order as SaveSettingsFxly, under SettingsSpan
    ''' instead. Each of the three save routines keeps its own copy of whatever shared values were
    ''' current when it was called.
    ''' </summary>
    Public Sub SaveSettingsSpan()
        ' Failed writes are skipped one at a time here too, as in SaveSettingsFxly.
        On Error Resume Next
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "Face", Face)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "SmallSize", SmallSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "Rating", Rating)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "DinClass", DinClass)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "Table", Table)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "ValveClass", ValveClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "PipeReducedSize", PipeReducedSize)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "PipeWallThk", PipeWallThk)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "ASMEClass2", ASMEClass2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "InsThk2Index", InsThk2Index)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "Material", Material)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "FullorEmpty", FullorEmpty)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "Length", Length)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "DesignPressure", DesignPressure)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "Flowrate", Flowrate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "ShapeIndex", ShapeIndex)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSpan\", "NominalWeightIndex", NominalWeightIndex)
    End Sub

    ''' <summary>
    ''' Writes the same 29 names again, under the SettingsGpas subkey. Adding or renaming a stored
    ''' value means editing all three save routines to keep the subkeys aligned.
    ''' </summary>
    Public Sub SaveSettingsGpas()
        ' Failed writes are skipped one at a time, so a partial save is possible.
        On Error Resume Next
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "Face", Face)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "SmallSize", SmallSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "Rating", Rating)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "DinClass", DinClass)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "Table", Table)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "ValveClass", ValveClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "PipeReducedSize", PipeReducedSize)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "PipeWallThk", PipeWallThk)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "ASMEClass2", ASMEClass2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "InsThk2Index", InsThk2Index)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "Material", Material)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "FullorEmpty", FullorEmpty)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "Length", Length)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "DesignPressure", DesignPressure)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "Flowrate", Flowrate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "ShapeIndex", ShapeIndex)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGpas\", "NominalWeightIndex", NominalWeightIndex)
    End Sub

    ''' <summary>
    ''' The order matters: the registry tree is removed first, and every Save call after that
    ''' recreates its keys from nothing. There is no error handler, so an exception from any step
    ''' stops the reset before End is reached.
    ''' </summary>
    Public Sub InitializeforDistribution() 'All inclusive call to initialize flag variables
        KillBaks()
        ' DeleteSubKeyTree raises an exception when the named subkey does not exist, so this line
        ' expects the application key to be present.
        My.Computer.Registry.CurrentUser.DeleteSubKeyTree("Software\Belmenex\Cyvibex-Pro 14.1\")
        frmCyvibex.ToolStripButton15.Width = 40  'Get condensed buttons to restore
        SaveRevForPinging()
        ' SaveActiveTab also calls UploadUserFilePerl and SaveActiveSubSector. That
        ' SaveActiveSubSector call writes "Flan1" into the Tabs\Flan subkey.
        ActiveTab = "Flan1" : SaveActiveTab()
        ' SaveTablist writes all ten slots, so those that held the pages visited before the reset
        ' are emptied first.
        For Slot As Integer = 2 To 10 : TabListTab(Slot) = "" : Next
        ' The tab history is reduced to one entry, "Flan1", and the index is set to point at it.
        ' Both values are written back straight away.
        TabListQty = 1 : TabListTab(1) = "Flan1" : SaveTablist() : TablistIndex = 1 : SaveTabListIndex() 'Tab List
        ' These are the same defaults LoadConfigs uses when Units is empty, so a later start reads
        ' identical settings either way.
        Units = "Metric" : ListUnits = "Inches" : DegUnits = "Celsius" : Fractionize = "No" : SaveConfigs()
        ' Zero is stored for the window's top, left, width and height.
        frmCyvibexTop = 0 : frmCyvibexLeft = 0 : frmCyvibexWidth = 0 : frmCyvibexHeight = 0 : SaveSizeAndLocation()
        ' LoadConfigs rereads the values just written, which leaves the metric sign strings and
        ' factors in the globals. ActiveTab is saved a second time after the license and
        ' network-path values are reset.
        LoadConfigs() : SaveUnRegisteredLicense() : NetLicPath = "" : SaveNetlicPath() : ActiveTab = "Flan1" : SaveActiveTab()
        WhiteBlock()
        ' The End statement that follows terminates the process at once. Nothing in the caller
        ' runs after this routine returns.
        Clicker()
        End
    End Sub

    ''' <summary>
    ''' GetValue returns the "" default when the value is missing. It returns Nothing when the
    ''' Configs key itself is missing, and VB's string comparison treats Nothing as equal to "".
    ''' Either way, the defaults below apply.
    ''' </summary>
    Public Sub LoadConfigs()
        Try

            Units = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Configs", "Units", "")
            ListUnits = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Configs", "ListUnits", "")
            DegUnits = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Configs", "DegUnits", "")
            Fractionize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Configs", "Fractionize", "")
            ' Only Units is tested for emptiness. If Units is stored but DegUnits is missing,
            ' DegUnits stays "" and TempSign becomes "F". Likewise, a missing ListUnits gives
            ' ListUnitsSign "" and ListCol 2.
            If Units = "" Then Units = "Metric" : ListUnits = "Inches" : DegUnits = "Celsius" : Fractionize = "No" : SaveConfigs()

            ' Only the exact text "Imperial" takes this branch. Any other Units value, including
            ' unexpected text, gets the metric settings.
            If Units = "Imperial" Then
                ' Chr(34) is the double-quote character, shown after inch values. With Units
                ' "Imperial", every converter is 1, so converted values pass through unchanged.
                Inchsign = Chr(34) : DimFactor = 25.4 : InvDimFactor = 1 : WeightFactor = 2.2 : WeightSign = "lb"
                PressureSign = "psig" : PressureConverter = 1 : FlowRateSign = "gpm" : ViscositySign = "ft/sec" : FlowrateConverter = 1 : VelocityConverter = 1 : NominalWeightSign = "lb/ft"
            Else
                Inchsign = "" : DimFactor = 1 : WeightFactor = 1 : InvDimFactor = 25.4
                ' For metric, a value multiplied by a converter changes scale. For example, a
                ' pressure of 100 times PressureConverter gives 6.89475728.
                WeightSign = "kg" : PressureSign = "Barg" : PressureConverter = 0.0689475728 : FlowRateSign = "l/s"
                ' For metric, a flow of 10 times FlowrateConverter gives 0.630901964, and a
                ' velocity of 10 times VelocityConverter gives 3.048.
                ViscositySign = "mtrs/sec" : FlowrateConverter = 0.0630901964 : VelocityConverter = 0.3048 : NominalWeightSign = "kg/m"
            End If

            ' ListCol picks 1 for "Inches" and 2 for any other ListUnits value, including "".
            If ListUnits = "Inches" Then ListUnitsSign = Chr(34) : ListCol = 1 Else ListUnitsSign = "" : ListCol = 2
            If DegUnits = "Celsius" Then TempSign = "C" Else TempSign = "F"
        Catch
            ' ActiveSub is set before ErrorCatch is called so the handler can report which routine
            ' failed.
            ActiveSub = "LoadConfigs"
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the four values that LoadConfigs reads, using the same key and value names. A
    ''' non-empty Units is what lets LoadConfigs skip its defaults on the next load.
    ''' </summary>
    Public Sub SaveConfigs()
        Try
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Configs", "Units", Units)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Configs", "ListUnits", ListUnits)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Configs", "DegUnits", DegUnits)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Configs", "Fractionize", Fractionize)
        Catch
            ' The routine name is recorded before ErrorCatch, following the same pattern as
            ' LoadConfigs.
            ActiveSub = "SaveConfigs"
            ErrorCatch()
        End Try

    End Sub

    ''' <summary>
    ''' Order of steps: UploadUserFilePerl runs first, then the Tabs value is written, then the
    ''' per-prefix copy is written. If UploadUserFilePerl throws, neither registry value is written.
    ''' </summary>
    Public Sub SaveActiveTab()
        Try
            UploadUserFilePerl()
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Tabs", "ActiveTab", ActiveTab)
            SaveActiveSubSector()
        Catch
            ' Here ActiveSub receives the tab name rather than the routine name, so an error
            ' report shows which tab was being saved.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the active tab name as a single line to a text file instead of the registry.
    ''' </summary>
    Public Sub SaveDxfActiveTab()
        Try

            ' When LocalPathActive is true, the path is relative, so it resolves against the
            ' process's current working directory.
            If LocalPathActive Then
                AnyPath = "Database\Gensets\DxfActiveTab.set"
            Else
                ' Otherwise, the file lives in a folder named from AppName, a space and
                ' VersionNumber under the Program Files special directory.
                AnyPath = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.ProgramFiles & "\" & AppName & " " & VersionNumber, "DxfActiveTab.set")
            End If

            ' Passing False to OpenTextFileWriter overwrites the file, so it only ever holds the
            ' latest tab name.
            Dim objWriter As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(AnyPath, False)
            objWriter.WriteLine(ActiveTab)
            objWriter.Close()
        Catch
            ' ActiveSub again receives the tab name, matching SaveActiveTab.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Records the full tab name under a subkey named by its first four characters, so each group
    ''' of tabs remembers its own last page. For example, "Flan1" is stored as ActiveSubSector under
    ''' Tabs\Flan.
    ''' </summary>
    Public Sub SaveActiveSubSector()
        Try
            ' Mid returns what is available, so a tab name shorter than four characters is used
            ' whole. This line also overwrites the shared variable A.
            A = Mid(ActiveTab, 1, 4)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Tabs\" & A, "ActiveSubSector", ActiveTab)
        Catch
            ' ActiveSub receives the tab name, the same as in the other tab routines.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
End Module
