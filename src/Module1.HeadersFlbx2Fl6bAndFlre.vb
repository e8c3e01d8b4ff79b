' Fills the header labels of frmCyvibex for several flange views and prepares the two Flre views.
' Each header routine reads the ActiveDba row picked by MainSize, scales weight columns by
' WeightFactor, rewrites some cells of that row into display text, and stacks Labels 4 to 6 upward
' from StatusStrip1, with Label7 on the right half. Flre1 and Flre2 set the tab and unit state,
' call LoadDataBase1, clamp MainSize, choose FlreSmallSize, and run their header routine and
' GotoForm only when the sensor cell holds data. Any exception sets ActiveSub and goes to
' ErrorCatch.
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

Partial Module Module1

#Region "Flanges"

#Region "Flbx2_Headers"

    ''' <summary>
    ''' Builds the title, the flange and studbolt weights and the bottom labels from the MainSize
    ''' row of ActiveDba. It expects the table to be loaded and WeightFactor, WeightSign and
    ''' Inchsign to be set for the current units. On error, ActiveSub gets ActiveTab plus
    ''' "_Headers", unlike the other routines here, which report ActiveTab alone.
    ''' </summary>
    Public Sub Flbx2_Headers()
        Try

            ' The title joins the size from column ListCol with the unit and NPS text, the Title,
            ' and the API rating chosen by APIRatingIndex.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & APIRatingMenuItem(APIRatingIndex)
            ' Val reads the leading number of the cell, so a blank or "N/A" cell gives 0. For
            ' example, "12.5" with the Imperial factor 2.20462 gives 27.55775, which rounds to
            ' 27.56.
            TempString = Round((Val(ActiveDba(1, MainSize, 20)) * WeightFactor), 2)
            ' FormatDim runs after each weight is stored in TempString and before the label reads
            ' it.
            FormatDim()


            frmCyvibex.Label2.Text = "Flange Wt =  " & TempString & " " & WeightSign
            TempString = Round((Val(ActiveDba(1, MainSize, 22)) * WeightFactor), 2)
            FormatDim()

            frmCyvibex.Label3.Text = "Studbolts and Nuts Wt =  " & TempString & " " & WeightSign

            ' These cells are overwritten in the loaded array itself, so the text stays in the row
            ' for as long as the table stays loaded.
            ActiveDba(1, MainSize, 48) = ActiveDba(1, MainSize, 11) & " Holes" 'Delete Holes in NPT Thread (Cell 48, Body)
            ActiveDba(1, MainSize, 49) = ActiveDba(1, MainSize, 13) & Inchsign & " Dia" 'Delete Dia. (Cell 49, Body)
            ActiveDba(1, MainSize, 50) = "Max" 'Delete RTJ Groove PCD (Cell 50)
            ActiveDba(1, MainSize, 51) = "Holes" 'Delete Holes in RTJ Groove PCD (Cell 51)
            ActiveDba(1, MainSize, 52) = "Dia" 'Delete Dia. (Cell 52)
            ActiveDba(1, MainSize, 53) = "23*" 'Delete Groove Depth (Cell 53)

            ' Labels stack upward from the status strip with an 8 pixel gap. With a strip Top of
            ' 500 and label heights of 20, Label6 goes to 472, Label5 to 444 and Label4 to 416.
            ' Each Top is read after the label below it has been placed, so the order of these
            ' steps matters.
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            ' The doubled quote in the literal writes one quote character after the bolt size,
            ' whatever the units. The length uses Inchsign, which is empty for metric.
            frmCyvibex.Label6.Text = "StudBolt Size : " & ActiveDba(1, MainSize, 12) & """ UNC x " & ActiveDba(1, MainSize, 14) & Inchsign & " Long"


            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            frmCyvibex.Label5.Text = "RTJ Distance Between Flgs : 0"
            frmCyvibex.Label4.Top = frmCyvibex.Label5.Top - frmCyvibex.Label4.Height - 8
            frmCyvibex.Label4.Text = "RTJ Ring No : " & ActiveDba(1, MainSize, 15)

            'Fixed Labels
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            ' Width is an integer, so half of an odd strip width is rounded to even. For a width
            ' of 801, 400.5 becomes 400.
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            ' Right-aligns Label7 with an 8 pixel margin. For a strip at Left 0 and Width 801, the
            ' label starts at 0 + 801 - 400 - 8 = 393. Its Top matches Label6, and it takes the
            ' right half of the strip.
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch : ActiveSub = ActiveTab & "_Headers" : ErrorCatch()
        End Try
    End Sub

#End Region



#Region "Fl6b1_Headers"

    ''' <summary>
    ''' Uses the same layout as Flbx2_Headers, but with different column numbers. The flange weight
    ''' comes from column 38 and the studbolt weight from column 41.
    ''' </summary>
    Public Sub Fl6b1_Headers()
        Try

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & APIRatingMenuItem(APIRatingIndex)
            TempString = Round((Val(ActiveDba(1, MainSize, 38)) * WeightFactor), 2)
            frmCyvibex.Label2.Text = "Flange Wt =  " & TempString & " " & WeightSign


            TempString = Round((Val(ActiveDba(1, MainSize, 41)) * WeightFactor), 2)
            frmCyvibex.Label3.Text = "Studbolts and Nuts Wt =  " & TempString & " " & WeightSign

            ActiveDba(1, MainSize, 26) = "23*"
            ' Appends the inch sign in place. Calling the routine again without reloading the
            ' table adds a second sign to columns 30, 31, 42 and 43.
            ActiveDba(1, MainSize, 30) = ActiveDba(1, MainSize, 30) & Inchsign
            ActiveDba(1, MainSize, 31) = ActiveDba(1, MainSize, 31) & Inchsign
            ActiveDba(1, MainSize, 42) = ActiveDba(1, MainSize, 42) & Inchsign
            ActiveDba(1, MainSize, 43) = ActiveDba(1, MainSize, 43) & Inchsign
            ' Cells 35 to 37 are built from columns 12, 14 and 24, so those source columns must
            ' still hold their raw values when this runs.
            ActiveDba(1, MainSize, 35) = ActiveDba(1, MainSize, 12) & " Holes" 'Delete Holes in NPT Thread (Cell 35, Body)
            ActiveDba(1, MainSize, 36) = ActiveDba(1, MainSize, 14) & Inchsign & " Dia" 'Delete Dia. (Cell 36, Body)
            ActiveDba(1, MainSize, 37) = ActiveDba(1, MainSize, 24) & Inchsign & " Max" 'Delete Inside Diameter (Cell 37, Body)

            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "StudBolt Size : " & ActiveDba(1, MainSize, 13) & """ UNC x " & ActiveDba(1, MainSize, 34) & Inchsign & " Long"


            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            ' Shows both ring spacings, from column 27 for type R and column 28 for type RX, in
            ' one line.
            frmCyvibex.Label5.Text = "RTJ Distance Between Flgs : " & ActiveDba(1, MainSize, 27) & Inchsign & " (Ring type 'R'), or " & ActiveDba(1, MainSize, 28) & Inchsign & " (Ring type 'RX')"
            frmCyvibex.Label4.Top = frmCyvibex.Label5.Top - frmCyvibex.Label4.Height - 8
            frmCyvibex.Label4.Text = "RTJ Ring No : " & ActiveDba(1, MainSize, 17)


            'Fixed Labels
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

#End Region

#Region "Fl6b2_Headers"

    ''' <summary>
    ''' Matches Fl6b1_Headers except in two places. The flange weight is read from column 39 rather
    ''' than 38, and cell 37 is set to fixed text instead of being derived from column 24.
    ''' </summary>
    Public Sub Fl6b2_Headers()
        Try

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & APIRatingMenuItem(APIRatingIndex)
            TempString = Round((Val(ActiveDba(1, MainSize, 39)) * WeightFactor), 2)
            frmCyvibex.Label2.Text = "Flange Wt =  " & TempString & " " & WeightSign


            TempString = Round((Val(ActiveDba(1, MainSize, 41)) * WeightFactor), 2)
            frmCyvibex.Label3.Text = "Studbolts and Nuts Wt =  " & TempString & " " & WeightSign
            ActiveDba(1, MainSize, 26) = "23*"
            ActiveDba(1, MainSize, 30) = ActiveDba(1, MainSize, 30) & Inchsign
            ActiveDba(1, MainSize, 31) = ActiveDba(1, MainSize, 31) & Inchsign
            ActiveDba(1, MainSize, 42) = ActiveDba(1, MainSize, 42) & Inchsign
            ActiveDba(1, MainSize, 43) = ActiveDba(1, MainSize, 43) & Inchsign
            ActiveDba(1, MainSize, 35) = ActiveDba(1, MainSize, 12) & " Holes" 'Delete Holes in NPT Thread (Cell 35, Body)
            ActiveDba(1, MainSize, 36) = ActiveDba(1, MainSize, 14) & Inchsign & " Dia" 'Delete Dia. (Cell 36, Body)
            ' The same in-place appends as in Fl6b1_Headers apply here, so this routine should
            ' also run once per table load.
            ActiveDba(1, MainSize, 37) = "Client Specify"   'Delete Inside Diameter (Cell 37, Body)

            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "StudBolt Size : " & ActiveDba(1, MainSize, 13) & """ UNC x " & ActiveDba(1, MainSize, 34) & Inchsign & " Long"


            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            frmCyvibex.Label5.Text = "RTJ Distance Between Flgs : " & ActiveDba(1, MainSize, 27) & Inchsign & " (Ring type 'R'), or " & ActiveDba(1, MainSize, 28) & Inchsign & " (Ring type 'RX')"
            frmCyvibex.Label4.Top = frmCyvibex.Label5.Top - frmCyvibex.Label4.Height - 8
            frmCyvibex.Label4.Text = "RTJ Ring No : " & ActiveDba(1, MainSize, 17)

            'Fixed Labels
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

#End Region

#Region "Flre1"

    ''' <summary>
    ''' Sets up the first of the two Flre tabs (TabbCount 1 of TabbQty 2) and loads the flange
    ''' table. It shows the form only when the row for MainSize has data in column Sensor1.
    ''' </summary>
    Public Sub Flre1()
        Try
            SubTab = "Flre1a"

            SubTab = "Flre1a"
            SubSubTab = "Flre1b"
            SubSubSubTab = "Flre1c"
            TabbCount = 1
            TabbQty = 2
            MinMainSize = 5

            ' For Imperial units, Inchsign becomes a double-quote character. Weights are
            ' multiplied by 2.20462, the kilogram-to-pound factor, so the weight columns are read
            ' as kilograms.
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                ' Mid keeps all but the last character of ASMEClass; a four-character class, for
                ' example, keeps its first three. An empty ASMEClass gives a negative length,
                ' which Mid rejects with an exception that the Catch handles.
                DataBaseName1 = "Flg_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                ' The metric name puts the trimmed class straight after "Flg", with no separator.
                DataBaseName1 = "Flg" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            DataFolder1 = "Flan"
            Sensor1 = 3

            ' LoadDataBase1 uses DataBaseName1, DataFolder1 and Sensor1, so these must all be set
            ' before this call.
            LoadDataBase1()

            ' If the saved size is beyond the rows of the newly loaded table, it is moved to the
            ' last row and saved, and Clicker runs.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If


            'These sizes utalise stub-ends and giant flanges, the next item up can be a reducer 
            If MainSize >= 7 And MainSize <= 9 Then FlreSmallSize = 4
            ' This table maps the main size to its small size. For example, MainSize 14 falls in
            ' 13 to 15 and gives 8. Sizes outside 7 to 25, including 5 and 6, leave FlreSmallSize
            ' at its previous value.
            If MainSize = 10 Then FlreSmallSize = 6
            If MainSize >= 11 And MainSize <= 12 Then FlreSmallSize = 7
            If MainSize >= 13 And MainSize <= 15 Then FlreSmallSize = 8
            If MainSize = 16 Then FlreSmallSize = 10
            If MainSize = 17 Then FlreSmallSize = 11
            If MainSize >= 18 And MainSize <= 20 Then FlreSmallSize = 12
            If MainSize >= 21 And MainSize <= 25 Then FlreSmallSize = 13


            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Small Size"
            frmCyvibex.Btn3.ToolTipText = "ASME Class"
            ' DesigBtns runs after the three tooltips are set.
            DesigBtns()


            'Check for no database entry here (N/A or Blank)
            ChkType = "U_C_Z_M"

            ' A blank or "N/A" in the sensor column means this size has no entry for the class.
            ' The routine then shows the error and leaves before the headers and GotoForm, so the
            ' form is not opened.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClassFaceType()
                Exit Sub
            End If


            'Flanges
            Flre1_Headers()

            GotoForm()

        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

#End Region

#Region "Flre2"

    ''' <summary>
    ''' Sets up the second Flre tab using the same units, loading, clamping and small-size steps as
    ''' Flre1. Only SubTab is set, so SubSubTab, SubSubSubTab and ChkType keep whatever values they
    ''' held before.
    ''' </summary>
    Public Sub Flre2()
        Try
            SubTab = "Flre2a"

            TabbCount = 2
            TabbQty = 2
            MinMainSize = 5

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Flg_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Flg" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            DataFolder1 = "Flan"
            Sensor1 = 3

            LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            'These sizes utalise stub-ends and giant flanges, the next item up can be a reducer 
            If MainSize >= 7 And MainSize <= 9 Then FlreSmallSize = 4
            If MainSize = 10 Then FlreSmallSize = 6
            If MainSize >= 11 And MainSize <= 12 Then FlreSmallSize = 7
            If MainSize >= 13 And MainSize <= 15 Then FlreSmallSize = 8
            If MainSize = 16 Then FlreSmallSize = 10
            If MainSize = 17 Then FlreSmallSize = 11
            If MainSize >= 18 And MainSize <= 20 Then FlreSmallSize = 12
            If MainSize >= 21 And MainSize <= 25 Then FlreSmallSize = 13

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Small Size"
            frmCyvibex.Btn3.ToolTipText = "ASME Class"
            DesigBtns()

            'Check for no database entry here (N/A or Blank)
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClassFaceType()
                Exit Sub
            End If

            ' Like Flre1, this routine reaches the header and GotoForm only after the sensor check
            ' has passed.
            Flre2_Headers()

            GotoForm()

        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

#End Region

#End Region

#Region "1. Flanges"

#Region "Flanges Data Base"

    ''' <summary>
    ''' Fills the header for a reducing flange. It reads both the MainSize row and the SmallSize
    ''' row, so SmallSize must be a valid row of the loaded table.
    ''' </summary>
    Public Sub Flre1_Headers()
        Try

            ' Puts both sizes in the title in "main x small" form, followed by the class and face.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face

            TempString = Round((Val(ActiveDba(1, MainSize, 27)) * WeightFactor), 2)
            frmCyvibex.Label2.Text = "Flange Wt =  " & TempString & " " & WeightSign

            ' Extra Cells for Multi size Flange to make size override possible for quicker selection
            ' for max of 6 Connection type.
            ' 46 on is not used, they are all additional column to make max of 6 connection work
            ' as only very few flanges have bIF and BLSW as Connection then worked out the column for total 6 connection.
            ActiveDba(1, MainSize, 48) = ActiveDba(1, MainSize, 20) + " Holes"
            ' A double-quote character is added here directly rather than Inchsign, so the quote
            ' also appears for metric units.
            ActiveDba(1, MainSize, 49) = ActiveDba(1, MainSize, 25) + Chr(34) + " Dia"

            ' Val(Trim(...)) turns columns 6 and 5 of the small-size row into numbers, and
            ' non-numeric text becomes 0. The results are stored in the main-size row so that one
            ' row holds both sizes.
            ActiveDba(1, MainSize, 60) = Val(Trim(ActiveDba(1, SmallSize, 6))) 'Max OD for male connection
            ActiveDba(1, MainSize, 61) = Val(Trim(ActiveDba(1, SmallSize, 5))) 'Max Bore of Female connection
            ActiveDba(1, MainSize, 62) = "Threaded reducing flange"
            ActiveDba(1, MainSize, 63) = "Tapped blind flange"
            ' Column 64 holds the main flange thickness taken from column 4. It becomes 0 if that
            ' cell does not start with a number.
            ActiveDba(1, MainSize, 64) = Val(Trim(ActiveDba(1, MainSize, 4))) 'thickness of flanges for reference when tubing length

            ActiveDba(1, MainSize, 30) = "2 x 0.5in NPT"  'UB Dribcock Size, Thread No and No of Hole
            ActiveDba(1, MainSize, 31) = "PCD"  'Studbolt Bolt Circle Diameter
            ActiveDba(1, MainSize, 32) = "Holes"    ' UB Dribcock Size, Thread No and No of Hole
            ActiveDba(1, MainSize, 33) = "Dia"  ' UB Studbolt Bolt Circle Dia. Holes in PCD
            ActiveDba(1, MainSize, 34) = "23*"  ' UB Dribcock Size, Thread No and No of Hole

            ' These blanks replace the weight text written to Label2 above, so Labels 2 to 6 are
            ' all empty in this view.
            frmCyvibex.Label2.Text = "" 'Delete Flange Wt. (Line 17, Body)
            frmCyvibex.Label3.Text = "" 'Delete Studbolts and Nuts Wt. (Line 18, Body)
            frmCyvibex.Label4.Text = "" 'Delete RTJ Ring No (Line 19, Body)
            frmCyvibex.Label5.Text = "" 'Delete Distance Between Flgs. (Line 20, Body)
            frmCyvibex.Label6.Text = "" 'Delete Studbolt Size (Line 21, Body)

            'Fixed Labels
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            ' Label7 uses the same half-width, right-aligned placement as in the other header
            ' routines.
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

#End Region

#End Region


End Module
