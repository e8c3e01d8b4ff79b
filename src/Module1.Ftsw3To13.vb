' Eleven routines, Ftsw3 through Ftsw13, each prepare one view by following the same sequence
' against shared module-level state. Each routine sets its tab identifiers and minimum size, then
' picks a unit suffix and a weight factor from Units. It builds DataBaseName1 from a fixed prefix
' and a trimmed Rating, loads that table and clamps MainSize to the table's line count. It then
' labels and restricts the form's buttons and rejects an empty or N/A entry for the selected size.
' Only then does it write headers and call GotoForm. The routines differ only in prefix, Sensor1,
' MinMainSize, button layout and which rating buttons are disabled, and any exception is routed to
' ErrorCatch.
Partial Module Module1

    ''' <summary>
    ''' Sets up the view whose table name starts with Ftsw3_Socketwelded_Tee_. The later routines
    ''' repeat these steps with their own constants, so a change to the shared sequence has to be
    ''' made in every one of them.
    ''' </summary>
    Public Sub Ftsw3()
        Try

            ' SubTab and TabbCount follow the routine's number (Ftsw3a and 3), while TabbQty is 14
            ' in every routine of this module.
            SubTab = "Ftsw3a"
            TabbCount = 3
            TabbQty = 14
            MinMainSize = 3

            ' Units chooses the display suffix and weight factor: Imperial uses a double-quote
            ' inch mark and 2.20462 to turn kilograms into pounds, while any other value keeps
            ' weights unscaled in kg.
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                ' Mid(Rating, 1, Len(Rating) - 1) drops the last character of Rating, so a
                ' five-character Rating contributes its first four. An empty Rating gives a length
                ' of -1, Mid throws an ArgumentException and the Catch below handles it.
                DataBaseName1 = "Ftsw3_Socketwelded_Tee_" & Mid(Rating, 1, Len(Rating) - 1) & "_Inches"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Ftsw3_Socketwelded_Tee_" & Mid(Rating, 1, Len(Rating) - 1) & "_Millimetres"
            End If

            ' The folder, the table name and Sensor1 are all assigned before LoadDataBase1 runs,
            ' and LineQtyDbase1 is compared immediately after it.
            DataFolder1 = "Ftsw"
            Sensor1 = 3
            LoadDataBase1()
            ' Clamps the selection to the loaded table: with 20 lines and MainSize 25, MainSize
            ' becomes 20, the settings are saved and Clicker is called before the form is touched.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            With frmCyvibex
                .Btn1.ToolTipText = "Size"
                .Btn2.ToolTipText = "Rating"
            End With

            ' DesigBtns runs after the tooltips are set and before the rating button below is
            ' disabled.
            DesigBtns()

            ChkType = "U_R_Z"
            ' Each disabled rating button is matched by clearing the same index in RatingEnabled,
            ' so the array and the form stay in step.
            frmCyvibex.Btn2_1.Enabled = False
            RatingEnabled(1) = False

            ' An empty or N/A entry for the selected size and Sensor1 stops the routine with
            ' ErrorMessageSizeRating, so no headers are written and GotoForm is not reached.
            ' Because Or is not short-circuiting, ActiveDba is evaluated both times.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeRating()
                Exit Sub
            End If

            ' Headers are written before GotoForm, and only once the selected entry has passed the
            ' check above.
            Ftsw3_Headers()
            GotoForm()

        Catch
            ' The untyped Catch takes every exception from the steps above, including a failed
            ' load or a Mid error. ActiveSub is assigned from ActiveTab before ErrorCatch is
            ' called.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as Ftsw3 with TabbCount 4 and the table prefix Ftsw4_Socketwelded_Cross_.
    ''' Sensor1 and MinMainSize stay at 3.
    ''' </summary>
    Public Sub Ftsw4()
        Try

            SubTab = "Ftsw4a"
            TabbCount = 4
            TabbQty = 14
            MinMainSize = 3

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsw4_Socketwelded_Cross_" & Mid(Rating, 1, Len(Rating) - 1) & "_Inches"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Ftsw4_Socketwelded_Cross_" & Mid(Rating, 1, Len(Rating) - 1) & "_Millimetres"
            End If

            DataFolder1 = "Ftsw"
            Sensor1 = 3
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            With frmCyvibex
                .Btn1.ToolTipText = "Size"
                .Btn2.ToolTipText = "Rating"
            End With

            DesigBtns()

            ChkType = "U_R_Z"
            frmCyvibex.Btn2_1.Enabled = False
            RatingEnabled(1) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeRating()
                Exit Sub
            End If

            Ftsw4_Headers()
            GotoForm()

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as Ftsw3 for the Ftsw5_Socketwelded_Coupling_ tables with TabbCount 5, two
    ''' buttons and only rating index 1 disabled.
    ''' </summary>
    Public Sub Ftsw5()
        Try

            SubTab = "Ftsw5a"
            TabbCount = 5
            TabbQty = 14
            MinMainSize = 3

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsw5_Socketwelded_Coupling_" & Mid(Rating, 1, Len(Rating) - 1) & "_Inches"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Ftsw5_Socketwelded_Coupling_" & Mid(Rating, 1, Len(Rating) - 1) & "_Millimetres"
            End If

            DataFolder1 = "Ftsw"
            Sensor1 = 3
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            With frmCyvibex
                .Btn1.ToolTipText = "Size"
                .Btn2.ToolTipText = "Rating"
            End With

            DesigBtns()

            ChkType = "U_R_Z"
            frmCyvibex.Btn2_1.Enabled = False
            RatingEnabled(1) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeRating()
                Exit Sub
            End If

            Ftsw5_Headers()
            GotoForm()

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Matches Ftsw3 except for the Ftsw6_Socketwelded_Half_Coupling_ prefix and a Sensor1 of 6,
    ''' which changes the third argument passed to ActiveDba in the check before the headers.
    ''' </summary>
    Public Sub Ftsw6()
        Try

            SubTab = "Ftsw6a"
            TabbCount = 6
            TabbQty = 14
            MinMainSize = 3

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsw6_Socketwelded_Half_Coupling_" & Mid(Rating, 1, Len(Rating) - 1) & "_Inches"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Ftsw6_Socketwelded_Half_Coupling_" & Mid(Rating, 1, Len(Rating) - 1) & "_Millimetres"
            End If

            DataFolder1 = "Ftsw"
            Sensor1 = 6
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            With frmCyvibex
                .Btn1.ToolTipText = "Size"
                .Btn2.ToolTipText = "Rating"
            End With

            DesigBtns()

            ChkType = "U_R_Z"
            frmCyvibex.Btn2_1.Enabled = False
            RatingEnabled(1) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeRating()
                Exit Sub
            End If

            Ftsw6_Headers()
            GotoForm()

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Like Ftsw6, this routine uses Sensor1 6, here with the Ftsw7_Socketwelded_Cap_ prefix and
    ''' TabbCount 7.
    ''' </summary>
    Public Sub Ftsw7()
        Try

            SubTab = "Ftsw7a"
            TabbCount = 7
            TabbQty = 14
            MinMainSize = 3

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsw7_Socketwelded_Cap_" & Mid(Rating, 1, Len(Rating) - 1) & "_Inches"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Ftsw7_Socketwelded_Cap_" & Mid(Rating, 1, Len(Rating) - 1) & "_Millimetres"
            End If

            DataFolder1 = "Ftsw"
            Sensor1 = 6
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            With frmCyvibex
                .Btn1.ToolTipText = "Size"
                .Btn2.ToolTipText = "Rating"
            End With

            DesigBtns()

            ChkType = "U_R_Z"
            frmCyvibex.Btn2_1.Enabled = False
            RatingEnabled(1) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeRating()
                Exit Sub
            End If

            Ftsw7_Headers()
            GotoForm()

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' First of the routines with a third button: Btn2 becomes Small Size, ratings move to Btn3,
    ''' ChkType gains the _M suffix and MinMainSize rises to 4.
    ''' </summary>
    Public Sub Ftsw8()
        Try

            SubTab = "Ftsw8a"
            TabbCount = 8
            TabbQty = 14
            MinMainSize = 4

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                ' Here the name is the prefix plus Rating without its last three characters, and
                ' both unit branches build the same name, so Units only changes the suffix and
                ' weight factor. A Rating shorter than three characters makes Mid throw and lands
                ' in the Catch.
                DataBaseName1 = "Ftsw8" & Mid(Rating, 1, Len(Rating) - 3)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Ftsw8" & Mid(Rating, 1, Len(Rating) - 3)
            End If

            DataFolder1 = "Ftsw"
            Sensor1 = 3
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            With frmCyvibex
                .Btn1.ToolTipText = "Size"
                .Btn2.ToolTipText = "Small Size"
                .Btn3.ToolTipText = "Rating"
            End With

            DesigBtns()

            ' With the three-button layout the rating buttons are the Btn3_ group, and indexes 1
            ' and 4 are disabled together with their RatingEnabled entries.
            ChkType = "U_R_Z_M"
            frmCyvibex.Btn3_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn3_4.Enabled = False
            RatingEnabled(4) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeRating()
                Exit Sub
            End If

            Ftsw8_Headers()
            GotoForm()

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the two-button layout and ChkType U_R_Z but uses the three-character trim of Rating,
    ''' Sensor1 2 and MinMainSize 4. It disables rating indexes 1 and 4 in the Btn2_ group.
    ''' </summary>
    Public Sub Ftsw9()
        Try

            SubTab = "Ftsw9a"
            TabbCount = 9
            TabbQty = 14
            MinMainSize = 4

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsw9" & Mid(Rating, 1, Len(Rating) - 3)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Ftsw9" & Mid(Rating, 1, Len(Rating) - 3)
            End If

            DataFolder1 = "Ftsw"
            ' Sensor1 2 is shared only with Ftsw13 and is passed to ActiveDba in the check below.
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            With frmCyvibex
                .Btn1.ToolTipText = "Size"
                .Btn2.ToolTipText = "Rating"
            End With

            DesigBtns()

            ChkType = "U_R_Z"
            frmCyvibex.Btn2_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn2_4.Enabled = False
            RatingEnabled(4) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeRating()
                Exit Sub
            End If

            Ftsw9_Headers()
            GotoForm()

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Three-button layout like Ftsw8, with TabbCount 10, the Ftsw10 prefix and MinMainSize 6.
    ''' </summary>
    Public Sub Ftsw10()
        Try

            SubTab = "Ftsw10a"
            TabbCount = 10
            TabbQty = 14
            MinMainSize = 6

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsw10" & Mid(Rating, 1, Len(Rating) - 3)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Ftsw10" & Mid(Rating, 1, Len(Rating) - 3)
            End If

            DataFolder1 = "Ftsw"
            Sensor1 = 3
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            With frmCyvibex
                .Btn1.ToolTipText = "Size"
                .Btn2.ToolTipText = "Small Size"
                .Btn3.ToolTipText = "Rating"
            End With

            DesigBtns()

            ChkType = "U_R_Z_M"
            frmCyvibex.Btn3_1.Enabled = False
            RatingEnabled(1) = False
            ' Ftsw10 is the only routine here that also disables rating index 3, so three
            ' RatingEnabled entries are cleared.
            frmCyvibex.Btn3_3.Enabled = False
            RatingEnabled(3) = False
            frmCyvibex.Btn3_4.Enabled = False
            RatingEnabled(4) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeRating()
                Exit Sub
            End If

            Ftsw10_Headers()
            GotoForm()

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Identical to Ftsw10 apart from TabbCount 11, the Ftsw11 prefix and leaving rating index 3
    ''' enabled.
    ''' </summary>
    Public Sub Ftsw11()
        Try

            SubTab = "Ftsw11a"
            TabbCount = 11
            TabbQty = 14
            MinMainSize = 6

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsw11" & Mid(Rating, 1, Len(Rating) - 3)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Ftsw11" & Mid(Rating, 1, Len(Rating) - 3)
            End If

            DataFolder1 = "Ftsw"
            Sensor1 = 3
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            With frmCyvibex
                .Btn1.ToolTipText = "Size"
                .Btn2.ToolTipText = "Small Size"
                .Btn3.ToolTipText = "Rating"
            End With

            DesigBtns()

            ' The order of setting ChkType before disabling buttons and then running the ActiveDba
            ' check is the same as in every other routine here.
            ChkType = "U_R_Z_M"
            frmCyvibex.Btn3_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn3_4.Enabled = False
            RatingEnabled(4) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeRating()
                Exit Sub
            End If

            Ftsw11_Headers()
            GotoForm()

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Same settings as Ftsw11 with TabbCount 12 and the Ftsw12 prefix: three buttons, Sensor1 3,
    ''' MinMainSize 6, rating indexes 1 and 4 disabled.
    ''' </summary>
    Public Sub Ftsw12()
        Try

            SubTab = "Ftsw12a"
            TabbCount = 12
            TabbQty = 14
            MinMainSize = 6

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsw12" & Mid(Rating, 1, Len(Rating) - 3)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Ftsw12" & Mid(Rating, 1, Len(Rating) - 3)
            End If

            DataFolder1 = "Ftsw"
            Sensor1 = 3
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            With frmCyvibex
                .Btn1.ToolTipText = "Size"
                .Btn2.ToolTipText = "Small Size"
                .Btn3.ToolTipText = "Rating"
            End With

            DesigBtns()

            ChkType = "U_R_Z_M"
            frmCyvibex.Btn3_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn3_4.Enabled = False
            RatingEnabled(4) = False

            ' As elsewhere, a rejected entry exits inside the Try, so neither Ftsw12_Headers nor
            ' GotoForm runs and the Catch is not involved.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeRating()
                Exit Sub
            End If

            Ftsw12_Headers()
            GotoForm()

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors Ftsw9 with the two-button layout, Sensor1 2, MinMainSize 4 and rating indexes 1 and
    ''' 4 disabled, but with TabbCount 13 and the Ftsw13 prefix.
    ''' </summary>
    Public Sub Ftsw13()
        Try

            SubTab = "Ftsw13a"
            TabbCount = 13
            TabbQty = 14
            MinMainSize = 4

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsw13" & Mid(Rating, 1, Len(Rating) - 3)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Ftsw13" & Mid(Rating, 1, Len(Rating) - 3)
            End If

            DataFolder1 = "Ftsw"
            Sensor1 = 2
            LoadDataBase1()
            ' If the clamp fires, SaveSettings and Clicker run before the buttons are labelled,
            ' the same as in every earlier routine.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            With frmCyvibex
                .Btn1.ToolTipText = "Size"
                .Btn2.ToolTipText = "Rating"
            End With

            DesigBtns()

            ChkType = "U_R_Z"
            frmCyvibex.Btn2_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn2_4.Enabled = False
            RatingEnabled(4) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeRating()
                Exit Sub
            End If

            Ftsw13_Headers()
            GotoForm()

        Catch
            ' Errors here are handled the same way as in the other routines, with ActiveSub taken
            ' from ActiveTab before ErrorCatch.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
