' Sets up three Gspr screens and three Grtj screens on frmCyvibex, each from a table loaded into
' ActiveDba, plus header subs that fill the form labels from the selected row and write display
' text back into it. Every entry sub follows one order: set the tab counters, choose unit settings
' and table name from Units, load the table, and pull MainSize down to LineQtyDbase1 if it is
' larger. It then sets the button tooltips and tests the cell at row MainSize, column Sensor1. A
' blank or "N/A" cell leads to ErrorMessageSizeClass; otherwise the matching _Headers sub runs and
' GotoForm follows. All subs share module-level state such as TempString, WeightFactor, Inchsign,
' MainSize and ASMEClassIndex, and every one sends exceptions to ErrorCatch after copying
' ActiveTab into ActiveSub.
Partial Module Module1

    'New DataBase variables

    Public Sub Gspr1()
        ' An exception escaping any step below skips the remaining steps, including GotoForm, and
        ' goes straight to the Catch.
        Try
            SubTab = "Gspr1a"
            ' Gspr1, Gspr2 and Gspr3 set TabbCount to 1, 2 and 3, each with TabbQty 3, and SubTab
            ' is the sub's own name with an "a" suffix.
            TabbCount = 1
            TabbQty = 3
            MinMainSize = 3

            'DataBase Variable Sets
            If Units = "Imperial" Then
                ' Chr(34) is the double-quote character, which the Grtj header subs append after
                ' the radius value; metric mode leaves Inchsign empty so nothing is added.
                Inchsign = Chr(34)
                ' WeightFactor multiplies the stored weight in the _Headers subs: a stored 10
                ' becomes 22.0462, shown as 22.05 lb after rounding to two places, while metric
                ' keeps factor 1 and kg.
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Gspr1_Imperial"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Gspr1"
            End If
            DataFolder1 = "Gspr"
            ' Sensor1 is the column tested for availability below; with ASMEClassIndex 2 it is
            ' column 4, the same cell Gspr1_Headers later formats into column 34.
            Sensor1 = 2 + ASMEClassIndex

            ' The load comes after DataBaseName1, DataFolder1 and Sensor1 are set and before
            ' LineQtyDbase1 is read, so the clamp below sees the value present after loading.
            LoadDataBase1()

            'Minimum Size
            If MainSize > LineQtyDbase1 Then
                ' A MainSize above LineQtyDbase1 is pulled back to it, e.g. 30 becomes 24 when
                ' LineQtyDbase1 is 24, and the new value is saved before Clicker runs; only the
                ' upper bound is checked here.
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            'Buttons
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()

            ChkType = "U_C_Z"

            ' Or evaluates both lookups. The row counts as unavailable when the Sensor1 cell is
            ' empty or the literal N/A, and then no headers are built and GotoForm is not called.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
            Else
                ' Gspr1_Headers has its own Try/Catch, so an exception inside it is handled there
                ' and GotoForm still runs.
                Gspr1_Headers()
                GotoForm()
            End If
        Catch
            ' ActiveSub is assigned before ErrorCatch, so it holds the current ActiveTab when
            ' ErrorCatch runs.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub Gspr2()
        Try
            SubTab = "Gspr2a"
            TabbCount = 2
            TabbQty = 3
            MinMainSize = 3

            'DataBase Variable Sets
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Gspr2_Imperial"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Gspr2"
            End If
            DataFolder1 = "Gspr"
            ' Gspr2 tests column 22 + ASMEClassIndex, the same column Gspr2_Headers reads as the
            ' weight, so a blank weight cell marks this size and class as unavailable.
            Sensor1 = 22 + ASMEClassIndex

            LoadDataBase1()

            'Minimum Size
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            'Buttons
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()

            ChkType = "U_C_Z"

            ' ASME class buttons 6 and 7 are disabled on the form and in ASMEClassEnabled
            ' together, keeping the flags and buttons in step; Gspr3 does the same, Gspr1 does
            ' not.
            frmCyvibex.Btn2_6.Enabled = False
            ASMEClassEnabled(6) = False
            frmCyvibex.Btn2_7.Enabled = False
            ASMEClassEnabled(7) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
            Else
                Gspr2_Headers()
                GotoForm()
            End If
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub Gspr3()
        Try
            SubTab = "Gspr3a"
            TabbCount = 3
            TabbQty = 3
            MinMainSize = 3

            'DataBase Variable Sets
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Gspr3_Imperial"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Gspr3"
            End If
            DataFolder1 = "Gspr"
            ' Gspr3 uses the same Sensor1 offset as Gspr2, and Gspr3_Headers uses the same column
            ' mapping as Gspr2_Headers; the table name is what differs.
            Sensor1 = 22 + ASMEClassIndex

            LoadDataBase1()

            'Minimum Size
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            'Buttons
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()

            ChkType = "U_C_Z"

            frmCyvibex.Btn2_6.Enabled = False
            ASMEClassEnabled(6) = False
            frmCyvibex.Btn2_7.Enabled = False
            ASMEClassEnabled(7) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
            Else
                Gspr3_Headers()
                GotoForm()
            End If
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Builds the title and weight labels from row MainSize and copies four class-dependent
    ''' dimensions, each passed through FormatDim, into columns 34 to 37, then sets column 38 to
    ''' Compressed. The targets are fixed columns, so repeated calls overwrite them rather than pile
    ''' up.
    ''' </summary>
    Public Sub Gspr1_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face
            ' Val takes the leading number of the cell, giving 0 for blank or N/A; 12.5 in
            ' Imperial gives 12.5 * 2.20462 = 27.55775, rounded to 27.56, and the result is stored
            ' as text in TempString.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 25 + ASMEClassIndex)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign


            TempString = ActiveDba(1, MainSize, 2 + ASMEClassIndex)
            ' Each value is placed in TempString before FormatDim and stored from TempString
            ' afterwards, so the three statements of each group must stay in this order.
            FormatDim()
            ActiveDba(1, MainSize, 34) = TempString

            TempString = ActiveDba(1, MainSize, 9 + ASMEClassIndex)
            FormatDim()
            ActiveDba(1, MainSize, 35) = TempString

            ' Column 17 serves ASMEClassIndex values up to 4 and column 18 serves 5 and above, so
            ' index 3 reads 17 and index 6 reads 18.
            If ASMEClassIndex < 5 Then TempString = ActiveDba(1, MainSize, 17)
            If ASMEClassIndex > 4 Then TempString = ActiveDba(1, MainSize, 18)
            FormatDim()
            ActiveDba(1, MainSize, 36) = TempString

            ' With ASMEClassIndex 2 the four sources are columns 4, 11, 17 and 20, landing in 34,
            ' 35, 36 and 37.
            TempString = ActiveDba(1, MainSize, 18 + ASMEClassIndex)
            FormatDim()
            ActiveDba(1, MainSize, 37) = TempString

            ActiveDba(1, MainSize, 38) = "Compressed"

            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            ' Label7 sits 8 pixels above the status strip, half its width, right-aligned with an
            ' 8-pixel margin: for a strip at Left 0, Top 600, Width 800 and a 20-pixel label, Top
            ' is 580, Width 400 and Left 392.
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            ' Left uses the Width assigned on the line above, so Width must be set first.
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Works like Gspr1_Headers except that the weight comes from column 22 + ASMEClassIndex and
    ''' the four dimensions come from one block of four consecutive columns per class.
    ''' </summary>
    Public Sub Gspr2_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 22 + ASMEClassIndex)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign

            ' Class index n maps to columns 4n-1 through 4n+2: index 1 reads 3 to 6 and index 2
            ' reads 7 to 10, each block stored into 34 to 37.
            TempString = ActiveDba(1, MainSize, 4 * ASMEClassIndex - 1)
            FormatDim()
            ActiveDba(1, MainSize, 34) = TempString

            TempString = ActiveDba(1, MainSize, 4 * ASMEClassIndex)
            FormatDim()
            ActiveDba(1, MainSize, 35) = TempString

            TempString = ActiveDba(1, MainSize, 4 * ASMEClassIndex + 1)
            FormatDim()
            ActiveDba(1, MainSize, 36) = TempString

            TempString = ActiveDba(1, MainSize, 4 * ASMEClassIndex + 2)
            FormatDim()
            ActiveDba(1, MainSize, 37) = TempString

            ActiveDba(1, MainSize, 38) = "Compressed"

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
    ''' Same column mapping as Gspr2_Headers; with ASMEClassIndex 3 it reads the weight from column
    ''' 25 and the dimensions from columns 11, 12, 13 and 14.
    ''' </summary>
    Public Sub Gspr3_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 22 + ASMEClassIndex)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign

            TempString = ActiveDba(1, MainSize, 4 * ASMEClassIndex - 1)
            FormatDim()
            ActiveDba(1, MainSize, 34) = TempString

            TempString = ActiveDba(1, MainSize, 4 * ASMEClassIndex)
            FormatDim()
            ActiveDba(1, MainSize, 35) = TempString

            TempString = ActiveDba(1, MainSize, 4 * ASMEClassIndex + 1)
            FormatDim()
            ActiveDba(1, MainSize, 36) = TempString

            TempString = ActiveDba(1, MainSize, 4 * ASMEClassIndex + 2)
            FormatDim()
            ActiveDba(1, MainSize, 37) = TempString
            ActiveDba(1, MainSize, 38) = "Compressed"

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
    '----------------------------------------------------------------------------------------GRTJ---------------------------------------------------------------------------------------------------------------------------------------------------
    Public Sub Grtj1()
        Try
            SubTab = "Grtj1a"
            TabbCount = 1
            TabbQty = 3
            MinMainSize = 3

            'DataBase Variable Sets
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Grtj1_Imperial"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Grtj1"
            End If
            DataFolder1 = "Grtj"
            ' Grtj1 and Grtj2 use no class offset. Sensor1 is fixed at column 3, only the Size
            ' tooltip is set, and ChkType is U_Z rather than the U_C_Z of the Gspr screens.
            Sensor1 = 3

            LoadDataBase1()

            'Minimum Size
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            'Buttons
            frmCyvibex.Btn1.ToolTipText = "Size"
            DesigBtns()

            ChkType = "U_Z"

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
            Else
                Grtj1_Headers()
                GotoForm()
            End If
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub Grtj2()
        Try
            SubTab = "Grtj2a"
            TabbCount = 2
            TabbQty = 3
            MinMainSize = 3

            'DataBase Variable Sets
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Grtj2_Imperial"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Grtj2"
            End If
            DataFolder1 = "Grtj"
            Sensor1 = 3

            LoadDataBase1()

            'Minimum Size
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            'Buttons
            frmCyvibex.Btn1.ToolTipText = "Size"
            DesigBtns()

            ChkType = "U_Z"

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
            Else
                Grtj2_Headers()
                GotoForm()
            End If
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub Grtj3()
        Try
            SubTab = "Grtj3a"
            TabbCount = 3
            TabbQty = 3
            ' Grtj3 sets MinMainSize to 4, where every other sub here uses 3.
            MinMainSize = 4

            'DataBase Variable Sets
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Grtj3_Imperial"
                ' DataBaseName2 is always the plain Grtj3 name, so the two names differ in
                ' Imperial mode and match in metric mode.
                DataBaseName2 = "Grtj3"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Grtj3"
                DataBaseName2 = "Grtj3"
            End If
            DataFolder1 = "Grtj"
            DataFolder2 = "Grtj"
            ' Both sensor columns are 2 here, not the 3 used by Grtj1 and Grtj2.
            Sensor1 = 2
            Sensor2 = 2

            LoadDataBase1()
            ' Both tables load before the clamp, but MainSize is bounded only by LineQtyDbase1,
            ' the count taken from the first table.
            LoadDataBase2()

            'Minimum Size
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            'Buttons
            frmCyvibex.Btn1.ToolTipText = "Size"
            DesigBtns()

            ChkType = "U_Z"

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
            Else
                Grtj3_Headers()
                GotoForm()
            End If
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Builds the labels from row MainSize, then rewrites cell 8 and cells 10 to 13 of that row
    ''' with display text.
    ''' </summary>
    Public Sub Grtj1_Headers()
        Try
            frmCyvibex.Label1.Text = Title & " " & ActiveDba(1, MainSize, 1)
            ' The weight is in column 9 for Grtj1 and in column 10 for Grtj2.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 9)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            ' The suffix is appended to the stored cell itself, so 0.06 becomes 0.06" Rad in
            ' Imperial and 0.06 Rad in metric, and the row keeps that text afterwards.
            ActiveDba(1, MainSize, 8) = ActiveDba(1, MainSize, 8) & Inchsign & " Rad"
            ' Columns 10 to 13 get fixed text whatever the table held there.
            ActiveDba(1, MainSize, 10) = "Rad"
            ActiveDba(1, MainSize, 11) = "23*"
            ActiveDba(1, MainSize, 12) = "Octagonal Type"
            ActiveDba(1, MainSize, 13) = "Oval Type"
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
    ''' Follows Grtj1_Headers shifted by one column: radius in 9, weight in 10, fixed text in 12 to
    ''' 14. Column 10 is only read and column 11 is left as loaded.
    ''' </summary>
    Public Sub Grtj2_Headers()
        Try
            frmCyvibex.Label1.Text = Title & " " & ActiveDba(1, MainSize, 1)
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 10)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            ActiveDba(1, MainSize, 9) = ActiveDba(1, MainSize, 9) & Inchsign & " Rad"
            ActiveDba(1, MainSize, 12) = "23*"
            ActiveDba(1, MainSize, 13) = "ID"
            ActiveDba(1, MainSize, 14) = "OD"
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            ' Label7 uses the same layout as the other header subs: 8 pixels above the status
            ' strip, half its width, right-aligned.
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
