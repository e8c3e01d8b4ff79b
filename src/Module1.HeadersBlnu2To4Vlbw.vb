' Fills the main form's header labels and prepares shared state for a group of tabs. Each Vlbw sub
' sets module-wide values (tab identity, unit signs, weight factor, table name and folder) and
' calls LoadDataBase1. It then clamps MainSize to the row count, checks a required cell, and calls
' a headers sub and GotoForm. The headers subs read row MainSize of ActiveDba and write text and
' positions on frmCyvibex labels, so MainSize, WeightFactor, WeightSign, Inchsign and the table
' must be set before they run. Every sub sends exceptions to ErrorCatch after copying ActiveTab
' into ActiveSub.
Imports NorraNix.frmCyvibex
Imports System.Math
Imports System.Drawing.Drawing2D

Imports System.Drawing.Printing

Imports System.Data.SqlClient
Imports System.Data.OleDb
Partial Module Module1



#Region "Paddle_Blank_Spacer"
    ''' <summary>
    ''' Builds headers from row MainSize: two weights from columns 13 and 14, and stud bolt text
    ''' chosen by Face. Columns 17 and 18 give the bolt diameters. The length comes from column 24
    ''' (Label6) and 23 (Label5) for RF, and from column 22 for RTJ.
    ''' </summary>
    Public Sub Blnu2_Headers()
        Try

            ' Of the three Blnu headers subs, only this one appends Face to the title line.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face

            ' Val reads the leading number of the cell and gives 0 for text or blank, so a missing
            ' value shows as a weight of 0. Example: cell "10" times 2.20462 gives 22.0462, which
            ' rounds to 22.05.
            TempString = Round((Val(ActiveDba(1, MainSize, 13)) * WeightFactor), 2)


            frmCyvibex.Label2.Text = "Paddle Blank Weight = " & TempString & WeightSign

            TempString = Round((Val(ActiveDba(1, MainSize, 14)) * WeightFactor), 2)

            frmCyvibex.Label3.Text = "Paddle Spacer Weight = " & TempString & WeightSign

            ' Writes back into the shared table itself, so each run appends the suffix to the
            ' stored column 10 value, and any later reader of that cell sees the extended text.
            ActiveDba(1, MainSize, 10) = ActiveDba(1, MainSize, 10) & Inchsign & " Indicator Hole"

            frmCyvibex.Label4.Text = ""

            ' Anchors Label6 8 pixels above the status strip. Label5 is stacked 8 pixels above
            ' Label6 further down, so Label6's position must be set first.
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8

            If Face = "RF" Then
                frmCyvibex.Label6.Text = "StudBolt Size RF: " & ActiveDba(1, MainSize, 17) & Chr(34) & " UNC  (or M" & ActiveDba(1, MainSize, 18) & ")  x " & ActiveDba(1, MainSize, 24) & Inchsign & " Long"
            End If

            If Face = "RTJ" Then
                frmCyvibex.Label6.Text = "StudBolt Size: " & ActiveDba(1, MainSize, 17) & Chr(34) & " UNC  (or M" & ActiveDba(1, MainSize, 18) & ")  x " & ActiveDba(1, MainSize, 22) & Inchsign & " Long"
            End If
            ' For RTJ and any other Face, Label5 is cleared. For a Face that is neither RF nor
            ' RTJ, Label6 keeps whatever text it already had.
            If Face <> "RF" Then
                frmCyvibex.Label5.Text = ""
            End If
            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            If Face = "RF" Then
                frmCyvibex.Label5.Text = "Studbolt Size FF: " & ActiveDba(1, MainSize, 17) & Chr(34) & " UNC  (or M" & ActiveDba(1, MainSize, 18) & ")  x " & ActiveDba(1, MainSize, 23) & Inchsign & " Long"
            End If
            frmCyvibex.Label7.Text = ActivitySpecLong 'Please reset in the calling sub
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            ' Label7 takes half the strip width and is right-aligned with an 8-pixel margin.
            ' Example: strip Left 0 and Width 800 give Width 400 and Left 800 - 400 - 8 = 392.
            frmCyvibex.Label7.Width = CInt((frmCyvibex.StatusStrip1.Width / 2))
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch
            ' Any exception ends the sub here, so labels set before the failing step keep their
            ' new text.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Shows one weight from column 11 and clears Labels 3 to 5. Bolt text uses columns 16 and 17
    ''' for the diameters and column 20 for the length, with no Face branch.
    ''' </summary>
    Public Sub Blnu3_Headers()
        Try

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass

            TempString = Round((Val(ActiveDba(1, MainSize, 11)) * WeightFactor), 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""

            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "StudBolt Size: " & ActiveDba(1, MainSize, 16) & Chr(34) & " UNC  (or M" & ActiveDba(1, MainSize, 17) & ")  x " & ActiveDba(1, MainSize, 20) & Inchsign & " Long"

            frmCyvibex.Label7.Text = ActivitySpecLong 'Please reset in the calling sub
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = CInt((frmCyvibex.StatusStrip1.Width / 2))
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Like Blnu3_Headers, but shows blank and spacer weights from columns 12 and 13 instead of a
    ''' single weight.
    ''' </summary>
    Public Sub Blnu4_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass
            TempString = Round((Val(ActiveDba(1, MainSize, 12)) * WeightFactor), 2)
            frmCyvibex.Label2.Text = "Paddle Blank Weight = " & TempString & WeightSign
            TempString = Round((Val(ActiveDba(1, MainSize, 13)) * WeightFactor), 2)

            frmCyvibex.Label3.Text = "Paddle Spacer Weight = " & TempString & WeightSign

            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "StudBolt Size: " & ActiveDba(1, MainSize, 16) & Chr(34) & " UNC  (or M" & ActiveDba(1, MainSize, 17) & ")  x " & ActiveDba(1, MainSize, 20) & Inchsign & " Long"

            frmCyvibex.Label7.Text = ActivitySpecLong 'Please reset in the calling sub
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = CInt((frmCyvibex.StatusStrip1.Width / 2))
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

#End Region
#Region "Vlbw_Ball_Valve"
    ''' <summary>
    ''' Prepares tab 1 of 4. It picks the unit settings and the table name from Units and ASMEClass,
    ''' loads the table, and keeps MainSize inside the loaded rows. It then sets up the buttons,
    ''' checks that the required cell is filled, fills the headers and calls GotoForm.
    ''' </summary>
    Public Sub Vlbw1()
        Try

            ' SubTab, TabbCount and TabbQty identify the tab. MinMainSize is 3 for tabs 1 and 2
            ' and 7 for tabs 3 and 4.
            SubTab = "Vlbw1a"
            TabbCount = 1
            TabbQty = 4
            MinMainSize = 3

            ' Units decides the inch sign, the weight conversion and the table name prefix. Stored
            ' weights are multiplied by 2.20462 for lb and left unchanged for kg.
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462 : WeightSign = "lb"
                ' Mid with length Len - 1 drops the last character of ASMEClass, so "300X" gives
                ' "Vlv1_Imperial_300". An empty ASMEClass gives a length of -1, Mid throws, and
                ' the Catch handles it.
                DataBaseName1 = "Vlv1_Imperial_" & (Mid(ASMEClass, 1, Len(ASMEClass) - 1))
            Else
                Inchsign = ""
                WeightFactor = 1 : WeightSign = "kg"
                ' The metric name has no separator, so the same class gives "Vlv1300".
                DataBaseName1 = "Vlv1" & (Mid(ASMEClass, 1, Len(ASMEClass) - 1))
            End If
            DataFolder1 = "Vlfl"
            Sensor1 = 5 '5 MustBeFilledIn for Drawing
            ' DataBaseName1, DataFolder1 and Sensor1 are set before this call, and LineQtyDbase1
            ' is read right after it.
            LoadDataBase1()

            ' A saved size index past the last row is pulled back to the last row. The clamped
            ' value is then saved and Clicker runs before setup continues. Example: MainSize 20
            ' with 15 rows becomes 15.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call [Clicker]()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()
            ChkType = "U_C_Z"
            ' Class button 3 and ASMEClassEnabled(3) are switched off together, so the button and
            ' the flag array agree.
            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = False
            ' The Sensor1 column must hold something other than blank or "N/A" for this size and
            ' class. Otherwise ErrorMessageSizeClass runs and the sub exits before the headers and
            ' GotoForm.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
                Exit Sub
            End If
            ' Labels are filled before GotoForm is called.
            Vlbw1Headers()
            Call GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same sequence as Vlbw1, for tab 2 using the Vlv2 tables.
    ''' </summary>
    Public Sub Vlbw2() 'Ball_Valve
        Try

            SubTab = "Vlbw2a"
            TabbCount = 2
            TabbQty = 4
            MinMainSize = 3

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462 : WeightSign = "lb"
                DataBaseName1 = "Vlv2_Imperial_" & (Mid(ASMEClass, 1, Len(ASMEClass) - 1))
            Else
                Inchsign = ""
                WeightFactor = 1 : WeightSign = "kg"
                DataBaseName1 = "Vlv2" & (Mid(ASMEClass, 1, Len(ASMEClass) - 1))
            End If
            DataFolder1 = "Vlfl"
            Sensor1 = 5 '5 MustBeFilledIn for Drawing
            LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call [Clicker]()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()
            ChkType = "U_C_Z"
            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
                Exit Sub
            End If
            Vlbw2Headers()
            Call GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same sequence as Vlbw1, for tab 3 using the Vlv3 tables. Here MinMainSize is 7 and the
    ''' required cell is column 4.
    ''' </summary>
    Public Sub Vlbw3() 'Ball_Valve
        Try

            SubTab = "Vlbw3a"
            TabbCount = 3
            TabbQty = 4
            MinMainSize = 7

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462 : WeightSign = "lb"
                DataBaseName1 = "Vlv3_Imperial_" & (Mid(ASMEClass, 1, Len(ASMEClass) - 1))
            Else
                Inchsign = ""
                WeightFactor = 1 : WeightSign = "kg"
                DataBaseName1 = "Vlv3" & (Mid(ASMEClass, 1, Len(ASMEClass) - 1))
            End If
            DataFolder1 = "Vlfl"
            Sensor1 = 4 '4 MustBeFilledIn for Drawing
            LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call [Clicker]()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()
            ChkType = "U_C_Z"
            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
                Exit Sub
            End If
            Vlbw3Headers()
            Call GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same sequence as Vlbw1, for tab 4. Its table names use the Vlv5 prefix, not Vlv4, and
    ''' MinMainSize is 7.
    ''' </summary>
    Public Sub Vlbw4() 'Ball_Valve
        Try

            SubTab = "Vlbw4a"
            TabbCount = 4
            TabbQty = 4
            MinMainSize = 7

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462 : WeightSign = "lb"
                DataBaseName1 = "Vlv5_Imperial_" & (Mid(ASMEClass, 1, Len(ASMEClass) - 1))
            Else
                Inchsign = ""
                WeightFactor = 1 : WeightSign = "kg"
                DataBaseName1 = "Vlv5" & (Mid(ASMEClass, 1, Len(ASMEClass) - 1))
            End If
            DataFolder1 = "Vlfl"
            Sensor1 = 5 '5 MustBeFilledIn for Drawing
            LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                Call SaveSettings()
                Call [Clicker]()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()
            ChkType = "U_C_Z"
            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
                Exit Sub
            End If
            Vlbw4Headers()
            Call GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

#End Region
    ''' <summary>
    ''' Shows one weight from column 12 and clears Labels 3 to 5. Label6 carries a fixed note about
    ''' the weight source rather than bolt data. Label7 uses the same right-half layout as the other
    ''' headers subs.
    ''' </summary>
    Public Sub Vlbw1Headers()
        Try

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass
            ' Rounded to two decimals after conversion. Example: cell "4.5" in Imperial gives
            ' 9.92079, which rounds to 9.92.
            TempString = Round((Val(ActiveDba(1, MainSize, 12)) * WeightFactor), 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""

            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "Weight based on 'Schlumberger/Cameron' valves"

            frmCyvibex.Label7.Text = ActivitySpecLong 'Please reset in the calling sub
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = CInt((frmCyvibex.StatusStrip1.Width / 2))
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ' Same handling as the other subs: the active tab is copied into ActiveSub before
            ' ErrorCatch, and labels already written stay as they are.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
End Module
