' Each Sub here prepares one threaded-fitting table and hands it to the form. It does this by
' setting shared variables rather than taking parameters or returning values. A Sub records its
' tab number and minimum sizes, picks unit text and a weight multiplier from Units, builds a
' database name from Rating and loads it with LoadDataBase1. It then caps MainSize at
' LineQtyDbase1, labels the selector buttons, runs DesigBtns and switches off fixed rating
' entries. Headers and GotoForm run only when the ActiveDba lookup for the current size has data;
' any exception ends in ErrorCatch with ActiveSub set to ActiveTab.
Partial Module Module1

    ''' <summary>
    ''' This uses the two-button size and rating layout shared by Ftsc7 to Ftsc13 and Ftsc17. It is
    ''' the only Sub here that branches with If/Else instead of Exit Sub, and the outcome is the
    ''' same.
    ''' </summary>
    Sub Ftsc7() 'Threaded Half Coupling
        ' Errors anywhere in the body, including from Mid or the load, go to the one-line Catch.
        ' That Catch copies ActiveTab into ActiveSub before calling ErrorCatch.
        Try
            SubTab = "Ftsc7a"
            ' TabbQty is 25 in every Sub here, while TabbCount equals the number in the Sub's own
            ' name.
            TabbCount = 7
            TabbQty = 25
            ' MinMainSize is 3 here and in Ftsc8 to Ftsc13 and Ftsc17, 4 in Ftsc15, and 5 in
            ' Ftsc14 and Ftsc16.
            MinMainSize = 3
            ' Any Units value other than "Imperial" takes the metric branch, including an empty or
            ' misspelled one. 2.20462 is the number of pounds per kilogram, while metric keeps the
            ' factor at 1 with the label kg.
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                ' Mid(Rating, 1, Len(Rating) - 1) drops the last character of Rating, so a
                ' five-character Rating contributes its first four. An empty Rating gives a length
                ' of -1, which makes Mid throw and sends control to the Catch.
                DataBaseName1 = "Ftsc7_Threaded_Half_Coupling_" & Mid(Rating, 1, Len(Rating) - 1) & "_Inches"
            Else : Inchsign = "" : WeightFactor = 1 : WeightSign = "kg" : DataBaseName1 = "Ftsc7_Threaded_Half_Coupling_" & Mid(Rating, 1, Len(Rating) - 1) & "_Millimetres"
            End If
            DataFolder1 = "Ftsc"
            ' Sensor1 is the third index in the ActiveDba check below. It is 2 in every Sub here
            ' except Ftsc15.
            Sensor1 = 2
            LoadDataBase1()
            ' LineQtyDbase1 is read after the load, so the cap uses the table just chosen. For
            ' example, with MainSize 30 and LineQtyDbase1 22, MainSize becomes 22, then
            ' SaveSettings and Clicker run. A MainSize at or below the count passes unchanged.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                ' Saving happens only when the cap changed MainSize, so the stored setting matches
                ' the size used by the lookup below.
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
            DesigBtns()
            ' ChkType is "U_R_Z" for the two-button layout and "U_R_Z_M" where a Small Size button
            ' is added.
            ChkType = "U_R_Z"
            ' Each disabled rating button is paired with a False in RatingEnabled at the same
            ' index, which keeps the flag array in step with the buttons.
            frmCyvibex.Btn2_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn2_4.Enabled = False
            RatingEnabled(4) = False
            ' ActiveDba is read with 1, the possibly capped MainSize and Sensor1. An empty string
            ' or "N/A" there shows ErrorMessageSizeRating, and neither the headers nor GotoForm
            ' run.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeRating()
            Else
                Ftsc7_Headers()
                ' GotoForm is reached only after the lookup had data and the headers were built.
                GotoForm()
            End If
        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Ftsc8 to Ftsc13 repeat these steps and differ only in TabbCount, the fitting name in
    ''' DataBaseName1 and the header routine called.
    ''' </summary>
    Sub Ftsc8()
        Try
            SubTab = "Ftsc8a"
            TabbCount = 8
            TabbQty = 25
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsc8_Threaded_Cap_" & Mid(Rating, 1, Len(Rating) - 1) & "_Inches"
            Else : Inchsign = "" : WeightFactor = 1 : WeightSign = "kg" : DataBaseName1 = "Ftsc8_Threaded_Cap_" & Mid(Rating, 1, Len(Rating) - 1) & "_Millimetres"
            End If
            DataFolder1 = "Ftsc"
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
            DesigBtns()
            ChkType = "U_R_Z"
            frmCyvibex.Btn2_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn2_4.Enabled = False
            RatingEnabled(4) = False

            ' The failure path leaves with Exit Sub, so the two calls after the If run only when
            ' the lookup has data.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeRating()
                Exit Sub
            End If
            Ftsc8_Headers()
            GotoForm()
        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' This follows the same flow as Ftsc8, with TabbCount 9 and the square head plug table.
    ''' </summary>
    Sub Ftsc9()
        Try
            SubTab = "Ftsc9a"
            TabbCount = 9
            TabbQty = 25
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsc9_Threaded_Square_Head_Plug_" & Mid(Rating, 1, Len(Rating) - 1) & "_Inches"
            Else : Inchsign = "" : WeightFactor = 1 : WeightSign = "kg" : DataBaseName1 = "Ftsc9_Threaded_Square_Head_Plug_" & Mid(Rating, 1, Len(Rating) - 1) & "_Millimetres"
            End If
            DataFolder1 = "Ftsc"
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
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
            Ftsc9_Headers()
            GotoForm()
        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try

    End Sub

    ''' <summary>
    ''' This follows the same flow as Ftsc8, with TabbCount 10 and the hex head plug table.
    ''' </summary>
    Sub Ftsc10()
        Try
            SubTab = "Ftsc10a"
            TabbCount = 10
            TabbQty = 25
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsc10_Threaded_Hex_Head_Plug_" & Mid(Rating, 1, Len(Rating) - 1) & "_Inches"
            Else : Inchsign = "" : WeightFactor = 1 : WeightSign = "kg" : DataBaseName1 = "Ftsc10_Threaded_Hex_Head_Plug_" & Mid(Rating, 1, Len(Rating) - 1) & "_Millimetres"
            End If
            DataFolder1 = "Ftsc"
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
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
            Ftsc10_Headers()
            GotoForm()
        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try

    End Sub

    ''' <summary>
    ''' This follows the same flow as Ftsc8, with TabbCount 11 and the round head plug table.
    ''' </summary>
    Sub Ftsc11()
        Try
            SubTab = "Ftsc11a"
            TabbCount = 11
            TabbQty = 25
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsc11_Threaded_Round_Head_Plug_" & Mid(Rating, 1, Len(Rating) - 1) & "_Inches"
            Else : Inchsign = "" : WeightFactor = 1 : WeightSign = "kg" : DataBaseName1 = "Ftsc11_Threaded_Round_Head_Plug_" & Mid(Rating, 1, Len(Rating) - 1) & "_Millimetres"
            End If
            DataFolder1 = "Ftsc"
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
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
            Ftsc11_Headers()
            GotoForm()
        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try

    End Sub

    ''' <summary>
    ''' This follows the same flow as Ftsc8, with TabbCount 12 and the hex head bushing table.
    ''' </summary>
    Sub Ftsc12()
        Try
            SubTab = "Ftsc12a"
            TabbCount = 12
            TabbQty = 25
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsc12_Threaded_Hex_Head_Bushing_" & Mid(Rating, 1, Len(Rating) - 1) & "_Inches"
            Else : Inchsign = "" : WeightFactor = 1 : WeightSign = "kg" : DataBaseName1 = "Ftsc12_Threaded_Hex_Head_Bushing_" & Mid(Rating, 1, Len(Rating) - 1) & "_Millimetres"
            End If
            DataFolder1 = "Ftsc"
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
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
            Ftsc12_Headers()
            GotoForm()
        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try

    End Sub

    ''' <summary>
    ''' This follows the same flow as Ftsc8, with TabbCount 13 and the flush bushing table.
    ''' </summary>
    Sub Ftsc13()
        Try
            SubTab = "Ftsc13a"
            TabbCount = 13
            TabbQty = 25
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsc13_Threaded_Flush_Bushing_" & Mid(Rating, 1, Len(Rating) - 1) & "_Inches"
            Else : Inchsign = "" : WeightFactor = 1 : WeightSign = "kg" : DataBaseName1 = "Ftsc13_Threaded_Flush_Bushing_" & Mid(Rating, 1, Len(Rating) - 1) & "_Millimetres"
            End If
            DataFolder1 = "Ftsc"
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Rating"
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
            Ftsc13_Headers()
            GotoForm()
        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try

    End Sub

    ''' <summary>
    ''' This uses a three-button layout of size, small size and rating. Rating entries 1, 3 and 4
    ''' are disabled, more than in any other Sub here.
    ''' </summary>
    Sub Ftsc14()
        Try
            SubTab = "Ftsc14a"
            TabbCount = 14
            TabbQty = 25
            MinMainSize = 5
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                ' Here Mid drops three trailing characters, and the rest follows "Ftsc14" with no
                ' underscore or fitting name; a seven-character Rating contributes its first four.
                ' A Rating shorter than three characters makes the length negative and goes to the
                ' Catch.
                DataBaseName1 = "Ftsc14" & Mid(Rating, 1, Len(Rating) - 3) & "_Inches"
            Else : Inchsign = "" : WeightFactor = 1 : WeightSign = "kg" : DataBaseName1 = "Ftsc14" & Mid(Rating, 1, Len(Rating) - 3) & "_Millimetres"
            End If
            DataFolder1 = "Ftsc"
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            ' Btn2 now holds Small Size, so the rating tooltip and the disabled rating buttons
            ' move to the Btn3 group.
            frmCyvibex.Btn2.ToolTipText = "Small Size"
            frmCyvibex.Btn3.ToolTipText = "Rating"
            DesigBtns()
            ' The extra "_M" in ChkType goes with the added Small Size button.
            ChkType = "U_R_Z_M"
            frmCyvibex.Btn3_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn3_3.Enabled = False
            RatingEnabled(3) = False
            frmCyvibex.Btn3_4.Enabled = False
            RatingEnabled(4) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeRating()
                Exit Sub
            End If
            Ftsc14_Headers()
            GotoForm()
        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try

    End Sub

    ''' <summary>
    ''' This is the only Sub here that sets MinSmallSize and uses Sensor1 = 3. Its ActiveDba check
    ''' therefore reads a different third index from every other Sub.
    ''' </summary>
    Sub Ftsc15()
        Try
            SubTab = "Ftsc15a"
            TabbCount = 15
            TabbQty = 25
            MinMainSize = 4
            MinSmallSize = 2
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsc15" & Mid(Rating, 1, Len(Rating) - 3) & "_Inches"
            Else : Inchsign = "" : WeightFactor = 1 : WeightSign = "kg" : DataBaseName1 = "Ftsc15" & Mid(Rating, 1, Len(Rating) - 3) & "_Millimetres"
            End If
            DataFolder1 = "Ftsc"
            Sensor1 = 3
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Small Size"
            frmCyvibex.Btn3.ToolTipText = "Rating"
            DesigBtns()
            ChkType = "U_R_Z_M"
            ' Unlike Ftsc14, rating entry 3 stays enabled here; only entries 1 and 4 are switched
            ' off.
            frmCyvibex.Btn3_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn3_4.Enabled = False
            RatingEnabled(4) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeRating()
                Exit Sub
            End If
            Ftsc15_Headers()
            GotoForm()
        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try

    End Sub

    ''' <summary>
    ''' This uses the same three-button layout as Ftsc15 with rating entries 1 and 4 disabled, but
    ''' with MinMainSize 5 and Sensor1 2. MinSmallSize is not assigned here, so it keeps whatever
    ''' value it last held.
    ''' </summary>
    Sub Ftsc16()
        Try
            SubTab = "Ftsc16a"
            TabbCount = 16
            TabbQty = 25
            MinMainSize = 5
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsc16" & Mid(Rating, 1, Len(Rating) - 3) & "_Inches"
            Else : Inchsign = "" : WeightFactor = 1 : WeightSign = "kg" : DataBaseName1 = "Ftsc16" & Mid(Rating, 1, Len(Rating) - 3) & "_Millimetres"
            End If
            DataFolder1 = "Ftsc"
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Small Size"
            frmCyvibex.Btn3.ToolTipText = "Rating"
            DesigBtns()
            ChkType = "U_R_Z_M"
            frmCyvibex.Btn3_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn3_4.Enabled = False
            RatingEnabled(4) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeRating()
                Exit Sub
            End If
            Ftsc16_Headers()
            GotoForm()
        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try

    End Sub

    ''' <summary>
    ''' The name is built like Ftsc14 to Ftsc16, trimming three characters from Rating, yet this Sub
    ''' uses the two-button size and rating layout of Ftsc7 to Ftsc13.
    ''' </summary>
    Sub Ftsc17()
        Try
            SubTab = "Ftsc17a"
            TabbCount = 17
            TabbQty = 25
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = """"
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Ftsc17" & Mid(Rating, 1, Len(Rating) - 3) & "_Inches"
            Else : Inchsign = "" : WeightFactor = 1 : WeightSign = "kg" : DataBaseName1 = "Ftsc17" & Mid(Rating, 1, Len(Rating) - 3) & "_Millimetres"
            End If
            DataFolder1 = "Ftsc"
            Sensor1 = 2
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            ' With no Small Size button, Btn2 carries the rating, so the Btn2_1 and Btn2_4 entries
            ' are the ones disabled.
            frmCyvibex.Btn2.ToolTipText = "Rating"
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
            Ftsc17_Headers()
            GotoForm()
        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try

    End Sub

End Module
