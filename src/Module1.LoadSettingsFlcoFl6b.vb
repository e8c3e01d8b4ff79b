' Restores two sets of saved input values from the current user's registry into the shared
' variables of Module1, one set per registry subkey. Each routine reads every named value, passes
' numeric ones through Val and assigns text ones directly. It then seeds defaults when no main
' size was stored, and turns the face, class and schedule strings into list positions. Option
' Strict Off is what lets the Object returned by Registry.GetValue go into typed variables without
' explicit casts.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.Object
Imports Microsoft.VisualBasic.PowerPacks
Imports VB = Microsoft.VisualBasic

Partial Module Module1

    ''' <summary>
    ''' Fills the shared input variables from the SettingsFlco subkey; the index and unit-label
    ''' variables set at the end are derived from the strings read here, so they only match this
    ''' subkey once the call completes.
    ''' </summary>
    Public Sub LoadSettingsFlco()
        Try
            Const FlcoPath As String = "HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFlco\"
            ' Zeroing first means that if the read below throws, MainSize is left at zero rather
            ' than holding a size loaded earlier.
            MainSize = 0
            ' A missing value returns the "" default and Val("") is 0; Val keeps only the leading
            ' number, so "6.5 in" becomes 6.5 and text with no leading digits becomes 0.
            MainSize = Val(My.Computer.Registry.GetValue(FlcoPath, "MainSize", ""))
            ' Text values are stored as read; a missing name yields "".
            ASMEClass = My.Computer.Registry.GetValue(FlcoPath, "ASMEClass", "")
            Face = My.Computer.Registry.GetValue(FlcoPath, "Face", "")
            Sch = My.Computer.Registry.GetValue(FlcoPath, "Sch", "")
            SmallSize = Val(My.Computer.Registry.GetValue(FlcoPath, "SmallSize", ""))
            Rating = My.Computer.Registry.GetValue(FlcoPath, "Rating", "")
            APIRatingIndex = Val(My.Computer.Registry.GetValue(FlcoPath, "APIRatingIndex", ""))
            DinClass = My.Computer.Registry.GetValue(FlcoPath, "DinClass", "")
            Table = My.Computer.Registry.GetValue(FlcoPath, "Table", "")
            ValveClass = My.Computer.Registry.GetValue(FlcoPath, "ValveClass", "")
            PipeNominalBore = My.Computer.Registry.GetValue(FlcoPath, "PipeNominalBore", "")
            PipeNominalBore2 = My.Computer.Registry.GetValue(FlcoPath, "PipeNominalBore2", "")
            PipeReducedSize = My.Computer.Registry.GetValue(FlcoPath, "PipeReducedSize", "")
            PipeWallThk = My.Computer.Registry.GetValue(FlcoPath, "PipeWallThk", "")
            ASMEClass2 = My.Computer.Registry.GetValue(FlcoPath, "ASMEClass2", "")
            InsThkIndex = Val(My.Computer.Registry.GetValue(FlcoPath, "InsThkIndex", ""))
            InsThk2Index = Val(My.Computer.Registry.GetValue(FlcoPath, "InsThk2Index", ""))
            Material = My.Computer.Registry.GetValue(FlcoPath, "Material", "")
            FullorEmpty = My.Computer.Registry.GetValue(FlcoPath, "FullorEmpty", "")
            AmbTemp = Val(My.Computer.Registry.GetValue(FlcoPath, "AmbTemp", ""))
            DesTemp = Val(My.Computer.Registry.GetValue(FlcoPath, "DesTemp", ""))
            Length = Val(My.Computer.Registry.GetValue(FlcoPath, "Length", ""))
            DesignPressure = Val(My.Computer.Registry.GetValue(FlcoPath, "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue(FlcoPath, "CorrosionAllowance", ""))
            MillTolerance = My.Computer.Registry.GetValue(FlcoPath, "MillTolerance", "")
            Fluid = My.Computer.Registry.GetValue(FlcoPath, "Fluid", "")
            Flowrate = Val(My.Computer.Registry.GetValue(FlcoPath, "Flowrate", ""))
            ShapeIndex = Val(My.Computer.Registry.GetValue(FlcoPath, "ShapeIndex", ""))
            NominalWeightIndex = Val(My.Computer.Registry.GetValue(FlcoPath, "NominalWeightIndex", ""))
            ' In a single-line If, both calls after the colon belong to the Then branch, so
            ' defaults are written back only when MainSize came out as zero. The mappings below
            ' run afterwards and see whatever those calls leave in the shared variables.
            If MainSize = 0 Then AddDefaultSettings() : SaveSettings()
            ' Only the exact string "RF" gives 1; any other value, including an empty one, gives
            ' 2.
            If Face = "RF" Then FaceIndex = 1 Else FaceIndex = 2
            ' Exact matches only, for example "600#" gives 4; an unlisted or empty class leaves
            ' ASMEClassIndex at whatever it already held, since nothing resets it first.
            If ASMEClass = "150#" Then ASMEClassIndex = 1
            If ASMEClass = "300#" Then ASMEClassIndex = 2
            If ASMEClass = "400#" Then ASMEClassIndex = 3
            If ASMEClass = "600#" Then ASMEClassIndex = 4
            If ASMEClass = "900#" Then ASMEClassIndex = 5
            If ASMEClass = "1500#" Then ASMEClassIndex = 6
            If ASMEClass = "2500#" Then ASMEClassIndex = 7
            ' Positions follow list order 1 to 18 rather than schedule number, so "STD" gives 8
            ' and "XS" gives 12; an unmatched string leaves ScheduleIndex unchanged.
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
            ' The colon statements before Else form the Then branch; any ListUnits other than
            ' "Inches", including empty, clears NPS and sets DN to "DN".
            If ListUnits = "Inches" Then NPS = "NPS" : DN = "" Else NPS = "" : DN = "DN"
        Catch
            ' Any exception from the reads or the called routines lands here, possibly after some
            ' shared variables were already overwritten; ActiveTab is copied into ActiveSub before
            ' ErrorCatch runs.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same steps as LoadSettingsFlco against the SettingsFl6b subkey and writes the same
    ''' shared variables, so after calling both only the second set remains in effect.
    ''' </summary>
    Public Sub LoadSettingsFl6b()
        Try
            Const Fl6bPath As String = "HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\SettingsFl6b\"
            ' As above, a failed read leaves MainSize at zero.
            MainSize = 0
            MainSize = Val(My.Computer.Registry.GetValue(Fl6bPath, "MainSize", ""))
            ASMEClass = My.Computer.Registry.GetValue(Fl6bPath, "ASMEClass", "")
            Face = My.Computer.Registry.GetValue(Fl6bPath, "Face", "")
            Sch = My.Computer.Registry.GetValue(Fl6bPath, "Sch", "")
            SmallSize = Val(My.Computer.Registry.GetValue(Fl6bPath, "SmallSize", ""))
            Rating = My.Computer.Registry.GetValue(Fl6bPath, "Rating", "")
            APIRatingIndex = Val(My.Computer.Registry.GetValue(Fl6bPath, "APIRatingIndex", ""))
            DinClass = My.Computer.Registry.GetValue(Fl6bPath, "DinClass", "")
            Table = My.Computer.Registry.GetValue(Fl6bPath, "Table", "")
            ValveClass = My.Computer.Registry.GetValue(Fl6bPath, "ValveClass", "")
            PipeNominalBore = My.Computer.Registry.GetValue(Fl6bPath, "PipeNominalBore", "")
            PipeNominalBore2 = My.Computer.Registry.GetValue(Fl6bPath, "PipeNominalBore2", "")
            PipeReducedSize = My.Computer.Registry.GetValue(Fl6bPath, "PipeReducedSize", "")
            PipeWallThk = My.Computer.Registry.GetValue(Fl6bPath, "PipeWallThk", "")
            ASMEClass2 = My.Computer.Registry.GetValue(Fl6bPath, "ASMEClass2", "")
            InsThkIndex = Val(My.Computer.Registry.GetValue(Fl6bPath, "InsThkIndex", ""))
            InsThk2Index = Val(My.Computer.Registry.GetValue(Fl6bPath, "InsThk2Index", ""))
            Material = My.Computer.Registry.GetValue(Fl6bPath, "Material", "")
            FullorEmpty = My.Computer.Registry.GetValue(Fl6bPath, "FullorEmpty", "")
            AmbTemp = Val(My.Computer.Registry.GetValue(Fl6bPath, "AmbTemp", ""))
            DesTemp = Val(My.Computer.Registry.GetValue(Fl6bPath, "DesTemp", ""))
            Length = Val(My.Computer.Registry.GetValue(Fl6bPath, "Length", ""))
            DesignPressure = Val(My.Computer.Registry.GetValue(Fl6bPath, "DesignPressure", ""))
            CorrosionAllowance = Val(My.Computer.Registry.GetValue(Fl6bPath, "CorrosionAllowance", ""))
            MillTolerance = My.Computer.Registry.GetValue(Fl6bPath, "MillTolerance", "")
            Fluid = My.Computer.Registry.GetValue(Fl6bPath, "Fluid", "")
            Flowrate = Val(My.Computer.Registry.GetValue(Fl6bPath, "Flowrate", ""))
            ShapeIndex = Val(My.Computer.Registry.GetValue(Fl6bPath, "ShapeIndex", ""))
            NominalWeightIndex = Val(My.Computer.Registry.GetValue(Fl6bPath, "NominalWeightIndex", ""))
            ' Defaults are applied and saved only when this subkey held no usable MainSize.
            If MainSize = 0 Then AddDefaultSettings() : SaveSettings()
            If Face = "RF" Then FaceIndex = 1 Else FaceIndex = 2
            If ASMEClass = "150#" Then ASMEClassIndex = 1
            If ASMEClass = "300#" Then ASMEClassIndex = 2
            If ASMEClass = "400#" Then ASMEClassIndex = 3
            If ASMEClass = "600#" Then ASMEClassIndex = 4
            If ASMEClass = "900#" Then ASMEClassIndex = 5
            If ASMEClass = "1500#" Then ASMEClassIndex = 6
            If ASMEClass = "2500#" Then ASMEClassIndex = 7
            ' Same exact-match schedule positions as in LoadSettingsFlco; unmatched strings keep
            ' the prior index.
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
            If ListUnits = "Inches" Then NPS = "NPS" : DN = "" Else NPS = "" : DN = "DN"
        Catch
            ' Same error route as the first routine.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
