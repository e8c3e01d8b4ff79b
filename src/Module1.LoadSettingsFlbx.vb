' Reads the saved flange-calculation inputs from one fixed key under HKEY_CURRENT_USER into shared
' module fields, then derives list indices and unit labels from some of those values. Numeric
' entries go through Val, while text entries are assigned straight from the registry object. A
' MainSize of zero is taken to mean nothing usable was stored, so defaults are applied and saved
' before the index mapping runs. Any exception ends the load at once and is passed to ErrorCatch
' along with the active tab.
Imports System.Math

Partial Module Module1

#Region "Load Settings"

    Sub LoadSettingsFlbx()

        Try

            ' Resetting first means that if the read below throws, MainSize holds 0 rather than an
            ' earlier value; otherwise the next line overwrites it.
            MainSize = 0
            ' When a value name is absent, GetValue returns the "" default and Val("") gives 0,
            ' which is the signal tested further down.
            MainSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "MainSize", ""))
            ASMEClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "ASMEClass", "")
            Face = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "Face", "")
            Sch = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "Sch", "")
            SmallSize = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "SmallSize", ""))
            Rating = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "Rating", "")
            ' Index fields are stored as text and turned back into numbers with Val, so "3"
            ' becomes 3 and a non-numeric entry becomes 0.
            APIRatingIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "APIRatingIndex", ""))
            DinClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "DinClass", "")
            Table = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "Table", "")
            ValveClass = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "ValveClass", "")
            PipeNominalBore = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "PipeNominalBore", "")

            PipeNominalBore2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "PipeNominalBore2", "")
            PipeReducedSize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "PipeReducedSize", "")
            PipeWallThk = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "PipeWallThk", "")
            ASMEClass2 = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "ASMEClass2", "")
            InsThkIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "InsThkIndex", ""))
            InsThk2Index = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "InsThk2Index", ""))
            Material = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "Material", "")
            FullorEmpty = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "FullorEmpty", "")
            AmbTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "AmbTemp", ""))
            DesTemp = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "DesTemp", ""))
            Length = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "Length", ""))
            DesignPressure = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "CorrosionAllowance", ""))
            MillTolerance = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "MillTolerance", "")
            Fluid = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "Fluid", "")
            Flowrate = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "Flowrate", ""))
            ShapeIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "ShapeIndex", ""))
            NominalWeightIndex = Val(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlbx\", "NominalWeightIndex", ""))

            ' Zero here means no saved settings, such as on a first run. Defaults are applied
            ' before SaveSettings so that the save writes the defaults. The mappings below then
            ' work from whatever values that step leaves in the fields.
            If MainSize = 0 Then

                AddDefaultSettings()
                SaveSettings()

            End If

            ' Only an exact "RF" gives 1. Every other value, including an empty string, falls to
            ' 2.
            If Face = "RF" Then
                FaceIndex = 1
            Else
                FaceIndex = 2
            End If

            ' These separate Ifs act as a lookup: "600#" sets 4, for example. A class that matches
            ' none of the seven strings leaves ASMEClassIndex at whatever value it already held.
            If ASMEClass = "150#" Then
                ASMEClassIndex = 1
            End If
            If ASMEClass = "300#" Then
                ASMEClassIndex = 2
            End If
            If ASMEClass = "400#" Then
                ASMEClassIndex = 3
            End If
            If ASMEClass = "600#" Then
                ASMEClassIndex = 4
            End If
            If ASMEClass = "900#" Then
                ASMEClassIndex = 5
            End If
            If ASMEClass = "1500#" Then
                ASMEClassIndex = 6
            End If
            If ASMEClass = "2500#" Then
                ASMEClassIndex = 7
            End If

            ' There are 18 schedule strings, numbered in list order. Matching is on the whole
            ' string, so "40s" gives 7 while "40" gives 9. An unlisted schedule leaves
            ' ScheduleIndex unchanged.
            If Sch = "5s" Then
                ScheduleIndex = 1
            End If
            If Sch = "5" Then
                ScheduleIndex = 2
            End If
            If Sch = "10s" Then
                ScheduleIndex = 3
            End If
            If Sch = "10" Then
                ScheduleIndex = 4
            End If
            If Sch = "20" Then
                ScheduleIndex = 5
            End If
            If Sch = "30" Then
                ScheduleIndex = 6
            End If
            If Sch = "40s" Then
                ScheduleIndex = 7
            End If
            If Sch = "STD" Then
                ScheduleIndex = 8
            End If
            If Sch = "40" Then
                ScheduleIndex = 9
            End If
            If Sch = "60" Then
                ScheduleIndex = 10
            End If
            If Sch = "80s" Then
                ScheduleIndex = 11
            End If
            If Sch = "XS" Then
                ScheduleIndex = 12
            End If
            If Sch = "80" Then
                ScheduleIndex = 13
            End If
            If Sch = "100" Then
                ScheduleIndex = 14
            End If
            If Sch = "120" Then
                ScheduleIndex = 15
            End If
            If Sch = "140" Then
                ScheduleIndex = 16
            End If
            If Sch = "160" Then
                ScheduleIndex = 17
            End If
            If Sch = "XXS" Then
                ScheduleIndex = 18
            End If

            ' Any units value other than "Inches" is treated as metric. Exactly one of the NPS and
            ' DN labels is filled and the other is cleared.
            If ListUnits = "Inches" Then
                NPS = "NPS"
                DN = ""
            Else
                NPS = ""
                DN = "DN"
            End If

        Catch ex As Exception

            ' The handler records the active tab in ActiveSub before calling ErrorCatch. Every
            ' step after the failing read is skipped, so the fields and indices below it keep
            ' their previous values.
            ActiveSub = ActiveTab
            ErrorCatch()

        End Try

    End Sub

#End Region

End Module
