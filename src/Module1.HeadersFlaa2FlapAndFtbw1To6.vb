Partial Module Module1
    ''' <summary>
    ''' Fills the flange header labels from row MainSize of ActiveDba. RTJ faces also show the ring
    ''' number and the distance between flanges.
    ''' </summary>
    Public Sub Flaa2_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face 'we can update the form Controls here
            ' The weight is converted, then rounded to the nearest 5. For example, 123 kg x
            ' 2.20462 = 271.17, /5 = 54.23, which rounds to 54, and x5 gives 270 lb. Math.Round
            ' sends halves to even, so 312.5 / 5 = 62.5 becomes 62 and shows 310, not 315.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 29)) * WeightFactor / 5) * 5
            ' FormatDim runs between setting TempString and reading it, so whatever it does to
            ' TempString shows in the label.
            FormatDim()
            frmCyvibex.Label2.Text = "Flange Wt = " & TempString & " " & WeightSign
            ' Both cells are rebuilt from columns 20 and 25, never from themselves, so calling
            ' this again does not stack " Holes" or " Dia" onto the text.
            ActiveDba(1, MainSize, 42) = ActiveDba(1, MainSize, 20) & " Holes" ' We have changed the Dba values here
            ActiveDba(1, MainSize, 43) = ActiveDba(1, MainSize, 25) & Chr(34) & " Dia" ' We have changed the Dba values here
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 39 + FaceIndex)) * WeightFactor / 5) * 5
            FormatDim()
            frmCyvibex.Label3.Text = "S/Bolts and Nuts = " & TempString & " " & WeightSign
            ' The labels stack upward from the status strip with 8 px gaps: Label6 first, then
            ' Label5 from Label6.Top, then Label4 from Label5.Top. Keep this order.
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "StudBolt Size : " & ActiveDba(1, MainSize, 21) & Chr(34) & " UNC  (or M" & ActiveDba(1, MainSize, 26) & ")  x " & ActiveDba(1, MainSize, 22 + FaceIndex) & Inchsign & " Long"
            ' Cleared so that switching away from RTJ does not leave the old gap text on screen.
            If Not Face = "RTJ" Then frmCyvibex.Label5.Text = ""
            ' Label5 is positioned even when blank, so Label4 keeps the same place for every face.
            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            If Face = "RTJ" Then frmCyvibex.Label5.Text = "RTJ Distance Between Flgs : " & ActiveDba(1, MainSize, 16) & Inchsign
            If Not Face = "RTJ" Then frmCyvibex.Label4.Text = ""
            frmCyvibex.Label4.Top = frmCyvibex.Label5.Top - frmCyvibex.Label4.Height - 8
            If Face = "RTJ" Then frmCyvibex.Label4.Text = "RTJ Ring No : " & ActiveDba(1, MainSize, 15)
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            ' The Integer Width takes the Double from / with half-even rounding: a 501 px strip
            ' gives 250.5, stored as 250.
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            ' Right-aligns Label7 8 px in from the strip's right edge, so Width must be set before
            ' this line.
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ' Any failure, including a non-numeric flange weight, lands here. Labels already set
            ' keep their new text and later ones keep the old.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same as Flap2_Headers except the flange weight comes from column 16 instead of 17. There are
    ''' no RTJ lines, and the bolt length comes from column 10 for every face.
    ''' </summary>
    Public Sub Flap1_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face 'we can update the form Controls here
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 16)) * WeightFactor / 5) * 5
            FormatDim()
            frmCyvibex.Label2.Text = "Flange Wt = " & TempString & " " & WeightSign
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 21)) * WeightFactor / 5) * 5
            FormatDim()
            frmCyvibex.Label3.Text = "S/Bolts and Nuts = " & TempString & " " & WeightSign
            ' Same rebuild as in Flaa2_Headers, but into columns 19 and 20; column 20 ends up
            ' holding column 9's diameter text.
            ActiveDba(1, MainSize, 19) = ActiveDba(1, MainSize, 7) & " Holes" ' We have changed the Dba values here
            ActiveDba(1, MainSize, 20) = ActiveDba(1, MainSize, 9) & Chr(34) & " Dia" ' We have changed the Dba values here
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "StudBolt Size : " & ActiveDba(1, MainSize, 8) & Chr(34) & " UNC  (or M" & ActiveDba(1, MainSize, 18) & ")  x " & ActiveDba(1, MainSize, 10) & Inchsign & " Long"
            ' Labels 4 and 5 are shared with Flaa2_Headers, which fills them for RTJ. They are
            ' cleared here so RTJ text from a previously viewed flange does not remain.
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub Flap2_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face 'we can update the form Controls here
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 17)) * WeightFactor / 5) * 5
            FormatDim()
            frmCyvibex.Label2.Text = "Flange Wt = " & TempString & " " & WeightSign
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 21)) * WeightFactor / 5) * 5
            FormatDim()
            frmCyvibex.Label3.Text = "S/Bolts and Nuts = " & TempString & " " & WeightSign
            ActiveDba(1, MainSize, 19) = ActiveDba(1, MainSize, 7) & " Holes" ' We have changed the Dba values here
            ActiveDba(1, MainSize, 20) = ActiveDba(1, MainSize, 9) & Chr(34) & " Dia" ' We have changed the Dba values here
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "StudBolt Size : " & ActiveDba(1, MainSize, 8) & Chr(34) & " UNC  (or M" & ActiveDba(1, MainSize, 18) & ")  x " & ActiveDba(1, MainSize, 10) & Inchsign & " Long"
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the 45Elbow table for the current units and Sch, clamps the size to it, and shows the
    ''' headers only when that size has data.
    ''' </summary>
    Public Sub Ftbw1()
        Try
            SubTab = "Ftbw1a"
            TabbCount = 1
            TabbQty = 11
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = Chr(34) ' Inch Sign
                WeightFactor = 2.20462 ' kg to lb factor
                WeightSign = "lb" ' Mass units after the imperial conversion
                ' Imperial names carry "_Imperial_" before the schedule, while metric names join
                ' it directly. For example, Sch "40" gives "45Elbow_Imperial_40" or "45Elbow40".
                DataBaseName1 = "45Elbow_Imperial_" & Sch ' Dbase file name for the Imperial units selected
            Else
                Inchsign = "" ' Inch Sign
                WeightFactor = 1 '1 from the base metric database is used as a conversion factor which will do nothing for the metric databases
                WeightSign = "kg" ' Keep mass units in kg for the un-converted metric databases as WeightFactor = 1.0
                DataBaseName1 = "45Elbow" & Sch ' Dbase file name for the Metric units selected
            End If
            DataFolder1 = "Ftbw"
            ' This is the column read by the no-data test below; the return fittings use 7
            ' instead.
            Sensor1 = 6 ' at this point in the program, Sensor1 should be defined
            LoadDataBase1()
            ' Now decide if the Main Size is valid for this TAB/Schedule combination
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Schedule"
            DesigBtns()
            ChkType = "U_S_Z" ' in the Case Select Statement in ChkDataBase(), what item should it run
            ' Button 2_2 is turned off for every butt-weld tab, and before the no-data exit, so it
            ' stays off even when the message appears.
            frmCyvibex.Btn2_2.Enabled = False
            ScheduleEnabled(2) = False
            ' VB string comparison treats Nothing as "", so an unfilled cell also counts as no
            ' data. Exiting here skips the headers and GotoForm, but SaveSettings, ChkType and the
            ' button states set above stay in effect.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeSchedule()
                Exit Sub
            End If
            Ftbw1_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as Ftbw1, with the 90Elbow table and MinMainSize 5.
    ''' </summary>
    Public Sub Ftbw2()
        Try
            SubTab = "Ftbw2a"
            TabbCount = 2
            TabbQty = 11
            MinMainSize = 5
            If Units = "Imperial" Then
                Inchsign = Chr(34) ' Inch Sign
                WeightFactor = 2.20462 ' kg to lb factor
                WeightSign = "lb" ' Mass units after the imperial conversion
                DataBaseName1 = "90Elbow_Imperial_" & Sch ' Dbase file name for the Imperial units selected
            Else
                Inchsign = "" ' Inch Sign
                WeightFactor = 1 '1 from the base metric database is used as a conversion factor which will do nothing for the metric databases
                WeightSign = "kg" ' Keep mass units in kg for the un-converted metric databases as WeightFactor = 1.0
                DataBaseName1 = "90Elbow" & Sch ' Dbase file name for the Metric units selected
            End If
            DataFolder1 = "Ftbw"
            Sensor1 = 6 ' at this point in the program, Sensor1 should be defined
            LoadDataBase1()
            ' Now decide if the Main Size is valid for this TAB/Schedule combination
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Schedule"
            DesigBtns()
            ChkType = "U_S_Z" ' in the Case Select Statement in ChkDataBase(), what item should it run
            frmCyvibex.Btn2_2.Enabled = False
            ScheduleEnabled(2) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeSchedule()
                Exit Sub
            End If
            Ftbw2_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as Ftbw1, with the Return table, MinMainSize 5 and Sensor1 column 7.
    ''' </summary>
    Public Sub Ftbw3()
        Try
            SubTab = "Ftbw3a"
            TabbCount = 3
            TabbQty = 11
            MinMainSize = 5
            If Units = "Imperial" Then
                Inchsign = Chr(34) ' Inch Sign
                WeightFactor = 2.20462 ' kg to lb factor
                WeightSign = "lb" ' Mass units after the imperial conversion
                DataBaseName1 = "Return_Imperial_" & Sch ' Dbase file name for the Imperial units selected
            Else
                Inchsign = "" ' Inch Sign
                WeightFactor = 1 '1 from the base metric database is used as a conversion factor which will do nothing for the metric databases
                WeightSign = "kg" ' Keep mass units in kg for the un-converted metric databases as WeightFactor = 1.0
                DataBaseName1 = "Return" & Sch ' Dbase file name for the Metric units selected
            End If
            DataFolder1 = "Ftbw"
            Sensor1 = 7 ' at this point in the program, Sensor1 should be defined
            LoadDataBase1()
            ' Now decide if the Main Size is valid for this TAB/Schedule combination
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Schedule"
            DesigBtns()
            ChkType = "U_S_Z" ' in the Case Select Statement in ChkDataBase(), what item should it run
            frmCyvibex.Btn2_2.Enabled = False
            ScheduleEnabled(2) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeSchedule()
                Exit Sub
            End If
            Ftbw3_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as Ftbw1, with the 90ShortRadiusElbow table and MinMainSize 5.
    ''' </summary>
    Public Sub Ftbw4()
        Try
            SubTab = "Ftbw4a"
            TabbCount = 4
            TabbQty = 11
            MinMainSize = 5
            If Units = "Imperial" Then
                Inchsign = Chr(34) ' Inch Sign
                WeightFactor = 2.20462 ' kg to lb factor
                WeightSign = "lb" ' Mass units after the imperial conversion
                DataBaseName1 = "90ShortRadiusElbow_Imperial_" & Sch ' Dbase file name for the Imperial units selected
            Else
                Inchsign = "" ' Inch Sign
                WeightFactor = 1 '1 from the base metric database is used as a conversion factor which will do nothing for the metric databases
                WeightSign = "kg" ' Keep mass units in kg for the un-converted metric databases as WeightFactor = 1.0
                DataBaseName1 = "90ShortRadiusElbow" & Sch ' Dbase file name for the Metric units selected
            End If
            DataFolder1 = "Ftbw"
            Sensor1 = 6 ' at this point in the program, Sensor1 should be defined
            LoadDataBase1()
            ' Now decide if the Main Size is valid for this TAB/Schedule combination
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Schedule"
            DesigBtns()
            ChkType = "U_S_Z" ' in the Case Select Statement in ChkDataBase(), what item should it run
            frmCyvibex.Btn2_2.Enabled = False
            ScheduleEnabled(2) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeSchedule()
                Exit Sub
            End If
            Ftbw4_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as Ftbw1, with the ShortRadiusReturn table, MinMainSize 5 and Sensor1 column 7.
    ''' </summary>
    Public Sub Ftbw5()
        Try
            SubTab = "Ftbw5a"
            TabbCount = 5
            TabbQty = 11
            MinMainSize = 5
            If Units = "Imperial" Then
                Inchsign = Chr(34) ' Inch Sign
                WeightFactor = 2.20462 ' kg to lb factor
                WeightSign = "lb" ' Mass units after the imperial conversion
                DataBaseName1 = "ShortRadiusReturn_Imperial_" & Sch ' Dbase file name for the Imperial units selected
            Else
                Inchsign = "" ' Inch Sign
                WeightFactor = 1 '1 from the base metric database is used as a conversion factor which will do nothing for the metric databases
                WeightSign = "kg" ' Keep mass units in kg for the un-converted metric databases as WeightFactor = 1.0
                DataBaseName1 = "ShortRadiusReturn" & Sch ' Dbase file name for the Metric units selected
            End If
            DataFolder1 = "Ftbw"
            Sensor1 = 7 ' at this point in the program, Sensor1 should be defined
            LoadDataBase1()
            ' Now decide if the Main Size is valid for this TAB/Schedule combination
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Schedule"
            DesigBtns()
            ChkType = "U_S_Z" ' in the Case Select Statement in ChkDataBase(), what item should it run
            frmCyvibex.Btn2_2.Enabled = False
            ScheduleEnabled(2) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeSchedule()
                Exit Sub
            End If
            Ftbw5_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as Ftbw1, with the StraightTee table and MinMainSize 5.
    ''' </summary>
    Public Sub Ftbw6()
        Try
            SubTab = "Ftbw6a"
            TabbCount = 6
            TabbQty = 11
            MinMainSize = 5
            If Units = "Imperial" Then
                Inchsign = Chr(34) ' Inch Sign
                WeightFactor = 2.20462 ' kg to lb factor
                WeightSign = "lb" ' Mass units after the imperial conversion
                DataBaseName1 = "StraightTee_Imperial_" & Sch ' Dbase file name for the Imperial units selected
            Else
                Inchsign = "" ' Inch Sign
                WeightFactor = 1 '1 from the base metric database is used as a conversion factor which will do nothing for the metric databases
                WeightSign = "kg" ' Keep mass units in kg for the un-converted metric databases as WeightFactor = 1.0
                DataBaseName1 = "StraightTee" & Sch ' Dbase file name for the Metric units selected
            End If
            DataFolder1 = "Ftbw"
            Sensor1 = 6 ' at this point in the program, Sensor1 should be defined
            LoadDataBase1()
            ' Now decide if the Main Size is valid for this TAB/Schedule combination
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Schedule"
            DesigBtns()
            ChkType = "U_S_Z" ' in the Case Select Statement in ChkDataBase(), what item should it run
            frmCyvibex.Btn2_2.Enabled = False
            ScheduleEnabled(2) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeSchedule()
                Exit Sub
            End If
            Ftbw6_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
End Module
