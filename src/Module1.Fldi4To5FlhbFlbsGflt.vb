' Sets up the selection screen for several item families, each entry routine following the same
' order. It sets unit-dependent display values and a table name, calls LoadDataBase1, and pulls
' MainSize back inside the loaded rows. It then labels and disables selection buttons and checks
' that the chosen row has data. Only then does it fill the headers and call GotoForm. All of these
' routines talk to each other through module-level state such as ActiveDba, MainSize, TempString
' and the unit factors. The Gflt header routines also write display text back into the active row
' before the form is shown.
Partial Module Module1

    '********************************************************************************************
    Public Sub Fldi4()
        ' Every step runs inside one Try, so any exception goes to the Catch, which records
        ' ActiveTab as ActiveSub and calls ErrorCatch instead of letting the error leave the
        ' routine.
        Try

            SubTab = "Fldi4a"
            ' Fldi4 and Fldi5 share TabbQty 5 and differ only in TabbCount, 4 versus 5, and in the
            ' header routine they call at the end.
            TabbCount = 4
            TabbQty = 5
            MinMainSize = 4
            ' In Imperial mode Chr(34), the double-quote character, is the inch sign, weights are
            ' scaled by 2.20462 lb per kg, and DimFactor holds 25.4 mm per inch; in metric mode
            ' both factors are 1. The table name is the same in both branches and depends only on
            ' DinClass.
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                DimFactor = 25.4
                WeightSign = "lb"
                DataBaseName1 = "Fldi_" & DinClass
            Else
                Inchsign = ""
                WeightFactor = 1
                DimFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Fldi_" & DinClass
            End If
            DataFolder1 = "Fldi"
            ' Sensor1 is the column of row MainSize that the validation below tests for data.
            Sensor1 = 22
            LoadDataBase1()


            ' After loading, a MainSize past the last row is pulled down to LineQtyDbase1. For
            ' example, MainSize 30 against 24 rows becomes 24. The new value is saved and Clicker
            ' runs before ActiveDba is indexed with it.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "PN"
            DesigBtns()

            ChkType = "U_D_Z"    'Will proceed form load to check if conditions for this etype exist.
            ' Each disabled button is paired with the same index cleared in DINClassEnabled, here
            ' 1, 9, 10, 11 and 12, so the button and the array stay in step; clearing only one of
            ' them would leave the two out of agreement.
            frmCyvibex.Btn2_1.Enabled = False    'This disables the button for this selection,  for this etype.
            DINClassEnabled(1) = False  'This array will after proceed form load prevent images from becoming active.
            frmCyvibex.Btn2_9.Enabled = False
            DINClassEnabled(9) = False
            frmCyvibex.Btn2_10.Enabled = False
            DINClassEnabled(10) = False
            frmCyvibex.Btn2_11.Enabled = False
            DINClassEnabled(11) = False
            frmCyvibex.Btn2_12.Enabled = False
            DINClassEnabled(12) = False

            ' An empty cell or "N/A" means the chosen size has no entry in this table. The message
            ' is shown and the routine exits before the headers are written and before GotoForm,
            ' so the form is not opened for that row. Or evaluates both ActiveDba reads, which
            ' only costs a second lookup.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClassFaceType()
                Exit Sub
            End If
            ' Headers are filled after validation and before GotoForm, so the labels already hold
            ' this row's text when the form appears.
            Fldi4_Headers()
            GotoForm()
        Catch

            ' ActiveTab is copied into ActiveSub before ErrorCatch runs, so the handler sees which
            ' tab was active when the failure happened.
            ActiveSub = ActiveTab
            ErrorCatch()

        End Try

    End Sub
    '********************************************************************************************
    Public Sub Fldi5()
        ' Same steps as Fldi4 apart from TabbCount 5 and the call to Fldi5_Headers; changes to the
        ' shared steps have to be made in both routines to keep them alike.
        Try

            SubTab = "Fldi5a"
            TabbCount = 5
            TabbQty = 5
            MinMainSize = 4
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                DimFactor = 25.4
                WeightSign = "lb"
                DataBaseName1 = "Fldi_" & DinClass
            Else
                Inchsign = ""
                WeightFactor = 1
                DimFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Fldi_" & DinClass
            End If
            DataFolder1 = "Fldi"
            Sensor1 = 22
            LoadDataBase1()


            ' Same clamp as in Fldi4: MainSize is limited to LineQtyDbase1, then saved, before any
            ' row lookup.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "PN"
            DesigBtns()

            ChkType = "U_D_Z"    'Will proceed form load to check if conditions for this etype exist.
            frmCyvibex.Btn2_1.Enabled = False    'This disables the button for this selection,  for this etype.
            DINClassEnabled(1) = False  'This array will after proceed form load prevent images from becoming active.
            frmCyvibex.Btn2_9.Enabled = False
            DINClassEnabled(9) = False
            frmCyvibex.Btn2_10.Enabled = False
            DINClassEnabled(10) = False
            frmCyvibex.Btn2_11.Enabled = False
            DINClassEnabled(11) = False
            frmCyvibex.Btn2_12.Enabled = False
            DINClassEnabled(12) = False

            ' A missing or "N/A" cell at column 22 of the chosen row stops the routine before
            ' Fldi5_Headers and GotoForm.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClassFaceType()
                Exit Sub
            End If
            Fldi5_Headers()
            GotoForm()
        Catch

            ActiveSub = ActiveTab
            ErrorCatch()

        End Try

    End Sub
    '********************************************************************************************
    Public Sub Flhb1()
        ' A single tab, TabbCount 1 of TabbQty 1, whose table name is built from Sch; the second
        ' button is labelled Schedule to match.
        Try

            SubTab = "Flhb1a"

            TabbCount = 1
            TabbQty = 1
            MinMainSize = 4
            ' Only Inchsign, WeightFactor and WeightSign change with units here; DimFactor is not
            ' assigned in this routine.
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Flhb1" & Sch
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Flhb1" & Sch
            End If
            DataFolder1 = "Flhb"
            ' Column 3 of the chosen row is the one tested for data below.
            Sensor1 = 3
            LoadDataBase1()


            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Schedule"
            DesigBtns()

            ChkType = "U_S_Z"    'Will proceed form load to check if conditions for this etype exist.
            ' Disables schedule buttons 1 to 7, 11, 12, 14 and 16, clearing the matching
            ' ScheduleEnabled entries so each button and its array entry agree.
            frmCyvibex.Btn2_1.Enabled = False    'This disables the button for this selection,  for this etype.
            ScheduleEnabled(1) = False  'This array will after proceed form load prevent images from becoming active.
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
            frmCyvibex.Btn2_11.Enabled = False
            ScheduleEnabled(11) = False
            frmCyvibex.Btn2_12.Enabled = False
            ScheduleEnabled(12) = False
            frmCyvibex.Btn2_14.Enabled = False
            ScheduleEnabled(14) = False
            frmCyvibex.Btn2_16.Enabled = False
            ScheduleEnabled(16) = False

            ' An empty or "N/A" cell leads to the size and schedule message instead of the class
            ' and face one used by the Fldi routines.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeSchedule()
                Exit Sub
            End If
            Flhb1_Headers()
            GotoForm()
        Catch

            ActiveSub = ActiveTab
            ErrorCatch()

        End Try
    End Sub
    '********************************************************************************************
    Public Sub Flbs1()
        ' The table name is "Fla" followed by Table, the selection shown on the second button as
        ' BS Table; MinMainSize is 3 here rather than 4.
        Try

            SubTab = "Flbs1a"
            TabbCount = 1
            TabbQty = 1
            MinMainSize = 3
1:          If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                DimFactor = 25.4
                WeightSign = "lb"
                DataBaseName1 = "Fla" & Table
            Else
                Inchsign = ""
                WeightFactor = 1
                DimFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Fla" & Table
            End If
            DataFolder1 = "Flbs"
            Sensor1 = 3
            LoadDataBase1()

            ' The clamp follows LoadDataBase1, so MainSize is compared with the row count of the
            ' table just loaded.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If


            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "BS Table"
            DesigBtns()

            ' Unlike the other entry routines, no Btn2 button or enabled array entry is cleared
            ' here, so no choice is switched off for this family.
            ChkType = "U_T_Z"

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ' Reuses the class and face message even though the selection here is a table.
                ErrorMessageSizeClassFaceType()
                Exit Sub
            End If
            Flbs1_Headers()
            GotoForm()
        Catch

            ActiveSub = ActiveTab
            ErrorCatch()

        End Try

    End Sub
    '********************************************************************************************
    Public Sub Gflt1()
        ' Gflt1, Gflt2 and Gflt3 differ only in TabbCount, in their table name, in which ASME
        ' class buttons they disable and in their header routine.
        Try

            SubTab = "Gflt1a"
            TabbCount = 1
            TabbQty = 3
            MinMainSize = 3
            ' Here the unit setting selects a different table file, with an "_Imperial" suffix,
            ' instead of only changing display factors.
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Gflt1_Imperial"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Gflt1"
            End If
            DataFolder1 = "Gflt"
            ' The tested column moves with the class. For example, ASMEClassIndex 2 gives column
            ' 8, the same column Gflt1_Headers later reads as the dimension; the weight is read
            ' from 13 + 2 = 15.
            Sensor1 = 6 + ASMEClassIndex
            LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If


            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()

            ChkType = "U_C_Z"
            'Fixes the flanged valves on gate
            frmCyvibex.Btn2_6.Enabled = False    'This disables the button for this selection,  for this etype.
            ' Gflt1 disables class buttons 6 and 7; Gflt2 and Gflt3 also disable 5, each with the
            ' matching ASMEClassEnabled entry cleared.
            ASMEClassEnabled(6) = False  'This array will after proceed form load prevent images from becoming active.
            frmCyvibex.Btn2_7.Enabled = False
            ASMEClassEnabled(7) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ' A missing or "N/A" entry for this size and class shows the size and class
                ' message and stops before the headers and the form.
                ErrorMessageSizeClass()
                Exit Sub
            End If
            Gflt1_Headers()
            GotoForm()
        Catch

            ActiveSub = ActiveTab
            ErrorCatch()

        End Try

    End Sub
    '********************************************************************************************
    Public Sub Gflt2()
        Try

            SubTab = "Gflt2a"
            TabbCount = 2
            TabbQty = 3
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Gflt2_Imperial"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Gflt2"
            End If
            DataFolder1 = "Gflt"
            ' The tested column is 6 + ASMEClassIndex, as in Gflt1, so changing the class changes
            ' which cell decides whether the size is offered.
            Sensor1 = 6 + ASMEClassIndex
            LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()

            ChkType = "U_C_Z"
            'Fixes the flanged valves on gate
            frmCyvibex.Btn2_5.Enabled = False    'This disables the button for this selection,  for this etype.
            ' Class 5 is disabled here in addition to the 6 and 7 that Gflt1 also disables.
            ASMEClassEnabled(5) = False  'This array will after proceed form load prevent images from becoming active.
            frmCyvibex.Btn2_6.Enabled = False    'This disables the button for this selection,  for this etype.
            ASMEClassEnabled(6) = False  'This array will after proceed form load prevent images from becoming active.
            frmCyvibex.Btn2_7.Enabled = False
            ASMEClassEnabled(7) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
                Exit Sub
            End If
            Gflt2_Headers()
            GotoForm()
        Catch

            ActiveSub = ActiveTab
            ErrorCatch()

        End Try

    End Sub
    '********************************************************************************************
    Public Sub Gflt3()
        Try

            SubTab = "Gflt3a"
            TabbCount = 3
            TabbQty = 3
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Gflt3_Imperial"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Gflt3"
            End If
            DataFolder1 = "Gflt"
            ' Same class-dependent column as Gflt1 and Gflt2; only the table name differs.
            Sensor1 = 6 + ASMEClassIndex
            LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()

            ChkType = "U_C_Z"
            'Fixes the flanged valves on gate
            frmCyvibex.Btn2_5.Enabled = False    'This disables the button for this selection,  for this etype.
            ' Gflt3 disables the same three class buttons, 5, 6 and 7, as Gflt2.
            ASMEClassEnabled(5) = False  'This array will after proceed form load prevent images from becoming active.
            frmCyvibex.Btn2_6.Enabled = False    'This disables the button for this selection,  for this etype.
            ASMEClassEnabled(6) = False  'This array will after proceed form load prevent images from becoming active.
            frmCyvibex.Btn2_7.Enabled = False
            ASMEClassEnabled(7) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
                Exit Sub
            End If

            Gflt3_Headers()
            GotoForm()
        Catch

            ActiveSub = ActiveTab
            ErrorCatch()

        End Try

    End Sub
    '********************************************************************************************
    Public Sub Gflt1_Headers()
        ' Builds the header text for the chosen size and class and then places Label7 just above
        ' the status strip.
        Try

            ' Label1 joins DN, the size from column ListCol, ListUnitsSign, NPS, Title, ASMEClass
            ' and Face, with spaces only between the last four parts.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face
            ' Val turns the weight cell into a number, with non-numeric text or an empty cell
            ' giving 0. The number is scaled and rounded to 2 places. For example, "12.5" in
            ' Imperial mode becomes 12.5 × 2.20462 = 27.55775, shown as 27.56 lb.
            TempString = Math.Round((Val(ActiveDba(1, MainSize, 13 + ASMEClassIndex)) * WeightFactor), 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign

            ' TempString is reused: it now holds the raw dimension from the same column the entry
            ' routine validated.
            TempString = ActiveDba(1, MainSize, 6 + ASMEClassIndex)
            ' FormatDim and FractionizeIfNeccessary take no arguments; whatever TempString holds
            ' after them is what gets stored in column 12.
            FormatDim()
            FractionizeIfNeccessary()


            ' These writes change the loaded row itself. The dimension is read before column 6 is
            ' replaced, which matters when ASMEClassIndex is 0 and both refer to the same cell.
            ActiveDba(1, MainSize, 12) = TempString & Inchsign
            ActiveDba(1, MainSize, 3) = "Client specified"
            ActiveDba(1, MainSize, 5) = ""
            ActiveDba(1, MainSize, 6) = "Self centering"

            ' Labels 3 to 6 are cleared so no text from an earlier selection stays visible.
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong


            ' Label7 sits 8 pixels above the status strip, is half the strip's width, and ends 8
            ' pixels inside its right edge. For example, Left 0 and Width 800 give Width 400 and
            ' Left 392.
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8


        Catch

            ActiveSub = ActiveTab
            ErrorCatch()

        End Try
    End Sub
    '********************************************************************************************
    Public Sub Gflt2_Headers()
        ' Same steps as Gflt1_Headers, reading the weight from column 13 + ASMEClassIndex and the
        ' dimension from column 6 + ASMEClassIndex.
        Try

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face
            TempString = Math.Round((Val(ActiveDba(1, MainSize, 13 + ASMEClassIndex)) * WeightFactor), 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign

            TempString = ActiveDba(1, MainSize, 6 + ASMEClassIndex)
            FormatDim()
            FractionizeIfNeccessary()


            ' Column 12 gets the formatted dimension plus the inch sign. Columns 3, 5 and 6 are
            ' overwritten with fixed text for this row.
            ActiveDba(1, MainSize, 12) = TempString & Inchsign
            ActiveDba(1, MainSize, 3) = "Client specified"
            ActiveDba(1, MainSize, 5) = ""
            ActiveDba(1, MainSize, 6) = "Self centering"

            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong


            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            ' The strip width divided by 2 is assigned to an integer width, so an odd width is
            ' rounded; 801 gives 400.
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8


        Catch

            ActiveSub = ActiveTab
            ErrorCatch()

        End Try
    End Sub
    '********************************************************************************************
    Public Sub Gflt3_Headers()
        ' Same steps as Gflt1_Headers and Gflt2_Headers; the three are kept identical.
        Try

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face
            ' A missing weight reads as 0 through Val, so the label shows "Weight =  0" followed
            ' by the unit rather than failing.
            TempString = Math.Round((Val(ActiveDba(1, MainSize, 13 + ASMEClassIndex)) * WeightFactor), 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign

            TempString = ActiveDba(1, MainSize, 6 + ASMEClassIndex)
            FormatDim()
            FractionizeIfNeccessary()


            ' The stored dimension ends with Inchsign, which is empty in metric mode, so metric
            ' rows carry no unit mark.
            ActiveDba(1, MainSize, 12) = TempString & Inchsign
            ActiveDba(1, MainSize, 3) = "Client specified"
            ActiveDba(1, MainSize, 5) = ""
            ActiveDba(1, MainSize, 6) = "Self centering"

            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong


            ' The position is recalculated on every call, so Label7 follows the status strip if
            ' its size or place has changed since the last call.
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8


        Catch

            ActiveSub = ActiveTab
            ErrorCatch()

        End Try
    End Sub
    '********************************************************************************************

End Module
