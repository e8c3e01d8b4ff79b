' Builds the nut, strainer and related catalogue screens from shared module state. Each NutsN and
' SrraN routine sets the tab position, size limits, unit settings and table name and folder, then
' calls LoadDataBase1 and clamps MainSize to the rows it loaded. It then sets up the buttons and
' checks the current row. A blank or "N/A" check cell calls an error routine; otherwise the
' matching _Headers routine fills the form labels before GotoForm. The _Headers routines turn a
' weight column into display text with WeightFactor and WeightSign and place Label7 above the
' status strip, and Wbpi12_Headers and Srra1_Headers also write a derived value into column 10 of
' the current row. Every routine copies ActiveTab into ActiveSub and calls ErrorCatch on an
' exception.
Partial Module Module1

    Public Sub Wbpi12_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass

            ' Picks the table-2 column c from the class index: 1 gives 3, 2 gives 5, 4 gives 7, 5
            ' gives 9, 6 gives 11 and 7 gives 13, and the weight is read from column c+1. Any
            ' other index, including 3, leaves c at whatever it held before.
            If ASMEClassIndex = 1 Then
                c = 3
            End If
            If ASMEClassIndex = 2 Then
                c = 5
            End If
            If ASMEClassIndex = 4 Then
                c = 7
            End If
            If ASMEClassIndex = 5 Then
                c = 9
            End If
            If ASMEClassIndex = 6 Then
                c = 11
            End If
            If ASMEClassIndex = 7 Then
                c = 13
            End If

            ' Weight comes from the SmallSize row of table 2, scaled by WeightFactor and rounded
            ' to two places; a cell of "12.346" at factor 1 shows 12.35.
            TempString = Math.Round(Val(ActiveDba(2, SmallSize, c + 1)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            ' Halves column 3 of the main-size row and multiplies by the square root of 2 by
            ' squaring, doubling and rooting: "100" gives 50 and then about 70.71, before AnyInt's
            ' own type applies.
            AnyInt = Val(ActiveDba(1, MainSize, 3)) / 2
            AnyInt = (AnyInt ^ 2 * 2) ^ 0.5
            ' Adds column c of the small-size row and writes the sum back as text into column 10
            ' of the main row, so later readers of that cell see the derived value; Str puts a
            ' leading space before non-negative numbers.
            ActiveDba(1, MainSize, 10) = Str(AnyInt + Val(ActiveDba(2, SmallSize, c)))
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            ' Label7 sits 8 pixels above the status strip, takes half its width and ends 8 pixels
            ' inside its right edge. A strip at Left 0 and Width 800 gives Width 400 and Left 392.
            ' Width is set before Left because Left uses it.
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ' Records the current tab in ActiveSub before ErrorCatch reports the failure.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    Public Sub Nuts1()
        Try
            ' Tab 1 of 2. These assignments come before LoadDataBase1 so that it runs with this
            ' screen's table and limits.
            SubTab = "Nuts1a"
            TabbCount = 1
            TabbQty = 2
            MinMainSize = 3
            LowerLimit = 3
            HigherLimit = MainSize
            DataBaseName1 = "Nuts1"
            DataFolder1 = "Nuts"
            Sensor1 = 3
            LoadDataBase1()

            ' If the remembered size is past the last loaded row, it is pulled back to that row,
            ' saved and Clicker is run, which keeps the row reads below inside the table. For
            ' example, MainSize 40 with 25 rows becomes 25.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            DesigBtns()

            ChkType = "U_Z"
            ' Column Sensor1 of the current row decides availability: blank or "N/A" goes to the
            ' error routine and the form is not shown; otherwise the headers are filled before
            ' GotoForm.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageNuts()
            Else
                Nuts1_Headers()

                GotoForm()
            End If
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub
    Public Sub Nuts2()
        Try
            ' Tab 2 of 2, with the same flow as Nuts1 over the Nuts2 table.
            SubTab = "Nuts2"
            TabbCount = 2
            TabbQty = 2
            MinMainSize = 3
            LowerLimit = 3
            HigherLimit = MainSize
            DataBaseName1 = "Nuts2"
            DataFolder1 = "Nuts"
            Sensor1 = 3
            LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            DesigBtns()

            ChkType = "U_Z"
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageNuts()
            Else
                Nuts2_Headers()

                GotoForm()
            End If
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    Public Sub Nuts1_Headers()
        Try
            frmCyvibex.Label1.Text = ActiveDba(1, MainSize, ListCol) & " " & Title
            ' Column 9 is scaled by 0.01 as well as WeightFactor, so a cell of "250" at factor 1
            ' shows 2.5.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 9)) * WeightFactor * 0.01, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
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
            ErrorCatch()
        End Try

    End Sub

    Public Sub Nuts2_Headers()
        Try
            ' Chr(34) adds a double-quote mark after the size text. Weight here comes from column
            ' 10 with the same 0.01 scaling.
            frmCyvibex.Label1.Text = ActiveDba(1, MainSize, ListCol) & Chr(34) & " " & Title
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 10)) * WeightFactor * 0.01, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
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
            ErrorCatch()
        End Try

    End Sub

    Public Sub ErrorMessageNuts()
        Try
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    Public Sub Srra1()
        Try
            SubTab = "Srra1a"
            TabbCount = 1
            TabbQty = 4
            MinMainSize = 3
            LowerLimit = 3
            HigherLimit = MainSize
            ' Imperial multiplies weights by 2.20462 to show pounds, adds an inch mark and picks
            ' the _Imperial_ table. The table name ends with ASMEClass minus its last character,
            ' so a five-character class keeps its first four. An empty ASMEClass makes Mid's
            ' length -1, which throws and lands in the Catch.
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Srra1_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)

            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Srra1_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            DataFolder1 = "Srra"
            Sensor1 = 3

            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            ' Unlike the nut screens, this screen also exposes the class button, and ChkType below
            ' includes the class.
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()


            ChkType = "U_C_Z"
            ' Class buttons 3, 5, 6 and 7 are disabled, and each ASMEClassEnabled entry is cleared
            ' to match the button, leaving the other classes as they were.
            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = False
            frmCyvibex.Btn2_5.Enabled = False
            ASMEClassEnabled(5) = False
            frmCyvibex.Btn2_6.Enabled = False
            ASMEClassEnabled(6) = False
            frmCyvibex.Btn2_7.Enabled = False
            ASMEClassEnabled(7) = False

            ' An unavailable row here calls ErrorMessageSizeClass, since size and class together
            ' select it.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
            Else
                Srra1_Headers()

                GotoForm()
            End If
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    Public Sub Srra2()
        Try
            SubTab = "Srra2a"
            TabbCount = 2
            TabbQty = 4
            MinMainSize = 3
            LowerLimit = 3
            HigherLimit = MainSize
            ' Same unit handling as Srra1; """" is the same single double-quote character as
            ' Chr(34).
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Srra2_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)

            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Srra2_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            DataFolder1 = "Srra"
            Sensor1 = 3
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
            ' Same as Srra1, except class 4 is also disabled.
            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = False
            frmCyvibex.Btn2_4.Enabled = False
            ASMEClassEnabled(4) = False
            frmCyvibex.Btn2_5.Enabled = False
            ASMEClassEnabled(5) = False
            frmCyvibex.Btn2_6.Enabled = False
            ASMEClassEnabled(6) = False
            frmCyvibex.Btn2_7.Enabled = False
            ASMEClassEnabled(7) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
            Else
                Srra2_Headers()

                GotoForm()
            End If
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    Public Sub Srra3()
        Try
            SubTab = "Srra3a"
            TabbCount = 3
            TabbQty = 4
            MinMainSize = 3
            LowerLimit = 3
            HigherLimit = MainSize


            ' The table is fixed to the 150 variant whatever ASMEClass holds, and no class tooltip
            ' or class check is set.
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "SrrA3_Imperial_150"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "SrrA3_150"
            End If
            DataFolder1 = "Srra"
            Sensor1 = 3

            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"

            DesigBtns()

            ChkType = "U_Z"
            ' An unavailable row calls ErrorMessageNuts rather than ErrorMessageSizeClass.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageNuts()
            Else
                Srra3_Headers()

                GotoForm()
            End If
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub
    Public Sub Srra4()
        Try
            SubTab = "Srra4a"
            TabbCount = 4
            TabbQty = 4
            MinMainSize = 3
            LowerLimit = 3
            HigherLimit = MainSize

            ' As in Srra3, the 150 table is used in both unit systems.
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "SrrA4_Imperial_150"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "SrrA4_150"
            End If
            DataFolder1 = "Srra"
            Sensor1 = 3

            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            DesigBtns()


            ChkType = "U_Z"
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageNuts()
            Else
                Srra4_Headers()
                GotoForm()
            End If
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub


    Public Sub Srra1_Headers()
        Try

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass

            ' Weight is column 8 scaled by WeightFactor only, without the 0.01 used by the nut
            ' headers; "10" in imperial shows 22.05.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 8)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            ' Column 10 of the current row is overwritten with column 6, an inch mark and "NPT
            ' Drain", so "0.5" becomes 0.5" NPT Drain.
            ActiveDba(1, MainSize, 10) = ActiveDba(1, MainSize, 6) & Chr(34) & " " & "NPT Drain"
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            ' Label6 is placed 8 pixels above the status strip and Label5 8 pixels above Label6,
            ' so the two-line note reads top to bottom. Label6 must be positioned first because
            ' Label5's Top uses it, and its empty text from the line above is replaced here.
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "averaged dimensions are used."
            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            frmCyvibex.Label5.Text = "Strainers are not standardized,"
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub


End Module
