' Loads the pipe and flange design inputs for the Ftsw tabs from a per-user registry key into
' shared module variables, turning numeric entries into numbers with Val and keeping text entries
' as stored. It then adjusts the Rating for certain active tabs and calls SaveSettings so the
' adjusted value is written back. If MainSize comes back as 0, it calls AddDefaultSettings and
' then saves. Last, it turns the Face, ASMEClass and Sch text into the numeric indexes used
' elsewhere and sets the NPS or DN label from ListUnits. Any exception is passed to ErrorCatch,
' with the active tab recorded first.
Imports System.IO
Imports System.IO.Path
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing


Partial Module Module1

    'Saving and Loading File Setting Functions and Subroutines


    Sub LoadSettingsFtsw()

        Try
            ' MainSize is reset first so a value from an earlier load can't carry over. When a
            ' value name is missing, GetValue returns the default "", and Val turns that into 0.
            MainSize = 0
            MainSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "MainSize", ""))

            ' Text settings are stored exactly as read. A missing one becomes "", which matches
            ' none of the index mappings further down.
            ASMEClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "ASMEClass", "")

            Face = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "Face", "")

            Sch = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "Sch", "")

            SmallSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "SmallSize", ""))

            Rating = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "Rating", "")
            ' Rating is kept as text such as "6000#", while APIRatingIndex is read as a number.
            APIRatingIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "APIRatingIndex", ""))

            DinClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "DinClass", "")

            Table = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "Table", "")

            ValveClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "ValveClass", "")


            PipeNominalBore = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "PipeNominalBore", "")

            PipeNominalBore2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "PipeNominalBore2", "")

            PipeReducedSize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "PipeReducedSize", "")

            PipeWallThk = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "PipeWallThk", "")

            ASMEClass2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "ASMEClass2", "")

            InsThkIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "InsThkIndex", ""))

            InsThk2Index = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "InsThk2Index", ""))

            Material = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "Material", "")

            FullorEmpty = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "FullorEmpty", "")

            AmbTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "AmbTemp", ""))

            DesTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "DesTemp", ""))

            Length = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "Length", ""))

            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "DesignPressure", ""))

            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "CorrosionAllowance", ""))

            MillTolerance = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "MillTolerance", "")

            Fluid = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "Fluid", "")

            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "Flowrate", ""))

            ShapeIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "ShapeIndex", ""))

            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFtsw\", "NominalWeightIndex", ""))

            ' On these five tabs a stored "9000#" is replaced by "6000#" and saved at once, so the
            ' next load already reads the corrected rating.
            If ActiveTab = "Ftsw8" Or ActiveTab = "Ftsw9" Or ActiveTab = "Ftsw11" _
                       Or ActiveTab = "Ftsw12" Or ActiveTab = "Ftsw13" Then
                If Rating = "9000#" Then
                    Rating = "6000#"
                    SaveSettings()
                End If
            End If

            ' The Ftsw10 tab always uses "3000#". Any other stored rating, including "", is
            ' overwritten and saved; for example, "6000#" becomes "3000#".
            If ActiveTab = "Ftsw10" Then
                If Rating <> "3000#" Then
                    Rating = "3000#"
                    SaveSettings()
                End If
            End If


            ' A MainSize of 0 means no usable saved settings, for example when the value is
            ' missing and Val("") gives 0. Defaults are then added and written back. This check
            ' comes after the rating adjustments, so those adjustments act on the values read from
            ' the registry.
            If MainSize = 0 Then
                AddDefaultSettings()
                SaveSettings()
            End If

            ' Only an exact "RF" gives 1. Any other text, including "", gives 2.
            If Face = "RF" Then FaceIndex = 1 Else FaceIndex = 2

            ' Each line needs an exact text match. If ASMEClass matches none of them,
            ' ASMEClassIndex keeps whatever value it had before this call.
            If ASMEClass = "150#" Then ASMEClassIndex = 1
            If ASMEClass = "300#" Then ASMEClassIndex = 2
            If ASMEClass = "400#" Then ASMEClassIndex = 3
            If ASMEClass = "600#" Then ASMEClassIndex = 4
            If ASMEClass = "900#" Then ASMEClassIndex = 5
            If ASMEClass = "1500#" Then ASMEClassIndex = 6
            If ASMEClass = "2500#" Then ASMEClassIndex = 7

            ' Schedules map to 1 through 18 in this listed order; for example, "STD" gives 8 and
            ' "XXS" gives 18. A text with no match leaves ScheduleIndex unchanged.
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

            ' Exactly one of NPS and DN gets its label and the other is set blank. Any ListUnits
            ' value other than an exact "Inches" takes the DN branch.
            If ListUnits = "Inches" Then
                NPS = "NPS" : DN = ""
            Else
                NPS = "" : DN = "DN"
            End If

        Catch
            ' An exception here means the settings after the failing read are not loaded, and no
            ' defaults or index mappings are applied. The active tab is stored in ActiveSub before
            ' ErrorCatch runs.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

End Module
