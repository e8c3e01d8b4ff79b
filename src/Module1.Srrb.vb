' Sets up and fills the main form for a group of pages whose notes say strainer dimensions are
' averaged. Each Srrb entry routine sets paging and size limits, picks a unit system and a
' database name from Units and ASMEClass, and loads that database. It then clamps MainSize,
' disables a fixed set of class buttons and checks the chosen size row before it writes the
' headers and shows the form. The header routines read ActiveDba, WeightFactor and WeightSign from
' shared module state, so an entry routine must run first. Errors go to ErrorCatch with ActiveSub
' set from ActiveTab.
Partial Module Module1

    ''' <summary>
    ''' Writes the header and note labels from row MainSize of the first table in ActiveDba. Unlike
    ''' Srra3_Headers and Srra4_Headers, the title line also includes ASMEClass.
    ''' </summary>
    Public Sub Srra2_Headers()
        Try

            frmCyvibex.Label1.Text = (DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & (NPS & " " & Title & " " & ASMEClass))
            ' Weight is column 8 of the current size row, scaled by WeightFactor and rounded to
            ' two places. Val turns a blank or non-numeric cell into 0, so such a row shows a
            ' weight of 0 rather than raising an error. Example: "10" with the Imperial factor
            ' 2.20462 gives 22.05.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 8)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = ("Weight = " & TempString & WeightSign)
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            ' Label6 is placed 8 pixels above the status strip first because Label5's Top is
            ' computed from Label6.Top below. Reversing the order would place Label5 from a stale
            ' position. The two labels read as one two-line note, with Label5 on top.
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = ("averaged dimensions are used.")
            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            frmCyvibex.Label5.Text = ("Strainers are not standardized,")
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            ' Label7 takes half the strip width and is right-aligned with an 8 pixel margin. For a
            ' strip at Left 0 and Width 800, Width becomes 400 and Left becomes 0 + 800 - 400 - 8
            ' = 392.
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ' ActiveSub is set from ActiveTab before ErrorCatch runs, so the handler finds the
            ' current tab in shared state.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Same layout as Srra2_Headers, but the title line omits ASMEClass.
    ''' </summary>
    Public Sub Srra3_Headers()
        Try

            frmCyvibex.Label1.Text = (DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title)
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 8)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = ("Weight = " & TempString & WeightSign)
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = ("averaged dimensions are used.")
            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            frmCyvibex.Label5.Text = ("Strainers are not standardized,")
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
    ''' Produces the same output as Srra3_Headers, and the weight again comes from column 8.
    ''' </summary>
    Public Sub Srra4_Headers()
        Try

            ' The size here is read from column ListCol.
            frmCyvibex.Label1.Text = (DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title)
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 8)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = ("Weight = " & TempString & WeightSign)
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = ("averaged dimensions are used.")
            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            frmCyvibex.Label5.Text = ("Strainers are not standardized,")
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
    ''' Entry routine for page 1 of 3 (TabbCount 1 of TabbQty 3). Units and the database name must
    ''' be set before LoadDataBase1, and the database must load before the size clamp and the row
    ''' check read LineQtyDbase1 and ActiveDba.
    ''' </summary>
    Public Sub Srrb1()
        Try

            SubTab = "Srrb1a"
            TabbCount = 1
            TabbQty = 3
            MinMainSize = 3
            LowerLimit = 3
            ' HigherLimit is taken from MainSize before the clamp below, so it holds the size as
            ' it was on entry, not the clamped value.
            HigherLimit = MainSize

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                ' 2.20462 converts kilograms to pounds, which matches the Metric branch showing
                ' the same stored value with factor 1 and a "kg" sign.
                WeightFactor = 2.20462
                WeightSign = "lb"
                ' The last character of ASMEClass is dropped, so a class of "300#" would give
                ' "Srrb1_Imperial_300". An empty ASMEClass gives Mid a length of -1, which throws
                ' and lands in the Catch block.
                DataBaseName1 = "Srrb1_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Srrb1_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            DataFolder1 = "Srrb"
            ' Sensor1 is the column tested below to decide whether the chosen size exists in the
            ' loaded table.
            Sensor1 = 2

            LoadDataBase1()

            'limit legal job size to maximum database size. 
            If MainSize > LineQtyDbase1 Then
                ' Example: MainSize 20 against a table with LineQtyDbase1 of 14 becomes 14, and
                ' that clamped value is what gets saved and used by the row check below.
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()

            ChkType = "U_C_Z"
            ' Class buttons 3 to 7 are disabled, and ASMEClassEnabled is cleared at the same
            ' indexes so the flag array matches the buttons.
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

            ' An empty or "N/A" cell marks a size and class combination the table does not cover.
            ' In that case the routine shows the error and exits without writing headers or
            ' calling GotoForm. A MainSize below the table's first row would instead raise an
            ' index error and reach the Catch block.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
                Exit Sub
            End If

            Srrb1_Headers()

            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Entry routine for page 2 of 3. It follows the same sequence as Srrb1 but loads the Srrb2
    ''' database.
    ''' </summary>
    Public Sub Srrb2()
        Try
            SubTab = "Srrb2a"
            TabbCount = 2
            TabbQty = 3
            MinMainSize = 3
            LowerLimit = 3
            HigherLimit = MainSize

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Srrb2_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Srrb2_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            DataFolder1 = "Srrb"
            Sensor1 = 2

            LoadDataBase1()

            'limit legal job size to maximum database size. 
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()

            ChkType = "U_C_Z"
            ' Unlike Srrb1 and Srrb3, class 2 is disabled as well, so indexes 2 through 7 are all
            ' cleared.
            frmCyvibex.Btn2_2.Enabled = False
            ASMEClassEnabled(2) = False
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
                Exit Sub
            End If

            Srrb2_Headers()

            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Entry routine for page 3 of 3. The setup and disabled class buttons match Srrb1, and the
    ''' headers come from Srrb3_Headers.
    ''' </summary>
    Public Sub Srrb3()
        Try
            SubTab = "Srrb3a"
            TabbCount = 3
            TabbQty = 3
            MinMainSize = 3
            LowerLimit = 3
            HigherLimit = MainSize

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Srrb3_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Srrb3_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            DataFolder1 = "Srrb"
            Sensor1 = 2

            LoadDataBase1()

            'limit legal job size to maximum database size. 
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()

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
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
                Exit Sub
            End If

            Srrb3_Headers()

            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Follows the Srra header layout but reads the weight from column 13 instead of column 8.
    ''' </summary>
    Public Sub Srrb1_Headers()
        'Perform the following activities in addition to normal activites when form is rebuilt:
        Try

            'set the header text

            frmCyvibex.Label1.Text = (DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & (NPS & " " & Title & " " & ASMEClass))
            ' Example: a cell of "4.5" in Imperial units gives 4.5 × 2.20462 = 9.92079. It is
            ' shown as "Weight = 9.92lb" because WeightSign is appended without a space.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 13)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = ("Weight = " & TempString & WeightSign)
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""

            'added addional notes lines for this page 
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = ("averaged dimensions are used.")

            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            frmCyvibex.Label5.Text = ("Strainers are not standardized,")
            ' ActivitySpecLong sits in Label7 at the bottom right, offset 8 pixels above the strip
            ' like Label6, so the two sit level when their heights match.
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
    ''' Same as Srrb1_Headers except that the weight comes from column 12.
    ''' </summary>
    Public Sub Srrb2_Headers()

        'Perform the following activities in addition to normal activites when form is rebuilt:
        Try


            'set the header text
            frmCyvibex.Label1.Text = (DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & (NPS & " " & Title & " " & ASMEClass))
            ' Column 12 is read here rather than column 13. The rounding and the WeightFactor
            ' scaling are the same as in the other header routines and depend on the units Srrb2
            ' set.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 12)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = ("Weight = " & TempString & WeightSign)
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""

            'added addional notes lines for this page 
            'added addional notes lines for this page 
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = ("averaged dimensions are used.")

            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            frmCyvibex.Label5.Text = ("Strainers are not standardized,")
            ' Label7 is filled and positioned after the notes. Its width tracks the current strip
            ' width, so it is recomputed each time the headers are rebuilt.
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
