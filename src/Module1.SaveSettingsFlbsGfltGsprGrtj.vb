' Saves one shared set of 29 module-level input values to the current user's registry, under four
' separate subkeys. Each of the four Subs writes the same value names, in the same order, from the
' same shared variables. They differ only in the final subkey segment: SettingsFlbs, SettingsGflt,
' SettingsGspr or SettingsGrtj. Whatever the variables hold at the moment of the call is what gets
' stored, so the caller must set them before calling. No call order between the Subs is required,
' and none of them reads anything back.
Partial Module Module1


    ''' <summary>
    ''' Writes the current shared values under the SettingsFlbs subkey. The Sub takes no arguments
    ''' and returns nothing. Because of On Error Resume Next, a write that raises an error is
    ''' skipped and the remaining writes still run. The caller gets no sign that anything failed and
    ''' cannot tell a full save from a partial one.
    ''' </summary>
    Public Sub SaveSettingsFlbs()
        '====================================================================   
        'save settings to system registry for use next time program opens
        On Error Resume Next
        ' Registry.SetValue opens the key by its full path, writes one value and closes the key
        ' again, so each of these 29 lines is an independent open-write-close. If the path under
        ' HKEY_CURRENT_USER does not exist yet, SetValue creates it, so a first run needs no setup
        ' step. The data goes to the per-user hive, so each Windows user keeps separate values.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "MainSize", MainSize)
        ' ASMEClass and ASMEClass2 are stored under different value names, so neither overwrites
        ' the other. A value name that repeated an earlier one would silently replace it within
        ' this subkey.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "Face", Face)
        ' The registry data kind is chosen from the runtime type of the variable. An Int32 becomes
        ' a DWORD, a String becomes a string value, and other types are stored as the text their
        ' ToString produces.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "SmallSize", SmallSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "Rating", Rating)
        ' Rating and APIRatingIndex are separate entries. Changing one of these value-name strings
        ' moves that setting to a new entry and leaves the old entry in place, untouched by later
        ' saves.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "DinClass", DinClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "Table", Table)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "ValveClass", ValveClass)
        ' PipeNominalBore, PipeNominalBore2 and PipeReducedSize are three distinct names in this
        ' subkey. Their order here has no effect on what is stored, because every write is
        ' independent of the others.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "PipeReducedSize", PipeReducedSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "PipeWallThk", PipeWallThk)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "ASMEClass2", ASMEClass2)
        ' The index-style values such as InsThkIndex and InsThk2Index are stored exactly as the
        ' variables hold them. Nothing here checks their range, so an out-of-range index is saved
        ' as-is.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "InsThk2Index", InsThk2Index)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "Material", Material)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "FullorEmpty", FullorEmpty)
        ' If a numeric variable is not an Int32, SetValue stores its ToString text. ToString
        ' follows the current culture, so a Double of 12.5 would be written as "12,5" under a
        ' culture that uses a comma as the decimal separator.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "Length", Length)
        ' DesignPressure, CorrosionAllowance and MillTolerance are written with no conversion or
        ' check. A zero or negative value is stored just like any other value.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "DesignPressure", DesignPressure)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "MillTolerance", MillTolerance)
        ' Fluid is stored as whatever the shared variable holds at call time. If it is still
        ' unset, the outcome depends on what SetValue does with that value, and any error from it
        ' is swallowed by On Error Resume Next.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "Flowrate", Flowrate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "ShapeIndex", ShapeIndex)
        ' This is the last of the 29 writes. There is no explicit flush or key handle to release
        ' afterwards, because SetValue manages the key for each call.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbs\", "NominalWeightIndex", NominalWeightIndex)
        '====================================================================  
    End Sub
    ''' <summary>
    ''' Writes the same 29 values as SaveSettingsFlbs, but under the SettingsGflt subkey. The values
    ''' come from the same shared variables. If this runs straight after SaveSettingsFlbs with no
    ''' change in between, both subkeys end up holding identical data.
    ''' </summary>
    Public Sub SaveSettingsGflt()
        '====================================================================   
        'save settings to system registry for use next time program opens
        On Error Resume Next
        ' Only the subkey segment of the path differs from the other Subs. Adding a new setting
        ' therefore means adding a matching SetValue line to all four Subs, or that subkey simply
        ' lacks the value.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "Face", Face)
        ' A failure on any single line, for example access to the key being refused, is skipped.
        ' If the cause persists, every later line fails the same way, and the Sub still returns
        ' normally.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "SmallSize", SmallSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "Rating", Rating)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "DinClass", DinClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "Table", Table)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "ValveClass", ValveClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "PipeReducedSize", PipeReducedSize)
        ' PipeWallThk is written with the same name in all four subkeys. Each subkey therefore
        ' keeps its own copy, taken from whatever the shared variable held when that Sub last ran.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "PipeWallThk", PipeWallThk)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "ASMEClass2", ASMEClass2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "InsThk2Index", InsThk2Index)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "Material", Material)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "FullorEmpty", FullorEmpty)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "Length", Length)
        ' Writing the same value again replaces the earlier data for that name in this subkey.
        ' Nothing is appended and no history is kept.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "DesignPressure", DesignPressure)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "Flowrate", Flowrate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "ShapeIndex", ShapeIndex)
        ' This final write completes the SettingsGflt set. If any earlier line raised an error,
        ' the subkey may now hold a mix of new values and older ones left from a previous save.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGflt\", "NominalWeightIndex", NominalWeightIndex)
        '====================================================================  
    End Sub
    ''' <summary>
    ''' Writes the same list under the SettingsGspr subkey. It shares both the value source and the
    ''' error suppression with the other three Subs.
    ''' </summary>
    Public Sub SaveSettingsGspr()
        '====================================================================   
        'save settings to system registry for use next time program opens
        On Error Resume Next
        ' The first write in this Sub creates the SettingsGspr subkey if it is missing. All later
        ' lines then find it already present.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "Face", Face)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "SmallSize", SmallSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "Rating", Rating)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "DinClass", DinClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "Table", Table)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "ValveClass", ValveClass)
        ' PipeNominalBore is saved from the shared variable. Another part of the program changing
        ' it between two Save calls makes the subkeys differ for this value.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "PipeReducedSize", PipeReducedSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "PipeWallThk", PipeWallThk)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "ASMEClass2", ASMEClass2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "InsThk2Index", InsThk2Index)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "Material", Material)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "FullorEmpty", FullorEmpty)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "Length", Length)
        ' DesignPressure is stored as-is, with no unit conversion. Anything reading it back gets
        ' exactly the data kind chosen from the variable's type at save time.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "DesignPressure", DesignPressure)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "Flowrate", Flowrate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "ShapeIndex", ShapeIndex)
        ' With this line all 29 names are present in SettingsGspr, unless an earlier write was
        ' skipped by the error handler.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGspr\", "NominalWeightIndex", NominalWeightIndex)
        '====================================================================  
    End Sub
    ''' <summary>
    ''' Writes the same list under the SettingsGrtj subkey. This is the fourth of four otherwise
    ''' identical Subs.
    ''' </summary>
    Public Sub SaveSettingsGrtj()
        '====================================================================   
        'save settings to system registry for use next time program opens
        On Error Resume Next
        ' MainSize comes first here as in the other Subs. The order does not matter for storage,
        ' but keeping the lists aligned makes it easy to confirm that all four Subs save the same
        ' names.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "Face", Face)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "SmallSize", SmallSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "Rating", Rating)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "DinClass", DinClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "Table", Table)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "ValveClass", ValveClass)
        ' The values from PipeNominalBore through ASMEClass2 repeat the same names used in the
        ' other subkeys. A typo in any one copy would create a differently named entry in only
        ' this subkey.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "PipeReducedSize", PipeReducedSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "PipeWallThk", PipeWallThk)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "ASMEClass2", ASMEClass2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "InsThk2Index", InsThk2Index)
        ' Material is written to the SettingsGrtj subkey from the shared variable. Its stored form
        ' depends on that variable's runtime type.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "Material", Material)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "FullorEmpty", FullorEmpty)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "DesTemp", DesTemp)
        ' Length here is the shared module variable named Length, not a property of a string or
        ' array. Its current value is what gets written.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "Length", Length)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "DesignPressure", DesignPressure)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "Flowrate", Flowrate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "ShapeIndex", ShapeIndex)
        ' This is the last value written for SettingsGrtj. Because On Error Resume Next stays in
        ' effect until the Sub ends, an error on this line is also skipped and the Sub exits
        ' normally.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsGrtj\", "NominalWeightIndex", NominalWeightIndex)
        '====================================================================  
    End Sub

End Module
