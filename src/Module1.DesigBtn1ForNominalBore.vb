' Fills the Btn1_1 to Btn1_44 controls on frmCyvibex with the distinct values found in column
' ListCol of the first layer of ActiveDba. It then checks whichever of those controls shows
' PipeNominalBore and shows that size on Btn1. One pass over rows MinMainSize to LineQtyDbase1
' treats each run of equal adjacent values as one entry, so the buttons follow the row order of
' the array. The procedure depends on module state being loaded before the call: ActiveDba,
' ListCol, ListUnitsSign, MinMainSize, LineQtyDbase1 and PipeNominalBore. Any exception ends in
' ErrorCatch after ActiveSub is set from ActiveTab.
Partial Module Module1

    ''' <summary>
    ''' Walks the rows once. iii is the number of the next button to fill and advances only when a
    ''' row ends a run, so each run of identical values in ListCol yields one button labelled with
    ''' that value plus the units sign. Buttons beyond the last distinct value are not cleared here,
    ''' so they keep whatever text they had before.
    ''' </summary>
    Sub DesigBtn1ForNominalBore()  ' To find if nominal size is already in corrosion allowances, nominal bore combolist and datatabase 1


        ' One Try covers the whole procedure. A failure part-way leaves the buttons written so far
        ' in place and skips the Btn1 and status label updates at the end.
        Try
            ' Declared As Object, so the For loop and the array indexing below run late-bound,
            ' with the numeric type decided at run time from MinMainSize.
            Dim i As Object
            ' iii is the count of distinct values found so far plus one. Starting at 1 sends the
            ' first run to Btn1_1. Once it passes 44, no test below matches, so later distinct
            ' values are still counted but never shown.
            Dim iii As Object = 1
            ' Row i is always compared with row i + 1, so on the last pass the array must have a
            ' row LineQtyDbase1 + 1 within its bounds, and that row decides whether the last run
            ' gets a button. Take ListCol values 15, 15, 20, 25 from MinMainSize. Row 1 equals row
            ' 2, so nothing is written. Row 2 differs from 20, so Btn1_1 gets 15 plus the sign and
            ' iii becomes 2. Row 3 gives Btn1_2 = 20. Row 4 gives Btn1_3 = 25 only if the next row
            ' differs.
            For i = MinMainSize To LineQtyDbase1 Step 1


                ' Each of the 44 tests pairs one value of iii with one button, so at most one
                ' matches per row. VB's And does not short-circuit, so the row comparison runs in
                ' every test even when iii does not match. The value written comes from the last
                ' row of the run, which equals every other row in it.
                If iii = 1 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    ' The cell value is joined to ListUnitsSign with &, which turns it into its
                    ' string form. The match test further down compares against the same joined
                    ' form.
                    frmCyvibex.Btn1_1.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 2 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_2.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 3 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_3.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 4 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_4.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 5 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_5.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 6 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_6.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 7 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_7.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 8 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_8.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 9 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_9.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 10 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_10.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 11 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_11.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 12 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_12.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 13 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_13.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 14 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_14.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 15 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_15.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 16 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_16.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 17 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_17.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 18 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_18.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 19 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_19.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 20 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_20.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 21 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_21.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 22 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_22.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 23 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_23.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 24 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_24.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 25 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_25.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 26 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_26.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 27 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_27.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 28 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_28.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 29 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_29.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 30 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_30.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 31 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_31.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 32 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_32.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 33 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_33.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 34 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_34.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 35 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_35.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 36 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_36.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 37 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_37.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 38 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_38.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 39 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_39.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 40 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_40.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 41 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_41.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 42 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_42.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                If iii = 43 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_43.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                End If

                ' This is the final slot, so the list shows at most 44 sizes however many rows lie
                ' between MinMainSize and LineQtyDbase1.
                If iii = 44 And ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                    frmCyvibex.Btn1_44.Text = ActiveDba(1, i, ListCol) & ListUnitsSign


                End If


                ' Checking happens only on a row that ends a run, the same row where a button text
                ' was just set, and before iii advances, so iii still names the button filled on
                ' this pass.
                If ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then
                ' The match is an exact text comparison of the button label with PipeNominalBore
                ' joined to the same units sign. A value formatted differently in the array, such
                ' as 15 against 15.0, is never checked. If equal values are not adjacent, several
                ' buttons can carry the same text, and each of them that matches is checked.
                If iii = 1 And frmCyvibex.Btn1_1.Text = PipeNominalBore & ListUnitsSign Then
                    ' Checked is only ever set to True in this procedure. A button checked by an
                    ' earlier call keeps that state when PipeNominalBore changes unless other code
                    ' clears it.
                    frmCyvibex.Btn1_1.Checked = True
                End If

                If iii = 2 And frmCyvibex.Btn1_2.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_2.Checked = True
                End If

                If iii = 3 And frmCyvibex.Btn1_3.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_3.Checked = True
                End If

                If iii = 4 And frmCyvibex.Btn1_4.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_4.Checked = True
                End If


                If iii = 5 And frmCyvibex.Btn1_5.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_5.Checked = True
                End If

                If iii = 6 And frmCyvibex.Btn1_6.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_6.Checked = True
                End If

                If iii = 7 And frmCyvibex.Btn1_7.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_7.Checked = True
                End If

                If iii = 8 And frmCyvibex.Btn1_8.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_8.Checked = True
                End If


                If iii = 9 And frmCyvibex.Btn1_9.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_9.Checked = True
                End If

                If iii = 10 And frmCyvibex.Btn1_10.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_10.Checked = True
                End If

                If iii = 11 And frmCyvibex.Btn1_11.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_11.Checked = True
                End If

                If iii = 12 And frmCyvibex.Btn1_12.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_12.Checked = True
                End If


                If iii = 13 And frmCyvibex.Btn1_13.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_13.Checked = True
                End If

                If iii = 14 And frmCyvibex.Btn1_14.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_14.Checked = True
                End If

                If iii = 15 And frmCyvibex.Btn1_15.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_15.Checked = True
                End If

                If iii = 16 And frmCyvibex.Btn1_16.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_16.Checked = True
                End If


                If iii = 17 And frmCyvibex.Btn1_17.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_17.Checked = True
                End If

                If iii = 18 And frmCyvibex.Btn1_18.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_18.Checked = True
                End If

                If iii = 19 And frmCyvibex.Btn1_19.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_19.Checked = True
                End If

                If iii = 20 And frmCyvibex.Btn1_20.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_20.Checked = True
                End If


                If iii = 21 And frmCyvibex.Btn1_21.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_21.Checked = True
                End If

                If iii = 22 And frmCyvibex.Btn1_22.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_22.Checked = True
                End If

                If iii = 23 And frmCyvibex.Btn1_23.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_23.Checked = True
                End If

                If iii = 24 And frmCyvibex.Btn1_24.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_24.Checked = True
                End If

                If iii = 25 And frmCyvibex.Btn1_25.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_25.Checked = True
                End If

                If iii = 26 And frmCyvibex.Btn1_26.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_26.Checked = True
                End If

                If iii = 27 And frmCyvibex.Btn1_27.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_27.Checked = True
                End If

                If iii = 28 And frmCyvibex.Btn1_28.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_28.Checked = True
                End If


                If iii = 29 And frmCyvibex.Btn1_29.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_29.Checked = True
                End If

                If iii = 30 And frmCyvibex.Btn1_30.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_30.Checked = True
                End If


                If iii = 31 And frmCyvibex.Btn1_31.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_31.Checked = True
                End If

                If iii = 32 And frmCyvibex.Btn1_32.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_32.Checked = True
                End If


                If iii = 33 And frmCyvibex.Btn1_33.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_33.Checked = True
                End If


                If iii = 34 And frmCyvibex.Btn1_34.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_34.Checked = True
                End If

                If iii = 35 And frmCyvibex.Btn1_35.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_35.Checked = True
                End If

                If iii = 36 And frmCyvibex.Btn1_36.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_36.Checked = True
                End If

                If iii = 37 And frmCyvibex.Btn1_37.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_37.Checked = True
                End If

                If iii = 38 And frmCyvibex.Btn1_38.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_38.Checked = True
                End If

                If iii = 39 And frmCyvibex.Btn1_39.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_39.Checked = True
                End If

                If iii = 40 And frmCyvibex.Btn1_40.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_40.Checked = True
                End If

                If iii = 41 And frmCyvibex.Btn1_41.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_41.Checked = True
                End If


                If iii = 42 And frmCyvibex.Btn1_42.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_42.Checked = True
                End If

                If iii = 43 And frmCyvibex.Btn1_43.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_43.Checked = True
                End If

                If iii = 44 And frmCyvibex.Btn1_44.Text = PipeNominalBore & ListUnitsSign Then
                    frmCyvibex.Btn1_44.Checked = True
                End If
                End If

                ' iii advances last, after both the labelling and the checking blocks, so all
                ' three uses of iii on one row point at the same button. Moving this line up would
                ' label one button and test the next.
                If ActiveDba(1, i, ListCol) <> ActiveDba(1, i + 1, ListCol) Then iii += 1


            Next

            ' Btn1 shows the current nominal bore in the same text form as the list, whether or
            ' not any list button matched it. Because it follows the loop, it is skipped if the
            ' loop throws.
            frmCyvibex.Btn1.Text = PipeNominalBore & ListUnitsSign


            ' Set last inside the Try, so it appears only after the whole list has been built and
            ' Btn1 updated.
            frmCyvibex.StatusStrip_Btn1_Label.Text = "Size"  'Tell user


        Catch
            ' ActiveSub is assigned from ActiveTab before ErrorCatch is called. The bare Catch
            ' takes every exception type, including an out-of-range read of row i + 1.
            ActiveSub = ActiveTab
            ErrorCatch()

        End Try


    End Sub


End Module
