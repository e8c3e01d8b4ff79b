Partial Module Module1

    ''' <summary>
    ''' Labels up to 44 size buttons with the distinct values of column ListCol in ActiveDba, from
    ''' row MinMainSize to LineQtyDbase1. It checks the button whose label matches PipeNominalBore2,
    ''' then shows that size on Btn1 and the status bar.
    ''' </summary>
    Public Sub DesigBtn1ForNominalBore2()

        ' i and k are Object, so the arithmetic and comparisons on them are resolved at run time.
        Dim i As Object, k As Object

        ' The Try covers the whole loop and both assignments after it. An exception from any read
        ' of ActiveDba, any run-time comparison on k or any access to a button stops the routine
        ' at that point and goes straight to the Catch, so nothing after the failing line runs.
        Try

            ' k starts at 1, so the first distinct size goes to Btn1_1.
            k = 1
            ' Each pass compares row i with row i + 1, so the last pass reads row LineQtyDbase1 +
            ' 1 of ActiveDba. That row must exist, and the last size in the table only gets a
            ' button when that row holds a different value.
            For i = MinMainSize To LineQtyDbase1
                ' And does not short-circuit, so each of these 44 tests reads rows i and i + 1
                ' whatever k is. A bad index therefore fails on the first test and goes to the
                ' Catch.
                If k = 1 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    ' Worked example: MinMainSize = 1, LineQtyDbase1 = 5, and rows 1 to 6 hold 15,
                    ' 15, 20, 20, 25, 30. Pass i = 1 writes nothing. Pass i = 2 writes 15 to
                    ' Btn1_1, pass i = 4 writes 20 to Btn1_2 and pass i = 5 writes 25 to Btn1_3,
                    ' which leaves k at 4. Row 6 is read only as the neighbour of row 5 and gets
                    ' no button.
                    frmCyvibex.Btn1_1.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 2 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    ' Only neighbouring rows are compared, so sizes come out distinct only when
                    ' equal values sit together in ActiveDba. Rows holding 15, 20, 15 followed by
                    ' a different value would give three buttons, with 15 on both Btn1_1 and
                    ' Btn1_3.
                    frmCyvibex.Btn1_2.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 3 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    ' A branch fires only when k equals its own number, so at most one of these 44
                    ' label writes happens in a pass. Each button is written at most once per
                    ' call, because k is raised in the same pass as its label and never goes back
                    ' down.
                    frmCyvibex.Btn1_3.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 4 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    ' The label is the table value joined as text to ListUnitsSign. The matching
                    ' tests further down compare against this exact text, not against the table
                    ' value itself.
                    frmCyvibex.Btn1_4.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 5 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    ' When a row equals its next neighbour, the run simply continues: no label, no
                    ' check and no change to k. A run of n equal rows therefore takes n passes but
                    ' uses only one button.
                    frmCyvibex.Btn1_5.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 6 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_6.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 7 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    ' Every read uses 1 as the first index of ActiveDba, so only that slice of the
                    ' table is scanned here; ListCol picks the column within it.
                    frmCyvibex.Btn1_7.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 8 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_8.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 9 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_9.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 10 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_10.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 11 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_11.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 12 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_12.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 13 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_13.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 14 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_14.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 15 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_15.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 16 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_16.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 17 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_17.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 18 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_18.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 19 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_19.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 20 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_20.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 21 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_21.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 22 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_22.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 23 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_23.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 24 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_24.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 25 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_25.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 26 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_26.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 27 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_27.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 28 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_28.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 29 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_29.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 30 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_30.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 31 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_31.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 32 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_32.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 33 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_33.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 34 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_34.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 35 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_35.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 36 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_36.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 37 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_37.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 38 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_38.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 39 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_39.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 40 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_40.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 41 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_41.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 42 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_42.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 43 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_43.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If k = 44 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    ' Only 44 buttons are handled. Once k passes 44, further sizes are still
                    ' counted but shown nowhere. Buttons above the final k keep whatever text they
                    ' had before.
                    frmCyvibex.Btn1_44.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If

                ' This check runs only on the last row of a run, so button k then holds the label
                ' just written above.
                If ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                ' The match is made on button text, not on the table value. PipeNominalBore2
                ' joined to ListUnitsSign must therefore give exactly the same text as the table
                ' value did when it was joined. Values that read differently as text, such as "25"
                ' against "25.0", would not check the button.
                If k = 1 And frmCyvibex.Btn1_1.Text = PipeNominalBore2 & ListUnitsSign Then
                    ' Checked is only ever set to True in this routine and never cleared. A button
                    ' left checked by an earlier call stays checked here unless other code
                    ' unchecks it. If the same size sits on two buttons, as with non-adjacent
                    ' duplicates, both can be checked in one call.
                    frmCyvibex.Btn1_1.Checked = True
                End If
                If k = 2 And frmCyvibex.Btn1_2.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_2.Checked = True
                End If
                If k = 3 And frmCyvibex.Btn1_3.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_3.Checked = True
                End If
                If k = 4 And frmCyvibex.Btn1_4.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_4.Checked = True
                End If
                If k = 5 And frmCyvibex.Btn1_5.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_5.Checked = True
                End If
                If k = 6 And frmCyvibex.Btn1_6.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_6.Checked = True
                End If
                If k = 7 And frmCyvibex.Btn1_7.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_7.Checked = True
                End If
                If k = 8 And frmCyvibex.Btn1_8.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_8.Checked = True
                End If
                If k = 9 And frmCyvibex.Btn1_9.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_9.Checked = True
                End If
                If k = 10 And frmCyvibex.Btn1_10.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_10.Checked = True
                End If
                If k = 11 And frmCyvibex.Btn1_11.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_11.Checked = True
                End If
                If k = 12 And frmCyvibex.Btn1_12.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_12.Checked = True
                End If
                ' As in the label tests, And evaluates both sides, so each of these 44 tests reads
                ' its own button's Text whenever the enclosing condition holds, whatever k is.
                ' Every one of Btn1_1 to Btn1_44 must therefore exist on frmCyvibex, or the first
                ' such pass throws.
                If k = 13 And frmCyvibex.Btn1_13.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_13.Checked = True
                End If
                If k = 14 And frmCyvibex.Btn1_14.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_14.Checked = True
                End If
                If k = 15 And frmCyvibex.Btn1_15.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_15.Checked = True
                End If
                If k = 16 And frmCyvibex.Btn1_16.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_16.Checked = True
                End If
                If k = 17 And frmCyvibex.Btn1_17.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_17.Checked = True
                End If
                If k = 18 And frmCyvibex.Btn1_18.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_18.Checked = True
                End If
                If k = 19 And frmCyvibex.Btn1_19.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_19.Checked = True
                End If
                If k = 20 And frmCyvibex.Btn1_20.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_20.Checked = True
                End If
                If k = 21 And frmCyvibex.Btn1_21.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_21.Checked = True
                End If
                If k = 22 And frmCyvibex.Btn1_22.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_22.Checked = True
                End If
                If k = 23 And frmCyvibex.Btn1_23.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_23.Checked = True
                End If
                If k = 24 And frmCyvibex.Btn1_24.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_24.Checked = True
                End If
                If k = 25 And frmCyvibex.Btn1_25.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_25.Checked = True
                End If
                If k = 26 And frmCyvibex.Btn1_26.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_26.Checked = True
                End If
                If k = 27 And frmCyvibex.Btn1_27.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_27.Checked = True
                End If
                If k = 28 And frmCyvibex.Btn1_28.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_28.Checked = True
                End If
                If k = 29 And frmCyvibex.Btn1_29.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_29.Checked = True
                End If
                If k = 30 And frmCyvibex.Btn1_30.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_30.Checked = True
                End If
                If k = 31 And frmCyvibex.Btn1_31.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_31.Checked = True
                End If
                If k = 32 And frmCyvibex.Btn1_32.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_32.Checked = True
                End If
                If k = 33 And frmCyvibex.Btn1_33.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_33.Checked = True
                End If
                If k = 34 And frmCyvibex.Btn1_34.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_34.Checked = True
                End If
                If k = 35 And frmCyvibex.Btn1_35.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_35.Checked = True
                End If
                If k = 36 And frmCyvibex.Btn1_36.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_36.Checked = True
                End If
                If k = 37 And frmCyvibex.Btn1_37.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_37.Checked = True
                End If
                If k = 38 And frmCyvibex.Btn1_38.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_38.Checked = True
                End If
                If k = 39 And frmCyvibex.Btn1_39.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_39.Checked = True
                End If
                If k = 40 And frmCyvibex.Btn1_40.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_40.Checked = True
                End If
                If k = 41 And frmCyvibex.Btn1_41.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_41.Checked = True
                End If
                If k = 42 And frmCyvibex.Btn1_42.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_42.Checked = True
                End If
                If k = 43 And frmCyvibex.Btn1_43.Text = PipeNominalBore2 & ListUnitsSign Then
                    frmCyvibex.Btn1_43.Checked = True
                End If
                If k = 44 And frmCyvibex.Btn1_44.Text = PipeNominalBore2 & ListUnitsSign Then
                    ' If PipeNominalBore2 is among the sizes past the 44th, k is above 44 when
                    ' that run ends. No button is then checked for it, although Btn1 still shows
                    ' it after the loop.
                    frmCyvibex.Btn1_44.Checked = True
                End If
                End If

                ' k moves to the next button only at a change of size, so after the loop it equals
                ' the number of distinct sizes seen plus one.
                If ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    ' The increment comes after the label and check blocks, and that order lets
                    ' the last row of a run use button k. Moving it above them would shift every
                    ' label one button later and leave Btn1_1 unwritten. In the worked example
                    ' above, k steps from 1 to 2 at i = 2, to 3 at i = 4 and to 4 at i = 5.
                    k += 1
                End If

            Next i

            ' This is set after the loop, so the main button shows PipeNominalBore2 even when no
            ' size button matched it. If the loop throws, this line and the status label are
            ' skipped, while any button labels already written stay as they are.
            frmCyvibex.Btn1.Text = PipeNominalBore2 & ListUnitsSign
            ' When MinMainSize is greater than LineQtyDbase1, the loop body never runs. No size
            ' button is relabelled or checked and k stays 1, but Btn1 and the status label are
            ' still set here. The status text is always the fixed word Size, whatever size was
            ' found.
            frmCyvibex.StatusStrip_Btn1_Label.Text = "Size"

        Catch
            ' Any exception, including an index past the end of ActiveDba, is handed to ErrorCatch
            ' after ActiveSub is set to ActiveTab.
            ActiveSub = ActiveTab
            ' ActiveSub is assigned before the call, so ErrorCatch runs with ActiveSub already
            ' equal to ActiveTab. The Catch declares no exception variable, so no exception object
            ' is passed along. After ErrorCatch returns, the routine ends normally and its caller
            ' carries on.
            ErrorCatch()
        End Try

    End Sub

End Module
