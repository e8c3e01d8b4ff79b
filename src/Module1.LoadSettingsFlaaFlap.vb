' Loads one set of shared module-level settings from the registry under HKEY_CURRENT_USER, reading
' either the SettingsFlaa or the SettingsFlap key, into fields that other code in Module1 reads.
' Both procedures follow the same fixed order: clear MainSize, read every value, fall back to
' AddDefaultSettings and SaveSettings when MainSize comes back as zero, then derive FaceIndex,
' ASMEClassIndex, ScheduleIndex and the NPS/DN size prefixes from the text values just loaded.
' Numeric settings pass through Val, while text settings are stored as returned. If any step
' throws, control goes to ErrorCatch after ActiveTab is copied into ActiveSub, and fields already
' read keep their new values.
Option Strict Off
Option Explicit On

Imports System.Reflection
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Partial Module Module1


    ''' <summary>
    ''' Reads every setting from the SettingsFlaa key, applies defaults when no usable main size is
    ''' stored, and then turns several stored strings into list indexes. LoadSettingsFlap differs
    ''' only in the key name it reads.
    ''' </summary>
    Public Sub LoadSettingsFlaa()

        Try
            ' MainSize is cleared first so that, if the read on the next line throws, it is left
            ' at zero rather than holding a value from an earlier load.
            MainSize = 0
            ' GetValue returns the "" default when the value name is missing, and Val("") gives 0.
            ' Val also stops at the first character it cannot parse, so a stored "4.5 in" becomes
            ' 4.5 and non-numeric text becomes 0. Either way a zero here triggers the defaults
            ' below.
            MainSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "MainSize", ""))
            ' Text settings such as ASMEClass, Face and Sch are kept as stored strings. They are
            ' matched against fixed literals further down, so the exact spelling saved in the
            ' registry matters.
            ASMEClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "ASMEClass", "")
            Face = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "Face", "")
            Sch = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "Sch", "")
            SmallSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "SmallSize", ""))
            Rating = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "Rating", "")
            ' Index settings are stored as text and converted with Val, so a missing or unreadable
            ' value becomes index 0.
            APIRatingIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "APIRatingIndex", ""))
            DinClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "DinClass", "")
            Table = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "Table", "")
            ValveClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "ValveClass", "")

            ' The pipe, insulation, temperature and flow settings come from the same key. Any that
            ' go through Val default to 0 when absent, and the rest become empty strings.
            PipeNominalBore = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "PipeNominalBore", "")
            PipeNominalBore2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "PipeNominalBore2", "")
            PipeReducedSize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "PipeReducedSize", "")
            PipeWallThk = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "PipeWallThk", "")
            ASMEClass2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "ASMEClass2", "")
            InsThkIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "InsThkIndex", ""))
            InsThk2Index = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "InsThk2Index", ""))
            Material = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "Material", "")
            FullorEmpty = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "FullorEmpty", "")
            AmbTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "AmbTemp", ""))
            DesTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "DesTemp", ""))
            Length = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "Length", ""))
            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "CorrosionAllowance", ""))
            MillTolerance = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "MillTolerance", "")
            Fluid = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "Fluid", "")
            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "Flowrate", ""))
            ShapeIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "ShapeIndex", ""))
            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlaa\", "NominalWeightIndex", ""))


            ' A zero MainSize is treated as "no saved settings", for example on first use. In a
            ' single-line If, both calls after Then run only when the test is true, so the
            ' defaults are written back to the registry only in that case. The index mapping below
            ' runs afterwards, so it sees whatever values those calls leave in the shared fields.
            If MainSize = 0 Then AddDefaultSettings() : SaveSettings()

            ' Only the exact string "RF" gives index 1. Every other value, including an empty
            ' string from a missing registry entry, gives 2.
            If Face = "RF" Then FaceIndex = 1 Else FaceIndex = 2
            ' Each class string maps to one index in ascending order: "150#" gives 1 and "600#"
            ' gives 4. A value that matches none of these lines leaves ASMEClassIndex as it was
            ' before the call.
            If ASMEClass = "150#" Then ASMEClassIndex = 1
            If ASMEClass = "300#" Then ASMEClassIndex = 2
            If ASMEClass = "400#" Then ASMEClassIndex = 3
            If ASMEClass = "600#" Then ASMEClassIndex = 4
            If ASMEClass = "900#" Then ASMEClassIndex = 5
            If ASMEClass = "1500#" Then ASMEClassIndex = 6
            If ASMEClass = "2500#" Then ASMEClassIndex = 7

            ' Schedules map to 1 through 18 in the order listed, with the s-suffixed, named and
            ' numeric schedules interleaved. For example, "STD" gives 8, "40" gives 9 and "XS"
            ' gives 12. An unmatched or empty Sch leaves ScheduleIndex unchanged.
            If Sch = "5s" Then ScheduleIndex = 1
            If Sch = "5" Then ScheduleIndex = 2
            If Sch = "10s" Then ScheduleIndex = 3
            If Sch = "10" Then ScheduleIndex = 4
            If Sch = "20" Then ScheduleIndex = 5
            If Sch = "30" Then ScheduleIndex = 6
            If Sch = "40s" Then ScheduleIndex = 7
            If Sch = "STD" Then ScheduleIndex = 8
            If Sch = "40" Then ScheduleIndex = 9
            If Sch = "60" Then ScheduleIndex = 10
            If Sch = "80s" Then ScheduleIndex = 11
            If Sch = "XS" Then ScheduleIndex = 12
            If Sch = "80" Then ScheduleIndex = 13
            If Sch = "100" Then ScheduleIndex = 14
            If Sch = "120" Then ScheduleIndex = 15
            If Sch = "140" Then ScheduleIndex = 16
            If Sch = "160" Then ScheduleIndex = 17
            If Sch = "XXS" Then ScheduleIndex = 18

            ' Exactly one of NPS and DN is set to its label and the other is emptied. "Inches"
            ' selects NPS, and any other ListUnits value, including an empty one, selects DN.
            If ListUnits = "Inches" Then
                NPS = "NPS"
                DN = ""
            Else
                NPS = ""
                DN = "DN"
            End If

        Catch
            ' Any exception raised while reading or mapping ends here. Fields assigned before the
            ' failure keep their new values, and later ones keep whatever they held before.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    ''' <summary>
    ''' Same sequence as LoadSettingsFlaa, applied to the SettingsFlap key and writing the same
    ''' shared fields. Whichever of the two runs last therefore determines what the rest of the
    ''' module sees.
    ''' </summary>
    Public Sub LoadSettingsFlap()

        Try
            ' Cleared for the same reason as in LoadSettingsFlaa: a failed read leaves MainSize at
            ' zero.
            MainSize = 0
            MainSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "MainSize", ""))
            ASMEClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "ASMEClass", "")
            Face = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "Face", "")
            Sch = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "Sch", "")
            SmallSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "SmallSize", ""))
            Rating = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "Rating", "")
            APIRatingIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "APIRatingIndex", ""))
            DinClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "DinClass", "")
            Table = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "Table", "")
            ValveClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "ValveClass", "")

            PipeNominalBore = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "PipeNominalBore", "")
            PipeNominalBore2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "PipeNominalBore2", "")
            PipeReducedSize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "PipeReducedSize", "")
            PipeWallThk = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "PipeWallThk", "")
            ASMEClass2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "ASMEClass2", "")
            InsThkIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "InsThkIndex", ""))
            InsThk2Index = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "InsThk2Index", ""))
            Material = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "Material", "")
            FullorEmpty = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "FullorEmpty", "")
            AmbTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "AmbTemp", ""))
            DesTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "DesTemp", ""))
            Length = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "Length", ""))
            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "CorrosionAllowance", ""))
            MillTolerance = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "MillTolerance", "")
            Fluid = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "Fluid", "")
            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "Flowrate", ""))
            ShapeIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "ShapeIndex", ""))
            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlap\", "NominalWeightIndex", ""))


            ' As above, a zero MainSize loads the defaults and saves them before the indexes are
            ' derived.
            If MainSize = 0 Then AddDefaultSettings() : SaveSettings()

            ' Any Face other than "RF" selects index 2.
            If Face = "RF" Then FaceIndex = 1 Else FaceIndex = 2
            ' Same class-to-index table as LoadSettingsFlaa, for example "1500#" gives 6.
            ' Unmatched text keeps the previous index.
            If ASMEClass = "150#" Then ASMEClassIndex = 1
            If ASMEClass = "300#" Then ASMEClassIndex = 2
            If ASMEClass = "400#" Then ASMEClassIndex = 3
            If ASMEClass = "600#" Then ASMEClassIndex = 4
            If ASMEClass = "900#" Then ASMEClassIndex = 5
            If ASMEClass = "1500#" Then ASMEClassIndex = 6
            If ASMEClass = "2500#" Then ASMEClassIndex = 7

            ' Same schedule table as LoadSettingsFlaa, for example "160" gives 17 and "XXS" gives
            ' 18.
            If Sch = "5s" Then ScheduleIndex = 1
            If Sch = "5" Then ScheduleIndex = 2
            If Sch = "10s" Then ScheduleIndex = 3
            If Sch = "10" Then ScheduleIndex = 4
            If Sch = "20" Then ScheduleIndex = 5
            If Sch = "30" Then ScheduleIndex = 6
            If Sch = "40s" Then ScheduleIndex = 7
            If Sch = "STD" Then ScheduleIndex = 8
            If Sch = "40" Then ScheduleIndex = 9
            If Sch = "60" Then ScheduleIndex = 10
            If Sch = "80s" Then ScheduleIndex = 11
            If Sch = "XS" Then ScheduleIndex = 12
            If Sch = "80" Then ScheduleIndex = 13
            If Sch = "100" Then ScheduleIndex = 14
            If Sch = "120" Then ScheduleIndex = 15
            If Sch = "140" Then ScheduleIndex = 16
            If Sch = "160" Then ScheduleIndex = 17
            If Sch = "XXS" Then ScheduleIndex = 18

            ' Picks the size prefix label from ListUnits. This is the same rule as in
            ' LoadSettingsFlaa.
            If ListUnits = "Inches" Then
                NPS = "NPS"
                DN = ""
            Else
                NPS = ""
                DN = "DN"
            End If

        Catch
            ' Records the active tab and hands off to ErrorCatch. Partial results from this load
            ' remain in the shared fields.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

End Module
