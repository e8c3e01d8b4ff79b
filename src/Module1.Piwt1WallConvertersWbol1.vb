' Sets up and fills the result screen for several pipe tabs by writing shared module state,
' loading data tables and updating labels on frmCyvibex. The tab routines (Piwt1, Wbol1) pick
' signs, a weight factor and table names from Units, load their tables and clamp MainSize to the
' row count. They call their header routine and GotoForm only when the MainSize row has a usable
' Sensor1 value. For the wall-thickness tab, DesigWallThkList builds the thickness choices before
' Piwt1_Headers copies the matching row into the MainSize row, and the converter routines swap
' PipeNominalBore or PipeWallThk between the two columns of a reloaded CSV. Every routine catches
' any exception, records ActiveTab in ActiveSub and calls ErrorCatch, skipping its remaining
' steps.
Imports System.Math
Imports System.IO

Partial Module Module1

    ''' <summary>
    ''' The weight comes from column 9 of the MainSize row, scaled by WeightFactor and rounded to
    ''' two places: a cell of 12.5 with factor 2.20462 gives 27.56. Val turns a blank or non-numeric
    ''' cell into 0.
    ''' </summary>
    Sub Vlsw4_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ValveClass
            TempString = Round(Val(ActiveDba(1, MainSize, 9)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            ' Labels 3 to 6 are cleared so text left by another tab does not stay on screen.
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            ' Label7 sits 8 pixels above the status strip, is half its width and is right-aligned
            ' 8 pixels from its right edge; with a strip 800 wide the label is 400 wide and starts
            ' 392 pixels in from the strip's left.
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = (frmCyvibex.StatusStrip1.Width / 2)
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same as Vlsw4_Headers except that the weight is read from column 11 instead of column 9.
    ''' </summary>
    Sub Vlsw5_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ValveClass
            TempString = Round(Val(ActiveDba(1, MainSize, 11)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = (frmCyvibex.StatusStrip1.Width / 2)
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Sub Piwt1()
        Try
            SubTab = "Piwt1a"
            TabbCount = 1
            TabbQty = 1
            MinMainSize = 4
            ' Only the inch sign, weight factor, weight sign and table name depend on the unit
            ' system; the folder and sensor column are shared.
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb/ft"
                DataBaseName1 = "Piwt1_CarbonSteel_Imperial"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg/m"
                DataBaseName1 = "Piwt1_CarbonSteel_Metric"
            End If
            DataFolder1 = "Piwt"
            Sensor1 = 4
            LoadDataBase1()
            ' A size index past the last loaded row is pulled back to the last row and saved
            ' before Clicker runs.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            ' Runs before the check below because it may replace PipeWallThk, and Piwt1_Headers
            ' needs the bore and thickness pair to match a row.
            DesigWallThkList()
            frmCyvibex.Btn1.ToolTipText = "Nominal Bore"
            frmCyvibex.Btn2.ToolTipText = "Wall Thickness"
            DesigBtns()
            ' Column 4 holds the wall thickness; a blank or N/A value shows the size/schedule
            ' error and stops before the headers and GotoForm.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeSchedule()
                Exit Sub
            End If
            Piwt1_Headers()
            GotoForm()
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Sub Piwt1_Headers()
        Dim i As Integer
        Try
            ' The search starts at MinMainSize (4 here), so earlier rows never match; the first
            ' row whose bore and thickness both equal the current selections wins.
            For i = MinMainSize To LineQtyDbase1
                AnyInt = ActiveDba(1, 16, 1)
                AnyInt2 = ActiveDba(1, i, ListCol)
                AnyInt3 = ActiveDba(1, i, 4)
                If ActiveDba(1, i, ListCol) = PipeNominalBore And ActiveDba(1, i, 4) = PipeWallThk Then
                    ' Label5 is only set when a row matches, otherwise it keeps its earlier text.
                    ' Column 6 alone gives the Corresponding wording, column 7 alone or both give
                    ' Matching, and neither leaves None.
                    frmCyvibex.Label5.Text = "Matching Schedule None"
                    If ActiveDba(1, i, 6) <> "" And ActiveDba(1, i, 7) = "" Then frmCyvibex.Label5.Text = "Corresponding Schedule: Sch-" & ActiveDba(1, i, 6)
                    AnyString = ActiveDba(1, i, 7)
                    If ActiveDba(1, i, 7) <> "" And ActiveDba(1, i, 6) = "" Then frmCyvibex.Label5.Text = "Matching Schedule " & "Sch-" & ActiveDba(1, i, 7)
                    If ActiveDba(1, i, 6) <> "" And ActiveDba(1, i, 7) <> "" Then frmCyvibex.Label5.Text = "Matching Schedule " & "Sch-" & ActiveDba(1, i, 6) & " and " & "Sch-" & ActiveDba(1, i, 7)
                    ' The matched row's column 9 is kept before the copy because the copy rewrites
                    ' column 9 of the MainSize row, which is the same row when i equals MainSize.
                    AnyInt = ActiveDba(1, i, 9)
                    ' The matched row is copied over the MainSize row of the in-memory table, so
                    ' the labels below and later code reading row MainSize see the matched values.
                    ActiveDba(1, MainSize, 1) = ActiveDba(1, i, 1)
                    ActiveDba(1, MainSize, 2) = ActiveDba(1, i, 2)
                    ActiveDba(1, MainSize, 3) = ActiveDba(1, i, 3)
                    ActiveDba(1, MainSize, 4) = ActiveDba(1, i, 4)
                    ActiveDba(1, MainSize, 5) = ActiveDba(1, i, 5)
                    ' Column 8 is column 3 minus twice the thickness and column 9 is half of
                    ' column 3: 114.3 and 6.02 give 102.26 and 57.15.
                    ActiveDba(1, MainSize, 8) = Val(ActiveDba(1, i, 3)) - Val(ActiveDba(1, i, 4)) * 2
                    ActiveDba(1, MainSize, 9) = Val(ActiveDba(1, i, 3)) / 2
                    ActiveDba(1, MainSize, 10) = AnyInt
                    Exit For
                End If
            Next i
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " Pipe x " & ActiveDba(1, MainSize, 4) & Inchsign & " Wall Thickness"
            TempString = ActiveDba(1, MainSize, 5)
            ' FormatDim is given its value through TempString, which is then read back into the
            ' label.
            FormatDim()
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            TempString = ActiveDba(1, MainSize, 10)
            FormatDim()
            frmCyvibex.Label3.Text = "Weight full with water =  " & TempString & " " & WeightSign
            frmCyvibex.Label4.Text = ""
            ' Label6 is placed 8 pixels above the status strip and Label5 8 pixels above Label6,
            ' so Label6's Top must be set first.
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "Material: Carbon Steel"
            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = (frmCyvibex.StatusStrip1.Width / 2)
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the thickness choices for the current bore from a freshly loaded table: each row
    ''' whose ListCol value equals PipeNominalBore adds, in table order, its column 4 thickness to
    ''' WThk and its schedule names to WThk2 and WThk3.
    ''' </summary>
    Sub DesigWallThkList()
        Dim i As Object, z As Integer
        Try
            LoadDataBase1()
            ssc = 0
            For i = 1 To LineQtyDbase1
                If ActiveDba(1, i, ListCol) = PipeNominalBore Then
                    ssc = ssc + 1
                    ' A slot may still hold schedule text from a previous bore's list and only
                    ' non-empty schedules are written, so the text slots are blanked first.
                    WThk2(ssc) = ""
                    WThk3(ssc) = ""
                    WThk4(ssc) = ""
                    AnyInt = ActiveDba(1, i, 4)
                    WThk(ssc) = ActiveDba(1, i, 4)
                    If ActiveDba(1, i, 6) <> "" Then WThk2(ssc) = "Sch-" & ActiveDba(1, i, 6)
                    If ActiveDba(1, i, 7) <> "" Then WThk3(ssc) = "Sch-" & ActiveDba(1, i, 7)
                    ' The comma separator is set only when both schedules exist, so a row with one
                    ' schedule shows no stray comma.
                    If ActiveDba(1, i, 6) <> "" And ActiveDba(1, i, 7) <> "" Then WThk4(ssc) = ", "
                End If
            Next
            WThkQty = ssc
            WT_Found = "No"
            ' With no rows found WThkQty is 0, the loop does not run and WT_Found stays No.
            For z = 1 To WThkQty
                If WThk(z) = PipeWallThk Then WT_Found = "Yes"
            Next
            ' If the current thickness is not offered for this bore, the middle entry is used
            ' instead. The Double index rounds to even: 5 entries give 2.5, which becomes 2, and 7
            ' give 3.5, which becomes 4. A single entry is read at index 1, the list's first; with
            ' no entries, index 1 holds an earlier bore's thickness, which no row of this bore has.
            If WT_Found = "No" Then
                PipeWallThk = WThk(Math.Max(1, WThkQty / 2))
            End If
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Maps the bore from the first converter column to the second over a fixed 44 rows; the loop
    ''' continues after a hit, so a later row whose first column equals the new value converts it
    ''' again.
    ''' </summary>
    Sub Convert_Inch_to_Metric()
        Dim i As Integer
        Try
            LoadCoverterList()
            For i = 1 To 44
                If PipeNominalBore = ConterterValue(i, 1) Then
                    PipeNominalBore = ConterterValue(i, 2)
                End If
            Next
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Reverse of Convert_Inch_to_Metric, comparing against column 2 and taking column 1.
    ''' </summary>
    Sub Convert_Metric_to_Inch()
        Dim i As Integer
        Try
            LoadCoverterList()
            For i = 1 To 44
                If PipeNominalBore = ConterterValue(i, 2) Then
                    PipeNominalBore = ConterterValue(i, 1)
                End If
            Next
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern over a fixed 766 rows of the wall-thickness table, from column 1 to column 2;
    ''' Convert_WT_Inch_to_Metric goes the other way.
    ''' </summary>
    Sub Convert_WT_Metric_to_Inch()
        Dim i As Integer
        Try
            LoadWallThicknessConverter()
            For i = 1 To 766
                If PipeWallThk = ConterterValue(i, 1) Then
                    PipeWallThk = ConterterValue(i, 2)
                End If
            Next
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Sub Convert_WT_Inch_to_Metric()
        Dim i As Integer
        Try
            LoadWallThicknessConverter()
            For i = 1 To 766
                If PipeWallThk = ConterterValue(i, 2) Then
                    PipeWallThk = ConterterValue(i, 1)
                End If
            Next
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Reads DataBase\&lt;DataFolder1&gt;\ConverterList.csv relative to the working directory, so
    ''' DataFolder1 must already name the tab's folder. Both loaders fill the shared ConterterValue
    ''' array, so rows past the new file's length keep whatever an earlier load left.
    ''' </summary>
    Sub LoadCoverterList()
        Try
            c = 1
            Using sr2 As StreamReader = New StreamReader("DataBase\" & DataFolder1 & "\ConverterList.csv")
                ' Peek returns -1 at end of stream; a line with fewer than two comma fields, such
                ' as a blank one, throws and ends the load before ConterterValueQty is updated.
                Do While sr2.Peek() > -1
                    FileLine = sr2.ReadLine
                    LineFields = FileLine.Split(","c)
                    Dim k As Integer
                    For k = 0 To 1
                        ConterterValue(c, k + 1) = LineFields(k)
                    Next
                    c = c + 1
                Loop
            End Using
            ' c ends one past the last filled row, so 20 lines give c = 21 and a count of 20.
            ConterterValueQty = c - 1
            A = ConterterValue(3, 2)
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same loader for WallThicknessConverter.csv in the same folder, filling the same shared
    ''' array.
    ''' </summary>
    Sub LoadWallThicknessConverter()
        Try
            c = 1
            Using sr2 As StreamReader = New StreamReader("DataBase\" & DataFolder1 & "\WallThicknessConverter.csv")
                Do While sr2.Peek() > -1
                    FileLine = sr2.ReadLine
                    LineFields = FileLine.Split(","c)
                    Dim k As Integer
                    For k = 0 To 1
                        ConterterValue(c, k + 1) = LineFields(k)
                    Next
                    c = c + 1
                Loop
            End Using
            ConterterValueQty = c - 1
            A = ConterterValue(3, 2)
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Sets up a 13-tab screen from two tables: PipeSTD in the Pipe folder and a table named Wol
    ''' followed by the current Sch in the Wbol folder; both unit systems use the same names.
    ''' </summary>
    Sub Wbol1()
        Try
            SubTab = "Wbola"
            TabbCount = 1
            TabbQty = 13
            MinMainSize = 5
            LowerLimit = 5
            ' HigherLimit takes MainSize before the clamp below, so it can exceed the first
            ' table's row count.
            HigherLimit = MainSize
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "PipeSTD"
                DataBaseName2 = "Wol" & Sch
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "PipeSTD"
                DataBaseName2 = "Wol" & Sch
            End If
            DataFolder1 = "Pipe"
            DataFolder2 = "Wbol"
            Sensor1 = 3
            Sensor2 = 3
            LoadDataBase1()
            LoadDataBase2()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "Schedule"
            DesigBtns()
            ' Only schedule buttons 8, 12, 17 and 18 stay enabled; their ScheduleEnabled entries
            ' are not assigned here and keep their earlier values.
            ChkType = "U_S_Z_M"
            frmCyvibex.Btn3_1.Enabled = False : ScheduleEnabled(1) = False
            frmCyvibex.Btn3_2.Enabled = False : ScheduleEnabled(2) = False
            frmCyvibex.Btn3_3.Enabled = False : ScheduleEnabled(3) = False
            frmCyvibex.Btn3_4.Enabled = False : ScheduleEnabled(4) = False
            frmCyvibex.Btn3_5.Enabled = False : ScheduleEnabled(5) = False
            frmCyvibex.Btn3_6.Enabled = False : ScheduleEnabled(6) = False
            frmCyvibex.Btn3_7.Enabled = False : ScheduleEnabled(7) = False
            frmCyvibex.Btn3_8.Enabled = True
            frmCyvibex.Btn3_9.Enabled = False : ScheduleEnabled(9) = False
            frmCyvibex.Btn3_10.Enabled = False : ScheduleEnabled(10) = False
            frmCyvibex.Btn3_11.Enabled = False : ScheduleEnabled(11) = False
            frmCyvibex.Btn3_12.Enabled = True
            frmCyvibex.Btn3_13.Enabled = False : ScheduleEnabled(13) = False
            frmCyvibex.Btn3_14.Enabled = False : ScheduleEnabled(14) = False
            frmCyvibex.Btn3_15.Enabled = False : ScheduleEnabled(15) = False
            frmCyvibex.Btn3_16.Enabled = False : ScheduleEnabled(16) = False
            frmCyvibex.Btn3_17.Enabled = True
            frmCyvibex.Btn3_18.Enabled = True
            ' Sensor1 is 3 here, so column 3 of the MainSize row must hold something other than
            ' blank or N/A before the headers and GotoForm run.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClassFaceType()
                Exit Sub
            End If
            Wbol1_Headers()
            GotoForm()
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
