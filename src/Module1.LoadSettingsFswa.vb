' Loads one group of per-user settings from a single registry key under HKEY_CURRENT_USER into
' shared Module1 fields, then turns some of the text values into numeric indexes. Numeric entries
' go through Val, and text entries are assigned as read. A zero MainSize after loading is taken as
' "no stored settings", so AddDefaultSettings and then SaveSettings run before any index is
' derived. Any exception stops the load partway and hands control to ErrorCatch, with ActiveSub
' taken from ActiveTab.
Imports System.Math

Partial Module Module1

    '___SETTINGS_DATA________________________________________


    Sub LoadSettingsFswa()
        Try
            ' MainSize is the value the default check at the end of the load tests, so it starts
            ' at zero here.
            MainSize = 0
            ' When a value name is missing, GetValue returns the default empty string, and Val
            ' turns that into 0. Val also reads only the leading number, so a stored "25.4mm"
            ' would give 25.4.
            MainSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "MainSize", ""))
            ' Text settings take GetValue's result directly, so a missing value becomes an empty
            ' string, not a number.
            ASMEClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "ASMEClass", "")
            Face = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "Face", "")
            Sch = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "Sch", "")
            SmallSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "SmallSize", ""))
            Rating = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "Rating", "")
            APIRatingIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "APIRatingIndex", ""))
            DinClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "DinClass", "")
            Table = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "Table", "")
            ValveClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "ValveClass", "")
            PipeNominalBore = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "PipeNominalBore", "")
            PipeNominalBore2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "PipeNominalBore2", "")
            PipeReducedSize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "PipeReducedSize", "")
            PipeWallThk = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "PipeWallThk", "")
            ASMEClass2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "ASMEClass2", "")
            InsThkIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "InsThkIndex", ""))
            InsThk2Index = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "InsThk2Index", ""))
            Material = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "Material", "")
            FullorEmpty = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "FullorEmpty", "")
            AmbTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "AmbTemp", ""))
            DesTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "DesTemp", ""))
            Length = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "Length", ""))
            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "CorrosionAllowance", ""))
            MillTolerance = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "MillTolerance", "")
            Fluid = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "Fluid", "")
            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "Flowrate", ""))
            ShapeIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "ShapeIndex", ""))
            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFswa\", "NominalWeightIndex", ""))

            ' Defaults are applied and then saved before the index mapping below runs. The indexes
            ' therefore use whatever Face, ASMEClass and Sch hold after those two calls.
            If (MainSize = 0) Then
                AddDefaultSettings()
                SaveSettings()
            End If


            ' Only the exact text "RF" gives index 1. Any other value, including an empty string,
            ' gives 2.
            If Face = "RF" Then
                Module1.FaceIndex = 1
            Else
                Module1.FaceIndex = 2
            End If

            ' These are exact string matches, so "600#" gives index 4. A class that is not listed
            ' leaves ASMEClassIndex at its previous value rather than resetting it.
            If ASMEClass = "150#" Then Module1.ASMEClassIndex = 1
            If ASMEClass = "300#" Then Module1.ASMEClassIndex = 2
            If ASMEClass = "400#" Then Module1.ASMEClassIndex = 3
            If ASMEClass = "600#" Then Module1.ASMEClassIndex = 4
            If ASMEClass = "900#" Then Module1.ASMEClassIndex = 5
            If ASMEClass = "1500#" Then Module1.ASMEClassIndex = 6
            If ASMEClass = "2500#" Then Module1.ASMEClassIndex = 7

            ' Each schedule maps to its position in a fixed order, so "STD" gives 8. "40s" and
            ' "40" are separate entries, as are "80s" and "80". An unlisted schedule leaves
            ' ScheduleIndex unchanged.
            If Sch = "5s" Then Module1.ScheduleIndex = 1
            If Sch = "5" Then Module1.ScheduleIndex = 2
            If Sch = "10s" Then Module1.ScheduleIndex = 3
            If Sch = "10" Then Module1.ScheduleIndex = 4
            If Sch = "20" Then Module1.ScheduleIndex = 5
            If Sch = "30" Then Module1.ScheduleIndex = 6
            If Sch = "40s" Then Module1.ScheduleIndex = 7
            If Sch = "STD" Then Module1.ScheduleIndex = 8
            If Sch = "40" Then Module1.ScheduleIndex = 9
            If Sch = "60" Then Module1.ScheduleIndex = 10
            If Sch = "80s" Then Module1.ScheduleIndex = 11
            If Sch = "XS" Then Module1.ScheduleIndex = 12
            If Sch = "80" Then Module1.ScheduleIndex = 13
            If Sch = "100" Then Module1.ScheduleIndex = 14
            If Sch = "120" Then Module1.ScheduleIndex = 15
            If Sch = "140" Then Module1.ScheduleIndex = 16
            If Sch = "160" Then Module1.ScheduleIndex = 17
            If Sch = "XXS" Then Module1.ScheduleIndex = 18

            Module1.PipeNominalBore = Module1.PipeNominalBore

            ' Exactly one of NPS and DN ends up non-empty. Any ListUnits value other than "Inches"
            ' selects DN.
            If Module1.ListUnits = "Inches" Then
                Module1.NPS = "NPS"
                Module1.DN = ""
            Else
                Module1.NPS = ""
                Module1.DN = "DN"
            End If

            Module1.PipeNominalBore = Module1.PipeNominalBore

        Catch ex As Exception
            ' Assignments after the line that failed are skipped, so those fields keep their
            ' earlier values. ActiveSub is set before ErrorCatch runs.
            Module1.ActiveSub = Module1.ActiveTab
            ErrorCatch()
        End Try
    End Sub

    '_____________________________________________________________


End Module
