' Fills the captions of the numbered Btn4 buttons on frmCyvibex with values read from column
' ListCol of the first table in ActiveDba, each followed by ListUnitsSign. The row range runs from
' MinMainSize up to the smaller of LineQtyDbase1 and LineQtyDbase3. The module-level counter c
' pairs each row with the next button, so the rows fill Btn4_1, Btn4_2 and onward in order. Any
' exception is passed to ErrorCatch after ActiveSub is set to ActiveTab.
Partial Module Module1

#Region "Shared Dimension Subrutine"

    ''' <summary>
    ''' Only buttons that receive a row are rewritten, so buttons past the last row keep whatever
    ''' text they already had.
    ''' </summary>
    Public Sub DesigBtn4ValuesForSize()
        Try
            ' c selects the target button and must start at 1 here because it is module-level
            ' state and keeps its value from any earlier use.
            c = 1
            ' ListQty ends up as the smaller of the two line counts, so no row beyond either count
            ' is read.
            ListQty = LineQtyDbase1
            ' Example: LineQtyDbase1 = 10 and LineQtyDbase3 = 8 give ListQty = 8.
            If LineQtyDbase3 < ListQty Then ListQty = LineQtyDbase3

            ' With MinMainSize = 3 and ListQty = 8, rows 3 to 8 go to Btn4_1 through Btn4_6. If
            ' MinMainSize is greater than ListQty, the loop body does not run and no caption
            ' changes.
            For mycount As Object = MinMainSize To ListQty Step 1
                ' Only one of these 44 tests matches on each pass. Once the range holds more than
                ' 44 rows, c exceeds 44 and the extra rows update no button.
                If c = 1 Then frmCyvibex.Btn4_1.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 2 Then frmCyvibex.Btn4_2.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 3 Then frmCyvibex.Btn4_3.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 4 Then frmCyvibex.Btn4_4.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 5 Then frmCyvibex.Btn4_5.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 6 Then frmCyvibex.Btn4_6.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 7 Then frmCyvibex.Btn4_7.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 8 Then frmCyvibex.Btn4_8.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 9 Then frmCyvibex.Btn4_9.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 10 Then frmCyvibex.Btn4_10.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 11 Then frmCyvibex.Btn4_11.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 12 Then frmCyvibex.Btn4_12.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 13 Then frmCyvibex.Btn4_13.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 14 Then frmCyvibex.Btn4_14.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 15 Then frmCyvibex.Btn4_15.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 16 Then frmCyvibex.Btn4_16.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 17 Then frmCyvibex.Btn4_17.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 18 Then frmCyvibex.Btn4_18.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 19 Then frmCyvibex.Btn4_19.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 20 Then frmCyvibex.Btn4_20.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 21 Then frmCyvibex.Btn4_21.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 22 Then frmCyvibex.Btn4_22.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 23 Then frmCyvibex.Btn4_23.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 24 Then frmCyvibex.Btn4_24.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 25 Then frmCyvibex.Btn4_25.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 26 Then frmCyvibex.Btn4_26.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 27 Then frmCyvibex.Btn4_27.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 28 Then frmCyvibex.Btn4_28.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 29 Then frmCyvibex.Btn4_29.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 30 Then frmCyvibex.Btn4_30.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 31 Then frmCyvibex.Btn4_31.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 32 Then frmCyvibex.Btn4_32.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 33 Then frmCyvibex.Btn4_33.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 34 Then frmCyvibex.Btn4_34.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 35 Then frmCyvibex.Btn4_35.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 36 Then frmCyvibex.Btn4_36.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 37 Then frmCyvibex.Btn4_37.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 38 Then frmCyvibex.Btn4_38.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 39 Then frmCyvibex.Btn4_39.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 40 Then frmCyvibex.Btn4_40.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 41 Then frmCyvibex.Btn4_41.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 42 Then frmCyvibex.Btn4_42.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 43 Then frmCyvibex.Btn4_43.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                If c = 44 Then frmCyvibex.Btn4_44.Text = ActiveDba(1, mycount, ListCol) + ListUnitsSign
                ' c rises together with mycount, so the button number is always mycount -
                ' MinMainSize + 1. After the loop, c holds one more than the number of rows shown.
                c += 1
            Next mycount
        Catch
            ' When an exception stops the loop partway, captions already set stay as they are.
            ' ActiveSub is assigned before ErrorCatch is called.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

#End Region

End Module
