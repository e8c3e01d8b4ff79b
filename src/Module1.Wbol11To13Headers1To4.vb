' Sets up three branch-outlet variants (tabs 11 to 13 of 13) and fills in the header labels and
' derived dimensions for related variants. Wbol11, Wbol12 and Wbol13 share one sequence. They set
' module-wide tab, limit, unit and database-name state, load the tables, and clamp MainSize to the
' first table's row count. They then set the button state and check that the selected row holds
' data before calling a header routine and GotoForm. The header routines read rows MainSize and
' SmallSize from ActiveDba, write computed values back into row MainSize of table 1, and lay out
' Label7 above the status strip.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Resources

Partial Module Module1


    ''' <summary>
    ''' The tab counters and limits are set before any table is loaded, and the error path at the
    ''' end relies on ActiveTab rather than on these values.
    ''' </summary>
    Public Sub Wbol11()
        Try
            SubTab = "Wbol11a"
            TabbCount = 11
            TabbQty = 13
            MinMainSize = 5
            LowerLimit = 5
            ' With Option Strict Off, True converts to -1, so HigherLimit becomes -1 when MainSize
            ' is 1 and 0 for any other size.
            HigherLimit = 1 * (MainSize = 1)
            ' Any Units value other than exactly "Imperial" takes the metric branch. Both branches
            ' build the same table names, so only the inch sign and the weight settings differ.
            If Units = "Imperial" Then
                Inchsign = Chr(34) 'The printable form of DBL quote for reports etc
                ' 2.20462 is the kilograms-to-pounds factor, so weights read from the tables are
                ' multiplied into pounds for display.
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "PipeSTD"
                ' Mid with length Len - 1 drops the last character of ASMEClass, so a
                ' four-character class string contributes its first three characters. An empty
                ' ASMEClass gives a negative length, which makes Mid throw and lands in the Catch
                ' block.
                DataBaseName2 = "Elboflange" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
                DataBaseName3 = "90ElbowSTD"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "PipeSTD"
                DataBaseName2 = "Elboflange" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
                DataBaseName3 = "90ElbowSTD"
            End If
            ' The folders and Sensor values are assigned ahead of the LoadDataBase calls that
            ' follow, one per table. Wbol11 is the only one of the three that sets up and loads a
            ' third table.
            DataFolder1 = "Pipe"
            DataFolder2 = "Wbol"
            DataFolder3 = "Ftbw"
            Sensor1 = 3
            Sensor2 = 3
            Sensor3 = 3
            Call LoadDataBase1()
            Call LoadDataBase2()
            Call LoadDataBase3()
            ' A MainSize past the end of table 1 is clamped to its last row, then saved and
            ' re-applied through Clicker. For example, a MainSize of 40 against 30 loaded rows
            ' becomes 30.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "ASME Class"
            frmCyvibex.Btn4.ToolTipText = "Schedule"
            ' DesigBtns runs before the explicit enables below, so these settings are the last
            ' ones applied in this routine.
            Call DesigBtns()
            ChkType = "U_C_S_Z_M"
            ' Each disabled button also has its flag cleared in ASMEClassEnabled or
            ' ScheduleEnabled, so the arrays match the disabled buttons. Schedule buttons 1 to 3
            ' and 14 to 16 are turned off, and the rest are turned on.
            frmCyvibex.Btn3_3.Enabled = False
            ASMEClassEnabled(3) = False
            frmCyvibex.Btn4_1.Enabled = False
            ScheduleEnabled(1) = False
            frmCyvibex.Btn4_2.Enabled = False
            ScheduleEnabled(2) = False
            frmCyvibex.Btn4_3.Enabled = False
            ScheduleEnabled(3) = False
            frmCyvibex.Btn4_4.Enabled = True
            frmCyvibex.Btn4_5.Enabled = True
            frmCyvibex.Btn4_6.Enabled = True
            frmCyvibex.Btn4_7.Enabled = True
            frmCyvibex.Btn4_8.Enabled = True
            frmCyvibex.Btn4_9.Enabled = True
            frmCyvibex.Btn4_10.Enabled = True
            frmCyvibex.Btn4_11.Enabled = True
            frmCyvibex.Btn4_12.Enabled = True
            frmCyvibex.Btn4_13.Enabled = True
            frmCyvibex.Btn4_14.Enabled = False
            ScheduleEnabled(14) = False
            frmCyvibex.Btn4_15.Enabled = False
            ScheduleEnabled(15) = False
            frmCyvibex.Btn4_16.Enabled = False
            ScheduleEnabled(16) = False
            frmCyvibex.Btn4_17.Enabled = True
            frmCyvibex.Btn4_18.Enabled = True
            ' Column Sensor1 (3) of the MainSize row is checked because this variant has no entry
            ' for that size when it is blank or "N/A". The routine then stops before the headers
            ' and the image are loaded.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeClassFaceType()
                Exit Sub
            End If
            Call Wbol11_Headers()
            Call GotoForm() 'Get Image from database and load onto form
        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same sequence as Wbol11 but loads only two tables, with a different table-name
    ''' prefix.
    ''' </summary>
    Public Sub Wbol12()
        Try
            SubTab = "Wbol12a"
            TabbCount = 12
            TabbQty = 13
            MinMainSize = 5
            LowerLimit = 5
            HigherLimit = 1 * (MainSize = 1)
            If Units = "Imperial" Then
                Inchsign = Chr(34) 'The printable form of DBL quote for reports etc
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "PipeSTD"
                ' The class suffix is built with the same Mid trim as in Wbol11, with the same
                ' failure on an empty ASMEClass.
                DataBaseName2 = "Latroflange" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "PipeSTD"
                DataBaseName2 = "Latroflange" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            DataFolder1 = "Pipe"
            DataFolder2 = "Wbol"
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
            frmCyvibex.Btn3.ToolTipText = "ASME Class"
            frmCyvibex.Btn4.ToolTipText = "Schedule"
            Call DesigBtns()
            ChkType = "U_C_S_Z_M"
            frmCyvibex.Btn3_3.Enabled = False
            ASMEClassEnabled(3) = False
            frmCyvibex.Btn4_1.Enabled = False
            ScheduleEnabled(1) = False
            frmCyvibex.Btn4_2.Enabled = False
            ScheduleEnabled(2) = False
            frmCyvibex.Btn4_3.Enabled = False
            ScheduleEnabled(3) = False
            frmCyvibex.Btn4_4.Enabled = True
            frmCyvibex.Btn4_5.Enabled = True
            frmCyvibex.Btn4_6.Enabled = True
            frmCyvibex.Btn4_7.Enabled = True
            frmCyvibex.Btn4_8.Enabled = True
            frmCyvibex.Btn4_9.Enabled = True
            frmCyvibex.Btn4_10.Enabled = True
            frmCyvibex.Btn4_11.Enabled = True
            frmCyvibex.Btn4_12.Enabled = True
            frmCyvibex.Btn4_13.Enabled = True
            frmCyvibex.Btn4_14.Enabled = False
            ScheduleEnabled(14) = False
            frmCyvibex.Btn4_15.Enabled = False
            ScheduleEnabled(15) = False
            frmCyvibex.Btn4_16.Enabled = False
            ScheduleEnabled(16) = False
            frmCyvibex.Btn4_17.Enabled = True
            frmCyvibex.Btn4_18.Enabled = True
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeClassFaceType()
                Exit Sub
            End If
            Call Wbol12_Headers()
            Call GotoForm() 'Get Image from database and load onto form
        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same load-and-check sequence as Wbol12, but sets no Schedule tooltip and leaves the
    ''' Btn4 schedule buttons as DesigBtns left them.
    ''' </summary>
    Public Sub Wbol13()
        Try
            SubTab = "Wbol13a"
            TabbCount = 13
            TabbQty = 13
            MinMainSize = 5
            LowerLimit = 5
            HigherLimit = 1 * (MainSize = 1)
            If Units = "Imperial" Then
                Inchsign = Chr(34)  '  The Printable form of " 
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "PipeSTD"
                DataBaseName2 = "Nipoflange" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "PipeSTD"
                DataBaseName2 = "Nipoflange" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            DataFolder1 = "Pipe"
            DataFolder2 = "Wbol"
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
            frmCyvibex.Btn3.ToolTipText = "ASME Class"
            Call DesigBtns()
            ' This check-type string omits the S segment that Wbol11 and Wbol12 use.
            ChkType = "U_C_Z_M"
            frmCyvibex.Btn3_3.Enabled = False
            ASMEClassEnabled(3) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeClassFaceType()
                Exit Sub
            End If
            Call Wbol13_Headers()
            Call GotoForm() 'Get Image from database and load onto form
        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Builds the title, with a schedule suffix, and the weight line, then stores derived
    ''' dimensions in row MainSize of table 1 for later display.
    ''' </summary>
    Public Sub Wbol1_Headers()
        Try
            ' Each size is shown from column ListCol of table 1, first at MainSize and then at
            ' SmallSize, joined by " x ".
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " Sch-" & Sch
            ' Val returns 0 for non-numeric text, so a missing weight shows as 0. A table value of
            ' 12.345 in metric rounds to 12.35, and in imperial it becomes 27.22 lb.
            TempString = Math.Round(Val(ActiveDba(2, SmallSize, 6)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            ' The stored value is half the main column-3 value plus the branch column-3 value. For
            ' example, 168.3 and 50 give 134.15. Str prefixes a space for positive numbers, so the
            ' cell holds " 134.15".
            ActiveDba(1, MainSize, 10) = Str(Val(ActiveDba(1, MainSize, 3)) / 2 + Val(ActiveDba(2, SmallSize, 3)))
            ' Columns 4 and 5 of the branch row are copied into columns 11 and 12, overwriting
            ' whatever the main row held there.
            ActiveDba(1, MainSize, 11) = ActiveDba(2, SmallSize, 4)
            ActiveDba(1, MainSize, 12) = ActiveDba(2, SmallSize, 5)
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            ' Label7 sits 8 pixels above the status strip, is half its width and is right-aligned
            ' with an 8-pixel margin. A strip at left 0, top 500 and width 800, with a 20-pixel
            ' label, gives width 400, top 472 and left 392.
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Like Wbol1_Headers but titled with Rating. It takes its weight from branch column 8 and
    ''' computes its offset from table 3 column 5 of the main row.
    ''' </summary>
    Public Sub Wbol2_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = Math.Round(Val(ActiveDba(2, SmallSize, 8)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            'Intermediate calc: To facilitate readability of code Units conversion isnt used here
            AnyInt = Val(ActiveDba(1, MainSize, 3)) / 2
            ' The offset is the branch column-3 value plus Sqrt((R + r)^2 - R^2), where R is table
            ' 3 column 5 and r is half the main column 3. With R = 152, r = 84 and a branch value
            ' of 50, this gives 50 + Sqrt(55696 - 23104), about 230.5.
            TempString = Val(ActiveDba(2, SmallSize, 3)) + ((((Val(ActiveDba(3, MainSize, 5)) + AnyInt) ^ 2) - (Val(ActiveDba(3, MainSize, 5)) ^ 2)) ^ 0.5)
            Call FormatDim_Zero_Dec_Places()
            ' Column 10 receives TempString after FormatDim_Zero_Dec_Places has run on it. Column
            ' 9 below recomputes the same expression without that call.
            ActiveDba(1, MainSize, 10) = TempString
            AnyInt = Val(ActiveDba(1, MainSize, 3)) / 2
            ActiveDba(1, MainSize, 9) = Val(ActiveDba(2, SmallSize, 3)) + ((((Val(ActiveDba(3, MainSize, 5)) + AnyInt) ^ 2) - (Val(ActiveDba(3, MainSize, 5)) ^ 2)) ^ 0.5)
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
    ''' Like Wbol2_Headers, but the offset comes from the main pipe alone, and the row is marked
    ''' "45*" in column 20.
    ''' </summary>
    Public Sub Wbol3_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = Math.Round(Val(ActiveDba(2, SmallSize, 8)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            AnyInt = Val(ActiveDba(1, MainSize, 3)) / 2
            ' Sqrt(2 * r^2) equals r times the square root of 2. For example, r = 84 gives about
            ' 118.79, to which the branch column-3 value is added.
            AnyInt = ((AnyInt ^ 2) * 2) ^ 0.5
            TempString = AnyInt + Val(ActiveDba(2, SmallSize, 3))
            Call FormatDim_Zero_Dec_Places()
            ActiveDba(1, MainSize, 10) = TempString
            ActiveDba(1, MainSize, 20) = "45*"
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
    ''' Like Wbol1_Headers but titled with Rating, and it takes its weight from branch column 7.
    ''' </summary>
    Public Sub Wbol4_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = Math.Round(Val(ActiveDba(2, SmallSize, 7)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            ' Half the main column 3 plus the branch column 3 overwrites column 7 of the main row,
            ' using the same Str form as in Wbol1_Headers.
            ActiveDba(1, MainSize, 7) = Str(Val(ActiveDba(1, MainSize, 3)) / 2 + Val(ActiveDba(2, SmallSize, 3)))
            ' Branch columns 4 and 5 go into columns 10 and 11 here, one column lower than in
            ' Wbol1_Headers.
            ActiveDba(1, MainSize, 10) = ActiveDba(2, SmallSize, 4)
            ActiveDba(1, MainSize, 11) = ActiveDba(2, SmallSize, 5)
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
End Module
