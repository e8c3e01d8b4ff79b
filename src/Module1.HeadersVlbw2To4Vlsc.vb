' Builds the main form's display for two families of valve tables. The header routines fill the
' form's labels with a size title and a weight taken from row MainSize of the loaded table
' ActiveDba, scaled by WeightFactor. Each Vlsc routine first sets the tab position, unit signs and
' weight factor. It then derives a table name, loads the table and clamps MainSize to the loaded
' range. It calls its header routine and GotoForm only when the chosen row has data. Header
' routines read WeightFactor and WeightSign, so those must be set before a header routine runs.
' Any exception in any routine goes to ErrorCatch with ActiveSub set to ActiveTab.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.ControlChars
Partial Module Module1

    ''' <summary>
    ''' Fills the header labels for the first layout; the weight comes from column 12 of the current
    ''' size row.
    ''' </summary>
    Sub Vlbw2Headers()

        Try
            ' The title joins the DN prefix, the size text from column ListCol, the unit sign, the
            ' NPS text, Title and the pressure class.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass
            ' Val turns a non-numeric cell such as "N/A" into 0, so this layout shows a weight of
            ' 0 rather than failing. Example: 10 kg in Imperial units gives 10 × 2.20462 =
            ' 22.0462, shown as 22.05 lb.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 12)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            ' Places the note label 8 pixels above the status strip, so it follows the strip when
            ' the form is resized.
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "Weight based on 'Schlumberger/Cameron' valves"
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            ' Label7 takes the right half of the strip. Example: a strip at Left 0 and Width 800
            ' gives Width 400 and Left 0 + 800 − 400 − 8 = 392.
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
            Exit Sub
        Catch
            ' Records the tab so that ErrorCatch can report where the failure happened.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Works like the first header routine, but reads the weight from column 13 and notes that the
    ''' weights are for reduced bore valves.
    ''' </summary>
    Sub Vlbw3Headers()

        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass

            ' Guards the "N/A" marker so that the label shows "N/A" instead of the 0 that Val
            ' would return. Any other non-numeric text still shows as 0.
            If ActiveDba(1, MainSize, 13) = "N/A" Then
                TempString = "N/A "
            Else
                TempString = Math.Round(Val(ActiveDba(1, MainSize, 13)) * WeightFactor, 2)
            End If

            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "Weight based on 'Schlumberger/Cameron' reduced bore valves"
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

            Exit Sub
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Produces the same labels as the first header routine, reading weight column 12 and using the
    ''' same note text.
    ''' </summary>
    Sub Vlbw4Headers()

        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 12)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "Weight based on 'Schlumberger/Cameron' valves"
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

            Exit Sub
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Prepares and opens the first of five Vlsc tabs. The steps must run in this order: the units
    ''' and table name, then loading, then clamping, then the data check, then the headers.
    ''' </summary>
    Sub Vlsc1()
        Try
            ' TabbCount gives this tab's position among TabbQty tabs; MinMainSize is a lower size
            ' bound that the other Vlsc routines also set, with 5 here.
            SubTab = "Ftsc1a"
            TabbCount = 1
            TabbQty = 5
            MinMainSize = 5


            ' Any Units value other than "Imperial" falls to the metric branch with a factor of 1
            ' and kg.
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                ' Drops the last character of ValveClass to build the table name; for example,
                ' "600X" gives "Vlsc1_Imperial_600". An empty ValveClass makes the Mid length −1,
                ' which throws an exception and lands in the Catch.
                DataBaseName1 = "Vlsc1_Imperial_" & Mid(ValveClass, 1, Len(ValveClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Vlsc1_" & Mid(ValveClass, 1, Len(ValveClass) - 1)
            End If

            DataFolder1 = "Vlsc"

            ' Sensor1 is the column checked below to decide whether the chosen size exists in this
            ' class.
            Sensor1 = 2

            LoadDataBase1()

            ' Clamps the size index to the limit left after loading; for example, MainSize 24 with
            ' LineQtyDbase1 20 becomes 20. The clamped value is saved and Clicker is called before
            ' anything reads the row.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Valve Class"

            DesigBtns()

            ChkType = "U_V_Z"

            ' A blank or "N/A" cell means that size is not offered for the class, so the routine
            ' shows an error and stops before the headers and GotoForm.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeValveClass()
                Exit Sub
            End If
            ' The headers are written only after the data check, so the labels never show a
            ' missing row.
            Vlsc1_Headers()
            GotoForm()
            Exit Sub
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Matches Vlsc1, but for the second tab and the Vlsc2 tables.
    ''' </summary>
    Sub Vlsc2()
        Try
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

            Vlsc2_Headers()
            GotoForm()
            Exit Sub
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Matches Vlsc1, but for the third tab and the Vlsc3 tables; its header routine is
    ''' Vlsc3_Headers.
    ''' </summary>
    Sub Vlsc3()
        Try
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

            Vlsc3_Headers()
            GotoForm()
            Exit Sub
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Matches Vlsc1, but for the fourth tab and the Vlsc4 tables.
    ''' </summary>
    Sub Vlsc4()
        Try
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

            Vlsc4_Headers()
            GotoForm()
            Exit Sub
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Sets up the fifth and last tab, which differs from the others in setting MinMainSize to 4
    ''' instead of 5.
    ''' </summary>
    Sub Vlsc5()
        Try
            SubTab = "Ftsc5a"
            TabbCount = 5
            TabbQty = 5
            MinMainSize = 4

            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Vlsc5_Imperial_" & Mid(ValveClass, 1, Len(ValveClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Vlsc5_" & Mid(ValveClass, 1, Len(ValveClass) - 1)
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
            Vlsc5_Headers()
            GotoForm()
            Exit Sub
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the labels for Vlsc1 tables, with the valve class text in the title and the weight
    ''' from column 9.
    ''' </summary>
    Sub Vlsc1_Headers()

        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ValveClass
            ' A non-numeric weight cell turns into 0 through Val; the result is rounded to two
            ' decimals after the unit factor is applied.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 9)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            ' Label6 is cleared but not repositioned here, unlike in the Vlbw header routines.
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
            Exit Sub
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Produces the same labels as Vlsc1_Headers for Vlsc2 tables, also reading the weight from
    ''' column 9.
    ''' </summary>
    Sub Vlsc2_Headers()

        Try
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
            Exit Sub
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
