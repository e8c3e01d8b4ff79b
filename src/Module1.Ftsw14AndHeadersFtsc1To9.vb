' Two kinds of routine live here: Ftsw14 prepares one fitting tab, and the Ftsc headers fill the
' shared header labels of the main form. Ftsw14 picks units and a weight factor from Units, builds
' the table name from Rating, and loads that table through LoadDataBase1. It then keeps MainSize
' within the loaded row count and rejects a blank or "N/A" cell before it calls Ftsw14_Headers and
' GotoForm. Each header routine reads the row at MainSize, converts its weight with the
' WeightFactor set by the tab routine, and docks Label7 above the status strip. Every routine
' sends any exception to ErrorCatch after setting ActiveSub to ActiveTab.
Partial Module Module1

    Public Sub Ftsw14()

        Try

            SubTab = "Ftsw14a"

            TabbCount = 14
            TabbQty = 14

            MinMainSize = 3

            ' Units decides the inch sign, the weight conversion and the table name suffix
            ' together, so these three always match. Any value other than "Imperial" takes the
            ' metric branch.
            If Units = "Imperial" Then

                Inchsign = Chr(34)

                ' Table weights are scaled by this factor in the header routines, so metric leaves
                ' them unchanged and imperial converts kilograms to pounds.
                WeightFactor = 2.20462
                WeightSign = "lb"

                ' Mid drops the last character of Rating before it goes into the name. An empty
                ' Rating gives a negative length, Mid throws, and the Catch below handles it.
                DataBaseName1 = "Ftsw1_Socketwelded_90_Deg_Elbow_" & Mid(Rating, 1, Len(Rating) - 1) & "_Inches"

            Else

                Inchsign = ""

                WeightFactor = 1
                WeightSign = "kg"

                DataBaseName1 = "Ftsw1_Socketwelded_90_Deg_Elbow_" & Mid(Rating, 1, Len(Rating) - 1) & "_Millimetres"

            End If

            DataFolder1 = "Ftsw"


            'Sensor 1 = Size
            Sensor1 = 2

            'import database
            LoadDataBase1()

            ' If the table has fewer rows than the saved MainSize, for example MainSize 30 against
            ' 25 rows, MainSize becomes 25 so the ActiveDba lookups below stay in range.
            If MainSize > LineQtyDbase1 Then

                MainSize = LineQtyDbase1

                ' The clamped size is saved and Clicker runs, so the corrected value is in place
                ' before the buttons and headers read it.
                SaveSettings()
                Clicker()

            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"

            DesigBtns()

            'Rating 1 = Min Thickness
            ChkType = "U_R_Z"
            ' The second rating button and its RatingEnabled flag are turned off together, so both
            ' agree that rating 1 cannot be chosen on this tab.
            frmCyvibex.Btn2_1.Enabled = False
            RatingEnabled(1) = False

            ' VB's Or does not short-circuit, so both lookups run. A blank or "N/A" cell in the
            ' size column stops the setup before any header or form change.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then

                ErrorMessageSizeRating()

                Exit Sub

            End If

            ' Headers are written only after the table has loaded and the size check has passed,
            ' because they read the same row.
            Ftsw14_Headers()

            GotoForm()

        Catch

            ' ActiveTab is copied into ActiveSub so that ErrorCatch can report which tab failed.
            ActiveSub = ActiveTab

            ErrorCatch()

        End Try

    End Sub


#Region "Ftsc Dimensions"

    ''' <summary>
    ''' Ftsc1 to Ftsc4 share this exact body, and all of them read the weight from column 8 of the
    ''' current row.
    ''' </summary>
    Public Sub Ftsc1_Headers()

        Try


            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating

            ' Val turns a non-numeric cell into 0, so "N/A" shows as a weight of 0. For example,
            ' 1.234 kg in imperial gives 1.234 × 2.20462 = 2.7205, which rounds to 2.72.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 8)) * WeightFactor, 2)

            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign

            ' Labels 3 to 6 are cleared so that text left by a previously shown fitting does not
            ' remain on screen.
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""

            frmCyvibex.Label7.Text = ActivitySpecLong
            ' Label7 sits 8 pixels above the status strip. For a strip Top of 500 and a label
            ' Height of 20, Top becomes 472.
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            ' The label takes half of the strip's width, for example 400 for a strip 800 pixels
            ' wide.
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            ' Right-aligning with an 8-pixel margin, a strip at Left 0 and 800 wide puts the
            ' 400-wide label at Left 392.
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8


        Catch

            ActiveSub = ActiveTab

            ErrorCatch()

        End Try

    End Sub


    Public Sub Ftsc2_Headers()

        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating

            TempString = Math.Round(Val(ActiveDba(1, MainSize, 8)) * WeightFactor, 2)

            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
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


    Public Sub Ftsc3_Headers()

        Try

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating

            TempString = Math.Round(Val(ActiveDba(1, MainSize, 8)) * WeightFactor, 2)

            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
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


    Public Sub Ftsc4_Headers()

        Try

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating

            TempString = Math.Round(Val(ActiveDba(1, MainSize, 8)) * WeightFactor, 2)

            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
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
    ''' Ftsc5 to Ftsc7 differ from the routines above only in reading the weight from column 5.
    ''' </summary>
    Public Sub Ftsc5_Headers()

        Try

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating

            ' This uses the same rounding and Val-to-0 behaviour as column 8, only with column 5
            ' as the weight source.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 5)) * WeightFactor, 2)

            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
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


    Public Sub Ftsc6_Headers()

        Try

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating

            TempString = Math.Round(Val(ActiveDba(1, MainSize, 5)) * WeightFactor, 2)

            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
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


    Public Sub Ftsc7_Headers()

        Try

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating

            TempString = Math.Round(Val(ActiveDba(1, MainSize, 5)) * WeightFactor, 2)

            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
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
    ''' Ftsc8 and Ftsc9 differ only in reading the weight from column 6. The label layout matches
    ''' the other header routines.
    ''' </summary>
    Public Sub Ftsc8_Headers()

        Try

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating

            TempString = Math.Round(Val(ActiveDba(1, MainSize, 6)) * WeightFactor, 2)

            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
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


    Public Sub Ftsc9_Headers()

        Try

            ' The ListCol cell supplies the size text placed between DN and the units sign, so a
            ' wrong ListCol puts a different column's value in the title.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating

            TempString = Math.Round(Val(ActiveDba(1, MainSize, 6)) * WeightFactor, 2)

            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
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

#End Region

End Module
