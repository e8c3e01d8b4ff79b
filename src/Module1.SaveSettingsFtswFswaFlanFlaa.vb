' Saves the current values of 29 shared setting variables to the Windows registry under
' HKEY_CURRENT_USER. Each settings group has its own subkey: SettingsFtsw, SettingsFswa,
' SettingsFlan or SettingsFlaa. The four parameterless subs write the same value names in the same
' order and differ only in the subkey path, so every group is stored with the same layout. Each
' sub copies whatever the shared variables hold when it is called, so a caller must load that
' group's values into them first. Every sub swallows write errors and returns normally, and none
' of them reports which values were actually stored.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module Module1
	
    ''' <summary>
    ''' Writes the shared variables to the SettingsFtsw subkey. The name strings become the registry
    ''' value names, so code reading this subkey back must use the same spellings, including
    ''' "FullorEmpty" and "InsThk2Index", to find each value.
    ''' </summary>
    Sub SaveSettingsFtsw()
        ' With Resume Next, a SetValue call that throws is skipped and execution moves on to the
        ' next line. An example is a call that fails because the key cannot be opened for writing.
        ' One failure therefore leaves the subkey holding a mix of new values and whatever was
        ' stored before, and the caller is not told.
        On Error Resume Next
        ' My.Computer.Registry.SetValue creates the subkey if it does not exist yet, so the first
        ' save for a group needs no separate setup. The stored registry type follows each
        ' variable's runtime type. If MainSize holds the Integer 4, it is written as a DWORD 4,
        ' and a String is written as REG_SZ.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "Face", Face)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "SmallSize", SmallSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "Rating", Rating)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "DinClass", DinClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "Table", Table)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "ValveClass", ValveClass)

        ' The remaining 19 writes go to the same subkey as the 10 above. Together they make up the
        ' 29 value names that each sub in this module writes.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "PipeReducedSize", PipeReducedSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "PipeWallThk", PipeWallThk)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "ASMEClass2", ASMEClass2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "InsThk2Index", InsThk2Index)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "Material", Material)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "FullorEmpty", FullorEmpty)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "Length", Length)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "DesignPressure", DesignPressure)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "Flowrate", Flowrate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "ShapeIndex", ShapeIndex)
        ' This is the last write for the group. Because errors are skipped, the sub reaches End
        ' Sub and returns to its caller normally even if every write above failed.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "NominalWeightIndex", NominalWeightIndex)
    End Sub

    ''' <summary>
    ''' Makes the same 29 writes as SaveSettingsFtsw but sends them to the SettingsFswa subkey. Both
    ''' subs read the same shared variables, so calling this one while they still hold another
    ''' group's values stores that group's data under SettingsFswa.
    ''' </summary>
    Sub SaveSettingsFswa()
        ' The Resume Next mode set here is scoped to this sub. It ends when the sub returns and
        ' does not change how errors are handled in the caller.
        On Error Resume Next
        ' Registry value names are case-insensitive, so "MainSize" written here and a later read
        ' using "mainsize" address the same value. Apart from letter case, the spelling must match
        ' exactly.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "Face", Face)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "SmallSize", SmallSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "Rating", Rating)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "DinClass", DinClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "Table", Table)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "ValveClass", ValveClass)

        ' These writes mirror those in SaveSettingsFtsw one for one. A setting added to only one
        ' of the four subs makes that group's subkey hold a different set of values from the
        ' others.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "PipeReducedSize", PipeReducedSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "PipeWallThk", PipeWallThk)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "ASMEClass2", ASMEClass2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "InsThk2Index", InsThk2Index)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "Material", Material)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "FullorEmpty", FullorEmpty)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "Length", Length)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "DesignPressure", DesignPressure)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "Flowrate", Flowrate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "ShapeIndex", ShapeIndex)
        ' Each value is addressed by its name rather than its position, so the order of these
        ' writes does not constrain the order in which values are read back.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "NominalWeightIndex", NominalWeightIndex)
    End Sub

    ''' <summary>
    ''' Writes the same 29 shared variables to the SettingsFlan subkey. If a variable is Nothing
    ''' when this runs, SetValue throws. Under Resume Next that one value is skipped, and whatever
    ''' was saved for it earlier stays in place.
    ''' </summary>
    Sub SaveSettingsFlan()
        ' As in the other subs, execution resumes at the next statement after an error, so one bad
        ' value does not stop the rest of this group from being written.
        On Error Resume Next
        ' Each SetValue call resolves the full key path by itself, opening the subkey, writing one
        ' value and releasing it. This sub therefore opens SettingsFlan 29 times rather than
        ' holding a single key open.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "Face", Face)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "SmallSize", SmallSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "Rating", Rating)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "DinClass", DinClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "Table", Table)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "ValveClass", ValveClass)

        ' These 19 writes use the same value names as the matching blocks in SaveSettingsFtsw and
        ' SaveSettingsFswa. Only the SettingsFlan segment of the path differs.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "PipeReducedSize", PipeReducedSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "PipeWallThk", PipeWallThk)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "ASMEClass2", ASMEClass2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "InsThk2Index", InsThk2Index)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "Material", Material)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "FullorEmpty", FullorEmpty)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "Length", Length)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "DesignPressure", DesignPressure)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "Flowrate", Flowrate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "ShapeIndex", ShapeIndex)
        ' Each value can be read back as soon as its SetValue returns. After this line,
        ' SettingsFlan holds the latest value of every variable that could be written.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlan\", "NominalWeightIndex", NominalWeightIndex)
    End Sub

    ''' <summary>
    ''' Writes the same 29 shared variables to the SettingsFlaa subkey, the fourth group handled in
    ''' this module. The four subkeys are siblings under one parent key, so saving one group does
    ''' not overwrite another group's values.
    ''' </summary>
    Sub SaveSettingsFlaa()
        ' Errors are skipped here too. If the parent key cannot be written, SettingsFlaa is left
        ' unchanged or only partly written, and no message is shown.
        On Error Resume Next
        ' Values other than integers and strings are stored as text through ToString, which uses
        ' the current culture. If DesignPressure holds the Double 12.5, it is stored as "12.5", or
        ' as "12,5" where the decimal separator is a comma. Code reading it back must convert that
        ' string to a number.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "Face", Face)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "SmallSize", SmallSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "Rating", Rating)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "DinClass", DinClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "Table", Table)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "ValveClass", ValveClass)

        ' The remaining writes use the same names and order as in the three subs above, so the
        ' four subkeys can be compared value by value.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "PipeReducedSize", PipeReducedSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "PipeWallThk", PipeWallThk)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "ASMEClass2", ASMEClass2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "InsThk2Index", InsThk2Index)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "Material", Material)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "FullorEmpty", FullorEmpty)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "Length", Length)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "DesignPressure", DesignPressure)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "Flowrate", Flowrate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "ShapeIndex", ShapeIndex)
        ' This is the final write in the module. Once it returns, all four settings groups share
        ' one layout of 29 value names. Each group holds whatever the shared variables contained
        ' when its save sub last ran.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "NominalWeightIndex", NominalWeightIndex)
    End Sub


End Module
