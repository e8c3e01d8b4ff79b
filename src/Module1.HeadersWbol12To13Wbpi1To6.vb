' Builds the header text for two branch-fitting views and sets up six Wbpi tabs that share one
' pattern. Each Wbpi routine fills module-level state such as tab position, size limits, database
' names and folders, and sensor columns. It then loads the databases, clamps MainSize to the rows
' loaded, sets up the selector buttons, checks that the chosen size has data, and only then calls
' its header routine and GotoForm. The header routines read the main-size row and the small-size
' row of ActiveDba, write a derived dimension into column 10 of the main-size row, and place the
' labels on frmCyvibex. Any exception records ActiveTab in ActiveSub and hands over to ErrorCatch.
Imports Microsoft.VisualBasic.PowerPacks

Partial Module Module1

    ''' <summary>
    ''' Fills the labels for the current main and branch sizes and stores a derived dimension in
    ''' ActiveDba(1, MainSize, 10). That dimension is half of main-size column 3 scaled by √2, plus
    ''' a branch value chosen by schedule.
    ''' </summary>
    Public Sub Wbol12_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " Sch-" & Sch
            ' The weight comes from column 5 of the branch row, times WeightFactor, rounded to two
            ' decimals; for example 3.456 with a factor of 1 shows as 3.46.
            TempString = Math.Round(Val(ActiveDba(2, SmallSize, 5)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign

            ' c moves the branch column from 3 to 4 for schedules 17–18. For a ScheduleIndex
            ' outside both ranges, c keeps whatever value earlier code left in it, so the column
            ' read here depends on that earlier state.
            If (ScheduleIndex >= 4 And ScheduleIndex <= 13) Then c = 0
            If (ScheduleIndex >= 17 And ScheduleIndex <= 18) Then c = 1

            ' A branch value of "N/A" skips the calculation and puts "N/A" in column 10 instead of
            ' a number.
            If ActiveDba(2, SmallSize, 3 + c) <> "N/A" Then

                ' These two steps give half of main column 3 times √2. For example, 100 halves to
                ' 50, and √(50²·2) is about 70.7, before any rounding that AnyInt's type applies.
                AnyInt = Val(ActiveDba(1, MainSize, 3)) / 2
                AnyInt = (AnyInt ^ 2 * 2) ^ 0.5

                ' Str puts a leading space before positive numbers, so the raw string is passed
                ' through the formatter before it is stored for good.
                ActiveDba(1, MainSize, 10) = Str(AnyInt + Val(ActiveDba(2, SmallSize, 3 + c)))
                ' FormatDim_Zero_Dec_Places takes no arguments, so the value goes in and comes
                ' back out through TempString; these three lines must stay in this order.
                TempString = ActiveDba(1, MainSize, 10)
                FormatDim_Zero_Dec_Places()
                ActiveDba(1, MainSize, 10) = TempString
            Else
                ActiveDba(1, MainSize, 10) = "N/A"
            End If

            ' Column 20 of the main-size row is overwritten with the fixed text "45*" on every
            ' call, whether or not the dimension was computed.
            ActiveDba(1, MainSize, 20) = "45*"

            ' Labels 3–6 are cleared so that text from a view shown earlier does not stay on
            ' screen.
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            ' Places Label7 8 px above the status strip, half its width, with its right edge 8 px
            ' inside the strip's right edge. For a strip at left 0 with width 800, the label gets
            ' width 400 and left 392.
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ' ActiveSub is set before ErrorCatch runs, so the error handling sees which tab was
            ' active.
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same layout as Wbol12_Headers, but the weight comes from column 4 and the offset is plainly
    ''' half of main column 3 plus branch column 3, with no √2 factor and no schedule shift.
    ''' </summary>
    Public Sub Wbol13_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass
            TempString = Math.Round(Val(ActiveDba(2, SmallSize, 4)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign

            If ActiveDba(2, SmallSize, 3) <> "N/A" Then
                ' For example, main column 3 = 60 and branch column 3 = 25 give 30 + 25 = 55. The
                ' value then goes through TempString and the zero-decimal formatter, as above.
                ActiveDba(1, MainSize, 10) = Str((Val(ActiveDba(1, MainSize, 3)) / 2) + Val(ActiveDba(2, SmallSize, 3)))
                TempString = ActiveDba(1, MainSize, 10)
                FormatDim_Zero_Dec_Places()
                ActiveDba(1, MainSize, 10) = TempString
            Else
                ActiveDba(1, MainSize, 10) = "N/A"
            End If

            ' Unlike Wbol12_Headers, column 20 is not written here, so it keeps any earlier value.
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Sets up tab 1 of 12 from the standard pipe table and a Wbpi table chosen by schedule. Only
    ''' schedules 8, 12, 17 and 18 are offered.
    ''' </summary>
    Public Sub Wbpi1()
        Try
            SubTab = "Wbpi1"

            ' TabbCount is this tab's position among TabbQty tabs. MinMainSize and LowerLimit
            ' bound which sizes can be selected.
            TabbCount = 1
            TabbQty = 12
            MinMainSize = 5
            LowerLimit = 5
            HigherLimit = MainSize
            DataBaseName1 = "PipeSTD"
            ' The second table name ends with Sch, so a change of schedule loads a different file.
            ' The loaders take no arguments and read these names and folders, so these assignments
            ' must come before the loads.
            DataBaseName2 = "Wbpi1_" & Sch
            DataFolder1 = "Pipe"
            DataFolder2 = "Wbpi"
            Sensor1 = 3
            Sensor2 = 3

            Call LoadDataBase1()
            Call LoadDataBase2()

            ' If the saved size is past the last row of the pipe table, it is pulled back to that
            ' row and saved. For example, MainSize 30 with 24 rows becomes 24, and then Clicker is
            ' called.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "Schedule"
            Call DesigBtns()
            ChkType = "U_S_Z_M"

            ' Each schedule button is set together with its ScheduleEnabled entry, so the button
            ' state and the stored flags must be changed as a pair.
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
            ScheduleEnabled(8) = True
            frmCyvibex.Btn3_9.Enabled = False
            ScheduleEnabled(9) = False
            frmCyvibex.Btn3_10.Enabled = False
            ScheduleEnabled(10) = False
            frmCyvibex.Btn3_11.Enabled = False
            ScheduleEnabled(11) = False
            frmCyvibex.Btn3_12.Enabled = True
            ScheduleEnabled(12) = True
            frmCyvibex.Btn3_13.Enabled = False
            ScheduleEnabled(13) = False
            frmCyvibex.Btn3_14.Enabled = False
            ScheduleEnabled(14) = False
            frmCyvibex.Btn3_15.Enabled = False
            ScheduleEnabled(15) = False
            frmCyvibex.Btn3_16.Enabled = False
            ScheduleEnabled(16) = False
            frmCyvibex.Btn3_17.Enabled = True
            ScheduleEnabled(17) = True
            frmCyvibex.Btn3_18.Enabled = True
            ScheduleEnabled(18) = True

            ' Sensor1 names the column checked for data. An empty or "N/A" cell at the main size
            ' shows the size/schedule message and leaves before the headers or the form are
            ' touched.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then Call ErrorMessageSizeSchedule() : Exit Sub

            Call Wbpi1_Headers()
            Call GotoForm()
        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same as Wbpi1 but it also loads a third table, the 90° elbow data from the Ftbw folder, and
    ''' only schedules 8 and 12 stay enabled.
    ''' </summary>
    Public Sub Wbpi2()
        Try

            SubTab = "Wbpi2"

            TabbCount = 2
            TabbQty = 12
            MinMainSize = 5
            LowerLimit = 5
            HigherLimit = MainSize
            DataBaseName1 = "PipeSTD"
            DataBaseName2 = "Wbpi2_" & Sch
            DataBaseName3 = "90ElbowSTD"
            DataFolder1 = "Pipe"
            DataFolder2 = "Wbpi"
            DataFolder3 = "Ftbw"
            Sensor1 = 3
            Sensor2 = 3
            Sensor3 = 3

            Call LoadDataBase1()
            Call LoadDataBase2()
            ' The third load depends on DataBaseName3, DataFolder3 and Sensor3, all set above.
            Call LoadDataBase3()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "Schedule"
            Call DesigBtns()
            ChkType = "U_S_Z_M"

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
            ScheduleEnabled(8) = True
            frmCyvibex.Btn3_9.Enabled = False
            ScheduleEnabled(9) = False
            frmCyvibex.Btn3_10.Enabled = False
            ScheduleEnabled(10) = False
            frmCyvibex.Btn3_11.Enabled = False
            ScheduleEnabled(11) = False
            frmCyvibex.Btn3_12.Enabled = True
            ScheduleEnabled(12) = True
            frmCyvibex.Btn3_13.Enabled = False
            ScheduleEnabled(13) = False
            frmCyvibex.Btn3_14.Enabled = False
            ScheduleEnabled(14) = False
            frmCyvibex.Btn3_15.Enabled = False
            ScheduleEnabled(15) = False
            frmCyvibex.Btn3_16.Enabled = False
            ScheduleEnabled(16) = False
            frmCyvibex.Btn3_17.Enabled = False
            ScheduleEnabled(17) = False
            frmCyvibex.Btn3_18.Enabled = False
            ScheduleEnabled(18) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then Call ErrorMessageSizeSchedule() : Exit Sub

            Call Wbpi2_Headers()

            Call GotoForm()

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same setup as Wbpi1 with its own table name, but only schedules 8 and 12 are enabled.
    ''' </summary>
    Public Sub Wbpi3()
        Try
            SubTab = "Wbpi3"

            TabbCount = 3
            TabbQty = 12
            MinMainSize = 5
            LowerLimit = 5
            HigherLimit = MainSize
            DataBaseName1 = "PipeSTD"
            DataBaseName2 = "Wbpi3_" & Sch
            DataFolder1 = "Pipe"
            DataFolder2 = "Wbpi"
            Sensor1 = 3
            Sensor2 = 3

            Call LoadDataBase1()
            Call LoadDataBase2()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "Schedule"
            Call DesigBtns()
            ChkType = "U_S_Z_M"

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
            ScheduleEnabled(8) = True
            frmCyvibex.Btn3_9.Enabled = False
            ScheduleEnabled(9) = False
            frmCyvibex.Btn3_10.Enabled = False
            ScheduleEnabled(10) = False
            frmCyvibex.Btn3_11.Enabled = False
            ScheduleEnabled(11) = False
            frmCyvibex.Btn3_12.Enabled = True
            ScheduleEnabled(12) = True
            frmCyvibex.Btn3_13.Enabled = False
            ScheduleEnabled(13) = False
            frmCyvibex.Btn3_14.Enabled = False
            ScheduleEnabled(14) = False
            frmCyvibex.Btn3_15.Enabled = False
            ScheduleEnabled(15) = False
            frmCyvibex.Btn3_16.Enabled = False
            ScheduleEnabled(16) = False
            frmCyvibex.Btn3_17.Enabled = False
            ScheduleEnabled(17) = False
            frmCyvibex.Btn3_18.Enabled = False
            ScheduleEnabled(18) = False


            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then Call ErrorMessageSizeSchedule() : Exit Sub

            Call Wbpi3_Headers()
            Call GotoForm()
        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Switches the third selector from schedule to pressure rating. The second table is now chosen
    ''' by Rating, and smaller sizes are allowed (MinMainSize 3, LowerLimit 4).
    ''' </summary>
    Public Sub Wbpi4()
        Try
            SubTab = "Wbpi4"

            TabbCount = 4
            TabbQty = 12
            MinMainSize = 3
            LowerLimit = 4
            HigherLimit = MainSize
            DataBaseName1 = "PipeSTD"
            ' Drops the last character of Rating to build the table name; for example, a rating of
            ' "3000#" selects "ThreadedPipet_3000". An empty Rating gives Mid a negative length,
            ' which raises an exception that ends up in the Catch block.
            DataBaseName2 = "ThreadedPipet_" & Mid(Rating, 1, Len(Rating) - 1)
            DataFolder1 = "Pipe"
            DataFolder2 = "Wbpi"
            Sensor1 = 3
            Sensor2 = 3

            Call LoadDataBase1()
            Call LoadDataBase2()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "Rating"
            Call DesigBtns()
            ChkType = "U_R_Z_M"

            ' Only rating buttons 1 and 4 are turned off here. The other rating buttons and
            ' RatingEnabled entries keep whatever state they already had.
            frmCyvibex.Btn3_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn3_4.Enabled = False
            RatingEnabled(4) = False

            ' Uses the size/rating message instead of the size/schedule one, to match the rating
            ' selector.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then Call ErrorMessageSizeRating() : Exit Sub

            Call Wbpi4_Headers()
            Call GotoForm()
        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Rating-based like Wbpi4, but with the threaded-elbow table plus the 90° elbow table as a
    ''' third load.
    ''' </summary>
    Public Sub Wbpi5()
        Try
            SubTab = "Wbpi5"

            TabbCount = 5
            TabbQty = 12
            MinMainSize = 3
            LowerLimit = 4
            HigherLimit = MainSize
            DataBaseName1 = "PipeSTD"
            DataBaseName2 = "ThreadedElbowPipet_" & Mid(Rating, 1, Len(Rating) - 1)
            DataBaseName3 = "90ElbowSTD"
            DataFolder1 = "Pipe"
            DataFolder2 = "Wbpi"
            DataFolder3 = "Ftbw"
            Sensor1 = 3
            Sensor2 = 3
            Sensor3 = 3

            Call LoadDataBase1()
            Call LoadDataBase2()
            Call LoadDataBase3()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "Rating"
            Call DesigBtns()
            ChkType = "U_R_Z_M"

            frmCyvibex.Btn3_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn3_4.Enabled = False
            RatingEnabled(4) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then Call ErrorMessageSizeRating() : Exit Sub

            Call Wbpi5_Headers()
            Call GotoForm()

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Rating-based like Wbpi4, using the threaded-lateral table for the current rating.
    ''' </summary>
    Public Sub Wbpi6()
        Try
            SubTab = "Wbpi6"

            TabbCount = 6
            TabbQty = 12
            MinMainSize = 3
            LowerLimit = 4
            HigherLimit = MainSize
            DataBaseName1 = "PipeSTD"
            DataBaseName2 = "ThreadedLateralPipet_" & Mid(Rating, 1, Len(Rating) - 1)
            DataFolder1 = "Pipe"
            DataFolder2 = "Wbpi"
            Sensor1 = 3
            Sensor2 = 3

            Call LoadDataBase1()
            Call LoadDataBase2()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "Rating"
            Call DesigBtns()
            ChkType = "U_R_Z_M"

            frmCyvibex.Btn3_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn3_4.Enabled = False
            RatingEnabled(4) = False

            ' The same data check as the other tabs: the header routine and GotoForm run only if
            ' the main-size row has a value in column 3.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then Call ErrorMessageSizeRating() : Exit Sub

            Call Wbpi6_Headers()
            Call GotoForm()
        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

End Module
