' Sets up and shows three related views through shared module state. Each of Fswa1, Fswa2 and
' Fswa3 takes unit strings and a weight factor from Units, loads a table through LoadDataBase1,
' clamps MainSize to the loaded row count, and labels and enables the buttons before drawing
' headers and calling GotoForm. Fswa1 and Fswa2 read the Fswa1 tables and differ in SubTab,
' TabbCount and ChkType; Fswa2 also stops early on an empty or "N/A" cell. Fswa3 reads the Fswa2
' tables and uses two button groups. The header routines find the row matching the chosen bore and
' reduced size, copy it with the schedule's columns into row MainSize, and format size, weight and
' spec text from that row.
Partial Module Module1

    ''' <summary>
    ''' Tab 1 of 3. Order matters here: the Units branch must set DataBaseName1 before LoadDataBase1
    ''' runs, and the MainSize clamp must come after the load so it compares against the new table's
    ''' LineQtyDbase1.
    ''' </summary>
    Sub Fswa1()
        Try
            SubTab = "Fswa1a"
            TabbCount = 1
            TabbQty = 3
            MinMainSize = 3

            ' Databases 
            If Units = "Imperial" Then
                ' Imperial loads the USCust table and converts weights by 2.20462 into lb. Metric
                ' loads the Metric table, keeps a factor of 1 and leaves Inchsign empty. Any Units
                ' value other than "Imperial" takes the metric branch.
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Fswa1_USCust"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Fswa1_Metric"
            End If
            DataFolder1 = "Fswa"
            ' Sensor1 selects column 3; Fswa2 and Fswa3 test that column of row MainSize before
            ' drawing headers.
            Sensor1 = 3
            LoadDataBase1()

            ' Keeps MainSize inside the loaded table; for example, a saved MainSize of 40 against
            ' a table of 30 rows becomes 30, and the corrected value is saved before continuing.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            DesigSwageSmallSizeList()

            frmCyvibex.Btn1.ToolTipText = "Nominal Bore"
            frmCyvibex.Btn2.ToolTipText = "Reduced Size"
            frmCyvibex.Btn3.ToolTipText = "Schedule"
            DesigBtns()

            ChkType = "U_S_Z"

            ' Only buttons 8, 9, 12, 13, 17 and 18 stay enabled. ScheduleEnabled is cleared for
            ' every disabled button and also for 9 and 13, while entries 8, 12, 17 and 18 keep
            ' whatever values they already held.
            frmCyvibex.Btn3_1.Enabled = False
            ScheduleEnabled(1) = False
            frmCyvibex.Btn3_2.Enabled = False
            ScheduleEnabled(2) = False
            frmCyvibex.Btn3_3.Enabled = False
            ScheduleEnabled(3) = False
            frmCyvibex.Btn3_4.Enabled = False
            ScheduleEnabled(4) = False
            frmCyvibex.Btn3_5.Enabled = False
            ScheduleEnabled(5) = False
            frmCyvibex.Btn3_6.Enabled = False
            ScheduleEnabled(6) = False
            frmCyvibex.Btn3_7.Enabled = False
            ScheduleEnabled(7) = False
            frmCyvibex.Btn3_8.Enabled = True
            frmCyvibex.Btn3_9.Enabled = True
            ScheduleEnabled(9) = False
            frmCyvibex.Btn3_10.Enabled = False
            ScheduleEnabled(10) = False
            frmCyvibex.Btn3_11.Enabled = False
            ScheduleEnabled(11) = False
            frmCyvibex.Btn3_12.Enabled = True
            frmCyvibex.Btn3_13.Enabled = True
            ScheduleEnabled(13) = False
            frmCyvibex.Btn3_14.Enabled = False
            ScheduleEnabled(14) = False
            frmCyvibex.Btn3_15.Enabled = False
            ScheduleEnabled(15) = False
            frmCyvibex.Btn3_16.Enabled = False
            ScheduleEnabled(16) = False
            frmCyvibex.Btn3_17.Enabled = True
            frmCyvibex.Btn3_18.Enabled = True

            ' Fswa1 goes straight to the headers without the empty-cell check that Fswa2 and Fswa3
            ' make.
            Fswa1_Headers()
            GotoForm()

        Catch
            ' Any exception records ActiveTab as ActiveSub and hands off to ErrorCatch, so
            ' GotoForm is not reached.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Tab 2 of 3. It loads the same Fswa1 tables as Fswa1 and runs the same setup, changing only
    ''' SubTab, TabbCount and ChkType and adding a guard before the headers.
    ''' </summary>
    Sub Fswa2()
        Try
            SubTab = "Fswa2a"
            TabbCount = 2
            TabbQty = 3
            MinMainSize = 3

            ' Databases
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Fswa1_USCust"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Fswa1_Metric"
            End If
            DataFolder1 = "Fswa"
            Sensor1 = 3
            LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            DesigSwageSmallSizeList()

            frmCyvibex.Btn1.ToolTipText = "Nominal Bore"
            frmCyvibex.Btn2.ToolTipText = "Reduced Size"
            frmCyvibex.Btn3.ToolTipText = "Schedule"
            DesigBtns()

            ChkType = "U_R_Z"

            frmCyvibex.Btn3_1.Enabled = False
            ScheduleEnabled(1) = False
            frmCyvibex.Btn3_2.Enabled = False
            ScheduleEnabled(2) = False
            frmCyvibex.Btn3_3.Enabled = False
            ScheduleEnabled(3) = False
            frmCyvibex.Btn3_4.Enabled = False
            ScheduleEnabled(4) = False
            frmCyvibex.Btn3_5.Enabled = False
            ScheduleEnabled(5) = False
            frmCyvibex.Btn3_6.Enabled = False
            ScheduleEnabled(6) = False
            frmCyvibex.Btn3_7.Enabled = False
            ScheduleEnabled(7) = False
            frmCyvibex.Btn3_8.Enabled = True
            frmCyvibex.Btn3_9.Enabled = True
            ScheduleEnabled(9) = False
            frmCyvibex.Btn3_10.Enabled = False
            ScheduleEnabled(10) = False
            frmCyvibex.Btn3_11.Enabled = False
            ScheduleEnabled(11) = False
            frmCyvibex.Btn3_12.Enabled = True
            frmCyvibex.Btn3_13.Enabled = True
            ScheduleEnabled(13) = False
            frmCyvibex.Btn3_14.Enabled = False
            ScheduleEnabled(14) = False
            frmCyvibex.Btn3_15.Enabled = False
            ScheduleEnabled(15) = False
            frmCyvibex.Btn3_16.Enabled = False
            ScheduleEnabled(16) = False
            frmCyvibex.Btn3_17.Enabled = True
            frmCyvibex.Btn3_18.Enabled = True

            ' An empty or "N/A" cell in column Sensor1 of the selected row shows the size-rating
            ' message, and Exit Sub then skips both the headers and GotoForm. Both sides of Or are
            ' evaluated.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeRating()
                Exit Sub
            End If

            Fswa1_Headers()
            GotoForm()

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Tab 3 of 3. It loads the Fswa2 tables and does not call DesigSwageSmallSizeList, so its
    ''' schedule buttons are the Btn2 group rather than Btn3.
    ''' </summary>
    Sub Fswa3()
        Try
            SubTab = "Fswa3a"
            TabbCount = 3
            TabbQty = 3
            MinMainSize = 3

            ' Databases
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Fswa2_USCust"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Fswa2_Metric"
            End If
            DataFolder1 = "Fswa"
            Sensor1 = 3
            LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            ' There are only two button groups here, so Btn2 carries the schedule tooltip.
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Schedule"
            DesigBtns()

            ChkType = "U_R_Z"

            ' Same enable pattern as the other tabs, applied to the Btn2 group and the same
            ' ScheduleEnabled entries.
            frmCyvibex.Btn2_1.Enabled = False
            ScheduleEnabled(1) = False
            frmCyvibex.Btn2_2.Enabled = False
            ScheduleEnabled(2) = False
            frmCyvibex.Btn2_3.Enabled = False
            ScheduleEnabled(3) = False
            frmCyvibex.Btn2_4.Enabled = False
            ScheduleEnabled(4) = False
            frmCyvibex.Btn2_5.Enabled = False
            ScheduleEnabled(5) = False
            frmCyvibex.Btn2_6.Enabled = False
            ScheduleEnabled(6) = False
            frmCyvibex.Btn2_7.Enabled = False
            ScheduleEnabled(7) = False
            frmCyvibex.Btn2_8.Enabled = True
            frmCyvibex.Btn2_9.Enabled = True
            ScheduleEnabled(9) = False
            frmCyvibex.Btn2_10.Enabled = False
            ScheduleEnabled(10) = False
            frmCyvibex.Btn2_11.Enabled = False
            ScheduleEnabled(11) = False
            frmCyvibex.Btn2_12.Enabled = True
            frmCyvibex.Btn2_13.Enabled = True
            ScheduleEnabled(13) = False
            frmCyvibex.Btn2_14.Enabled = False
            ScheduleEnabled(14) = False
            frmCyvibex.Btn2_15.Enabled = False
            ScheduleEnabled(15) = False
            frmCyvibex.Btn2_16.Enabled = False
            ScheduleEnabled(16) = False
            frmCyvibex.Btn2_17.Enabled = True
            frmCyvibex.Btn2_18.Enabled = True

            ' Same guard as Fswa2: a blank or "N/A" in column 3 of row MainSize stops before
            ' Fswa3_Headers and GotoForm.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeRating()
                Exit Sub
            End If

            Fswa3_Headers()
            GotoForm()

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds row MainSize from the table row that matches the chosen size pair and Sch, then
    ''' writes the header labels from that row. ListCol, PipeNominalBore2, PipeReducedSize and Sch
    ''' must be set, and the table loaded, before it is called.
    ''' </summary>
    Sub Fswa1_Headers()
        Dim j As Integer
        Try

            ' The scan starts at MinMainSize (3), so rows below it are never matched, and Exit For
            ' means only the first matching row is used. With no match, row MainSize is left as it
            ' was and the labels below are built from it unchanged.
            For j = MinMainSize To LineQtyDbase1
                If ActiveDba(1, j, ListCol) = PipeNominalBore2 And ActiveDba(1, j, ListCol + 2) = PipeReducedSize Then
                    ' Each schedule owns one column in each of three groups spaced four apart:
                    ' 40/STD gives 8, 12 and 16; 80/XS gives 9, 13 and 17; 160 gives 10, 14 and
                    ' 18; XXS gives 11, 15 and 19. A Sch outside these four cases leaves AnyInt,
                    ' AnyInt2 and AnyInt3 at their earlier values.
                    If Sch = "40" Or Sch = "STD" Then
                        AnyInt = 8
                        AnyInt2 = 12
                        AnyInt3 = 16
                    End If
                    If Sch = "80" Or Sch = "XS" Then
                        AnyInt = 9
                        AnyInt2 = 13
                        AnyInt3 = 17
                    End If
                    If Sch = "160" Then
                        AnyInt = 10
                        AnyInt2 = 14
                        AnyInt3 = 18
                    End If
                    If Sch = "XXS" Then
                        AnyInt = 11
                        AnyInt2 = 15
                        AnyInt3 = 19
                    End If
                    ' Overwrites row MainSize in place. Columns 1 to 7 and 20 are copied, and the
                    ' chosen schedule's values land in 8, 12 and 16, so later reads of those
                    ' columns see the selected schedule; for example, Sch 80 puts column 17's
                    ' value into column 16.
                    ActiveDba(1, MainSize, 1) = ActiveDba(1, j, 1)
                    ActiveDba(1, MainSize, 2) = ActiveDba(1, j, 2)
                    ActiveDba(1, MainSize, 3) = ActiveDba(1, j, 3)
                    ActiveDba(1, MainSize, 4) = ActiveDba(1, j, 4)
                    ActiveDba(1, MainSize, 5) = ActiveDba(1, j, 5)
                    ActiveDba(1, MainSize, 6) = ActiveDba(1, j, 6)
                    ActiveDba(1, MainSize, 7) = ActiveDba(1, j, 7)
                    ActiveDba(1, MainSize, 8) = ActiveDba(1, j, AnyInt)
                    ActiveDba(1, MainSize, 12) = ActiveDba(1, j, AnyInt2)
                    ActiveDba(1, MainSize, 16) = ActiveDba(1, j, AnyInt3)
                    ActiveDba(1, MainSize, 20) = ActiveDba(1, j, 20)
                    ' Columns 21 to 26 receive fixed text rather than data from the matched row.
                    ActiveDba(1, MainSize, 21) = "37.5*"
                    ActiveDba(1, MainSize, 22) = "45*"
                    ActiveDba(1, MainSize, 23) = "Max"
                    ActiveDba(1, MainSize, 24) = "Plain End"
                    ActiveDba(1, MainSize, 25) = "Threaded End"
                    ActiveDba(1, MainSize, 26) = "Bevel End"
                    Exit For
                End If
            Next j

            ' Reads back from row MainSize after the copy, so ListCol and ListCol + 2 give the
            ' bore and reduced-size pair joined by " x ".
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " x " & DN & ActiveDba(1, MainSize, ListCol + 2) & ListUnitsSign & NPS & " " & Title & " Sch-" & Sch
            ' Weight comes from column 16, which now holds the selected schedule's value. With
            ' Imperial units, a cell of "10" gives 10 * 2.20462 = 22.0462, rounded to 22.05. Val
            ' returns 0 for a blank or non-numeric cell, so that result "0" is shown as N/A.
            TempString = Math.Round((Val(ActiveDba(1, MainSize, 16)) * WeightFactor), 2)
            If TempString = "0" Then
                TempString = "N/A"
            End If
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            ' Labels 3 to 6 are cleared so text from a previous view does not stay on screen.
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            ' Places Label7 8 pixels above the status strip at half the strip's width, with its
            ' right edge 8 pixels in from the strip's right edge. A strip at Left 0 with Width 800
            ' gives a Width of 400 and a Left of 392.
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = (frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width) - frmCyvibex.Label7.Width - 8

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same body as Fswa1_Headers, including the Sch column mapping and the Label7 placement, so a
    ''' change to one does not reach the other.
    ''' </summary>
    Sub Fswa2_Headers()
        Dim j As Integer
        Try

            For j = MinMainSize To LineQtyDbase1
                If ActiveDba(1, j, ListCol) = PipeNominalBore2 And ActiveDba(1, j, ListCol + 2) = PipeReducedSize Then
                    If Sch = "40" Or Sch = "STD" Then
                        AnyInt = 8
                        AnyInt2 = 12
                        AnyInt3 = 16
                    End If
                    If Sch = "80" Or Sch = "XS" Then
                        AnyInt = 9
                        AnyInt2 = 13
                        AnyInt3 = 17
                    End If
                    If Sch = "160" Then
                        AnyInt = 10
                        AnyInt2 = 14
                        AnyInt3 = 18
                    End If
                    If Sch = "XXS" Then
                        AnyInt = 11
                        AnyInt2 = 15
                        AnyInt3 = 19
                    End If
                    ActiveDba(1, MainSize, 1) = ActiveDba(1, j, 1)
                    ActiveDba(1, MainSize, 2) = ActiveDba(1, j, 2)
                    ActiveDba(1, MainSize, 3) = ActiveDba(1, j, 3)
                    ActiveDba(1, MainSize, 4) = ActiveDba(1, j, 4)
                    ActiveDba(1, MainSize, 5) = ActiveDba(1, j, 5)
                    ActiveDba(1, MainSize, 6) = ActiveDba(1, j, 6)
                    ActiveDba(1, MainSize, 7) = ActiveDba(1, j, 7)
                    ActiveDba(1, MainSize, 8) = ActiveDba(1, j, AnyInt)
                    ActiveDba(1, MainSize, 12) = ActiveDba(1, j, AnyInt2)
                    ActiveDba(1, MainSize, 16) = ActiveDba(1, j, AnyInt3)
                    ActiveDba(1, MainSize, 20) = ActiveDba(1, j, 20)
                    ActiveDba(1, MainSize, 21) = "37.5*"
                    ActiveDba(1, MainSize, 22) = "45*"
                    ActiveDba(1, MainSize, 23) = "Max"
                    ActiveDba(1, MainSize, 24) = "Plain End"
                    ActiveDba(1, MainSize, 25) = "Threaded End"
                    ActiveDba(1, MainSize, 26) = "Bevel End"
                    Exit For
                End If
            Next j

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " x " & DN & ActiveDba(1, MainSize, ListCol + 2) & ListUnitsSign & NPS & " " & Title & " Sch-" & Sch
            ' Same weight rule as in Fswa1_Headers: round to two decimals and show N/A when the
            ' result is 0.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 16)) * WeightFactor, 2)
            If TempString = "0" Then
                TempString = "N/A"
            End If
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = (frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width) - frmCyvibex.Label7.Width - 8

        Catch
            ' Errors set ActiveSub from ActiveTab and go to ErrorCatch, as in the other routines.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
