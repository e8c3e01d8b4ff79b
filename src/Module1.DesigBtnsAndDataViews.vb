' Refreshes the main form's toolbar buttons from shared module state and opens product drawings,
' icons and CSV data files in outside programs. Every routine reads and writes module-level
' variables rather than taking parameters; the path in A, for instance, must be set before
' LoadExcel is called. Most routines catch exceptions by copying ActiveTab into ActiveSub and
' calling ErrorCatch. The launch routines instead use On Error Resume Next and try several fixed
' install paths in turn.
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data.OleDb
Partial Module Module1

#Region "Designer,Viewers,Closers"

    Public Sub DesigBtn2ForBranchSize()
        Try
            'Design the buttons
            HigherLimit = MainSize
            ' HigherLimit becomes the smaller of MainSize and LineQtyDbase2, and SmallSize is then
            ' pulled into LowerLimit..HigherLimit. The lower bound is checked last, so if
            ' HigherLimit is below LowerLimit, SmallSize ends at LowerLimit.
            If HigherLimit > LineQtyDbase2 Then HigherLimit = LineQtyDbase2
            If SmallSize > HigherLimit Then SmallSize = HigherLimit
            If SmallSize < LowerLimit Then SmallSize = LowerLimit
            ' c is the 1-based button slot and i is the row. With LowerLimit 3 and HigherLimit 7,
            ' Btn2_1 to Btn2_5 get rows 3 to 7, and Btn2_6 to Btn2_40 keep their earlier text.
            ' Rows past the 40th slot match no button, and an empty range fills none.
            c = 1
            For i As Integer = LowerLimit To HigherLimit
                If c = 1 Then frmCyvibex.Btn2_1.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 2 Then frmCyvibex.Btn2_2.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 3 Then frmCyvibex.Btn2_3.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 4 Then frmCyvibex.Btn2_4.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 5 Then frmCyvibex.Btn2_5.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 6 Then frmCyvibex.Btn2_6.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 7 Then frmCyvibex.Btn2_7.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 8 Then frmCyvibex.Btn2_8.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 9 Then frmCyvibex.Btn2_9.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 10 Then frmCyvibex.Btn2_10.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 11 Then frmCyvibex.Btn2_11.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 12 Then frmCyvibex.Btn2_12.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 13 Then frmCyvibex.Btn2_13.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 14 Then frmCyvibex.Btn2_14.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 15 Then frmCyvibex.Btn2_15.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 16 Then frmCyvibex.Btn2_16.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 17 Then frmCyvibex.Btn2_17.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 18 Then frmCyvibex.Btn2_18.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 19 Then frmCyvibex.Btn2_19.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 20 Then frmCyvibex.Btn2_20.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 21 Then frmCyvibex.Btn2_21.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 22 Then frmCyvibex.Btn2_22.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 23 Then frmCyvibex.Btn2_23.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 24 Then frmCyvibex.Btn2_24.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 25 Then frmCyvibex.Btn2_25.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 26 Then frmCyvibex.Btn2_26.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 27 Then frmCyvibex.Btn2_27.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 28 Then frmCyvibex.Btn2_28.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 29 Then frmCyvibex.Btn2_29.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 30 Then frmCyvibex.Btn2_30.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 31 Then frmCyvibex.Btn2_31.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 32 Then frmCyvibex.Btn2_32.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 33 Then frmCyvibex.Btn2_33.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 34 Then frmCyvibex.Btn2_34.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 35 Then frmCyvibex.Btn2_35.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 36 Then frmCyvibex.Btn2_36.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 37 Then frmCyvibex.Btn2_37.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 38 Then frmCyvibex.Btn2_38.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 39 Then frmCyvibex.Btn2_39.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                If c = 40 Then frmCyvibex.Btn2_40.Text = ActiveDba(2, i, ListCol) & ListUnitsSign
                c = c + 1
            Next
            ' The main Btn2 caption shows the clamped SmallSize row, so it always names a row
            ' inside the range listed in the drop-down buttons.
            frmCyvibex.Btn2.Text = ActiveDba(2, SmallSize, ListCol) & ListUnitsSign
            frmCyvibex.StatusStrip_Btn2_Label.Text = "Small Size"
        Catch ex As Exception    ' Error-handling routine.
            ' Records the current tab in ActiveSub before handing the exception to ErrorCatch.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Public Sub DesigBtns()
        Try
            ' Each base colour is an HTML colour string, such as a hex value or a colour name,
            ' turned into a Color by ColorTranslator.FromHtml.
            frmCyvibex.Btn1.BackColor = System.Drawing.ColorTranslator.FromHtml(Btn1BaseColor)
            frmCyvibex.Btn2.BackColor = System.Drawing.ColorTranslator.FromHtml(Btn2BaseColor)
            frmCyvibex.Btn3.BackColor = System.Drawing.ColorTranslator.FromHtml(Btn3BaseColor)
            frmCyvibex.Btn4.BackColor = System.Drawing.ColorTranslator.FromHtml(Btn4BaseColor)
            frmCyvibex.Btn5.BackColor = System.Drawing.ColorTranslator.FromHtml(Btn5BaseColor)
            frmCyvibex.Btn6.BackColor = System.Drawing.ColorTranslator.FromHtml(Btn6BaseColor)
            ' All six status labels are cleared first, so only the DesigBtnN routines called below
            ' can fill them again.
            frmCyvibex.StatusStrip_Btn1_Label.Text = ""
            frmCyvibex.StatusStrip_Btn2_Label.Text = ""
            frmCyvibex.StatusStrip_Btn3_Label.Text = ""
            frmCyvibex.StatusStrip_Btn4_Label.Text = ""
            frmCyvibex.StatusStrip_Btn5_Label.Text = ""
            frmCyvibex.StatusStrip_Btn6_Label.Text = ""
            ' A button whose ToolTipText is still its own name ("Btn1") counts as unused and is
            ' hidden. Otherwise its DesigBtnN routine runs and it is shown. In a one-line If,
            ' every colon-separated statement before Else belongs to the Then branch.
            If Not frmCyvibex.Btn1.ToolTipText = "Btn1" Then DesigBtn1() : frmCyvibex.Btn1.Visible = True Else frmCyvibex.Btn1.Visible = False
            If Not frmCyvibex.Btn2.ToolTipText = "Btn2" Then DesigBtn2() : frmCyvibex.Btn2.Visible = True Else frmCyvibex.Btn2.Visible = False
            ' Btn3 is the only button whose status label is shown and hidden along with it.
            If Not frmCyvibex.Btn3.ToolTipText = "Btn3" Then DesigBtn3() : frmCyvibex.Btn3.Visible = True : frmCyvibex.StatusStrip_Btn3_Label.Visible = True Else frmCyvibex.Btn3.Visible = False : frmCyvibex.StatusStrip_Btn3_Label.Visible = False
            If Not frmCyvibex.Btn4.ToolTipText = "Btn4" Then DesigBtn4() : frmCyvibex.Btn4.Visible = True Else frmCyvibex.Btn4.Visible = False
            A = frmCyvibex.Btn5.ToolTipText
            If Not frmCyvibex.Btn5.ToolTipText = "Btn5" Then DesigBtn5() : frmCyvibex.Btn5.Visible = True Else frmCyvibex.Btn5.Visible = False
            If Not frmCyvibex.Btn6.ToolTipText = "Btn6" Then DesigBtn6() : frmCyvibex.Btn6.Visible = True Else frmCyvibex.Btn6.Visible = False
        Catch ex As Exception    ' Error-handling routine.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Public Sub LoadDxf()
        'Abre el planolo del producto
        On Error Resume Next
        ' GetSubTab and DropSubTab bracket the work on ActiveTab, so the path below is built
        ' between them.
        GetSubTab()
        ' The folder is the first four characters of ActiveTab; for example, ActiveTab "ABCD12"
        ' gives Database\ABCD\ABCD12.dxf. The path is relative, so it resolves against the
        ' process's current directory.
        A = "Database" & "\" & Mid$(ActiveTab, 1, 4) & "\" & ActiveTab & ".dxf"
        ' With On Error Resume Next, a launch that fails because its executable is missing just
        ' moves on to the next path. Every path is tried, so if several exist, several copies
        ' start. Style 1 opens the window normally with focus.
        Shell("C:\Program Files (x86)\ACad2000\acad.exe """ & A & """", 1)
        Shell("C:\Program Files\AutoCAD 2010\acad.exe """ & A & """", 1)
        Shell("C:\Program Files\ACad2000\acad.exe """ & A & """", 1)
        DropSubTab()
    End Sub

    Public Sub LoadIcon()
        'Abre el png del producto
        On Error Resume Next
        GetSubTab()
        ' Same folder rule as LoadDxf, but for the product's .png file.
        A = "Database" & "\" & Mid$(ActiveTab, 1, 4) & "\" & ActiveTab & ".png"
        Shell("C:\Program Files (x86)\Paint Shop Pro 5\Psp.exe """ & A & """", 1)
        DropSubTab()
    End Sub

    Public Sub ViewDataBase1()
        Try
            ' Only sets the shared path A; LoadExcel reads A, so this assignment must come first.
            A = "DataBase" & "\" & DataFolder1 & "\" & DataBaseName1 & ".csv"
            LoadExcel()
        Catch ex As Exception    ' Error-handling routine.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Public Sub ViewDataBase2()
        Try
            A = "DataBase" & "\" & DataFolder2 & "\" & DataBaseName2 & ".csv"
            LoadExcel()
        Catch ex As Exception    ' Error-handling routine.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Public Sub ViewDataBase3()
        Try
            A = "DataBase" & "\" & DataFolder3 & "\" & DataBaseName3 & ".csv"
            LoadExcel()
        Catch ex As Exception    ' Error-handling routine.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the file named by A with the executable at each hard-coded path. Missing executables
    ''' are skipped by On Error Resume Next, and nothing reports whether any launch succeeded.
    ''' </summary>
    Public Sub LoadExcel()
        On Error Resume Next
        Shell("c:\Program Files (x86)\Microsoft Office\Office12\excel.EXE """ & A & """", 1)
        Shell("c:\Program Files (x86)\Microsoft Office\Office14\excel.EXE """ & A & """", 1)
        Shell("c:\Program Files\Microsoft Office\Office12\excel.EXE """ & A & """", 1)
        Shell("c:\Program Files\Microsoft Office\Office14\excel.EXE """ & A & """", 1)
    End Sub
#End Region

#Region "Misc"
    'Configs
    Public Sub DesigConfigsLabels()
        Try
            ' DesigConfigsCombosActive is "Yes" while the radio buttons are being set and is put
            ' back to "No" at the end.
            DesigConfigsCombosActive = "Yes"
            ' All six ConfigsOption flags are cleared before the buttons are set from the current
            ' settings.
            ConfigsOption1 = False
            ConfigsOption2 = False
            ConfigsOption3 = False
            ConfigsOption4 = False
            ConfigsOption5 = False
            ConfigsOption6 = False
            ' Metric selects RadioButton1, and Imperial selects RadioButton2 or RadioButton7
            ' depending on Fractionize. Any other combination, such as Imperial with a Fractionize
            ' other than "Yes" or "No", checks none of the three.
            If Units = "Metric" Then
                frmConfigs.RadioButton1.Checked = True
            End If
            If Units = "Imperial" And Fractionize = "No" Then
                frmConfigs.RadioButton2.Checked = True
            End If
            If Units = "Imperial" And Fractionize = "Yes" Then
                frmConfigs.RadioButton7.Checked = True
            End If
            ' Any ListUnits value other than "Inches", including an empty one, selects
            ' RadioButton4.
            If ListUnits = "Inches" Then
                frmConfigs.RadioButton3.Checked = True
            Else
                frmConfigs.RadioButton4.Checked = True
            End If
            ' Any DegUnits value other than "Celsius" selects RadioButton6.
            If DegUnits = "Celsius" Then
                frmConfigs.RadioButton5.Checked = True
            Else
                frmConfigs.RadioButton6.Checked = True
            End If
            DesigConfigsCombosActive = "No"
        Catch ex As Exception    ' Error-handling routine.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
#End Region

End Module
