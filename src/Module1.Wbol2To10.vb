' Nine setup routines, one for each TabbCount value from 2 to 10, each prepare shared module state
' for one tab and then show the form. Each runs in the same order: set the tab and size-limit
' fields, and pick unit labels and database names, with the second name built from Rating (or from
' ASMEClass in Wbol10). It then loads two or three databases, clamps MainSize to LineQtyDbase1,
' labels and restricts the buttons, and checks the ActiveDba entry for the chosen size. The
' matching headers routine and GotoForm run only when that entry is neither empty nor "N/A";
' otherwise an error message is shown and the routine returns. Any exception goes to ErrorCatch
' after ActiveSub takes the value of ActiveTab.
Partial Module Module1




    Sub Wbol2()
        Try
            SubTab = "Wbola"
            ' Wbol2 and Wbol3 both set SubTab to the same text, so TabbCount is the field that
            ' tells them apart; TabbQty is 13 in every routine of this module.
            TabbCount = 2
            TabbQty = 13

            MinMainSize = 5
            LowerLimit = 5
            ' HigherLimit takes MainSize before the clamp further down. If the clamp lowers
            ' MainSize, HigherLimit keeps the earlier value: MainSize 30 with LineQtyDbase1 at 24
            ' leaves HigherLimit 30 and MainSize 24.
            HigherLimit = MainSize

            ' Both branches assign the same database names; only the inch sign, the weight factor
            ' (2.20462 lb per kg) and the weight unit label depend on Units. Any Units value other
            ' than "Imperial" takes the metric branch.
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "PipeSTD"
                ' Mid with a length of Len - 1 drops the last character of Rating, so a
                ' five-character Rating contributes its first four characters after "Eol". An
                ' empty Rating gives a length of -1, which makes Mid throw, and control passes to
                ' the Catch block.
                DataBaseName2 = "Eol" & Mid(Rating, 1, Len(Rating) - 1)
                DataBaseName3 = "90ElbowSTD"

            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "PipeSTD"
                DataBaseName2 = "Eol" & Mid(Rating, 1, Len(Rating) - 1)
                DataBaseName3 = "90ElbowSTD"

            End If

            DataFolder1 = "Pipe"
            DataFolder2 = "Wbol"
            DataFolder3 = "Ftbw"

            Sensor1 = 3
            Sensor2 = 3
            Sensor3 = 3

            ' This routine loads three databases, so DataBaseName3, DataFolder3 and Sensor3 are
            ' assigned above; the routines that load only two leave those three fields untouched.
            LoadDataBase1()
            LoadDataBase2()
            LoadDataBase3()
            ' The clamp follows the loads, so it compares against whatever LineQtyDbase1 holds
            ' after they run. When MainSize is lowered, the new value is saved and Clicker is
            ' called before setup continues.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "Rating"

            DesigBtns()

            ChkType = "U_R_Z_M"
            ' These disables come after DesigBtns, so they are the button state still in place
            ' when the routine goes on. Each disabled button is mirrored in RatingEnabled at the
            ' same index.
            frmCyvibex.Btn3_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn3_4.Enabled = False
            RatingEnabled(4) = False

            ' The lookup uses the clamped MainSize. An empty or "N/A" entry stops the routine
            ' before the headers and GotoForm, but only after the buttons above have changed and
            ' any clamp has been saved.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeClassFaceType()
                Exit Sub
            End If

            Call Wbol2_Headers()

            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()


        End Try
    End Sub

    ''' <summary>
    ''' Follows the same sequence as Wbol2 with TabbCount 3 and a "Lol" prefix, but loads only two
    ''' databases. DataBaseName3, DataFolder3 and Sensor3 are not assigned here and keep whatever
    ''' values they already held.
    ''' </summary>
    Sub Wbol3()
        Try
            SubTab = "Wbola"
            TabbCount = 3
            TabbQty = 13

            MinMainSize = 5
            LowerLimit = 5
            HigherLimit = MainSize

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "PipeSTD"
                DataBaseName2 = "Lol" & Mid(Rating, 1, Len(Rating) - 1)

            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "PipeSTD"
                DataBaseName2 = "Lol" & Mid(Rating, 1, Len(Rating) - 1)

            End If

            DataFolder1 = "Pipe"
            DataFolder2 = "Wbol"

            Sensor1 = 3
            Sensor2 = 3

            LoadDataBase1()
            LoadDataBase2()
            ' Only MainSize is clamped; SmallSize is not compared with LineQtyDbase2 in this
            ' routine.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "Rating"

            DesigBtns()

            ChkType = "U_R_Z_M"
            frmCyvibex.Btn3_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn3_4.Enabled = False
            RatingEnabled(4) = False

            ' Passing this check leads to Wbol3_Headers; failing it shows the size error and
            ' returns early, as in Wbol2.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeClassFaceType()
                Exit Sub
            End If
            Call Wbol3_Headers()

            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()


        End Try
    End Sub

    ''' <summary>
    ''' Two-database setup with a "Tol" prefix and its own SubTab text, following the same order as
    ''' Wbol3.
    ''' </summary>
    Sub Wbol4()
        Try
            SubTab = "Wbo4a"
            TabbCount = 4
            TabbQty = 13

            ' MinMainSize is 4 here while LowerLimit stays 5; every other routine in this module
            ' sets both to 5.
            MinMainSize = 4
            LowerLimit = 5
            HigherLimit = MainSize


            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "PipeSTD"
                ' The last character of Rating is dropped before "Tol" is prepended, with the same
                ' exception on an empty Rating as in Wbol2.
                DataBaseName2 = "Tol" & Mid(Rating, 1, Len(Rating) - 1)

            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "PipeSTD"
                DataBaseName2 = "Tol" & Mid(Rating, 1, Len(Rating) - 1)

            End If

            DataFolder1 = "Pipe"
            DataFolder2 = "Wbol"

            Sensor1 = 3
            Sensor2 = 3

            LoadDataBase1()
            LoadDataBase2()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "Rating"

            DesigBtns()

            ChkType = "U_R_Z_M"
            frmCyvibex.Btn3_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn3_4.Enabled = False
            RatingEnabled(4) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeClassFaceType()
                Exit Sub
            End If
            Call Wbol4_Headers()
            GotoForm()

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()


        End Try
    End Sub

    ''' <summary>
    ''' Uses the same database names, folders and sensors as Wbol2, including the third elbow
    ''' database; only SubTab, TabbCount and the headers routine differ.
    ''' </summary>
    Sub Wbol5()
        Try
            SubTab = "Wbo5a"
            TabbCount = 5
            TabbQty = 13

            MinMainSize = 5
            LowerLimit = 5
            HigherLimit = MainSize


            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "PipeSTD"
                DataBaseName2 = "Eol" & Mid(Rating, 1, Len(Rating) - 1)
                DataBaseName3 = "90ElbowSTD"

            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "PipeSTD"
                DataBaseName2 = "Eol" & Mid(Rating, 1, Len(Rating) - 1)
                DataBaseName3 = "90ElbowSTD"

            End If


            DataFolder1 = "Pipe"
            DataFolder2 = "Wbol"
            DataFolder3 = "Ftbw"
            Sensor1 = 3
            Sensor2 = 3
            Sensor3 = 3


            LoadDataBase1()
            LoadDataBase2()
            LoadDataBase3()
            ' As in Wbol2, a lowered MainSize is saved and Clicker runs before the button setup
            ' below.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "Rating"

            DesigBtns()

            ChkType = "U_R_Z_M"
            frmCyvibex.Btn3_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn3_4.Enabled = False
            RatingEnabled(4) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeClassFaceType()
                Exit Sub
            End If
            Call Wbol5_Headers()


            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()


        End Try
    End Sub

    ''' <summary>
    ''' Same two-database "Lol" setup as Wbol3, under a different SubTab and TabbCount 6, and ending
    ''' in Wbol6_Headers.
    ''' </summary>
    Sub Wbol6()
        Try
            SubTab = "Wbol6a"
            TabbCount = 6
            TabbQty = 13

            MinMainSize = 5
            LowerLimit = 5
            HigherLimit = MainSize

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "PipeSTD"
                DataBaseName2 = "Lol" & Mid(Rating, 1, Len(Rating) - 1)

            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "PipeSTD"
                DataBaseName2 = "Lol" & Mid(Rating, 1, Len(Rating) - 1)

            End If

            DataFolder1 = "Pipe"
            DataFolder2 = "Wbol"

            Sensor1 = 3
            Sensor2 = 3

            LoadDataBase1()
            LoadDataBase2()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "Rating"

            DesigBtns()

            ChkType = "U_R_Z_M"
            frmCyvibex.Btn3_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn3_4.Enabled = False
            RatingEnabled(4) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeClassFaceType()
                Exit Sub
            End If

            Call Wbol6_Headers()
            GotoForm()

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()


        End Try
    End Sub

    ''' <summary>
    ''' Two-database setup whose second name uses the "Sol" prefix; otherwise it follows the order
    ''' of Wbol3.
    ''' </summary>
    Sub Wbol7()
        Try
            SubTab = "Wbol7a"
            TabbCount = 7
            TabbQty = 13

            MinMainSize = 5
            LowerLimit = 5
            HigherLimit = MainSize

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "PipeSTD"
                DataBaseName2 = "Sol" & Mid(Rating, 1, Len(Rating) - 1)

            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "PipeSTD"
                DataBaseName2 = "Sol" & Mid(Rating, 1, Len(Rating) - 1)

            End If

            DataFolder1 = "Pipe"
            DataFolder2 = "Wbol"

            Sensor1 = 3
            Sensor2 = 3

            LoadDataBase1()
            LoadDataBase2()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "Rating"

            DesigBtns()

            ChkType = "U_R_Z_M"
            frmCyvibex.Btn3_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn3_4.Enabled = False
            RatingEnabled(4) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeClassFaceType()
                Exit Sub
            End If

            Call Wbol7_Headers()
            GotoForm()

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()


        End Try
    End Sub

    ''' <summary>
    ''' Three-database setup identical to Wbol5 in names and folders, with an extra clamp on
    ''' SmallSize after the MainSize clamp.
    ''' </summary>
    Sub Wbol8()
        Try
            SubTab = "Wbol8a"
            TabbCount = 8
            TabbQty = 13

            MinMainSize = 5
            LowerLimit = 5
            HigherLimit = MainSize


            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "PipeSTD"
                DataBaseName2 = "Eol" & Mid(Rating, 1, Len(Rating) - 1)
                DataBaseName3 = "90ElbowSTD"

            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "PipeSTD"
                DataBaseName2 = "Eol" & Mid(Rating, 1, Len(Rating) - 1)
                DataBaseName3 = "90ElbowSTD"

            End If


            DataFolder1 = "Pipe"
            DataFolder2 = "Wbol"
            DataFolder3 = "Ftbw"
            Sensor1 = 3
            Sensor2 = 3
            Sensor3 = 3


            LoadDataBase1()
            LoadDataBase2()
            LoadDataBase3()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()

            End If

            ' SmallSize is clamped against LineQtyDbase2 in the same way as MainSize. When both
            ' exceed their counts, SaveSettings and Clicker each run twice, once after each clamp:
            ' MainSize 30 and SmallSize 20 with counts of 24 and 18 become 24 and 18.
            If SmallSize > LineQtyDbase2 Then
                SmallSize = LineQtyDbase2
                SaveSettings()
                Clicker()

            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "Rating"

            DesigBtns()

            ChkType = "U_R_Z_M"
            frmCyvibex.Btn3_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn3_4.Enabled = False
            RatingEnabled(4) = False
            ' Only MainSize is checked here; the clamped SmallSize does not take part in the
            ' availability check.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeClassFaceType()
                Exit Sub
            End If

            Call Wbol8_Headers()


            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()


        End Try
    End Sub

    ''' <summary>
    ''' Same two-database "Lol" setup as Wbol3 and Wbol6, with TabbCount 9 and Wbol9_Headers.
    ''' </summary>
    Sub Wbol9()
        Try
            SubTab = "Wbol9a"
            TabbCount = 9
            TabbQty = 13

            MinMainSize = 5
            LowerLimit = 5
            HigherLimit = MainSize


            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "PipeSTD"
                DataBaseName2 = "Lol" & Mid(Rating, 1, Len(Rating) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "PipeSTD"
                DataBaseName2 = "Lol" & Mid(Rating, 1, Len(Rating) - 1)

            End If
            DataFolder1 = "Pipe"
            DataFolder2 = "Wbol"
            Sensor1 = 3
            Sensor2 = 3

            LoadDataBase1()
            LoadDataBase2()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()

            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            frmCyvibex.Btn3.ToolTipText = "Rating"

            DesigBtns()

            ChkType = "U_R_Z_M"
            frmCyvibex.Btn3_1.Enabled = False
            RatingEnabled(1) = False
            frmCyvibex.Btn3_4.Enabled = False
            RatingEnabled(4) = False
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeClassFaceType()
                Exit Sub

            End If
            Call Wbol9_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()


        End Try
    End Sub



    ''' <summary>
    ''' Builds the second database name from ASMEClass instead of Rating, adds a fourth button
    ''' tooltip and restricts a schedule button group instead of the rating buttons.
    ''' </summary>
    Sub Wbol10()
        Try
            SubTab = "Wbol10a"
            TabbCount = 10
            TabbQty = 13

            MinMainSize = 5
            LowerLimit = 5
            HigherLimit = MainSize

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "PipeSTD"
                ' The last character of ASMEClass is dropped before "Weldoflange" is prepended; an
                ' empty ASMEClass makes Mid throw, and control goes to the Catch block.
                DataBaseName2 = "Weldoflange" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)

            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "PipeSTD"
                DataBaseName2 = "Weldoflange" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If

            DataFolder1 = "Pipe"
            DataFolder2 = "Wbol"
            Sensor1 = 3
            Sensor2 = 3

            LoadDataBase1()
            LoadDataBase2()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()

            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Branch Size"
            ' Btn3 is labelled "ASME Class" here rather than "Rating", and only this routine sets
            ' a tooltip on Btn4.
            frmCyvibex.Btn3.ToolTipText = "ASME Class"
            frmCyvibex.Btn4.ToolTipText = "Schedule"


            DesigBtns()

            ' ChkType has one more part than in the other routines. Btn3_3 is the one class button
            ' disabled, and ASMEClassEnabled(3) mirrors it.
            ChkType = "U_C_S_Z_M"
            frmCyvibex.Btn3_3.Enabled = False
            ASMEClassEnabled(3) = False

            ' Schedule buttons 1 to 3, 10, 11 and 14 to 16 are disabled and their ScheduleEnabled
            ' slots cleared. Buttons 4 to 9, 12, 13, 17 and 18 are enabled, but their
            ' ScheduleEnabled slots are not written, so those slots keep their existing values.
            frmCyvibex.Btn4_1.Enabled = False
            ScheduleEnabled(1) = False

            frmCyvibex.Btn4_2.Enabled = False
            ScheduleEnabled(2) = False
            frmCyvibex.Btn4_3.Enabled = False
            ScheduleEnabled(3) = False
            frmCyvibex.Btn4_4.Enabled = True
            frmCyvibex.Btn4_5.Enabled = True
            frmCyvibex.Btn4_6.Enabled = True
            frmCyvibex.Btn4_7.Enabled = True
            frmCyvibex.Btn4_8.Enabled = True
            frmCyvibex.Btn4_9.Enabled = True
            frmCyvibex.Btn4_10.Enabled = False
            ScheduleEnabled(10) = False
            frmCyvibex.Btn4_11.Enabled = False
            ScheduleEnabled(11) = False
            frmCyvibex.Btn4_12.Enabled = True
            frmCyvibex.Btn4_13.Enabled = True
            frmCyvibex.Btn4_14.Enabled = False
            ScheduleEnabled(14) = False
            frmCyvibex.Btn4_15.Enabled = False
            ScheduleEnabled(15) = False
            frmCyvibex.Btn4_16.Enabled = False
            ScheduleEnabled(16) = False
            frmCyvibex.Btn4_17.Enabled = True
            frmCyvibex.Btn4_18.Enabled = True

            ' Returning here leaves the class and schedule button states above already applied,
            ' along with any MainSize clamp saved earlier.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                Call ErrorMessageSizeClassFaceType()
                Exit Sub

            End If

            Call Wbol10_Headers()
            GotoForm()

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()


        End Try
    End Sub

End Module
