' Writes one shared set of module-level settings into the current user's registry, under four
' sibling subkeys of the application's key, with one subkey per routine. Each of the four routines
' makes the same 29 SetValue calls, using the same value names in the same order, and differs from
' the others only in the subkey it targets. What gets stored depends wholly on what the module
' fields hold when the routine runs, so callers must load the fields with the state they want kept
' before calling. Every routine suppresses errors line by line, so a failed write is skipped, the
' rest still run, and nothing is reported back.
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing.PrintDocument
Imports System.Windows.Forms
Imports System
Imports System.Drawing.Drawing2D

Partial Module Module1

    ''' <summary>
    ''' This field has no type, so it is Object. The kind of registry value it is saved as depends
    ''' on whatever was last assigned to it.
    ''' </summary>
    ''' <summary>
    ''' Both fields have no type, so they are Object. Until something is assigned they are Nothing,
    ''' and saving a Nothing value fails as described in the save routines.
    ''' </summary>
    ''' <summary>
    ''' In VB.NET the As clause applies to both names, so AmbTemp is a Single just like DesTemp.
    ''' </summary>


    Public Sub SaveSettingsFlap()
        ' On Error Resume Next sends each failing SetValue on to the next line, so one bad write
        ' costs only that entry. The routine still returns normally, so the caller cannot tell
        ' from the call whether all 29 entries were written.
        On Error Resume Next
        ' Registry.SetValue opens the SettingsFlap subkey, or creates it if absent, on each call.
        ' It picks the stored kind from the runtime type of the value: an Integer becomes a DWORD,
        ' a String becomes a string entry, and other types such as Single or Double are written as
        ' their text. Writing a name that already exists replaces both its value and its kind, so
        ' saving again overwrites rather than adds.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "Face", Face)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "SmallSize", SmallSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "Rating", Rating)
        ' Fields whose names end in Index are stored in whatever form their runtime type gives. If
        ' one holds an Integer it lands as a DWORD, so whatever later reads the entry gets a
        ' number back, not text.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "DinClass", DinClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "Table", Table)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "ValveClass", ValveClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "PipeReducedSize", PipeReducedSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "PipeWallThk", PipeWallThk)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "ASMEClass2", ASMEClass2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "InsThk2Index", InsThk2Index)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "Material", Material)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "FullorEmpty", FullorEmpty)
        ' If AmbTemp and DesTemp hold Single values, they fall outside the kinds SetValue stores
        ' directly and are written as the text from ToString, which follows the current culture.
        ' On a machine whose decimal separator is a comma, 21.5 is stored as "21,5", so parsing
        ' the saved text back needs that same culture.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "Length", Length)
        ' The same rule covers DesignPressure, CorrosionAllowance and MillTolerance. Only an
        ' Integer stays numeric in the registry, while a Double such as 0.125 is kept as the text
        ' its ToString produces.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "DesignPressure", DesignPressure)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "Flowrate", Flowrate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "ShapeIndex", ShapeIndex)
        ' NominalWeightIndex is the last write. Afterwards the subkey holds these 29 names plus
        ' any other names an earlier write put there, since nothing here deletes entries.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "NominalWeightIndex", NominalWeightIndex)
    End Sub

    ''' <summary>
    ''' Writes the same 29 names, from the same fields, as SaveSettingsFlap, but into the
    ''' SettingsOrif subkey. Because the fields are shared, calling this right after
    ''' SaveSettingsFlap with no field changes in between leaves both subkeys holding identical
    ''' values.
    ''' </summary>
    Public Sub SaveSettingsOrif()
        ' Error suppression is set per procedure, so this line is needed again here. The one in
        ' SaveSettingsFlap does not cover the calls below.
        On Error Resume Next
        ' SetValue creates SettingsOrif on first use. The key is opened afresh for each line
        ' below, so no handle is held between writes, and each write succeeds or fails on its own.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "Face", Face)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "SmallSize", SmallSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "Rating", Rating)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "DinClass", DinClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "Table", Table)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "ValveClass", ValveClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "PipeReducedSize", PipeReducedSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "PipeWallThk", PipeWallThk)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "ASMEClass2", ASMEClass2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "InsThk2Index", InsThk2Index)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "Material", Material)
        ' FullorEmpty is saved exactly as it stands. Its registry kind follows its runtime type in
        ' the same way as every other entry in this list.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "FullorEmpty", FullorEmpty)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "Length", Length)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "DesignPressure", DesignPressure)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "Flowrate", Flowrate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "ShapeIndex", ShapeIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsOrif\", "NominalWeightIndex", NominalWeightIndex)
    End Sub

    ''' <summary>
    ''' Writes the same list again, this time into SettingsFlre. Each routine spells out its full
    ''' key path on every line, so renaming the subkey or its parent means editing all 29 lines of
    ''' that routine. Changing a value name in one routine alone leaves that subkey out of step with
    ''' the other three.
    ''' </summary>
    Public Sub SaveSettingsFlre()
        ' Without this line, the first write to throw would end the routine. Every entry after
        ' that point would keep its older saved value.
        On Error Resume Next
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "Face", Face)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "SmallSize", SmallSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "Rating", Rating)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "DinClass", DinClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "Table", Table)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "ValveClass", ValveClass)
        ' PipeNominalBore, PipeNominalBore2, PipeReducedSize and PipeWallThk are written one after
        ' another. If one of them fails, the next is still attempted.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "PipeReducedSize", PipeReducedSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "PipeWallThk", PipeWallThk)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "ASMEClass2", ASMEClass2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "InsThk2Index", InsThk2Index)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "Material", Material)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "FullorEmpty", FullorEmpty)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "Length", Length)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "DesignPressure", DesignPressure)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "Flowrate", Flowrate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "ShapeIndex", ShapeIndex)
        ' A write that fails leaves any earlier entry of that name untouched. SettingsFlre can
        ' therefore end up mixing values from two different saves with no sign of which entry is
        ' stale.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlre\", "NominalWeightIndex", NominalWeightIndex)
    End Sub

    ''' <summary>
    ''' This is the last of the four routines, and it writes into SettingsFlco. None of the routines
    ''' calls another, so each must be called on its own to refresh its subkey. A subkey whose
    ''' routine has never run does not exist in the registry.
    ''' </summary>
    Public Sub SaveSettingsFlco()
        ' This line is needed once more, because error handling set in one procedure does not
        ' carry over into another.
        On Error Resume Next
        ' The first successful SetValue here creates SettingsFlco if it was missing. If every call
        ' in this routine fails, the subkey may never be created.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "Face", Face)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "SmallSize", SmallSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "Rating", Rating)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "DinClass", DinClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "Table", Table)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "ValveClass", ValveClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "PipeReducedSize", PipeReducedSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "PipeWallThk", PipeWallThk)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "ASMEClass2", ASMEClass2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "InsThk2Index", InsThk2Index)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "Material", Material)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "FullorEmpty", FullorEmpty)
        ' Like every value written here, AmbTemp takes its stored kind from its runtime type. If a
        ' field's type changes, the entry's kind in SettingsFlco changes with it on the next save.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "Length", Length)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "DesignPressure", DesignPressure)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "Flowrate", Flowrate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "ShapeIndex", ShapeIndex)
        ' After this write the routine exits. Any failures along the way are lost, so the only way
        ' to confirm what was saved is to read SettingsFlco back.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\", "NominalWeightIndex", NominalWeightIndex)
    End Sub

End Module
