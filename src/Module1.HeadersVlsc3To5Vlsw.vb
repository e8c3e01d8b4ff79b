' Each entry routine (Vlsw1 to Vlsw5) sets the shared state for one table view: tab position,
' weight units, table name and folder. It then loads the table, clamps the selected size row to
' the rows that were loaded, and checks that the row has data in column Sensor1. Only then does it
' fill the header labels on frmCyvibex and call GotoForm. The header routines read only shared
' state (ActiveDba, MainSize, ListCol, WeightFactor, WeightSign), so they must run after an entry
' routine has set it. Any exception is passed to ErrorCatch, with ActiveSub first set to
' ActiveTab.
Partial Module Module1
    ''' <summary>
    ''' Header for the VLSC-3 tables. Label1 gets the size caption and valve class, Label2 gets the
    ''' weight, and Label7 gets the activity text placed at the bottom right.
    ''' </summary>
    Public Sub Vlsc3_Headers()
        Try
            'VLSC-3
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ValveClass
            ' The weight comes from column 5 of the selected row and is converted by WeightFactor.
            ' For example, 12.5 read in Imperial units gives 12.5 * 2.20462 = 27.55775, which
            ' rounds to 27.56. Val returns 0 for an empty or non-numeric cell, so the label then
            ' shows 0.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 5)) * WeightFactor, 2)
            ' WeightSign follows the number with no space, giving text such as "Weight = 27.56lb".
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            ' Labels 3 to 6 are cleared so that no text from an earlier view stays on the form.
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            ' Label7 sits 8 pixels above the status strip. For example, with the strip at Top 500
            ' and a label Height of 20, Top becomes 500 - 20 - 8 = 472.
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            ' The "/" gives a Double, which is rounded when stored in the Integer Width. An odd
            ' strip width of 801 gives 400.5, and banker's rounding makes that 400.
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            ' This right-aligns the label 8 pixels inside the strip's right edge. Width must
            ' already be set, because Left uses it: with Left 0, Width 800 and a label width of
            ' 400, Left becomes 0 + 800 - 400 - 8 = 392.
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ' ActiveTab is copied into ActiveSub before ErrorCatch runs.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same as Vlsc3_Headers, except that the weight is read from column 9.
    ''' </summary>
    Public Sub Vlsc4_Headers()
        Try
            'VLSC-4
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ValveClass
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 9)) * WeightFactor, 2)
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
    ''' <summary>
    ''' Same as Vlsc3_Headers, except that the weight is read from column 11.
    ''' </summary>
    Public Sub Vlsc5_Headers()
        Try
            'VLSC-5
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ValveClass
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 11)) * WeightFactor, 2)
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
    ''' <summary>
    ''' Shows the first VLSC table, tab 1 of 5. The steps run in a fixed order: set state, load,
    ''' clamp the size, set up the buttons, check the row, then draw the headers and open the form.
    ''' </summary>
    Public Sub Vlsw1()
        Try
            'Vlsc-1
            SubTab = "Ftsc1a"
            TabbCount = 1
            TabbQty = 5
            MinMainSize = 5
            ' Only the exact string "Imperial" selects pounds and the inch mark. Any other value,
            ' including empty, falls to kilograms with a factor of 1.
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                ' Mid drops the last character of ValveClass to build the table name, so "ABC"
                ' gives "AB". An empty ValveClass makes the length -1, Mid throws, and control
                ' goes to the Catch.
                DataBaseName1 = "Vlsc1_Imperial_" & Mid(ValveClass, 1, Len(ValveClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Vlsc1_" & Mid(ValveClass, 1, Len(ValveClass) - 1)
            End If
            DataFolder1 = "Vlsc"
            ' Sensor1 is the column that is tested below to decide whether the selected row has
            ' data.
            Sensor1 = 2
            ' Runs after DataBaseName1, DataFolder1 and Sensor1 are set. LineQtyDbase1 is read
            ' only after this call.
            LoadDataBase1()
            ' Clamps a size past the end of the loaded rows to the last row. For example, MainSize
            ' 12 with 10 rows becomes 10. The clamped value is saved and Clicker is called.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Valve Class"
            DesigBtns()
            ChkType = "U_V_Z"
            ' Both comparisons are always evaluated, because "Or" does not short-circuit. If the
            ' cell is empty or "N/A", the error message is shown and both the headers and GotoForm
            ' are skipped.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeValveClass()
                Exit Sub
            End If
            ' The header is filled before GotoForm, so the form opens with current labels.
            Vlsw1_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as Vlsw1 for the VLSC-2 tables, as tab 2 of 5.
    ''' </summary>
    Public Sub Vlsw2()
        Try
            'Vlsc-2
            SubTab = "Ftsc2a"
            TabbCount = 2
            TabbQty = 5
            MinMainSize = 5
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Vlsc2_Imperial_" & Mid(ValveClass, 1, Len(ValveClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Vlsc2_" & Mid(ValveClass, 1, Len(ValveClass) - 1)
            End If
            DataFolder1 = "Vlsc"
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Valve Class"
            DesigBtns()
            ChkType = "U_V_Z"
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeValveClass()
                Exit Sub
            End If
            Vlsw2_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as Vlsw1 for the VLSC-3 tables, as tab 3 of 5. It uses the header routine that
    ''' reads weight column 5.
    ''' </summary>
    Public Sub Vlsw3()
        Try
            'Vlsc-3
            SubTab = "Ftsc3a"
            TabbCount = 3
            TabbQty = 5
            MinMainSize = 5
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Vlsc3_Imperial_" & Mid(ValveClass, 1, Len(ValveClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Vlsc3_" & Mid(ValveClass, 1, Len(ValveClass) - 1)
            End If
            DataFolder1 = "Vlsc"
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Valve Class"
            DesigBtns()
            ChkType = "U_V_Z"
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeValveClass()
                Exit Sub
            End If
            Vlsw3_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as Vlsw1 for the VLSC-4 tables, as tab 4 of 5, using Vlsw4_Headers.
    ''' </summary>
    Public Sub Vlsw4()
        Try
            'Vlsc-4
            SubTab = "Ftsc4a"
            TabbCount = 4
            TabbQty = 5
            MinMainSize = 5
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Vlsc4_Imperial_" & Mid(ValveClass, 1, Len(ValveClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Vlsc4_" & Mid(ValveClass, 1, Len(ValveClass) - 1)
            End If
            DataFolder1 = "Vlsc"
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Valve Class"
            DesigBtns()
            ChkType = "U_V_Z"
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeValveClass()
                Exit Sub
            End If
            Vlsw4_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' The last of the five tabs. It differs from the other four entry routines in three ways:
    ''' MinMainSize is 4, and both the table prefix and the folder are "Vlsw" instead of "Vlsc".
    ''' </summary>
    Public Sub Vlsw5()
        Try
            'Vlsc-5
            SubTab = "Ftsc5a"
            TabbCount = 5
            TabbQty = 5
            MinMainSize = 4
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                ' The table name starts with "Vlsw5", and it is looked up in DataFolder1 "Vlsw"
                ' set below.
                DataBaseName1 = "Vlsw5_Imperial_" & Mid(ValveClass, 1, Len(ValveClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Vlsw5_" & Mid(ValveClass, 1, Len(ValveClass) - 1)
            End If
            DataFolder1 = "Vlsw"
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Valve Class"
            DesigBtns()
            ChkType = "U_V_Z"
            ' The same empty or "N/A" test as the other tabs, run on the Vlsw5 table.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeValveClass()
                Exit Sub
            End If
            Vlsw5_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Header for the first tab. Apart from the column, it matches Vlsc3_Headers, taking the weight
    ''' from column 9 of the selected row.
    ''' </summary>
    Public Sub Vlsw1_Headers()
        Try
            'VLSC-1
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ValveClass
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 9)) * WeightFactor, 2)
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
    ''' <summary>
    ''' Same layout as Vlsw1_Headers, with the weight also taken from column 9.
    ''' </summary>
    Public Sub Vlsw2_Headers()
        Try
            'VLSC-2
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ValveClass
            ' Column 9 is read here, as in Vlsw1_Headers and Vlsc4_Headers.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 9)) * WeightFactor, 2)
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
    ''' <summary>
    ''' Identical to Vlsc3_Headers, including weight column 5, and it is the one Vlsw3 calls.
    ''' </summary>
    Public Sub Vlsw3_Headers()
        Try
            'VLSC-3
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ValveClass
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 5)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            ' Label7 is laid out again on every call, so it follows the status strip if the strip
            ' has moved or been resized since the last view.
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
End Module
