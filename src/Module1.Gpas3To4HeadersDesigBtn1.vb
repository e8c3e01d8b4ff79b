' Sets up the flanged two-pipe spacing screens and lays out the first designation button. Gpas3
' and Gpas4 fill shared module state (tab, limits, database names and folders, sensor column),
' load three databases, label the buttons and clamp the chosen sizes. Each then either shows a
' size/class error or calls its Gpas3_Headers or Gpas4_Headers routine and then GotoForm. Every
' *_Headers routine writes the title and gap labels, stores display strings in row MainSize of
' database 1 at fixed columns, runs the matching spacing calculation, saves Ans3 beside them, and
' pins Label7 above the status strip. DesigBtn1 chooses Btn1's colour and handler from its tooltip
' text.
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Module Module1

    ''' <summary>
    ''' Two flanged pipes without insulation: database 1 is the pipe table, and databases 2 and 3
    ''' are the flange tables for Pipe 1's and Pipe 2's classes.
    ''' </summary>
    Public Sub Gpas3()
        Try
            SubTab = "Gpas3a"
            TabbCount = 3
            TabbQty = 4
            MinMainSize = 5
            LowerLimit = 5
            HigherLimit = MainSize
            DataBaseName1 = "PipeSTD"
            ' Drops the last character of the class text, so a four-character class string keeps
            ' its first three. An empty ASMEClass makes the Mid length -1, which raises an
            ' ArgumentException and goes to the Catch.
            DataBaseName2 = "Flg" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            DataBaseName3 = "Flg" & Mid(ASMEClass2, 1, Len(ASMEClass2) - 1)
            DataFolder1 = "Pipe"
            DataFolder2 = "Flom"
            DataFolder3 = "Flom"
            Sensor1 = 3
            Sensor2 = 3
            Sensor3 = 3
            ' Names, folders and sensor columns must be set before these loads, which read them.
            Call LoadDataBase1()
            Call LoadDataBase2()
            Call LoadDataBase3()
            ' The "Pipe 1 Size" text is the key that the matching branch in DesigBtn1 tests for.
            frmCyvibex.Btn1.ToolTipText = "Pipe 1 Size"
            frmCyvibex.Btn2.ToolTipText = "Pipe 1 ASME Class"
            frmCyvibex.Btn3.ToolTipText = "Pipe 2 Size"
            frmCyvibex.Btn4.ToolTipText = "Pipe 2 ASME Class"
            Call DesigBtns()

            ' Single-line If with colons, so saving and Clicker run only when a clamp happens.
            ' MainSize is limited by database 2's row count and SmallSize by database 3's, because
            ' those rows are read in the check below.
            If MainSize > LineQtyDbase2 Then MainSize = LineQtyDbase2 : Call SaveSettings() : Call Clicker()
            If SmallSize > LineQtyDbase3 Then SmallSize = LineQtyDbase3 : Call SaveSettings() : Call Clicker()

            ' VB's Or does not short-circuit, so all six lookups run. A blank or "N/A" in any of
            ' them means the size has no entry for that class, and the headers are skipped.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Or ActiveDba(2, MainSize, Sensor2) = "" Or ActiveDba(2, MainSize, Sensor2) = "N/A" Or ActiveDba(3, SmallSize, Sensor3) = "" Or ActiveDba(3, SmallSize, Sensor3) = "N/A" Then
                Call ErrorMessageSizeClass()
            Else
                Call Gpas3_Headers()
                Call GotoForm()
            End If

        Catch
            ' Records the current tab as the failing routine before the shared error handler runs.
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as Gpas3, but with TabbCount 4 and six button tooltips, adding insulation
    ''' thickness for each pipe.
    ''' </summary>
    Public Sub Gpas4()
        Try
            SubTab = "Gpas4a"
            TabbCount = 4
            TabbQty = 4
            MinMainSize = 5
            LowerLimit = 5
            HigherLimit = MainSize
            DataBaseName1 = "PipeSTD"
            DataBaseName2 = "Flg" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            DataBaseName3 = "Flg" & Mid(ASMEClass2, 1, Len(ASMEClass2) - 1)
            DataFolder1 = "Pipe"
            DataFolder2 = "Flom"
            DataFolder3 = "Flom"
            Sensor1 = 3
            Sensor2 = 3
            Sensor3 = 3
            Call LoadDataBase1()
            Call LoadDataBase2()
            Call LoadDataBase3()
            frmCyvibex.Btn1.ToolTipText = "Pipe 1 Size"
            frmCyvibex.Btn2.ToolTipText = "Pipe 1 ASME Class"
            frmCyvibex.Btn3.ToolTipText = "Pipe 1 Insulation Thickness"
            frmCyvibex.Btn4.ToolTipText = "Pipe 2 Size"
            frmCyvibex.Btn5.ToolTipText = "Pipe 2 ASME Class"
            frmCyvibex.Btn6.ToolTipText = "Pipe 2 Insulation Thickness"
            Call DesigBtns()

            If MainSize > LineQtyDbase2 Then MainSize = LineQtyDbase2 : Call SaveSettings() : Call Clicker()
            If SmallSize > LineQtyDbase3 Then SmallSize = LineQtyDbase3 : Call SaveSettings() : Call Clicker()

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Or ActiveDba(2, MainSize, Sensor2) = "" Or ActiveDba(2, MainSize, Sensor2) = "N/A" Or ActiveDba(3, SmallSize, Sensor3) = "" Or ActiveDba(3, SmallSize, Sensor3) = "N/A" Then
                Call ErrorMessageSizeClass()
            Else
                Call Gpas4_Headers()
                Call GotoForm()
            End If

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Plain two-pipe header. Column 24 of row MainSize takes the spacing result. This routine also
    ''' positions Label6, and Gpas2 to Gpas4 do not.
    ''' </summary>
    Public Sub Gpas1_Headers()
        Try

            frmCyvibex.Label1.Text = "Pipe Spacing for : " & DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " Pipes"
            If Units = "Metric" Then
                frmCyvibex.Label2.Text = "Gap = 25"
            Else
                frmCyvibex.Label2.Text = "Gap = 1" & Inchsign
            End If
            ' Row MainSize of database 1 is used as output storage: columns 20 and 21 hold each
            ' pipe's size text, and 22 and 23 hold their captions.
            ActiveDba(1, MainSize, 20) = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS
            ActiveDba(1, MainSize, 21) = DN & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS
            ActiveDba(1, MainSize, 22) = "Pipe 1"
            ActiveDba(1, MainSize, 23) = "Pipe 2 "
            ' The spacing calculation must run before Ans3 is read, or the previous result would
            ' be stored.
            Gpas1_CalcSpacing()
            ActiveDba(1, MainSize, 24) = Ans3

            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8

            frmCyvibex.Label7.Text = "ASME B36.10M/19M"

            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            ' Right-aligns Label7 at half the strip's width with an 8-pixel margin. With Left 0
            ' and Width 800, Label7 is 400 wide at Left 392.
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    Public Sub Gpas2_Headers()
        Try

            frmCyvibex.Label1.Text = "Pipe Spacing for : " & DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " Pipes with Insulation"
            If Units = "Metric" Then
                frmCyvibex.Label2.Text = "Gap = 25"
            Else
                frmCyvibex.Label2.Text = "Gap = 1" & Inchsign
            End If
            ActiveDba(1, MainSize, 20) = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS
            ' Columns 30 and 31 take the insulation text, built from the menu entries chosen by
            ' InsThkIndex and InsThk2Index.
            ActiveDba(1, MainSize, 30) = InsThkMenuItem(InsThkIndex) & Inchsign & " Thick Insulation"
            ActiveDba(1, MainSize, 21) = DN & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS
            ActiveDba(1, MainSize, 31) = InsThkMenuItem(InsThk2Index) & Inchsign & " Thick Insulation"
            ActiveDba(1, MainSize, 22) = "Pipe 1"
            ActiveDba(1, MainSize, 23) = "Pipe 2"
            Gpas2_CalcSpacing()
            ActiveDba(1, MainSize, 26) = Ans3

            frmCyvibex.Label7.Text = "ASME B36.10M/19M"
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8


        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    Public Sub Gpas3_Headers()
        Try

            frmCyvibex.Label1.Text = "Pipe Spacing for : " & DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " Pipes"
            If Units = "Metric" Then
                frmCyvibex.Label2.Text = "Gap = 25"
            Else
                frmCyvibex.Label2.Text = "Gap = 1" & Inchsign
            End If
            ' Appends each pipe's own class, so Pipe 2 uses ASMEClass2, matching database 3 loaded
            ' in Gpas3.
            ActiveDba(1, MainSize, 20) = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & ASMEClass
            ActiveDba(1, MainSize, 21) = DN & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & ASMEClass2

            ' Captions go to columns 24 and 25 here, not 22 and 23, and the result goes to column
            ' 26.
            ActiveDba(1, MainSize, 24) = "Pipe 1"
            ActiveDba(1, MainSize, 25) = "Pipe 2"

            Gpas3_CalcSpacing()
            ActiveDba(1, MainSize, 26) = Ans3


            ' Label7 names the flange standard instead of the pipe standard used by the Gpas1 and
            ' Gpas2 headers.
            frmCyvibex.Label7.Text = "B16.5/B16.47 Series A"

            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8


        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    Public Sub Gpas4_Headers()
        Try

            frmCyvibex.Label1.Text = "Pipe Spacing for : " & DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " Flanged pipes with Insulation"
            If Units = "Metric" Then
                frmCyvibex.Label2.Text = "Gap = 25"
            Else
                frmCyvibex.Label2.Text = "Gap = 1" & Inchsign
            End If
            ActiveDba(1, MainSize, 20) = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & "  x  " & ASMEClass
            ActiveDba(1, MainSize, 30) = InsThkMenuItem(InsThkIndex) & Inchsign & " Thick Insulation"
            ActiveDba(1, MainSize, 21) = DN & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & "  x  " & ASMEClass2
            ActiveDba(1, MainSize, 31) = InsThkMenuItem(InsThk2Index) & Inchsign & " Thick Insulation"

            ' "_" fills columns 22, 23, 26 and 27, leaving the captions at 24 and 25 and the
            ' result at 28.
            ActiveDba(1, MainSize, 22) = "_"
            ActiveDba(1, MainSize, 23) = "_"
            ActiveDba(1, MainSize, 24) = "Pipe 1"
            ActiveDba(1, MainSize, 25) = "Pipe 2"
            ActiveDba(1, MainSize, 26) = "_"
            ActiveDba(1, MainSize, 27) = "_"

            Gpas4_CalcSpacing()
            ActiveDba(1, MainSize, 28) = Ans3

            frmCyvibex.Label7.Text = "B16.5/B16.47 Series A"

            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Each If below is tested separately against the exact tooltip text. A tooltip that matches
    ''' none of them leaves Btn1 cleared and then painted.
    ''' </summary>
    Public Sub DesigBtn1()
        Try

            ' Clearing first keeps values from an earlier tooltip out of the new layout.
            Call ClearBtn1()


            If frmCyvibex.Btn1.ToolTipText = "Nominal Bore" Then
                frmCyvibex.Btn1.BackColor = ColorTranslator.FromHtml(SizeColor)
                ' Tabs Fswa1 and Fswa2 use a different nominal-bore routine. All other tabs use
                ' the standard one.
                If ActiveTab = "Fswa1" Or ActiveTab = "Fswa2" Then
                    Call DesigBtn1ForNominalBore2()
                Else
                    Call DesigBtn1ForNominalBore()
                End If

            End If

            ' API Size and Fluid get no colour here, so any colour comes from their own routines
            ' or the clear.
            If frmCyvibex.Btn1.ToolTipText = "API Size" Then
                Call DesigBtn1ForAPISize()
            End If

            If frmCyvibex.Btn1.ToolTipText = "Fluid" Then
                Call DesigBtn1ForFluid()

            End If

            If frmCyvibex.Btn1.ToolTipText = "Size" Then
                frmCyvibex.Btn1.BackColor = ColorTranslator.FromHtml(SizeColor)
                Call DesigBtn1ValuesForMainSize()
            End If

            ' "Size" and "Pipe 1 Size" share the same handler, driven by MainSize.
            If frmCyvibex.Btn1.ToolTipText = "Pipe 1 Size" Then
                frmCyvibex.Btn1.BackColor = ColorTranslator.FromHtml(SizeColor)
                Call DesigBtn1ValuesForMainSize()
            End If

            If frmCyvibex.Btn1.ToolTipText = "ASME Class" Then
                frmCyvibex.Btn1.BackColor = ColorTranslator.FromHtml(ClassColor)
                Call DesigBtn1ForASMEClass()
            End If

            ' Painting runs last for every tooltip, so the colour and values set above are in
            ' place first.
            Call PaintBtn1()

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

End Module
