' Builds each fitting tab on the same pattern, with every sub running in the same order. It
' records the tab's identity (SubTab, TabbCount out of TabbQty, MinMainSize) and picks unit
' symbols and a weight multiplier from Units. It then builds DataBaseName1 from a prefix, a
' trimmed Rating and a unit suffix, sets DataFolder1 and Sensor1, and calls LoadDataBase1.
' MainSize is clamped to the loaded line count, tooltips are set before DesigBtns, and unusable
' rating buttons are disabled after it. A lookup of ActiveDba(1, MainSize, Sensor1) decides
' whether the tab's header sub and GotoForm run, and the subs share state only through these
' assigned variables, never through parameters.
Partial Module Module1

    ''' <summary>
    ''' Opens a tab that is position 18 of 25 in its group, with rating choices 1 and 4 turned off.
    ''' </summary>
    Public Sub Ftsc18()
        Try
            ' SubTab, TabbCount and TabbQty identify the tab in its group; MinMainSize is only
            ' stored here and is not checked against MainSize in this sub.
            SubTab = "Ftsc18a"
            TabbCount = 18
            TabbQty = 25
            MinMainSize = 4

            ' ChrW(34) is the double quote character, so imperial dimensions carry an inch mark
            ' while metric values get no suffix.
            If Units = "Imperial" Then Inchsign = ChrW(34) Else Inchsign = ""
            ' 2.20462 converts kilograms to pounds, so a 10 kg entry becomes 22.0462 lb; for
            ' metric the factor is 1 and values pass through unchanged.
            If Units = "Imperial" Then WeightFactor = 2.20462 Else WeightFactor = 1
            If Units = "Imperial" Then WeightSign = "lb" Else WeightSign = "kg"
            ' Mid(Rating, 1, Len(Rating) - 3) keeps all but the last three characters of Rating,
            ' so "ABC123" yields "Ftsc18ABC_Inches". If Rating is shorter than three characters,
            ' the length is negative, Mid raises an ArgumentException, and the Catch block handles
            ' it.
            If Units = "Imperial" Then DataBaseName1 = "Ftsc18" & Mid(Rating, 1, Len(Rating) - 3) & "_Inches" Else DataBaseName1 = "Ftsc18" & Mid(Rating, 1, Len(Rating) - 3) & "_Millimetres"

            DataFolder1 = "Ftsc"
            Sensor1 = 2
            ' LoadDataBase1 takes no arguments, so DataBaseName1, DataFolder1 and Sensor1 must all
            ' be assigned before this call.
            LoadDataBase1()
            ' Runs after the load and compares against LineQtyDbase1 as it then stands. With
            ' MainSize 30 and LineQtyDbase1 20, MainSize becomes 20 and is persisted through
            ' SaveSettings before Clicker runs.
            If MainSize > LineQtyDbase1 Then MainSize = LineQtyDbase1 : SaveSettings() : Clicker()
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
            DesigBtns()

            ChkType = "U_R_Z"
            ' Each disabled button is paired with its RatingEnabled slot, so the control state and
            ' the flag array stay in step. These lines come after DesigBtns, so they apply to the
            ' buttons as DesigBtns left them.
            frmCyvibex.Btn2_1.Enabled = False : RatingEnabled(1) = False
            frmCyvibex.Btn2_4.Enabled = False : RatingEnabled(4) = False

            ' An empty or "N/A" cell for the chosen size means no data for this size and rating.
            ' The sub shows ErrorMessageSizeRating and leaves before headers are written or the
            ' form is shown.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then ErrorMessageSizeRating() : Exit Sub

            Ftsc18_Headers()
            GotoForm()
        Catch ex As Exception
            ' Any failure, including a bad Rating length or a load error, records ActiveTab as
            ' ActiveSub so that ErrorCatch knows which tab was being opened.
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as Ftsc18 for tab 19, but with a third rating choice disabled.
    ''' </summary>
    Public Sub Ftsc19()
        Try
            SubTab = "Ftsc19a"
            TabbCount = 19
            TabbQty = 25
            MinMainSize = 4

            If Units = "Imperial" Then Inchsign = ChrW(34) Else Inchsign = ""
            If Units = "Imperial" Then WeightFactor = 2.20462 Else WeightFactor = 1
            If Units = "Imperial" Then WeightSign = "lb" Else WeightSign = "kg"
            If Units = "Imperial" Then DataBaseName1 = "Ftsc19" & Mid(Rating, 1, Len(Rating) - 3) & "_Inches" Else DataBaseName1 = "Ftsc19" & Mid(Rating, 1, Len(Rating) - 3) & "_Millimetres"

            DataFolder1 = "Ftsc"
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then MainSize = LineQtyDbase1 : SaveSettings() : Clicker()
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
            DesigBtns()

            ChkType = "U_R_Z"
            frmCyvibex.Btn2_1.Enabled = False : RatingEnabled(1) = False
            ' Rating choice 3 is disabled here in addition to 1 and 4, so this tab leaves fewer
            ' ratings selectable than Ftsc18.
            frmCyvibex.Btn2_3.Enabled = False : RatingEnabled(3) = False
            frmCyvibex.Btn2_4.Enabled = False : RatingEnabled(4) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then ErrorMessageSizeRating() : Exit Sub

            Ftsc19_Headers()
            GotoForm()
        Catch ex As Exception
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Tab 20 of 25, which disables the same three rating choices as Ftsc19.
    ''' </summary>
    Public Sub Ftsc20()
        Try
            SubTab = "Ftsc20a"
            TabbCount = 20
            TabbQty = 25
            MinMainSize = 4

            If Units = "Imperial" Then Inchsign = ChrW(34) Else Inchsign = ""
            If Units = "Imperial" Then WeightFactor = 2.20462 Else WeightFactor = 1
            If Units = "Imperial" Then WeightSign = "lb" Else WeightSign = "kg"
            ' The prefix here is "Ftsc19", the same name Ftsc19, Ftsc21 and Ftsc22 build, while
            ' the header sub called below is Ftsc20_Headers.
            If Units = "Imperial" Then DataBaseName1 = "Ftsc19" & Mid(Rating, 1, Len(Rating) - 3) & "_Inches" Else DataBaseName1 = "Ftsc19" & Mid(Rating, 1, Len(Rating) - 3) & "_Millimetres"

            DataFolder1 = "Ftsc"
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then MainSize = LineQtyDbase1 : SaveSettings() : Clicker()
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
            DesigBtns()

            ChkType = "U_R_Z"
            frmCyvibex.Btn2_1.Enabled = False : RatingEnabled(1) = False
            frmCyvibex.Btn2_3.Enabled = False : RatingEnabled(3) = False
            frmCyvibex.Btn2_4.Enabled = False : RatingEnabled(4) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then ErrorMessageSizeRating() : Exit Sub

            Ftsc20_Headers()
            GotoForm()
        Catch ex As Exception
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Tab 21 of 25, following the Ftsc20 setup step for step.
    ''' </summary>
    Public Sub Ftsc21()
        Try
            SubTab = "Ftsc21a"
            TabbCount = 21
            TabbQty = 25
            MinMainSize = 4

            If Units = "Imperial" Then Inchsign = ChrW(34) Else Inchsign = ""
            If Units = "Imperial" Then WeightFactor = 2.20462 Else WeightFactor = 1
            If Units = "Imperial" Then WeightSign = "lb" Else WeightSign = "kg"
            ' Builds the "Ftsc19" name as well, so for a given Rating and Units this tab loads the
            ' same table as Ftsc19 and Ftsc20.
            If Units = "Imperial" Then DataBaseName1 = "Ftsc19" & Mid(Rating, 1, Len(Rating) - 3) & "_Inches" Else DataBaseName1 = "Ftsc19" & Mid(Rating, 1, Len(Rating) - 3) & "_Millimetres"

            DataFolder1 = "Ftsc"
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then MainSize = LineQtyDbase1 : SaveSettings() : Clicker()
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
            DesigBtns()

            ChkType = "U_R_Z"
            frmCyvibex.Btn2_1.Enabled = False : RatingEnabled(1) = False
            frmCyvibex.Btn2_3.Enabled = False : RatingEnabled(3) = False
            frmCyvibex.Btn2_4.Enabled = False : RatingEnabled(4) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then ErrorMessageSizeRating() : Exit Sub

            Ftsc21_Headers()
            GotoForm()
        Catch ex As Exception
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Tab 22 of 25, which again differs from Ftsc21 only in TabbCount, SubTab and the header sub.
    ''' </summary>
    Public Sub Ftsc22()
        Try
            SubTab = "Ftsc22a"
            TabbCount = 22
            TabbQty = 25
            MinMainSize = 4

            If Units = "Imperial" Then Inchsign = ChrW(34) Else Inchsign = ""
            If Units = "Imperial" Then WeightFactor = 2.20462 Else WeightFactor = 1
            If Units = "Imperial" Then WeightSign = "lb" Else WeightSign = "kg"
            ' Uses the shared "Ftsc19" prefix too; only Ftsc22_Headers below gives this tab its
            ' own output.
            If Units = "Imperial" Then DataBaseName1 = "Ftsc19" & Mid(Rating, 1, Len(Rating) - 3) & "_Inches" Else DataBaseName1 = "Ftsc19" & Mid(Rating, 1, Len(Rating) - 3) & "_Millimetres"

            DataFolder1 = "Ftsc"
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then MainSize = LineQtyDbase1 : SaveSettings() : Clicker()
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
            DesigBtns()

            ChkType = "U_R_Z"
            frmCyvibex.Btn2_1.Enabled = False : RatingEnabled(1) = False
            frmCyvibex.Btn2_3.Enabled = False : RatingEnabled(3) = False
            frmCyvibex.Btn2_4.Enabled = False : RatingEnabled(4) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then ErrorMessageSizeRating() : Exit Sub

            Ftsc22_Headers()
            GotoForm()
        Catch ex As Exception
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Tab 23 of 25, which returns to Ftsc18's pattern with only rating choices 1 and 4 turned off.
    ''' </summary>
    Public Sub Ftsc23()
        Try
            SubTab = "Ftsc23a"
            TabbCount = 23
            TabbQty = 25
            MinMainSize = 4

            If Units = "Imperial" Then Inchsign = ChrW(34) Else Inchsign = ""
            If Units = "Imperial" Then WeightFactor = 2.20462 Else WeightFactor = 1
            If Units = "Imperial" Then WeightSign = "lb" Else WeightSign = "kg"
            ' The name gets its own "Ftsc23" prefix, trimmed the same way by dropping the last
            ' three characters of Rating.
            If Units = "Imperial" Then DataBaseName1 = "Ftsc23" & Mid(Rating, 1, Len(Rating) - 3) & "_Inches" Else DataBaseName1 = "Ftsc23" & Mid(Rating, 1, Len(Rating) - 3) & "_Millimetres"

            DataFolder1 = "Ftsc"
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then MainSize = LineQtyDbase1 : SaveSettings() : Clicker()
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
            DesigBtns()

            ChkType = "U_R_Z"
            frmCyvibex.Btn2_1.Enabled = False : RatingEnabled(1) = False
            frmCyvibex.Btn2_4.Enabled = False : RatingEnabled(4) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then ErrorMessageSizeRating() : Exit Sub

            Ftsc23_Headers()
            GotoForm()
        Catch ex As Exception
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Tab 24 of 25, matching Ftsc23 apart from its prefix and header sub.
    ''' </summary>
    Public Sub Ftsc24()
        Try
            SubTab = "Ftsc24a"
            TabbCount = 24
            TabbQty = 25
            MinMainSize = 4

            If Units = "Imperial" Then Inchsign = ChrW(34) Else Inchsign = ""
            If Units = "Imperial" Then WeightFactor = 2.20462 Else WeightFactor = 1
            If Units = "Imperial" Then WeightSign = "lb" Else WeightSign = "kg"
            If Units = "Imperial" Then DataBaseName1 = "Ftsc24" & Mid(Rating, 1, Len(Rating) - 3) & "_Inches" Else DataBaseName1 = "Ftsc24" & Mid(Rating, 1, Len(Rating) - 3) & "_Millimetres"

            DataFolder1 = "Ftsc"
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then MainSize = LineQtyDbase1 : SaveSettings() : Clicker()
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
            DesigBtns()

            ChkType = "U_R_Z"
            frmCyvibex.Btn2_1.Enabled = False : RatingEnabled(1) = False
            frmCyvibex.Btn2_4.Enabled = False : RatingEnabled(4) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then ErrorMessageSizeRating() : Exit Sub

            Ftsc24_Headers()
            GotoForm()
        Catch ex As Exception
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' A three-button variant of tab 25: Btn2 picks a small size, so the rating buttons move to
    ''' Btn3.
    ''' </summary>
    Public Sub Ftsc25x()
        Try
            SubTab = "Ftsc25a"
            TabbCount = 25
            TabbQty = 25
            ' A minimum of 6 is enforced just below, unlike the other subs, which only store
            ' MinMainSize.
            MinMainSize = 6

            If Units = "Imperial" Then Inchsign = ChrW(34) Else Inchsign = ""
            If Units = "Imperial" Then WeightFactor = 2.20462 Else WeightFactor = 1
            If Units = "Imperial" Then WeightSign = "lb" Else WeightSign = "kg"
            If Units = "Imperial" Then DataBaseName1 = "Ftsc25" & Mid(Rating, 1, Len(Rating) - 3) & "_Inches" Else DataBaseName1 = "Ftsc25" & Mid(Rating, 1, Len(Rating) - 3) & "_Millimetres"

            DataFolder1 = "Ftsc"
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then MainSize = LineQtyDbase1 : SaveSettings() : Clicker()
            ' The lower clamp runs after the upper one. With LineQtyDbase1 4 and MainSize 9, the
            ' first line sets MainSize to 4 and this line raises it to 6, past the line count, so
            ' the ActiveDba check then runs on size 6.
            If MainSize < MinMainSize Then MainSize = MinMainSize : SaveSettings() : Clicker()
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Small Size"
            frmCyvibex.Btn3.ToolTipText = "Rating"
            DesigBtns()

            ' The extra "_M" part of ChkType matches the added small-size button; Btn3_1 and
            ' Btn3_4 are the rating buttons to disable because Btn3 now holds Rating.
            ChkType = "U_R_Z_M"
            frmCyvibex.Btn3_1.Enabled = False : RatingEnabled(1) = False
            frmCyvibex.Btn3_4.Enabled = False : RatingEnabled(4) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then ErrorMessageSizeRating() : Exit Sub

            Ftsc25_Headers()
            GotoForm()
        Catch ex As Exception
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Two-button tab 25, whose database depends only on Units and not on Rating.
    ''' </summary>
    Public Sub Ftsc25()
        Try
            SubTab = "Ftsc25a"
            TabbCount = 25
            TabbQty = 25
            MinMainSize = 3

            If Units = "Imperial" Then Inchsign = ChrW(34) Else Inchsign = ""
            If Units = "Imperial" Then WeightFactor = 2.20462 Else WeightFactor = 1
            If Units = "Imperial" Then WeightSign = "lb" Else WeightSign = "kg"
            ' Rating is not used, so no Mid trimming happens and a short Rating cannot raise an
            ' error here.
            If Units = "Imperial" Then DataBaseName1 = "Ftsc25" & "_Inches" Else DataBaseName1 = "Ftsc25" & "_Millimetres"

            DataFolder1 = "Ftsc"
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then MainSize = LineQtyDbase1 : SaveSettings() : Clicker()
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
            DesigBtns()

            ' No rating buttons are disabled, so every RatingEnabled slot keeps whatever value it
            ' held before this sub ran.
            ChkType = "U_R_Z"

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then ErrorMessageSizeRating() : Exit Sub

            Ftsc25_Headers()
            GotoForm()
        Catch ex As Exception
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' First of 14 tabs in a second group, which reads from the "Ftsw" folder and uses sensor
    ''' column 3 instead of 2.
    ''' </summary>
    Public Sub Ftsw1()
        Try
            SubTab = "Ftsw1a"
            TabbCount = 1
            TabbQty = 14
            MinMainSize = 3

            If Units = "Imperial" Then Inchsign = ChrW(34) Else Inchsign = ""
            If Units = "Imperial" Then WeightFactor = 2.20462 Else WeightFactor = 1
            If Units = "Imperial" Then WeightSign = "lb" Else WeightSign = "kg"
            ' Len(Rating) - 1 drops just the last character, so "ABC123" gives "ABC12". An empty
            ' Rating makes the length -1, and Mid throws an error that lands in the Catch block.
            If Units = "Imperial" Then DataBaseName1 = "Ftsw1_Socketwelded_90_Deg_Elbow_" & Mid(Rating, 1, Len(Rating) - 1) & "_Inches" Else DataBaseName1 = "Ftsw1_Socketwelded_90_Deg_Elbow_" & Mid(Rating, 1, Len(Rating) - 1) & "_Millimetres"

            DataFolder1 = "Ftsw"
            Sensor1 = 3
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then MainSize = LineQtyDbase1 : SaveSettings() : Clicker()
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
            DesigBtns()

            ChkType = "U_R_Z"
            ' Only rating choice 1 is turned off for this group.
            frmCyvibex.Btn2_1.Enabled = False : RatingEnabled(1) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then ErrorMessageSizeRating() : Exit Sub

            Ftsw1_Headers()
            GotoForm()
        Catch ex As Exception
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Tab 2 of 14, identical to Ftsw1 except for SubTab, TabbCount, the database name and the
    ''' header sub.
    ''' </summary>
    Public Sub Ftsw2()
        Try
            SubTab = "Ftsw2a"
            TabbCount = 2
            TabbQty = 14
            MinMainSize = 3

            If Units = "Imperial" Then Inchsign = ChrW(34) Else Inchsign = ""
            If Units = "Imperial" Then WeightFactor = 2.20462 Else WeightFactor = 1
            If Units = "Imperial" Then WeightSign = "lb" Else WeightSign = "kg"
            ' Trims Rating by one character as Ftsw1 does, producing a name with the same suffix
            ' under a different fitting prefix.
            If Units = "Imperial" Then DataBaseName1 = "Ftsw2_Socketwelded_45_Deg_Elbow_" & Mid(Rating, 1, Len(Rating) - 1) & "_Inches" Else DataBaseName1 = "Ftsw2_Socketwelded_45_Deg_Elbow_" & Mid(Rating, 1, Len(Rating) - 1) & "_Millimetres"

            DataFolder1 = "Ftsw"
            Sensor1 = 3
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then MainSize = LineQtyDbase1 : SaveSettings() : Clicker()
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
            DesigBtns()

            ChkType = "U_R_Z"
            ' The ActiveDba check below uses sensor column 3, so "N/A" in that column blocks the
            ' tab even when other columns hold data.
            frmCyvibex.Btn2_1.Enabled = False : RatingEnabled(1) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then ErrorMessageSizeRating() : Exit Sub

            Ftsw2_Headers()
            GotoForm()
        Catch ex As Exception
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

End Module
