Partial Module Module1


    ''' <summary>
    ''' Saves the current inputs to slot SettingsSrrb under HKEY_CURRENT_USER, so each Windows user
    ''' has separate slots and no administrator rights are needed. The four SaveSettings methods
    ''' differ only in the subkey name. They must write the same value names in step, or the slots
    ''' will hold different sets of fields.
    ''' </summary>
    Public Sub SaveSettingsSrrb()

        ' Any failing write is skipped and the next one still runs. This includes a String or
        ' Object field that is Nothing, which SetValue rejects. The method never reports an error,
        ' so the caller cannot tell a failed save. A slot can also end up with new values beside
        ' older ones left from an earlier save.
        On Error Resume Next

        ' SetValue creates the subkey if it does not exist yet, so the first save to a slot needs
        ' no setup. Value names match the field names. Renaming one here leaves any value saved
        ' earlier under the old name in place, and it is not overwritten.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "MainSize", MainSize)
        ' ASMEClass and the later ASMEClass2 are separate value names. Registry value names ignore
        ' case, so a new field saved as asmeclass would overwrite this value instead of adding a
        ' new one.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "Face", Face)
        ' Each SetValue call opens the slot's subkey by itself and closes it again, so the path is
        ' resolved once per value, 29 times per save, and no key stays open between calls.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "SmallSize", SmallSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "Rating", Rating)
        ' If APIRatingIndex is an Integer, SetValue stores it as a DWORD. A Short, Long, Double or
        ' Boolean field would instead be stored as its ToString text, so changing a field's type
        ' changes the kind of value that later saves write.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "DinClass", DinClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "Table", Table)
        ' A value written here replaces any earlier value with the same name in this slot,
        ' whatever kind that value had, because SetValue writes the new kind together with the
        ' data.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "ValveClass", ValveClass)

        ' Values are found again by name, not by position, so the order of writes has no effect on
        ' what can be read. Order only decides which values are already new if the run stops
        ' partway.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "PipeReducedSize", PipeReducedSize)
        ' The blank lines group these four pipe values only in the source. The registry keeps no
        ' grouping or order, so moving a call here changes nothing about what a slot holds after a
        ' full save.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "PipeWallThk", PipeWallThk)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "ASMEClass2", ASMEClass2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "InsThkIndex", InsThkIndex)
        ' If this write fails, for example because the field is Nothing, InsThk2Index keeps the
        ' value from the last successful save to this slot, or stays absent if there was none.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "InsThk2Index", InsThk2Index)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "Material", Material)
        ' If FullorEmpty is a Boolean, it is not stored as a DWORD: SetValue writes it as the text
        ' True or False.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "FullorEmpty", FullorEmpty)
        ' AmbTemp, DesTemp and Length are Single, so they are stored as culture-formatted text,
        ' not as numbers.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "AmbTemp", AmbTemp)
        ' Example: an AmbTemp of 1.5 is saved as the text 1.5 under a culture that uses a point
        ' but as 1,5 under one that uses a comma, so parsing it under another culture may give a
        ' different number or fail.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "Length", Length)
        ' The registry kind of DesignPressure, CorrosionAllowance and Flowrate depends on the
        ' runtime type they hold when this runs.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "DesignPressure", DesignPressure)
        ' Example: if CorrosionAllowance holds the Integer 3, the value is a DWORD 3; if it holds
        ' the Double 3.5, the value is the text 3.5. The same name can therefore change kind
        ' between saves.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "Flowrate", Flowrate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "ShapeIndex", ShapeIndex)
        ' NominalWeightIndex is the last of the 29 values. A field added to this list must be
        ' added to all four methods under the same name, or only some slots will hold it.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrb\", "NominalWeightIndex", NominalWeightIndex)

    End Sub
    ''' <summary>
    ''' Same value names and order as SaveSettingsSrrb, written to slot SettingsSrrc. Any change to
    ''' the list must be made in all four methods.
    ''' </summary>
    Public Sub SaveSettingsSrrc()

        ' The handler stays in force until End Sub, so every write to this slot is attempted even
        ' if all of them fail, and the method always returns normally.
        On Error Resume Next

        ' Only the final subkey name, SettingsSrrc, differs from the other methods. If the hive
        ' name at the start of the path were misspelled, SetValue would throw on every line; with
        ' the handler above, nothing would be saved and no error would surface.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "Face", Face)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "SmallSize", SmallSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "Rating", Rating)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "DinClass", DinClass)
        ' Each name here must match what SaveSettingsSrrb writes. A typo in this method alone
        ' would create a value under a new name that the other slots lack, and leave the expected
        ' name stale in this slot.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "Table", Table)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "ValveClass", ValveClass)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "PipeReducedSize", PipeReducedSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "PipeWallThk", PipeWallThk)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "ASMEClass2", ASMEClass2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "InsThk2Index", InsThk2Index)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "Material", Material)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "FullorEmpty", FullorEmpty)
        ' Saving with new inputs overwrites each of the 29 values in this slot, so each value
        ' reflects the last successful write to it, not necessarily the last call.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "Length", Length)
        ' An Object field holding a String array is stored as a multi-string value, and one
        ' holding a Byte array as binary data. The kind for DesignPressure can therefore vary more
        ' widely than for a typed field.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "DesignPressure", DesignPressure)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "Flowrate", Flowrate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "ShapeIndex", ShapeIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrc\", "NominalWeightIndex", NominalWeightIndex)

    End Sub
    ''' <summary>
    ''' Same value names and order as SaveSettingsSrrb, written to slot SettingsSrrd.
    ''' </summary>
    Public Sub SaveSettingsSrrd()

        ' Like the other three methods, this one sets up its own handler, so errors in one slot's
        ' save are dealt with inside that call alone.
        On Error Resume Next

        ' These writes go to the SettingsSrrd key. A save here leaves the other three slots
        ' untouched, so each slot holds whatever was last saved to it.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "Face", Face)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "SmallSize", SmallSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "Rating", Rating)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "DinClass", DinClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "Table", Table)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "ValveClass", ValveClass)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "PipeReducedSize", PipeReducedSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "PipeWallThk", PipeWallThk)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "ASMEClass2", ASMEClass2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "InsThk2Index", InsThk2Index)

        ' The blank lines group the calls differently from SaveSettingsSrrb, but the names and
        ' their order are the same, so all four slots hold the same 29 values.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "Material", Material)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "FullorEmpty", FullorEmpty)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "Length", Length)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "DesignPressure", DesignPressure)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "CorrosionAllowance", CorrosionAllowance)

        ' If one of these calls fails for this slot only, this slot keeps an older value or lacks
        ' it while the other slots hold fresh ones. Slots can drift apart even though the code
        ' writes the same list.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "Flowrate", Flowrate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "ShapeIndex", ShapeIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrrd\", "NominalWeightIndex", NominalWeightIndex)

    End Sub
    ''' <summary>
    ''' Same value names and order as SaveSettingsSrrb, written to slot SettingsSrre.
    ''' </summary>
    Public Sub SaveSettingsSrre()

        ' Failures are handled per value, not per slot: a failed MainSize write does not stop
        ' ASMEClass and the rest from being saved to SettingsSrre.
        On Error Resume Next

        ' The path differs from the others only in its final subkey name. Changing any earlier
        ' part of it would move this slot away from the others and leave values saved under the
        ' old path in place.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "Face", Face)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "SmallSize", SmallSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "Rating", Rating)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "DinClass", DinClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "Table", Table)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "ValveClass", ValveClass)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "PipeReducedSize", PipeReducedSize)
        ' PipeWallThk and the other pipe values take whatever registry kind their field types
        ' give, and that kind is the same in every slot because each method passes the same
        ' fields.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "PipeWallThk", PipeWallThk)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "ASMEClass2", ASMEClass2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "InsThk2Index", InsThk2Index)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "Material", Material)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "FullorEmpty", FullorEmpty)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "DesTemp", DesTemp)
        ' Length is stored as culture-formatted text like AmbTemp and DesTemp. If slots were saved
        ' under different cultures, the same number can appear as different text in different
        ' slots.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "Length", Length)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "DesignPressure", DesignPressure)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "CorrosionAllowance", CorrosionAllowance)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "Fluid", Fluid)
        ' Like DesignPressure and CorrosionAllowance, Flowrate may be a DWORD in one slot and text
        ' in another if the Object held different types when each slot was saved.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "Flowrate", Flowrate)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "ShapeIndex", ShapeIndex)
        ' This is the last of the 29 values written to SettingsSrre. The four lists match name for
        ' name and in order, and any change must keep them that way.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrre\", "NominalWeightIndex", NominalWeightIndex)

    End Sub

End Module
