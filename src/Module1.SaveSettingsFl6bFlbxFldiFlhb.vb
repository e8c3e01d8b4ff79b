Partial Module Module1



    ''' <summary>
    ''' Writes every shared field to the SettingsFl6b subkey of the current user's hive.
    ''' Registry.SetValue creates the subkey on first use, so no setup step is needed. The caller
    ''' must fill the module fields first, because whatever they hold at call time is what gets
    ''' stored, even if another screen set them last.
    ''' </summary>
    Public Sub SaveSettingsFl6b()
        ' On Error Resume Next makes every SetValue below independent of the others. If one write
        ' fails, for example because its field is still Nothing, which Registry.SetValue rejects,
        ' the value already stored under that name stays as it was. The remaining writes still
        ' run, and the caller is never told that anything failed.
        On Error Resume Next
        ' Each SetValue call opens the subkey, writes one value and closes the key again. The 29
        ' writes in this sub are therefore separate registry operations, and a reader that looks
        ' at the subkey while the sub runs can see some new values next to old ones.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "MainSize", MainSize)
        ' The value name string is the only link between a field and its stored value. Renaming it
        ' here stores the field under the new name and leaves the old name's value in place, so
        ' both names would then sit side by side in the subkey.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "Face", Face)
        ' Registry value names are compared without regard to case, so a later line writing "sch"
        ' would overwrite "Sch" rather than add a second value.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "Sch", Sch)
        ' If a field holds an empty String, it is still written as an empty REG_SZ value. Only a
        ' failing call, such as one passed Nothing, leaves the earlier value untouched.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "SmallSize", SmallSize)

        ' Rating and DinClass are saved as REG_SZ text, while APIRatingIndex is saved as
        ' REG_DWORD, because the stored kind comes from each field's declared type.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "Rating", Rating)
        ' A negative Integer such as -1 is still written as a DWORD, and its 32 bits read back as
        ' -1 through the same registry API.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "DinClass", DinClass)
        ' Types other than Int32, String, String() and Byte() are stored as REG_SZ through
        ' ToString. For example, a Long 5 or a Boolean True is stored as the text "5" or "True",
        ' not as a number.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "Table", Table)

        ' Because each write stands alone, moving or removing one line affects only that one value
        ' name and none of the others.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "ValveClass", ValveClass)

        ' A String() value would be stored as REG_MULTI_SZ and a Byte() value as REG_BINARY. The
        ' kind written always follows the runtime type of the value passed.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "PipeReducedSize", PipeReducedSize)
        ' Writing to a name that already exists replaces both its data and its kind. Nothing here
        ' compares the new value with the one already stored.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "PipeWallThk", PipeWallThk)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "ASMEClass2", ASMEClass2)

        ' If the subkey cannot be written at all, for example when access is denied, every call in
        ' this sub fails the same way and each failure is passed over.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "InsThk2Index", InsThk2Index)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "Material", Material)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "FullorEmpty", FullorEmpty)
        ' AmbTemp, DesTemp and Length are Singles, so they are saved as culture-formatted text,
        ' not as numbers.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "AmbTemp", AmbTemp)
        ' Example: a Single of 21.5 is written as "21.5" under a culture with a point decimal
        ' separator but as "21,5" under one that uses a comma. Text saved under one culture may
        ' not parse the same way under another.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "Length", Length)
        ' DesignPressure, CorrosionAllowance and Flowrate are Object fields, so the kind stored
        ' for each depends on what was last assigned to it.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "DesignPressure", DesignPressure)
        ' An Object holding the Integer 2 is written as DWORD 2, while the same field holding the
        ' String "2" is written as REG_SZ "2". Whichever kind is written last replaces the one
        ' stored before.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "Flowrate", Flowrate)

        ' ShapeIndex is an Integer and is saved as a DWORD. NominalWeightIndex is Object and may
        ' be saved as either a DWORD or text.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "ShapeIndex", ShapeIndex)
        ' The sub returns nothing and raises nothing, so after it ends the caller cannot tell
        ' which of the 29 values reached the registry without reading them back.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\", "NominalWeightIndex", NominalWeightIndex)
    End Sub
    ''' <summary>
    ''' This sub is the same as SaveSettingsFl6b except that it writes to the SettingsFlbx subkey.
    ''' The four save subs must list the same value names, so a new shared field needs a line in
    ''' each of them.
    ''' </summary>
    Public Sub SaveSettingsFlbx()
        ' The handler is set before any write so that it covers all of them. Without it, the first
        ' failing SetValue would raise to the caller and skip every write after it.
        On Error Resume Next
        ' This path differs from the SaveSettingsFl6b path only in its last part. Values saved
        ' here never overwrite those under SettingsFl6b, and each of the four subkeys can hold a
        ' different stored value for the same field.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "Face", Face)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "SmallSize", SmallSize)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "Rating", Rating)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "DinClass", DinClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "Table", Table)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "ValveClass", ValveClass)

        ' All four subs read the same module fields. Calling two of them in a row stores identical
        ' values in both subkeys unless the fields are changed in between.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "PipeReducedSize", PipeReducedSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "PipeWallThk", PipeWallThk)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "ASMEClass2", ASMEClass2)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "InsThk2Index", InsThk2Index)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "Material", Material)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "FullorEmpty", FullorEmpty)
        ' The Single text uses the culture that is current when this call runs, so changing the
        ' culture before saving changes the stored text.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "Length", Length)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "DesignPressure", DesignPressure)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "Fluid", Fluid)
        ' As in SaveSettingsFl6b, the kind stored for this Object field depends on its runtime
        ' value at this call. This subkey and SettingsFl6b can therefore hold the same name with
        ' different kinds.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "Flowrate", Flowrate)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "ShapeIndex", ShapeIndex)
        ' Like the other save subs, this one ends without reporting any errors, so a failed write
        ' here leaves no sign for the caller.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "NominalWeightIndex", NominalWeightIndex)
    End Sub

    ''' <summary>
    ''' This sub writes the same set of values to the SettingsFldi subkey. Keep its list in step
    ''' with the other three save subs.
    ''' </summary>
    Public Sub SaveSettingsFldi()
        ' The handler must be set inside this sub. An error in a sub without its own handler
        ' leaves that sub at once and skips every later write, even if a caller resumes after the
        ' call.
        On Error Resume Next
        ' Only the last part of this path, SettingsFldi, ties the write to this sub. A line copied
        ' from another save sub without changing that part would write into the other subkey
        ' instead.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "Face", Face)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "SmallSize", SmallSize)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "Rating", Rating)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "DinClass", DinClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "Table", Table)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "ValveClass", ValveClass)

        ' These four pipe values are written on every call, whether or not the caller changed them
        ' since the last save.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "PipeReducedSize", PipeReducedSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "PipeWallThk", PipeWallThk)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "ASMEClass2", ASMEClass2)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "InsThk2Index", InsThk2Index)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "Material", Material)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "FullorEmpty", FullorEmpty)
        ' A very small Single such as 0.00001 is turned into text in exponent form, "1E-05", and
        ' is stored in that form.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "Length", Length)
        ' An Object field holding a Double is written as REG_SZ text, not as a number, because
        ' only Int32 maps to a numeric registry kind here.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "DesignPressure", DesignPressure)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "Flowrate", Flowrate)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "ShapeIndex", ShapeIndex)
        ' This is the last of the 29 names in this sub, the same names in the same order as in the
        ' other three save subs.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFldi\", "NominalWeightIndex", NominalWeightIndex)
    End Sub

    ''' <summary>
    ''' This sub writes the same set of values to the SettingsFlhb subkey. Keep its list in step
    ''' with the other three save subs.
    ''' </summary>
    Public Sub SaveSettingsFlhb()
        ' With errors passed over, a sub that fails on every line still returns normally. A
        ' completed call therefore does not mean the subkey holds the current field values.
        On Error Resume Next
        ' The path parts before SettingsFlhb are the same in all four subs, so the four subkeys
        ' are siblings under one parent key.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "MainSize", MainSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "ASMEClass", ASMEClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "Face", Face)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "Sch", Sch)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "SmallSize", SmallSize)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "Rating", Rating)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "APIRatingIndex", APIRatingIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "DinClass", DinClass)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "Table", Table)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "ValveClass", ValveClass)

        ' PipeNominalBore and PipeNominalBore2 are separate value names, and both are written on
        ' every call whichever of them the caller filled.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "PipeNominalBore", PipeNominalBore)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "PipeNominalBore2", PipeNominalBore2)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "PipeReducedSize", PipeReducedSize)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "PipeWallThk", PipeWallThk)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "ASMEClass2", ASMEClass2)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "InsThkIndex", InsThkIndex)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "InsThk2Index", InsThk2Index)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "Material", Material)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "FullorEmpty", FullorEmpty)
        ' AmbTemp, DesTemp and Length are stored as culture-dependent text here just as in
        ' SaveSettingsFl6b.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "AmbTemp", AmbTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "DesTemp", DesTemp)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "Length", Length)
        ' The values stored for these Object fields under SettingsFlhb may have different kinds
        ' from those under the other subkeys if the fields held different runtime types when each
        ' sub ran.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "DesignPressure", DesignPressure)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "CorrosionAllowance", CorrosionAllowance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "MillTolerance", MillTolerance)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "Fluid", Fluid)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "Flowrate", Flowrate)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "ShapeIndex", ShapeIndex)
        ' After this final write the subkey holds whatever succeeded, plus earlier values for any
        ' names whose write failed.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlhb\", "NominalWeightIndex", NominalWeightIndex)
    End Sub

End Module
