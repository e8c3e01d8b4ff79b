' Each public Sub prepares shared module state for one fitting tab, then either opens the form or
' reports a missing entry. Every Sub runs the same steps in the same order. It sets the tab
' counters, chooses unit-dependent display values and database names from Units plus Sch or
' Rating, and loads one or two tables. It then caps MainSize at LineQtyDbase1, labels and adjusts
' the frmCyvibex buttons, and finally tests the ActiveDba entry for MainSize. The Ftbw subs build
' their table names from Sch and disable schedule buttons, while the Ftsc subs build theirs from
' Rating and disable rating buttons. Any exception sets ActiveSub and is passed to ErrorCatch.
Partial Module Module1

    ''' <summary>
    ''' Loads a single table, the reducing tee table, into slot 1. Its three buttons cover size,
    ''' small size and schedule.
    ''' </summary>
    Public Sub Ftbw7()
        Try
            ' SubTab and TabbCount identify this tab within its group. TabbQty is 11 in every Ftbw
            ' sub in this file and 25 in every Ftsc sub.
            SubTab = "Ftbw7a"
            TabbCount = 7
            TabbQty = 11
            ' MinMainSize is assigned here but never compared in this sub; only the upper bound on
            ' MainSize is enforced below.
            MinMainSize = 5
            ' Only the exact string "Imperial" selects imperial values; any other Units value,
            ' including an empty one, falls to the metric branch.
            If Units = "Imperial" Then
                ' ChrW(&H22) is the double-quote character, used as the inch mark; the metric
                ' branch leaves the sign empty.
                Inchsign = ChrW(&H22)
                ' 2.20462 is pounds per kilogram, so a 10 kg weight multiplied by this factor
                ' reads 22.0462 lb; the metric factor of 1 leaves values unchanged.
                WeightFactor = 2.20462
                WeightSign = "lb"
                ' The imperial name inserts "_Imperial_" between the prefix and Sch, whereas the
                ' metric name in the Else branch joins Sch straight onto the prefix with no
                ' separator.
                DataBaseName1 = "ReducingTee_Imperial_" & Sch
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "ReducingTee" & Sch
            End If
            ' The folder, the database name and Sensor1 are all assigned before LoadDataBase1 is
            ' called.
            DataFolder1 = "Ftbw"
            Sensor1 = 3
            Call LoadDataBase1()
            ' The comparison comes after the load, so it uses the LineQtyDbase1 value present once
            ' loading is done. For example, MainSize 30 against 25 rows becomes 25, and that
            ' clamped value is saved through SaveSettings before Clicker runs.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call Clicker()
            End If
            ' Tooltips are assigned before DesigBtns is called.
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Small Size"
            frmCyvibex.Btn3.ToolTipText = "Schedule"
            Call DesigBtns()
            ' U_S_Z_M goes with the three-button layout of size, small size and schedule; the
            ' two-button Ftbw subs use U_S_Z.
            ChkType = "U_S_Z_M"
            ' This disable follows DesigBtns, so it is the last write to Btn3_2 in this sub.
            ' ScheduleEnabled(2) is changed together with the button so the flag matches it.
            frmCyvibex.Btn3_2.Enabled = False
            ScheduleEnabled(2) = False
            ' An empty or "N/A" entry for the current MainSize triggers the schedule error message
            ' instead of building headers and navigating. VB's Or evaluates both comparisons, and
            ' both read the same entry.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeSchedule()
            Else
                ' Headers are built before GotoForm is called, and only when the entry check
                ' passes.
                Call Ftbw7_Headers()
                Call GotoForm()
            End If
        Catch
            ' ActiveSub takes ActiveTab before ErrorCatch runs. A failure in any earlier step,
            ' including a table load, jumps here and skips the rest of the sub.
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Loads two tables: a cap table into slot 1 and a pipe table into slot 2, each with its own
    ''' folder and sensor. Only table 1 feeds the MainSize cap and the entry check in this sub.
    ''' </summary>
    Public Sub Ftbw8()
        Try
            SubTab = "Ftbw8a"
            ' Among the subs in this file, only this one sets SchMenuItemQty.
            SchMenuItemQty = 17
            TabbCount = 8
            TabbQty = 11
            MinMainSize = 5
            If Units = "Imperial" Then
                Inchsign = ChrW(&H22)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Cap_Imperial_" & Sch
                DataBaseName2 = "Pipe_Imperial_" & Sch
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Cap" & Sch
                DataBaseName2 = "Pipe" & Sch
            End If
            DataFolder1 = "Ftbw"
            DataFolder2 = "Pipe"
            ' Sensor1 is 9 here, compared with 3 in the other Ftbw subs and 2 in every Ftsc sub.
            Sensor1 = 9
            Sensor2 = 4
            Call LoadDataBase1()
            Call LoadDataBase2()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Schedule"
            Call DesigBtns()
            ' With only two buttons labelled, ChkType takes the three-part value and the schedule
            ' choices sit under Btn2 instead of Btn3.
            ChkType = "U_S_Z"
            ' Schedule 2 is the only one disabled for this tab, and its ScheduleEnabled flag is
            ' cleared with it.
            frmCyvibex.Btn2_2.Enabled = False
            ScheduleEnabled(2) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeSchedule()
            Else
                Call Ftbw8_Headers()
                Call GotoForm()
            End If
        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Ftbw9 and Ftbw10 set identical names, folders, sensors, buttons and checks. They differ only
    ''' in SubTab, TabbCount and which headers routine runs.
    ''' </summary>
    Public Sub Ftbw9()
        Try
            SubTab = "Ftbw9a"
            TabbCount = 9
            TabbQty = 11
            ' MinMainSize is 6 for the two reducer tabs, one higher than the other Ftbw subs here.
            MinMainSize = 6
            If Units = "Imperial" Then
                Inchsign = ChrW(&H22)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Reducers_Imperial_" & Sch
                DataBaseName2 = "Pipe_Imperial_" & Sch
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Reducers" & Sch
                DataBaseName2 = "Pipe" & Sch
            End If
            DataFolder1 = "Ftbw"
            DataFolder2 = "Pipe"
            Sensor1 = 3
            Sensor2 = 4
            Call LoadDataBase1()
            Call LoadDataBase2()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Small Size"
            frmCyvibex.Btn3.ToolTipText = "Schedule"
            Call DesigBtns()
            ' Three buttons are labelled here, as in Ftbw7, so the four-part ChkType is used and
            ' the schedule button row is Btn3.
            ChkType = "U_S_Z_M"
            frmCyvibex.Btn3_2.Enabled = False
            ScheduleEnabled(2) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeSchedule()
            Else
                Call Ftbw9_Headers()
                Call GotoForm()
            End If
        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same reducer and pipe tables as Ftbw9, with tab number 10 and its own headers
    ''' routine.
    ''' </summary>
    Public Sub Ftbw10()
        Try
            SubTab = "Ftbw10a"
            TabbCount = 10
            TabbQty = 11
            MinMainSize = 6
            If Units = "Imperial" Then
                Inchsign = ChrW(&H22)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Reducers_Imperial_" & Sch
                DataBaseName2 = "Pipe_Imperial_" & Sch
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Reducers" & Sch
                DataBaseName2 = "Pipe" & Sch
            End If
            DataFolder1 = "Ftbw"
            DataFolder2 = "Pipe"
            Sensor1 = 3
            Sensor2 = 4
            Call LoadDataBase1()
            Call LoadDataBase2()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Small Size"
            frmCyvibex.Btn3.ToolTipText = "Schedule"
            Call DesigBtns()
            ChkType = "U_S_Z_M"
            frmCyvibex.Btn3_2.Enabled = False
            ScheduleEnabled(2) = False
            ' The check reads only table 1, so a gap in the pipe table alone does not trigger the
            ' error message here.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeSchedule()
            Else
                Call Ftbw10_Headers()
                Call GotoForm()
            End If
        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the stub end and pipe tables and restricts the schedule row further than any other
    ''' Ftbw sub here.
    ''' </summary>
    Public Sub Ftbw11()
        Try
            SubTab = "Ftbw11a"
            TabbCount = 11
            TabbQty = 11
            MinMainSize = 5
            If Units = "Imperial" Then
                Inchsign = ChrW(&H22)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "StubEnd_Imperial_" & Sch
                DataBaseName2 = "Pipe_Imperial_" & Sch
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "StubEnd" & Sch
                DataBaseName2 = "Pipe" & Sch
            End If
            DataFolder1 = "Ftbw"
            DataFolder2 = "Pipe"
            Sensor1 = 3
            Sensor2 = 4
            Call LoadDataBase1()
            Call LoadDataBase2()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Schedule"
            Call DesigBtns()
            ChkType = "U_S_Z"
            ' Every schedule button from Btn2_1 to Btn2_18 is written. Buttons 1, 3 and 7 are
            ' enabled, and each disabled button has its ScheduleEnabled flag cleared with it. The
            ' flags for 1, 3 and 7 are not set here, so they keep whatever value they already
            ' held.
            frmCyvibex.Btn2_1.Enabled = True
            frmCyvibex.Btn2_2.Enabled = False
            ScheduleEnabled(2) = False
            frmCyvibex.Btn2_3.Enabled = True
            frmCyvibex.Btn2_4.Enabled = False
            ScheduleEnabled(4) = False
            frmCyvibex.Btn2_5.Enabled = False
            ScheduleEnabled(5) = False
            frmCyvibex.Btn2_6.Enabled = False
            ScheduleEnabled(6) = False
            frmCyvibex.Btn2_7.Enabled = True
            frmCyvibex.Btn2_8.Enabled = False
            ScheduleEnabled(8) = False
            frmCyvibex.Btn2_9.Enabled = False
            ScheduleEnabled(9) = False
            frmCyvibex.Btn2_10.Enabled = False
            ScheduleEnabled(10) = False
            frmCyvibex.Btn2_11.Enabled = False
            ScheduleEnabled(11) = False
            frmCyvibex.Btn2_12.Enabled = False
            ScheduleEnabled(12) = False
            frmCyvibex.Btn2_13.Enabled = False
            ScheduleEnabled(13) = False
            frmCyvibex.Btn2_14.Enabled = False
            ScheduleEnabled(14) = False
            frmCyvibex.Btn2_15.Enabled = False
            ScheduleEnabled(15) = False
            frmCyvibex.Btn2_16.Enabled = False
            ScheduleEnabled(16) = False
            frmCyvibex.Btn2_17.Enabled = False
            ScheduleEnabled(17) = False
            frmCyvibex.Btn2_18.Enabled = False
            ScheduleEnabled(18) = False
            ' The check runs only after all eighteen buttons have been set, so those states apply
            ' whether the error path or the form path follows.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeSchedule()
            Else
                Call Ftbw11_Headers()
                Call GotoForm()
            End If
        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Threaded 90-degree elbow tab. The table name comes from Rating instead of Sch, and the unit
    ''' choice adds an "_Inches" or "_Millimetres" suffix instead of an "_Imperial_" infix.
    ''' </summary>
    Public Sub Ftsc1()
        Try
            SubTab = "Ftsc1a"
            TabbCount = 1
            TabbQty = 25
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = ChrW(&H22)
                WeightFactor = 2.20462
                WeightSign = "lb"
                ' Mid(Rating, 1, Len(Rating) - 1) drops the last character of Rating, so a
                ' five-character Rating contributes its first four characters. An empty Rating
                ' gives a length of -1, Mid throws, and the Catch handles the failure.
                DataBaseName1 = "Ftsc1_Threaded_90deg_Elbow_" & Mid(Rating, 1, Len(Rating) - 1) & "_Inches"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Ftsc1_Threaded_90deg_Elbow_" & Mid(Rating, 1, Len(Rating) - 1) & "_Millimetres"
            End If
            ' All Ftsc tables come from the "Ftsc" folder, and no second table is loaded for any
            ' Ftsc tab.
            DataFolder1 = "Ftsc"
            ' Sensor1 is 2 in every Ftsc sub.
            Sensor1 = 2
            Call LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
            Call DesigBtns()
            ' U_R_Z pairs with the Size and Rating buttons labelled above.
            ChkType = "U_R_Z"
            ' Rating 4 is the only rating disabled for this tab, and RatingEnabled(4) is cleared
            ' with the button.
            frmCyvibex.Btn2_4.Enabled = False
            RatingEnabled(4) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ' Uses the rating version of the error message, matching the Rating button instead
                ' of a Schedule button.
                Call ErrorMessageSizeRating()
            Else
                Call Ftsc1_Headers()
                Call GotoForm()
            End If
        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Threaded tee tab. It follows Ftsc1 step for step, changing only the tab number, the table
    ''' name prefix and the headers routine.
    ''' </summary>
    Public Sub Ftsc2()
        Try
            SubTab = "Ftsc2a"
            TabbCount = 2
            TabbQty = 25
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = ChrW(&H22)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsc2_Threaded_Tee_" & Mid(Rating, 1, Len(Rating) - 1) & "_Inches"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Ftsc2_Threaded_Tee_" & Mid(Rating, 1, Len(Rating) - 1) & "_Millimetres"
            End If
            DataFolder1 = "Ftsc"
            Sensor1 = 2
            Call LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
            Call DesigBtns()
            ChkType = "U_R_Z"
            frmCyvibex.Btn2_4.Enabled = False
            RatingEnabled(4) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeRating()
            Else
                Call Ftsc2_Headers()
                Call GotoForm()
            End If
        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Threaded cross tab with the same flow as Ftsc1. Its name prefix keeps the Ftsc3 tag that
    ''' matches TabbCount 3.
    ''' </summary>
    Public Sub Ftsc3()
        Try
            SubTab = "Ftsc3a"
            TabbCount = 3
            TabbQty = 25
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = ChrW(&H22)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsc3_Threaded_Cross_" & Mid(Rating, 1, Len(Rating) - 1) & "_Inches"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Ftsc3_Threaded_Cross_" & Mid(Rating, 1, Len(Rating) - 1) & "_Millimetres"
            End If
            DataFolder1 = "Ftsc"
            Sensor1 = 2
            Call LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
            Call DesigBtns()
            ChkType = "U_R_Z"
            frmCyvibex.Btn2_4.Enabled = False
            RatingEnabled(4) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeRating()
            Else
                Call Ftsc3_Headers()
                Call GotoForm()
            End If
        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Threaded 45-degree elbow tab. Like Ftsc1 to Ftsc3, it disables only rating 4.
    ''' </summary>
    Public Sub Ftsc4()
        Try
            SubTab = "Ftsc4a"
            TabbCount = 4
            TabbQty = 25
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = ChrW(&H22)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsc4_Threaded_45deg_Elbow_" & Mid(Rating, 1, Len(Rating) - 1) & "_Inches"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Ftsc4_Threaded_45deg_Elbow_" & Mid(Rating, 1, Len(Rating) - 1) & "_Millimetres"
            End If
            DataFolder1 = "Ftsc"
            Sensor1 = 2
            Call LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
            Call DesigBtns()
            ChkType = "U_R_Z"
            frmCyvibex.Btn2_4.Enabled = False
            RatingEnabled(4) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeRating()
            Else
                Call Ftsc4_Headers()
                Call GotoForm()
            End If
        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Threaded street elbow tab. It differs from Ftsc1 to Ftsc4 by also disabling rating 1.
    ''' </summary>
    Public Sub Ftsc5()
        Try
            SubTab = "Ftsc5a"
            TabbCount = 5
            TabbQty = 25
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = ChrW(&H22)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsc5_Threaded_90deg_Street_Elbow_" & Mid(Rating, 1, Len(Rating) - 1) & "_Inches"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Ftsc5_Threaded_90deg_Street_Elbow_" & Mid(Rating, 1, Len(Rating) - 1) & "_Millimetres"
            End If
            DataFolder1 = "Ftsc"
            Sensor1 = 2
            Call LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
            Call DesigBtns()
            ChkType = "U_R_Z"
            ' Ratings 1 and 4 are both turned off here, and each RatingEnabled flag is cleared
            ' with its button.
            frmCyvibex.Btn2_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn2_4.Enabled = False
            RatingEnabled(4) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeRating()
            Else
                Call Ftsc5_Headers()
                Call GotoForm()
            End If
        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Threaded coupling tab. It has the same button restrictions as Ftsc5, with its own table name
    ''' and headers routine.
    ''' </summary>
    Public Sub Ftsc6()
        Try
            SubTab = "Ftsc6a"
            TabbCount = 6
            TabbQty = 25
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = ChrW(&H22)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsc6_Threaded_Coupling_" & Mid(Rating, 1, Len(Rating) - 1) & "_Inches"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Ftsc6_Threaded_Coupling_" & Mid(Rating, 1, Len(Rating) - 1) & "_Millimetres"
            End If
            DataFolder1 = "Ftsc"
            Sensor1 = 2
            Call LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
            Call DesigBtns()
            ChkType = "U_R_Z"
            ' As in Ftsc5, both rating 1 and rating 4 are unavailable, so only the remaining
            ' rating buttons stay as DesigBtns left them.
            frmCyvibex.Btn2_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn2_4.Enabled = False
            RatingEnabled(4) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeRating()
            Else
                Call Ftsc6_Headers()
                Call GotoForm()
            End If
        Catch
            ' As in every sub here, ActiveSub is set to ActiveTab before ErrorCatch, so the
            ' handler sees the tab that was active when the failure occurred.
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

End Module
