Partial Module Module1

    ''' <summary>
    ''' Writes all 29 shared fields as named values under the SettingsWbol key of the current user.
    ''' The key is created if it does not exist, and each call overwrites the earlier value of the
    ''' same name.
    ''' </summary>
    Sub SaveSettingsWbol()

        ' A failing write, such as one blocked by permissions or given Nothing, is passed over and
        ' the next write still runs. The caller gets no sign that a value was not saved, so
        ' reaching End Sub does not mean every value was stored.
        On Error Resume Next

        ' Integer fields such as this one are written as DWORD values, so MainSize = 6 is stored
        ' as the number 6, not the text "6".
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
                   "MainSize", MainSize)

        ' ASMEClass and every later field are read at the moment of their own call, so the caller
        ' must finish setting all of them before calling. A change made afterward reaches the
        ' folder only on the next save.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
                  "ASMEClass", ASMEClass)

        ' The stored kind follows the runtime type of what is passed. An Integer becomes DWORD, a
        ' String becomes a string value, and any other type that is not an array is stored as the
        ' text its ToString gives.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
                 "Face", Face)

        ' If a value of this name already exists with a different kind, the write replaces both
        ' its data and its kind. After the field's runtime type changes, a reader that expects a
        ' DWORD may get a string.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
                 "Sch", Sch)

        ' An empty string is written as an empty string value and replaces the old data. Nothing
        ' instead makes the call fail, so the earlier stored value stays in place.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
                  "SmallSize", SmallSize)

        ' Registry value names are not case sensitive. Two calls whose names differ only in case,
        ' such as "Rating" and "rating", would write the same slot, and the later call would win.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
               "Rating", Rating)

        ' The full key path is spelled out again in each call. Moving the folder means changing
        ' every one of these literals, and a missed one sends that single value to a different
        ' key.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
              "APIRatingIndex", APIRatingIndex)

        ' Each SetValue call opens the key, writes one value and closes the key again. Nothing is
        ' batched, so values written before an interruption stay written next to older values that
        ' were not yet replaced.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
                "DinClass", DinClass)

        ' HKEY_CURRENT_USER belongs to the signed-in Windows account. Settings saved here are not
        ' seen when the program runs under another account.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
              "Table", Table)

        ' If ValveClass holds an array other than a byte or string array, no value kind fits it.
        ' The call throws, and the handler moves on with the value unsaved.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
             "ValveClass", ValveClass)

        ' Saved settings are found by these value names. Renaming one here means a reader using
        ' the old name no longer sees new values, and the old value stays in the folder.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
             "PipeNominalBore", PipeNominalBore)

        ' PipeNominalBore2 is a value name separate from PipeNominalBore. Dropping the digit would
        ' make both writes land in one slot, and the later write would replace the earlier one.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
            "PipeNominalBore2", PipeNominalBore2)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
            "PipeReducedSize", PipeReducedSize)

        ' If PipeWallThk holds a Double or Single, it is stored as ToString text in the current
        ' culture. For example, 2.5 can become "2.5" or "2,5", so a reader must parse it with that
        ' same culture.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
            "PipeWallThk", PipeWallThk)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
            "ASMEClass2", ASMEClass2)

        ' If InsThkIndex is a negative Integer, it is stored as the DWORD bit pattern. For
        ' example, -1 becomes 0xFFFFFFFF, and GetValue returns it as the Integer -1.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
          "InsThkIndex", InsThkIndex)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
        "InsThk2Index", InsThk2Index)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
         "Material", Material)

        ' If FullorEmpty is a Boolean, it is not an Integer, so it takes the text path. It is
        ' stored as "True" or "False", not as a DWORD 1 or 0.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
        "FullorEmpty", FullorEmpty)

        ' AmbTemp, DesTemp and Length are Single, so they are never Nothing. When they were never
        ' set, they are written as "0" rather than skipped.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
       "AmbTemp", AmbTemp)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
       "DesTemp", DesTemp)

        ' If Length is a Long, it is also stored as text, because only Integer gets the DWORD kind
        ' when no kind is given. For example, 5000000000 is written as the string "5000000000".
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
       "Length", Length)

        ' DesignPressure, CorrosionAllowance and Flowrate are Object. An unassigned one is Nothing
        ' and, like an unassigned string, is not written.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
        "DesignPressure", DesignPressure)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
               "CorrosionAllowance", CorrosionAllowance)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
      "MillTolerance", MillTolerance)

        ' A Fluid string is stored exactly as given, including any leading or trailing spaces. No
        ' trimming or checking happens before the write.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
      "Fluid", Fluid)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
     "Flowrate", Flowrate)

        ' If ShapeIndex holds a Short or Byte, it is not an Integer either. A value of 3 is then
        ' stored as the string "3" rather than as DWORD 3.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
      "ShapeIndex", ShapeIndex)

        ' The order of these writes carries no dependency, because no write reads another's
        ' result. A failure partway through still lets the later values be written.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsWbol\", _
        "NominalWeightIndex", NominalWeightIndex)

    End Sub

    ''' <summary>
    ''' Writes the same 29 values as SaveSettingsWbol, under SettingsNuts instead. The four routines
    ''' differ only in the folder name, so a new shared field reaches a folder only if that folder's
    ''' routine gets its own write call.
    ''' </summary>
    Sub SaveSettingsNuts()


        ' The handler applies only inside the routine that declares it, so each of the four
        ' routines switches it on for itself. A routine without this line would stop at its first
        ' failing write and pass the error to its caller.
        On Error Resume Next


        ' Values in SettingsNuts are separate from those in the other three folders. MainSize here
        ' and MainSize under SettingsWbol are two independent values, and saving one folder leaves
        ' the others as they were.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
                   "MainSize", MainSize)

        ' The value names here match those in SaveSettingsWbol letter for letter. As a result, one
        ' list of names serves to read back any of the four folders.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
                  "ASMEClass", ASMEClass)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
                 "Face", Face)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
                 "Sch", Sch)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
                  "SmallSize", SmallSize)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
               "Rating", Rating)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
              "APIRatingIndex", APIRatingIndex)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
                "DinClass", DinClass)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
              "Table", Table)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
             "ValveClass", ValveClass)

        ' If PipeNominalBore is Nothing, the SettingsNuts copy keeps its last saved value while
        ' other folders may have been updated. The folders can therefore hold values taken from
        ' different saves.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
             "PipeNominalBore", PipeNominalBore)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
            "PipeNominalBore2", PipeNominalBore2)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
            "PipeReducedSize", PipeReducedSize)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
            "PipeWallThk", PipeWallThk)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
            "ASMEClass2", ASMEClass2)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
          "InsThkIndex", InsThkIndex)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
        "InsThk2Index", InsThk2Index)

        ' Backslashes inside a stored string such as Material are plain data. Only the first
        ' argument is treated as a key path.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
         "Material", Material)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
        "FullorEmpty", FullorEmpty)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
       "AmbTemp", AmbTemp)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
       "DesTemp", DesTemp)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
       "Length", Length)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
        "DesignPressure", DesignPressure)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
               "CorrosionAllowance", CorrosionAllowance)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
      "MillTolerance", MillTolerance)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
      "Fluid", Fluid)

        ' If Flowrate holds a string that looks like a number, it is still stored as a string
        ' value. The kind depends on the runtime type, not on what the text contains.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
     "Flowrate", Flowrate)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
      "ShapeIndex", ShapeIndex)

        ' Anything that reads these values back must name SettingsNuts. A read from SettingsWbol
        ' finds nothing that this routine wrote.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsNuts\", _
        "NominalWeightIndex", NominalWeightIndex)

    End Sub

    ''' <summary>
    ''' Writes the same 29 values under SettingsBlnu. Failures are skipped silently, as in the other
    ''' routines.
    ''' </summary>
    Sub SaveSettingsBlnu()


        ' With this handler, a missing permission on SettingsBlnu makes all 29 writes fail one by
        ' one in silence. Execution does not stop at the first failure.
        On Error Resume Next

        ' The first write creates SettingsBlnu and any missing parent keys. A fresh account
        ' therefore has only the folders whose routines have run at least once.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
                   "MainSize", MainSize)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
                  "ASMEClass", ASMEClass)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
                 "Face", Face)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
                 "Sch", Sch)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
                  "SmallSize", SmallSize)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
               "Rating", Rating)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
              "APIRatingIndex", APIRatingIndex)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
                "DinClass", DinClass)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
              "Table", Table)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
             "ValveClass", ValveClass)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
             "PipeNominalBore", PipeNominalBore)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
            "PipeNominalBore2", PipeNominalBore2)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
            "PipeReducedSize", PipeReducedSize)

        ' If PipeWallThk is a Single such as 0.1, the stored text is whatever ToString prints,
        ' here "0.1". It is not the full binary value of the number.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
            "PipeWallThk", PipeWallThk)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
            "ASMEClass2", ASMEClass2)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
          "InsThkIndex", InsThkIndex)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
        "InsThk2Index", InsThk2Index)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
         "Material", Material)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
        "FullorEmpty", FullorEmpty)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
       "AmbTemp", AmbTemp)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
       "DesTemp", DesTemp)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
       "Length", Length)

        ' An Object field that holds a boxed Integer still gets the DWORD kind. The check is made
        ' on the runtime type, not on the declared type.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
        "DesignPressure", DesignPressure)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
               "CorrosionAllowance", CorrosionAllowance)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
      "MillTolerance", MillTolerance)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
      "Fluid", Fluid)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
     "Flowrate", Flowrate)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
      "ShapeIndex", ShapeIndex)

        ' These routines only add or replace values and never delete one. A value stays in
        ' SettingsBlnu until something else removes it.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsBlnu\", _
        "NominalWeightIndex", NominalWeightIndex)

    End Sub

    ''' <summary>
    ''' Writes the same 29 values under SettingsSrra. Failures are skipped silently, as in the other
    ''' routines.
    ''' </summary>
    Sub SaveSettingsSrra()


        ' Errors raised here stay inside this routine. A caller that saves several folders in a
        ' row still reaches its next call even if every write here failed.
        On Error Resume Next

        ' Every call names SettingsSrra in full. A copy of this routine for a fifth folder must
        ' change all 29 paths, and one missed literal would write into SettingsSrra instead.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
                   "MainSize", MainSize)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
                  "ASMEClass", ASMEClass)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
                 "Face", Face)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
                 "Sch", Sch)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
                  "SmallSize", SmallSize)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
               "Rating", Rating)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
              "APIRatingIndex", APIRatingIndex)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
                "DinClass", DinClass)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
              "Table", Table)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
             "ValveClass", ValveClass)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
             "PipeNominalBore", PipeNominalBore)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
            "PipeNominalBore2", PipeNominalBore2)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
            "PipeReducedSize", PipeReducedSize)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
            "PipeWallThk", PipeWallThk)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
            "ASMEClass2", ASMEClass2)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
          "InsThkIndex", InsThkIndex)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
        "InsThk2Index", InsThk2Index)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
         "Material", Material)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
        "FullorEmpty", FullorEmpty)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
       "AmbTemp", AmbTemp)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
       "DesTemp", DesTemp)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
       "Length", Length)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
        "DesignPressure", DesignPressure)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
               "CorrosionAllowance", CorrosionAllowance)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
      "MillTolerance", MillTolerance)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
      "Fluid", Fluid)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
     "Flowrate", Flowrate)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
      "ShapeIndex", ShapeIndex)

        ' After a normal return, SettingsSrra holds this call's field values. The exceptions are
        ' any writes that failed, whose names still hold their older values.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsSrra\", _
        "NominalWeightIndex", NominalWeightIndex)

    End Sub

End Module
