' Fills the small-size button strip on frmCyvibex from the shared ActiveDba table. It scans row
' MainSize for a starting column to set LowerLimit and sets HigherLimit from MainSize. Several
' tabs then override one or both bounds with numbers stored in that row, and SmallSize is clamped
' into that range. It then writes one row label per numbered button and shows the chosen SmallSize
' on Btn2. Every input and output is module-level state (ActiveTab, MainSize, Units, ListCol,
' ListUnitsSign, the limits, SmallSize), so these must be set before the call.
Partial Module Module1
    Public Sub DesigBtn2ForSmallSize()
        Try
            ' Scans columns 4 to 38 of row MainSize, comparing each cell with the one before it;
            ' "Comp1" reads plane 3 here, while every other tab and the button labels use plane 1.
            For i As Integer = 4 To 38
                If ActiveTab = "Comp1" Then A = ActiveDba(3, MainSize, i) : AnyString = ActiveDba(3, MainSize, i - 1) Else A = ActiveDba(1, MainSize, i) : AnyString = ActiveDba(1, MainSize, i - 1)
                ' AnyString2 is a second marker value beside "0"; if Units is neither "Imperial"
                ' nor "Metric", it keeps whatever value it last held.
                If Units = "Imperial" Then AnyString2 = "1"
                If Units = "Metric" Then AnyString2 = "25"
                ' Stops at the first nonzero cell whose left neighbour is "0" or the unit marker.
                ' For example, if column 7 is nonzero and column 6 is "0", then LowerLimit = 5. If
                ' no column matches, LowerLimit keeps its earlier value.
                If (A <> "0" And AnyString = "0") Or (A <> "0" And AnyString = AnyString2) Then LowerLimit = i - 2 : Exit For
            Next i
            ' The default upper bound is one less than MainSize; the tab checks below may replace
            ' it.
            HigherLimit = MainSize - 1
            ' These tabs read their bounds from fixed columns of row MainSize through Val, so text
            ' that is not numeric gives 0. Some tabs change only LowerLimit, and the Flre tabs use
            ' a constant.
            If ActiveTab = "Ftsc14" Then LowerLimit = Val(ActiveDba(1, MainSize, 16)) : HigherLimit = Val(ActiveDba(1, MainSize, 17))
            If ActiveTab = "Ftsc15" Then LowerLimit = Val(ActiveDba(1, MainSize, 19))
            If ActiveTab = "Ftsc16" Then LowerLimit = Val(ActiveDba(1, MainSize, 6)) : HigherLimit = Val(ActiveDba(1, MainSize, 7))
            If ActiveTab = "Ftsc25" Then LowerLimit = Val(ActiveDba(1, MainSize, 6)) : HigherLimit = Val(ActiveDba(1, MainSize, 7))
            If ActiveTab = "Ftsw8" Then LowerLimit = Val(ActiveDba(1, MainSize, 7)) : HigherLimit = Val(ActiveDba(1, MainSize, 8))
            If ActiveTab = "Ftsw10" Then LowerLimit = Val(ActiveDba(1, MainSize, 5)) : HigherLimit = Val(ActiveDba(1, MainSize, 6))
            If ActiveTab = "Ftsw11" Then LowerLimit = Val(ActiveDba(1, MainSize, 4)) : HigherLimit = Val(ActiveDba(1, MainSize, 5))
            If ActiveTab = "Ftsw12" Then LowerLimit = Val(ActiveDba(1, MainSize, 35)) : HigherLimit = Val(ActiveDba(1, MainSize, 36))
            If ActiveTab = "Flre1" Then LowerLimit = 4
            If ActiveTab = "Flre2" Then LowerLimit = 4
            ' The upper clamp runs first. If LowerLimit ends up above HigherLimit, SmallSize
            ' settles on LowerLimit. For example, with limits 9..5 and SmallSize 12, it goes to 9,
            ' then to 5.
            If SmallSize > HigherLimit Then SmallSize = HigherLimit
            If SmallSize < LowerLimit Then SmallSize = LowerLimit
            c = 1
            ' c is the button number, from 1 upward, while j walks the rows. Rows past the
            ' fortieth in the range get no button. Buttons past the range's length keep their old
            ' text, and if LowerLimit > HigherLimit no button changes at all.
            For j As Integer = LowerLimit To HigherLimit
                ' Each label is row j's value in column ListCol of plane 1, with the units sign
                ' appended.
                If c = 1 Then frmCyvibex.Btn2_1.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 2 Then frmCyvibex.Btn2_2.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 3 Then frmCyvibex.Btn2_3.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 4 Then frmCyvibex.Btn2_4.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 5 Then frmCyvibex.Btn2_5.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 6 Then frmCyvibex.Btn2_6.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 7 Then frmCyvibex.Btn2_7.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 8 Then frmCyvibex.Btn2_8.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 9 Then frmCyvibex.Btn2_9.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 10 Then frmCyvibex.Btn2_10.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 11 Then frmCyvibex.Btn2_11.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 12 Then frmCyvibex.Btn2_12.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 13 Then frmCyvibex.Btn2_13.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 14 Then frmCyvibex.Btn2_14.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 15 Then frmCyvibex.Btn2_15.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 16 Then frmCyvibex.Btn2_16.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 17 Then frmCyvibex.Btn2_17.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 18 Then frmCyvibex.Btn2_18.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 19 Then frmCyvibex.Btn2_19.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 20 Then frmCyvibex.Btn2_20.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 21 Then frmCyvibex.Btn2_21.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 22 Then frmCyvibex.Btn2_22.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 23 Then frmCyvibex.Btn2_23.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 24 Then frmCyvibex.Btn2_24.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 25 Then frmCyvibex.Btn2_25.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 26 Then frmCyvibex.Btn2_26.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 27 Then frmCyvibex.Btn2_27.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 28 Then frmCyvibex.Btn2_28.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 29 Then frmCyvibex.Btn2_29.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 30 Then frmCyvibex.Btn2_30.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 31 Then frmCyvibex.Btn2_31.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 32 Then frmCyvibex.Btn2_32.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 33 Then frmCyvibex.Btn2_33.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 34 Then frmCyvibex.Btn2_34.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 35 Then frmCyvibex.Btn2_35.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 36 Then frmCyvibex.Btn2_36.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 37 Then frmCyvibex.Btn2_37.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 38 Then frmCyvibex.Btn2_38.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 39 Then frmCyvibex.Btn2_39.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                If c = 40 Then frmCyvibex.Btn2_40.Text = ActiveDba(1, j, ListCol) & ListUnitsSign
                c = c + 1
            Next j
            ' Btn2 shows the clamped SmallSize row, using the same column and suffix as the strip.
            frmCyvibex.Btn2.Text = ActiveDba(1, SmallSize, ListCol) & ListUnitsSign
            frmCyvibex.StatusStrip_Btn2_Label.Text = "Small Size "

        Catch
            ' Records the active tab as ActiveSub before ErrorCatch runs; any exception skips the
            ' remaining label updates.
            ActiveSub = ActiveTab
            ErrorCatch()

        End Try

    End Sub
End Module
