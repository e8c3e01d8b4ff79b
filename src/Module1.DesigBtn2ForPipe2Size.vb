' Fills the second size-button set on frmCyvibex from rows of ActiveDba, based on the current
' MainSize. It first finds a lower bound by scanning columns of the MainSize row and starts the
' upper bound at MainSize, then lets certain tabs replace either bound with values stored in that
' row. SmallSize is clamped into the bounds. Btn2_1 onward are then labelled with the ListCol
' entries of rows LowerLimit to HigherLimit, and Btn2 shows the clamped SmallSize. The routine
' relies on shared module state (ActiveTab, ActiveDba, MainSize, Units, ListCol, ListUnitsSign)
' being set before it is called.
Partial Module Module1

    Sub DesigBtn2ForPipe2Size()
        Try
            Dim p As Integer
            ' Scans columns 4 to 38 of the MainSize row, in table 3 for Comp1 and table 1
            ' otherwise. It looks for the first column holding a non-"0" value right after a
            ' column holding "0" or the unit marker, and sets LowerLimit to that column number
            ' minus 2. For example, a first match at column 6 gives LowerLimit 4. If no column
            ' matches, LowerLimit keeps whatever value it already had.
            For p = 4 To 38
                If ActiveTab = "Comp1" Then
                    A = ActiveDba(3, MainSize, p)
                    AnyString = ActiveDba(3, MainSize, p - 1)
                Else
                    A = ActiveDba(1, MainSize, p)
                    AnyString = ActiveDba(1, MainSize, p - 1)
                End If
                ' AnyString2 is assigned only for Imperial or Metric; with any other Units value
                ' it keeps its previous contents.
                If Units = "Imperial" Then AnyString2 = "1"
                If Units = "Metric" Then AnyString2 = "25"
                ' And binds tighter than Or, so this reads (A not "0" and previous "0") or (A not
                ' "0" and previous equal to AnyString2).
                If A <> "0" And AnyString = "0" Or A <> "0" And AnyString = AnyString2 Then LowerLimit = p - 2 : Exit For
            Next
            ' The default upper bound is MainSize itself; the tab checks below may replace either
            ' bound.
            HigherLimit = MainSize
            ' For these tabs the bounds come from fixed columns of the MainSize row in table 1,
            ' converted with Val, so a non-numeric cell yields 0; Ftsc15 replaces only the lower
            ' bound.
            If ActiveTab = "Ftsc14" Then LowerLimit = Val(ActiveDba(1, MainSize, 16)) : HigherLimit = Val(ActiveDba(1, MainSize, 17))
            If ActiveTab = "Ftsc15" Then LowerLimit = Val(ActiveDba(1, MainSize, 19))
            If ActiveTab = "Ftsc16" Then LowerLimit = Val(ActiveDba(1, MainSize, 6)) : HigherLimit = Val(ActiveDba(1, MainSize, 7))
            If ActiveTab = "Ftsc25" Then LowerLimit = Val(ActiveDba(1, MainSize, 6)) : HigherLimit = Val(ActiveDba(1, MainSize, 7))
            If ActiveTab = "Ftsw8" Then LowerLimit = Val(ActiveDba(1, MainSize, 7)) : HigherLimit = Val(ActiveDba(1, MainSize, 8))
            If ActiveTab = "Ftsw10" Then LowerLimit = Val(ActiveDba(1, MainSize, 5)) : HigherLimit = Val(ActiveDba(1, MainSize, 6))
            If ActiveTab = "Ftsw11" Then LowerLimit = Val(ActiveDba(1, MainSize, 4)) : HigherLimit = Val(ActiveDba(1, MainSize, 5))
            If ActiveTab = "Ftsw12" Then LowerLimit = Val(ActiveDba(1, MainSize, 35)) : HigherLimit = Val(ActiveDba(1, MainSize, 36))
            ' The Flre tabs ignore the scanned lower bound and start at row 4, keeping MainSize as
            ' the upper bound.
            If ActiveTab = "Flre1" Then LowerLimit = 4
            If ActiveTab = "Flre2" Then LowerLimit = 4
            ' Clamps SmallSize into the range; the upper check runs first, so if LowerLimit
            ' exceeds HigherLimit, SmallSize ends at LowerLimit.
            If SmallSize > HigherLimit Then SmallSize = HigherLimit
            If SmallSize < LowerLimit Then SmallSize = LowerLimit
            ' c is the button slot, starting at 1 for row LowerLimit. Only 40 slots exist, so rows
            ' beyond LowerLimit+39 get no button, and slots past HigherLimit are not touched here
            ' and keep their earlier text. Example: LowerLimit 4 and HigherLimit 10 label Btn2_1
            ' to Btn2_7.
            c = 1
            For p = LowerLimit To HigherLimit
                If c = 1 Then frmCyvibex.Btn2_1.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 2 Then frmCyvibex.Btn2_2.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 3 Then frmCyvibex.Btn2_3.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 4 Then frmCyvibex.Btn2_4.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 5 Then frmCyvibex.Btn2_5.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 6 Then frmCyvibex.Btn2_6.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 7 Then frmCyvibex.Btn2_7.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 8 Then frmCyvibex.Btn2_8.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 9 Then frmCyvibex.Btn2_9.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 10 Then frmCyvibex.Btn2_10.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 11 Then frmCyvibex.Btn2_11.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 12 Then frmCyvibex.Btn2_12.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 13 Then frmCyvibex.Btn2_13.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 14 Then frmCyvibex.Btn2_14.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 15 Then frmCyvibex.Btn2_15.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 16 Then frmCyvibex.Btn2_16.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 17 Then frmCyvibex.Btn2_17.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 18 Then frmCyvibex.Btn2_18.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 19 Then frmCyvibex.Btn2_19.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 20 Then frmCyvibex.Btn2_20.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 21 Then frmCyvibex.Btn2_21.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 22 Then frmCyvibex.Btn2_22.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 23 Then frmCyvibex.Btn2_23.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 24 Then frmCyvibex.Btn2_24.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 25 Then frmCyvibex.Btn2_25.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 26 Then frmCyvibex.Btn2_26.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 27 Then frmCyvibex.Btn2_27.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 28 Then frmCyvibex.Btn2_28.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 29 Then frmCyvibex.Btn2_29.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 30 Then frmCyvibex.Btn2_30.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 31 Then frmCyvibex.Btn2_31.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 32 Then frmCyvibex.Btn2_32.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 33 Then frmCyvibex.Btn2_33.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 34 Then frmCyvibex.Btn2_34.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 35 Then frmCyvibex.Btn2_35.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 36 Then frmCyvibex.Btn2_36.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 37 Then frmCyvibex.Btn2_37.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 38 Then frmCyvibex.Btn2_38.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 39 Then frmCyvibex.Btn2_39.Text = ActiveDba(1, p, ListCol) & ListUnitsSign
                If c = 40 Then frmCyvibex.Btn2_40.Text = ActiveDba(1, p, ListCol) & ListUnitsSign

                c = c + 1
            Next
            ' Btn2 shows the clamped SmallSize, which may differ from the value it had on entry.
            frmCyvibex.Btn2.Text = ActiveDba(1, SmallSize, ListCol) & ListUnitsSign
            frmCyvibex.StatusStrip_Btn2_Label.Text = "Size 2"
        Catch
            ' Any exception above is passed to ErrorCatch with ActiveSub set to the active tab
            ' name.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
End Module
