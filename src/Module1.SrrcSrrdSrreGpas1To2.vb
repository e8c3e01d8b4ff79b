' Sets up and displays strainer and pipe data screens on the main form. Each Srrc1, Srrd1 and
' Srre1 sub picks units, builds a database name from the unit system and ASME class, loads that
' table, and clamps the chosen size to the table's row count. It then configures the buttons,
' checks that the selected row has data, and fills the form labels through its matching _Headers
' sub before showing the form. Gpas1 and Gpas2 follow the same load, check and show order against
' the shared PipeSTD table, as tabs 1 and 2 of four. Shared module state links the subs: MainSize,
' ActiveDba and WeightFactor must be set before any _Headers sub reads them.
Partial Module Module1

#Region "Public Variables"

#End Region

#Region "Sub routines"

    ''' <summary>
    ''' Fills the header labels from the active database row ActiveDba(1, MainSize, …), so it relies
    ''' on a table already loaded and on WeightFactor and WeightSign being set.
    ''' </summary>
    Public Sub Srrb3_Headers()
        Try


            'Top Line
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass

            'Weight Lines
            TempString = System.Math.Round((Val(ActiveDba(1, MainSize, 8)) * WeightFactor), 2)
            ' Column 8 holds the weight, scaled and rounded to two places. For example, a stored
            ' 10 in Imperial mode gives 10 × 2.20462 = 22.0462, shown as 22.05 with no space
            ' before the unit sign.
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign

            'Forms message strings
            frmCyvibex.Label3.Text = ""
            ' Labels 3 to 6 are cleared first so that no text from a previously shown activity
            ' remains before labels 5 and 6 are refilled below.
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""

            'Centre Notes
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            ' Label6 sits 8 pixels above the status strip. For example, with the strip top at 500
            ' and a label height of 20, its Top becomes 472. Label5 is then stacked 8 pixels above
            ' Label6, so Label6 must be placed first.
            frmCyvibex.Label6.Text = "averaged dimensions are used."
            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            frmCyvibex.Label5.Text = "Strainers are not standardized,"
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            ' Label7 takes half the strip width and is right-aligned with an 8-pixel margin. With
            ' the strip at Left 0 and Width 800, its Width is 400 and its Left is 0 + 800 − 400 −
            ' 8 = 392.
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch
            ActiveSub = ActiveTab
            ' The bare Catch takes every exception from the block. It records ActiveTab in
            ' ActiveSub and hands over to ErrorCatch, so the caller carries on as if the sub
            ' returned normally.
            ErrorCatch()
        End Try
    End Sub
    Public Sub Srrc1()
        S = S 'stops uninstiallized variable warning when program is compiled
        Try
            SubTab = "Srrc1a"
            ' This activity has a single tab, and size choices have a floor of 4. HigherLimit
            ' takes the current MainSize.
            TabbCount = 1
            TabbQty = 1
            MinMainSize = 4
            LowerLimit = 4
            HigherLimit = MainSize
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                ' The Metric branch uses a factor of 1 with kg, so table weights are in kilograms.
                ' The Imperial branch converts them to pounds with the kg-to-lb factor.
                WeightFactor = 2.20462
                WeightSign = "lb"
                ' Mid keeps all but the last character of ASMEClass. For example, a 4-character
                ' class value contributes its first 3 characters to the table name.
                DataBaseName1 = "Srrc1_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Srrc1_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            DataFolder1 = "Srrc"
            ' Column 2 becomes the check column. Below, it is read for the selected row to decide
            ' whether that size and class combination exists.
            Sensor1 = 2
            ' DataBaseName1 and DataFolder1 must be set before this call, because LoadDataBase1 is
            ' what fills LineQtyDbase1 and ActiveDba.
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                ' A size saved from a larger table is pulled back to this table's last row. For
                ' example, size 30 against a 24-row table becomes 24. The corrected value is saved
                ' and Clicker is called before the row is read.
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()
            'Activity specific variables and code
            ChkType = "U_C_Z"
            ' These lines run after DesigBtns, so class buttons 3 to 7 and their ASMEClassEnabled
            ' flags end up disabled whatever DesigBtns set. The other classes keep the state
            ' DesigBtns gave them.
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
            'Next Line - important if + , if both still active then it will cause an error due to file being used and locked.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ' An empty or N/A check cell means the table has no data for this size. The sub
                ' exits before the headers are drawn or the form is shown.
                ErrorMessageSizeClass()
                Exit Sub
            End If
            Srrc1_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same label layout as Srrb3_Headers, but it shows two weights, from columns 8 and 9, each
    ''' followed by a space before the unit sign.
    ''' </summary>
    Public Sub Srrc1_Headers()
        Try
            'Top Line
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass

            'Weight calc - Formats weights from database shortly before display
            'First Line - standard length
            TempString = System.Math.Round((Val(ActiveDba(1, MainSize, 8)) * WeightFactor), 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & " " & WeightSign
            'Second Line - long length
            TempString = System.Math.Round((Val(ActiveDba(1, MainSize, 9)) * WeightFactor), 2)
            frmCyvibex.Label3.Text = "Weight Long Option = " & TempString & " " & WeightSign

            'Centre Notes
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
    ''' <summary>
    ''' Runs the same sequence as Srrc1, but for the Srrd tables in the Srrd folder. Srrd1_Headers
    ''' is the one that shows the result.
    ''' </summary>
    Public Sub Srrd1()
        Try
            SubTab = "Srrd1a"
            TabbCount = 1
            TabbQty = 1
            MinMainSize = 4
            LowerLimit = 4
            HigherLimit = MainSize
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Srrd1_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Srrd1_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            DataFolder1 = "Srrd"
            Sensor1 = 2
            LoadDataBase1()
            ' Clamping to the loaded row count keeps the ActiveDba reads below within the table.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()
            'Activity specific variables and code
            ChkType = "U_C_Z"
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
            'Next Line - important if + , if both still active then it will cause an error due to file being used and locked.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
                Exit Sub
            End If
            Srrd1_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Takes its weights from columns 9 and 10 rather than 8 and 9. It also writes the size
    ''' designation back into the loaded table.
    ''' </summary>
    Public Sub Srrd1_Headers()
        Try
            'Top Line
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass

            'Weight calc - Formats weights from database shortly before display
            'First Line - standard length
            TempString = System.Math.Round((Val(ActiveDba(1, MainSize, 9)) * WeightFactor), 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & " " & WeightSign
            'Second Line - long length
            TempString = System.Math.Round((Val(ActiveDba(1, MainSize, 10)) * WeightFactor), 2)
            frmCyvibex.Label3.Text = "Weight Long Option = " & TempString & " " & WeightSign

            'Create SId Notes
            ActiveDba(1, MainSize, 14) = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS

            'Centre Notes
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
    ''' <summary>
    ''' Runs the same sequence as Srrc1, but for the Srre tables. Its headers show only one weight
    ''' line.
    ''' </summary>
    Public Sub Srre1()
        Try
            SubTab = "Srre1a"
            TabbCount = 1
            TabbQty = 1
            MinMainSize = 4
            LowerLimit = 4
            HigherLimit = MainSize
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Srre1_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Srre1_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            DataFolder1 = "Srre"
            Sensor1 = 2
            LoadDataBase1()
            ' As in the other strainer subs, the clamp runs before the check column is read, so
            ' the row index stays valid.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()
            'Activity specific variables and code
            ChkType = "U_C_Z"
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
            'Next Line - important if + , if both still active then it will cause an error due to file being used and locked.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
                Exit Sub
            End If
            Srre1_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Shows a single weight from column 8, placed directly against the unit sign. Label3 is not
    ''' written here.
    ''' </summary>
    Public Sub Srre1_Headers()
        Try
            'Top Line
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass

            'Weight calcs - Formats weights from database shortly before display
            'First Line - standard length
            TempString = System.Math.Round((Val(ActiveDba(1, MainSize, 8)) * WeightFactor), 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign

            'Centre Notes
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

    ''' <summary>
    ''' Opens the first of four tabs, using the PipeSTD table for both pipe size buttons. There is
    ''' no unit branch or row-count clamp, so MainSize is used exactly as stored.
    ''' </summary>
    Public Sub Gpas1()
        Try

            SubTab = "Gpas1a"
            TabbCount = 1
            TabbQty = 4
            MinMainSize = 4
            LowerLimit = 4
            HigherLimit = MainSize
            DataBaseName1 = "PipeSTD"
            DataFolder1 = "Pipe"
            ' Column 3 is the check column for the pipe table.
            Sensor1 = 3
            LoadDataBase1()
            frmCyvibex.Btn1.ToolTipText = "Pipe 1 Size"
            frmCyvibex.Btn2.ToolTipText = "Pipe 2 Size"
            DesigBtns()
            ' If the selected pipe row has no value in the check column, an error is shown and the
            ' headers and form are skipped.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
                Exit Sub
            End If
            Gpas1_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub Gpas2()
        Try

            SubTab = "Gpas2a"
            ' This sub opens the second of the four tabs and shares the PipeSTD table with Gpas1.
            ' Its four buttons pair a size and an insulation thickness for each pipe.
            TabbCount = 2
            TabbQty = 4
            MinMainSize = 4
            LowerLimit = 4
            HigherLimit = MainSize
            DataBaseName1 = "PipeSTD"
            DataFolder1 = "Pipe"
            Sensor1 = 3
            LoadDataBase1()
            frmCyvibex.Btn1.ToolTipText = "Pipe 1 Size"
            frmCyvibex.Btn2.ToolTipText = "Pipe 1 Insulation Thickness"
            frmCyvibex.Btn3.ToolTipText = "Pipe 2 Size"
            frmCyvibex.Btn4.ToolTipText = "Pipe 2 Insulation Thickness"
            DesigBtns()
            ' Uses the same guard as Gpas1: Gpas2_Headers and GotoForm run only when the check
            ' cell holds data.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
                Exit Sub
            End If
            Gpas2_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

#End Region

End Module
