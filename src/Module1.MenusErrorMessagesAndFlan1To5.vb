' Configures the main form for three feature tiers and runs the first five flange sub-tabs. The
' DesigMenusFor subs assign a set of hex colour strings, call SetColourScheme and toggle menu and
' tab visibility on frmCyvibex. Each FlanN sub sets shared module state (sub-tab name, counts,
' unit strings, table names, column indexes), loads its tables and clamps MainSize to the loaded
' row count. It then checks that the selected cell holds a value. A blank or "N/A" cell calls one
' of the ErrorMessage subs, which blank the header area and show a three-line notice; otherwise
' the sub builds headers and calls GotoForm.
Imports System.Drawing.Imaging
Imports System.Math
Imports System.Object
Imports Microsoft.VisualBasic.Collection
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Drawing2D
Imports System.Media


Partial Module Module1

    ''' <summary>
    ''' Basic layout: every colour variable gets the same grey, flange tabs 1–3 and pipe tabs 1–2
    ''' are shown, and FlangeTab4–11 and the extra tool menus are hidden. Unlike the other two
    ''' variants, it also sets the fittings, gaskets, valves, line-blank and welded-branch menus
    ''' visible explicitly.
    ''' </summary>
    Public Sub DesigMenusForCyvibex()
        Try

            GroundColor = "#404040"
            Btn1BaseColor = "#404040"
            Btn2BaseColor = "#404040"
            Btn3BaseColor = "#404040"
            Btn4BaseColor = "#404040"
            Btn5BaseColor = "#404040"
            Btn6BaseColor = "#404040"
            SizeColor = "#404040"
            ClassColor = "#404040"
            FaceColor = "#404040"
            ScheduleColor = "#404040"
            RatingColor = "#404040"
            ValveClassColor = "#404040"
            ' Called only after every colour variable above has been assigned, so the scheme is
            ' built from this variant's values. SmallSizeColor is not set here and keeps whatever
            ' value it already had.
            SetColourScheme()
            ' All three variants use the same DrawDatum of 1030.
            DrawDatum = 1030
            frmCyvibex.mnuFittings.Visible = True
            frmCyvibex.mnuGaskets.Visible = True
            frmCyvibex.mnuValves.Visible = True
            frmCyvibex.mnuLineBlanks.Visible = True
            frmCyvibex.mnuWeldedBranches.Visible = True
            frmCyvibex.mnuNuts.Visible = False
            frmCyvibex.mnuStrainers.Visible = False
            frmCyvibex.mnuASMEComposite.Visible = False
            frmCyvibex.mnuSpacing.Visible = False
            frmCyvibex.mnuSafeSpans.Visible = False
            frmCyvibex.mnuPipeFlexibility.Visible = False
            frmCyvibex.mnuWallThicknesCalculator.Visible = False
            frmCyvibex.mnuFlangeSafePressure.Visible = False
            frmCyvibex.mnuPipeSize.Visible = False
            frmCyvibex.FlangeTab1.Visible = True
            frmCyvibex.FlangeTab2.Visible = True
            frmCyvibex.FlangeTab3.Visible = True
            frmCyvibex.FlangeTab4.Visible = False
            frmCyvibex.FlangeTab5.Visible = False
            frmCyvibex.FlangeTab6.Visible = False
            frmCyvibex.FlangeTab7.Visible = False
            frmCyvibex.FlangeTab8.Visible = False
            frmCyvibex.FlangeTab9.Visible = False
            frmCyvibex.FlangeTab10.Visible = False
            frmCyvibex.FlangeTab11.Visible = False

            frmCyvibex.PipeTab1.Visible = True
            frmCyvibex.PipeTab2.Visible = True

        Catch
            ' Copies the active tab name into ActiveSub before ErrorCatch runs. The same pair
            ' appears in every Catch block in this module.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Coloured layout: the buttons share one base colour, while size, class, face, schedule and
    ''' rating each get their own. Only FlangeTab4 and the safe-spans menu are turned on.
    ''' FlangeTab1–3, PipeTab1–2 and the fittings-style menus are not touched, so they keep the
    ''' visibility set by earlier calls.
    ''' </summary>
    Public Sub DesigMenusForCyvibexPlus()
        Try

            GroundColor = "#278CE1"
            Btn1BaseColor = "#55A3BA"
            Btn2BaseColor = "#55A3BA"
            Btn3BaseColor = "#55A3BA"
            Btn4BaseColor = "#55A3BA"
            Btn5BaseColor = "#55A3BA"
            Btn6BaseColor = "#55A3BA"
            SizeColor = "#E3C62C" ' (227, 198, 44)
            ClassColor = "#F06463" ' (240, 100, 99)
            FaceColor = "#F8A53D" ' (248, 165, 61)
            ScheduleColor = "#66BE70" ' (102, 190, 112)
            RatingColor = "#F8A53D" ' (248, 165, 61)
            ValveClassColor = "#55A3BA"
            ' SmallSizeColor is assigned only in this variant.
            SmallSizeColor = "#55A3BA"
            SetColourScheme()
            DrawDatum = 1030
            frmCyvibex.mnuNuts.Visible = False
            frmCyvibex.mnuStrainers.Visible = False
            frmCyvibex.mnuASMEComposite.Visible = False
            frmCyvibex.mnuSpacing.Visible = False
            frmCyvibex.mnuSafeSpans.Visible = True
            frmCyvibex.mnuPipeFlexibility.Visible = False
            frmCyvibex.mnuWallThicknesCalculator.Visible = False
            frmCyvibex.mnuFlangeSafePressure.Visible = False
            frmCyvibex.mnuPipeSize.Visible = False
            frmCyvibex.FlangeTab4.Visible = True
            frmCyvibex.FlangeTab5.Visible = False
            frmCyvibex.FlangeTab6.Visible = False
            frmCyvibex.FlangeTab7.Visible = False
            frmCyvibex.FlangeTab8.Visible = False
            frmCyvibex.FlangeTab9.Visible = False
            frmCyvibex.FlangeTab10.Visible = False
            frmCyvibex.FlangeTab11.Visible = False

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Sets every colour to one blue and hides just three calculator menus. All other menus and
    ''' flange tabs keep whatever visibility they already had.
    ''' </summary>
    Public Sub DesigMenusForCyvibexPro()
        Try

            GroundColor = "#278CE1"
            Btn1BaseColor = "#278CE1"
            Btn2BaseColor = "#278CE1"
            Btn3BaseColor = "#278CE1"
            Btn4BaseColor = "#278CE1"
            Btn5BaseColor = "#278CE1"
            Btn6BaseColor = "#278CE1"
            SizeColor = "#278CE1"
            ClassColor = "#278CE1"
            FaceColor = "#278CE1"
            ScheduleColor = "#278CE1"
            RatingColor = "#278CE1"
            ValveClassColor = "#278CE1"
            frmCyvibex.mnuWallThicknesCalculator.Visible = False
            frmCyvibex.mnuFlangeSafePressure.Visible = False
            frmCyvibex.mnuPipeSize.Visible = False
            ' Here the call comes after the menu changes, but it still follows all of the colour
            ' assignments.
            SetColourScheme()
            DrawDatum = 1030

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Entry for the first flange sub-tab, which reads two flange tables and two pipe tables.
    ''' Unlike Flan2–5 it has no Try block, so an exception goes straight to the caller instead of
    ''' ErrorCatch. An empty ASMEClass, for example, gives Mid a length of -1 and raises one.
    ''' </summary>
    Public Sub Flan1() ' Sub tab name
        A = frmCyvibex.Btn5.ToolTipText
        SubTab = "Flan1a"
        TabbCount = 1
        TabbQty = 7
        MinMainSize = 5

        ' Only this sub sets ActiveTab. Flan2–5 leave it holding its previous value, which their
        ' Catch blocks then copy.
        ActiveTab = "Flan1"
        If Units = "Imperial" Then
            ' Chr(34) is the double-quote character used as the inch mark, and 2.20462 converts
            ' kilograms to pounds. The metric branch uses a factor of 1 and no sign.
            Inchsign = Chr(34)
            WeightFactor = 2.20462
            WeightSign = "lb"
            ' Mid(ASMEClass, 1, Len - 1) drops the last character. For example, an ASMEClass of
            ' "300x" gives "FLG_Imperial_300" here and "Flg300" for the metric names.
            DataBaseName1 = "FLG_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) ' Flange Dimensions
            DataBaseName2 = "Pipe_Imperial_" & Sch
        Else
            Inchsign = ""
            WeightFactor = 1
            WeightSign = "kg"
            DataBaseName1 = "Flg" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) ' Flange Dimensions
            DataBaseName2 = "Pipe" & Sch
        End If
        ' Tables 3 and 4 always use the metric names, whatever Units is, while tables 1 and 2
        ' follow the unit choice.
        DataBaseName3 = "Flg" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) ' Flange Dimensions
        DataBaseName4 = "Pipe" & Sch

        DataFolder1 = "Flan"
        DataFolder2 = "Pipe"
        DataFolder3 = "Flan"
        DataFolder4 = "Pipe"
        ' The flange column depends on the face type: with FaceIndex 2, Sensor1 and Sensor3 become
        ' column 13. The pipe tables use the fixed column 4.
        Sensor1 = 11 + FaceIndex
        Sensor2 = 4
        Sensor3 = 11 + FaceIndex
        Sensor4 = 4

        ' All four tables are loaded before any check, because the row counts LineQtyDbase1 and
        ' LineQtyDbase2 are read right after.
        LoadDataBase1()
        LoadDataBase2()
        LoadDataBase3()
        LoadDataBase4()
        ' Clamps the size to the last row of the flange table, saves it and re-runs the selection
        ' through Clicker. For example, MainSize 30 with 24 rows becomes 24. The schedule check
        ' below then tests the clamped size.
        If MainSize > LineQtyDbase1 Then
            MainSize = LineQtyDbase1
            SaveSettings()
            Clicker()
        End If
        ' If the pipe table for the chosen schedule has fewer rows than MainSize, the schedule
        ' falls back to "STD" after a message box and is then saved.
        If MainSize > LineQtyDbase2 Then
            MsgBox("Schedule '" & Sch & "' is not manufactured at this size, " & "reverting to Schedule 'STD'")
            Sch = "STD"
            SaveSettings()
            Clicker()
        End If

        ' Four buttons are labelled here because this sub-tab also offers a schedule choice;
        ' Flan2–5 label only three.
        frmCyvibex.Btn1.ToolTipText = "Size"
        frmCyvibex.Btn2.ToolTipText = "ASME Class"
        frmCyvibex.Btn3.ToolTipText = "Face Type"
        frmCyvibex.Btn4.ToolTipText = "Schedule"
        DesigBtns()

        ChkType = "U_F_C_S_Z"
        A = ActiveDba(2, MainSize, Sensor2)

        ' The size is accepted only if both the flange cell (table 1, row MainSize, column
        ' Sensor1) and the pipe cell (table 2, column Sensor2) hold something other than blank or
        ' "N/A". VB's Or evaluates every lookup rather than stopping at the first true one. On
        ' failure, the notice replaces the headers and GotoForm is skipped.
        If (ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A") Or (ActiveDba(2, MainSize, Sensor2) = "" Or ActiveDba(2, MainSize, Sensor2) = "N/A") Then
            A = frmCyvibex.StatusStrip_Btn6_Label.Text
            ErrorMessageSizeClassFaceTypeSchedule()
            Exit Sub
        End If
        Flan1_Headers()
        GotoForm()
    End Sub
    ''' <summary>
    ''' All ErrorMessage subs follow one pattern: clear the header text and draw the white block.
    ''' They then show Label1 with ActivityTitle, a fixed "not manufactured" line in Label2, and a
    ''' hint in Label3 naming the selectors to change. Only the Label3 text differs between them;
    ''' this one includes Schedule and is the one Flan1 calls.
    ''' </summary>
    Public Sub ErrorMessageSizeClassFaceTypeSchedule()
        Try

            ClearHeaderText()
            WhiteBlock()
            frmCyvibex.Label1.Visible = True
            frmCyvibex.Label2.Visible = True
            frmCyvibex.Label3.Visible = True
            frmCyvibex.Label1.Text = ActivityTitle
            frmCyvibex.Label2.Text = "Not manufactured with the selected parameters"
            frmCyvibex.Label3.Text = "Select another size, class, face type or Schedule"
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Called by Flan2–5, whose checks involve only the flange table, so the hint omits Schedule.
    ''' </summary>
    Public Sub ErrorMessageSizeClassFaceType()
        Try

            ClearHeaderText()
            WhiteBlock()
            frmCyvibex.Label1.Visible = True
            frmCyvibex.Label2.Visible = True
            frmCyvibex.Label3.Visible = True
            frmCyvibex.Label1.Text = ActivityTitle
            frmCyvibex.Label2.Text = "Not manufactured with the selected parameters"
            frmCyvibex.Label3.Text = "Try another size, class or face type"

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same display, with a hint naming size and class only.
    ''' </summary>
    Public Sub ErrorMessageSizeClass()
        Try

            ClearHeaderText()
            WhiteBlock()
            frmCyvibex.Label1.Visible = True
            frmCyvibex.Label2.Visible = True
            frmCyvibex.Label3.Visible = True
            frmCyvibex.Label1.Text = ActivityTitle
            frmCyvibex.Label2.Text = "Not manufactured with the selected parameters"
            frmCyvibex.Label3.Text = "Try another size or class"

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same display, with a hint naming size and rating.
    ''' </summary>
    Public Sub ErrorMessageSizeRating()
        Try

            ClearHeaderText()
            WhiteBlock()
            frmCyvibex.Label1.Visible = True
            frmCyvibex.Label2.Visible = True
            frmCyvibex.Label3.Visible = True
            frmCyvibex.Label1.Text = ActivityTitle
            frmCyvibex.Label2.Text = "Not manufactured with the selected parameters"
            frmCyvibex.Label3.Text = "Try another size or rating"

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same display, with a hint naming size and valve class.
    ''' </summary>
    Public Sub ErrorMessageSizeValveClass()
        Try

            ClearHeaderText()
            WhiteBlock()
            frmCyvibex.Label1.Visible = True
            frmCyvibex.Label2.Visible = True
            frmCyvibex.Label3.Visible = True
            frmCyvibex.Label1.Text = ActivityTitle
            frmCyvibex.Label2.Text = "Not manufactured with the selected parameters"
            frmCyvibex.Label3.Text = "Try another size or Valve Class"

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same display, with a hint naming size and schedule.
    ''' </summary>
    Public Sub ErrorMessageSizeSchedule()
        Try

            ClearHeaderText()
            WhiteBlock()
            frmCyvibex.Label1.Visible = True
            frmCyvibex.Label2.Visible = True
            frmCyvibex.Label3.Visible = True
            frmCyvibex.Label1.Text = ActivityTitle
            frmCyvibex.Label2.Text = "Not manufactured with the selected parameters"
            frmCyvibex.Label3.Text = "Try another size or Schedule"

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Second flange sub-tab: it reads only table 1, at the fixed column 7. It does not touch
    ''' DataBaseName2–4, so those keep whatever Flan1 or another tab last set.
    ''' </summary>
    Public Sub Flan2() ' Sub tab name
        Try

            SubTab = "Flan2a"
            TabbCount = 2
            TabbQty = 7
            MinMainSize = 5
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "FLG_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) ' Flange Dimensions
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Flg" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) ' Flange Dimensions
            End If
            DataFolder1 = "Flan"
            Sensor1 = 7
            LoadDataBase1()
            ' Same clamp as Flan1: an out-of-range size is cut to the table's last row, saved and
            ' re-applied through Clicker before the lookup.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            frmCyvibex.Btn3.ToolTipText = "Face Type"
            DesigBtns()

            ChkType = "U_F_C_Z"

            ' Disabling comes after DesigBtns, so it applies to the buttons as DesigBtns leaves
            ' them.
            frmCyvibex.Btn2_7.Enabled = False

            ' Only the single flange cell is checked. A blank or "N/A" value shows the
            ' size/class/face notice and skips the headers and GotoForm.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClassFaceType()
                Exit Sub
            End If
            Flan2_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Third sub-tab: same flow as Flan2, but it reads the face-dependent column 11 + FaceIndex,
    ''' like Flan1's flange lookup, and leaves every class button enabled.
    ''' </summary>
    Public Sub Flan3() ' Sub tab name
        Try

            SubTab = "Flan3a"
            TabbCount = 3
            TabbQty = 7
            MinMainSize = 5
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "FLG_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) ' Flange Dimensions
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Flg" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) ' Flange Dimensions
            End If
            DataFolder1 = "Flan"
            ' With FaceIndex 0 this reads column 11; each step in face type moves one column to
            ' the right.
            Sensor1 = 11 + FaceIndex
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            frmCyvibex.Btn3.ToolTipText = "Face Type"
            DesigBtns()

            ChkType = "U_F_C_Z"
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClassFaceType()
                Exit Sub
            End If
            Flan3_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Fourth sub-tab: same as Flan2 (column 7 of table 1), except that no class button is disabled
    ''' and Flan4_Headers builds the display.
    ''' </summary>
    Public Sub Flan4() ' Sub tab name
        Try

            SubTab = "Flan4a"
            TabbCount = 4
            TabbQty = 7
            MinMainSize = 5
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "FLG_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) ' Flange Dimensions
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Flg" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) ' Flange Dimensions
            End If
            DataFolder1 = "Flan"
            Sensor1 = 7
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            frmCyvibex.Btn3.ToolTipText = "Face Type"
            DesigBtns()

            ChkType = "U_F_C_Z"
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClassFaceType()
                Exit Sub
            End If
            Flan4_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Fifth sub-tab: reads the fixed column 17 of table 1 and restricts the class buttons further
    ''' than the other sub-tabs.
    ''' </summary>
    Public Sub Flan5() ' Sub tab name
        Try

            SubTab = "Flan5a"
            TabbCount = 5
            TabbQty = 7
            MinMainSize = 5
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "FLG_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) ' Flange Dimensions
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Flg" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) ' Flange Dimensions
            End If
            ' DataBaseName3 is refreshed here, but this sub loads only table 1.
            DataBaseName3 = "Flg" & Mid(ASMEClass, 1, Len(ASMEClass) - 1) ' Flange Dimensions
            DataFolder1 = "Flan"
            Sensor1 = 17
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            frmCyvibex.Btn3.ToolTipText = "Face Type"
            DesigBtns()
            ' Three class buttons are disabled here after DesigBtns, against one in Flan2 and none
            ' in Flan3 and Flan4.
            frmCyvibex.Btn2_3.Enabled = False
            frmCyvibex.Btn2_5.Enabled = False
            frmCyvibex.Btn2_7.Enabled = False

            ChkType = "U_F_C_Z"
            ' Same single-cell check as Flan2–4, applied to column 17 at the clamped MainSize row.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClassFaceType()
                Exit Sub
            End If
            Flan5_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
End Module
