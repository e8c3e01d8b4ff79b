' Each Sub prepares one tab of a group (Flan, Flaa, Flap or Orif). It records which tab is active,
' picks the unit labels and weight factor from Units, builds table names from ASMEClass (and Sch
' for Flan), and loads those tables. It then caps MainSize at LineQtyDbase1, labels and enables
' the frmCyvibex buttons, and checks that the chosen cell of ActiveDba holds a value before
' filling the headers and calling GotoForm. Names, folders and Sensor columns are always assigned
' before the LoadDataBase calls that follow them, and the size cap and cell check come after the
' loads. All routines share module state such as SubTab, Sensor1 and DataBaseName1, and each sends
' any exception to ErrorCatch after copying ActiveTab into ActiveSub.
Partial Module Module1

    ''' <summary>
    ''' Prepares tab 6 of 7 in the Flan group from a flange table chosen by ASMEClass and a pipe
    ''' table chosen by Sch.
    ''' </summary>
    Sub Flan6()
        Try
            ' SubTab here has no trailing letter, while Flan7, Flaa, Flap and Orif start theirs
            ' with an "a" suffix.
            SubTab = "Flan6"
            ' TabbCount is this tab's place and TabbQty the size of its group, so Flan6 and Flan7
            ' read 6 of 7 and 7 of 7, and Orif1 to Orif3 read 1, 2 and 3 of 3.
            TabbCount = 6
            TabbQty = 7
            ' MinMainSize is 5 in both Flan routines and 3 in every Flaa, Flap and Orif routine.
            MinMainSize = 5
            ' Imperial selects a double-quote inch sign, pounds and 2.20462 pounds per kilogram;
            ' any other Units value takes the metric branch with factor 1.
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                ' Mid drops the last character of ASMEClass, so "150#" gives "FLG_Imperial_150"
                ' here and "Flg150" in the metric branch. An empty ASMEClass gives a length of -1,
                ' which Mid rejects, so control goes to the Catch.
                DataBaseName1 = "FLG_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
                DataBaseName2 = "Pipe_Imperial_" & Sch
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Flg" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
                DataBaseName2 = "Pipe" & Sch
            End If
            DataFolder1 = "Flan"
            ' The column depends on the face type. For example, FaceIndex 2 reads column 13. The
            ' routines below use the same offset of 11.
            Sensor1 = 11 + FaceIndex
            ' The pipe table's name and folder are set only after this first load, and it reads
            ' the fixed column 4 rather than a face-dependent one.
            LoadDataBase1()
            DataFolder2 = "Pipe"
            Sensor2 = 4
            LoadDataBase2()
            ' A size beyond the row count is cut back to the last row, then saved and passed to
            ' Clicker; for example MainSize 30 against 24 rows becomes 24. The cap follows the
            ' loads, so it is applied with the table just loaded for this class.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            frmCyvibex.Btn3.ToolTipText = "Schedule"
            DesigBtns()
            ChkType = "U_C_S_Z"

            ' These disables come after DesigBtns, so they are the last settings made to these
            ' buttons here; Btn3_1, Btn3_3 and Btn3_7 are not touched.
            frmCyvibex.Btn3_2.Enabled = False
            frmCyvibex.Btn3_4.Enabled = False
            frmCyvibex.Btn3_5.Enabled = False
            frmCyvibex.Btn3_6.Enabled = False
            frmCyvibex.Btn3_8.Enabled = False
            frmCyvibex.Btn3_9.Enabled = False
            frmCyvibex.Btn3_10.Enabled = False
            frmCyvibex.Btn3_11.Enabled = False
            frmCyvibex.Btn3_12.Enabled = False
            frmCyvibex.Btn3_13.Enabled = False
            frmCyvibex.Btn3_14.Enabled = False
            frmCyvibex.Btn3_15.Enabled = False
            frmCyvibex.Btn3_16.Enabled = False
            frmCyvibex.Btn3_17.Enabled = False
            frmCyvibex.Btn3_18.Enabled = False
            ' An empty or "N/A" cell at the chosen size and column ends the routine after the
            ' message. Flan6_Headers and GotoForm then do not run, but the tooltips and button
            ' states set above stay as they are.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
                Exit Sub
            End If
            Flan6_Headers()


            GotoForm()
        Catch
            ' Any exception raised in the Try, such as the Mid failure above, ends up here and
            ' skips the headers and GotoForm.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Prepares tab 7 of 7 of the Flan group with four tables: a flange table and a pipe table in
    ''' the chosen units, plus metric-named tables for both.
    ''' </summary>
    Sub Flan7()
        Try
            SubTab = "Flan7a"
            TabbCount = 7
            TabbQty = 7
            MinMainSize = 5
            ' Sch is forced to STD before any name is built, so the pipe names end in STD, for
            ' example "Pipe_Imperial_STD" and "PipeSTD", whatever schedule was selected before.
            Sch = "STD"

            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "FLG_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
                DataBaseName2 = "Pipe_Imperial_" & Sch
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Flg" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
                DataBaseName2 = "Pipe" & Sch
            End If
            ' Names 3 and 4 ignore Units and always follow the metric pattern; with ASMEClass
            ' "300#" under Imperial, name 1 is "FLG_Imperial_300" while name 3 is "Flg300".
            DataBaseName3 = "Flg" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            DataBaseName4 = "Pipe" & Sch

            DataFolder1 = "Flan"
            DataFolder2 = "Pipe"
            DataFolder3 = "Flan"
            DataFolder4 = "Pipe"

            ' Tables 1 and 3 read the same face-dependent column, and tables 2 and 4 read the same
            ' fixed column 4.
            Sensor1 = 11 + FaceIndex
            Sensor2 = 4
            Sensor3 = 11 + FaceIndex
            Sensor4 = 4

            ' All four loads run before the size cap, which compares MainSize only with
            ' LineQtyDbase1.
            LoadDataBase1()
            LoadDataBase2()
            LoadDataBase3()
            LoadDataBase4()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            frmCyvibex.Btn3.ToolTipText = "Face Type"
            DesigBtns()
            ChkType = "U_C_Z"

            ' Only table 1 is checked here, and a gap in it brings up the size, class and face
            ' type message.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClassFaceType()
                Exit Sub
            End If
            Flan7_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Prepares tab 1 of 2 in the Flaa group from a single table in folder Flaa, named from the
    ''' class in the same way as the flange tables.
    ''' </summary>
    Sub Flaa1()
        Try
            SubTab = "Flaa1a"
            TabbCount = 1
            TabbQty = 2
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Fla_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Fla" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            Sensor1 = 11 + FaceIndex
            DataFolder1 = "Flaa"
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            frmCyvibex.Btn3.ToolTipText = "Face Type"
            DesigBtns()
            ChkType = "U_F_C_Z"

            ' Classes 6 and 7 are closed both on their buttons and in ASMEClassEnabled, which
            ' takes the string "False" rather than a Boolean.
            frmCyvibex.Btn2_6.Enabled = False
            ASMEClassEnabled(6) = "False"
            frmCyvibex.Btn2_7.Enabled = False
            ASMEClassEnabled(7) = "False"
            ' For 150# the second face-type button is also disabled; for other classes it keeps
            ' whatever state DesigBtns left it in.
            If ASMEClass = "150#" Then
                frmCyvibex.Btn3_2.Enabled = False
            End If

            ' The face-dependent column means a size and class can pass for one face type and fail
            ' for another.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClassFaceType()
                Exit Sub
            End If
            Flaa1_Headers()


            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same steps as Flaa1, but as tab 2 of 2 and ending in Flaa2_Headers.
    ''' </summary>
    Sub Flaa2()
        Try
            SubTab = "Flaa2a"
            TabbCount = 2
            TabbQty = 2
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Fla_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Fla" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            Sensor1 = 11 + FaceIndex
            DataFolder1 = "Flaa"
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            frmCyvibex.Btn3.ToolTipText = "Face Type"
            DesigBtns()
            ChkType = "U_F_C_Z"

            frmCyvibex.Btn2_6.Enabled = False
            ASMEClassEnabled(6) = "False"
            frmCyvibex.Btn2_7.Enabled = False
            ASMEClassEnabled(7) = "False"
            If ASMEClass = "150#" Then
                frmCyvibex.Btn3_2.Enabled = False
            End If

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClassFaceType()
                Exit Sub
            End If
            Flaa2_Headers()

            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Prepares tab 1 of 2 of the Flap group. Unlike Flaa it sets no Btn3 tooltip and uses ChkType
    ''' U_C_Z, yet it still reads a face-dependent column.
    ''' </summary>
    Sub Flap1()
        Try
            SubTab = "Flap1a"
            TabbCount = 1
            TabbQty = 2
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "FlgAp_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "FlgAp" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            Sensor1 = 11 + FaceIndex
            DataFolder1 = "Flap"
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()
            ChkType = "U_C_Z"

            ' Classes 6 and 7 are closed as in Flaa, with no extra rule for 150#.
            frmCyvibex.Btn2_6.Enabled = False
            ASMEClassEnabled(6) = "False"
            frmCyvibex.Btn2_7.Enabled = False
            ASMEClassEnabled(7) = "False"

            ' A missing cell shows the size, class and face type message before the headers or the
            ' form are reached.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClassFaceType()
                Exit Sub
            End If
            Flap1_Headers()


            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Matches Flap1 except for the tab values and the call to Flap2_Headers.
    ''' </summary>
    Sub Flap2()
        Try
            SubTab = "Flap2a"
            TabbCount = 2
            TabbQty = 2
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "FlgAp_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "FlgAp" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            Sensor1 = 11 + FaceIndex
            DataFolder1 = "Flap"
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()
            ChkType = "U_C_Z"

            frmCyvibex.Btn2_6.Enabled = False
            ASMEClassEnabled(6) = "False"
            frmCyvibex.Btn2_7.Enabled = False
            ASMEClassEnabled(7) = "False"

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClassFaceType()
                Exit Sub
            End If
            Flap2_Headers()

            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Prepares tab 1 of 3 in the Orif group from one table in folder Orif.
    ''' </summary>
    Sub Orif1()
        Try
            SubTab = "Orif1a"
            TabbCount = 1
            TabbQty = 3
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Orif_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Orif" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            ' Orif tables are read at the fixed column 3, so FaceIndex has no effect on which cell
            ' is checked below.
            Sensor1 = 3
            DataFolder1 = "Orif"
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            frmCyvibex.Btn3.ToolTipText = "Face Type"
            DesigBtns()
            ChkType = "U_F_C_Z"

            ' Only classes 1 and 3 are closed here, which leaves more classes open than Orif2 and
            ' Orif3 do.
            frmCyvibex.Btn2_1.Enabled = False
            ASMEClassEnabled(1) = "False"
            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = "False"
            ' For 300#, the third button and its status label are hidden, and SubTab drops its
            ' trailing "a" and becomes "Orif1".
            If ASMEClass = "300#" Then
                frmCyvibex.Btn3.Visible = False
                frmCyvibex.StatusStrip_Btn3_Label.Visible = False
                SubTab = "Orif1"
            End If

            ' Because the column is fixed, the failure message here does not mention face type.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
                Exit Sub
            End If
            Orif1_Headers()


            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Tab 2 of 3 closes classes 1 and 3 to 7, so among Btn2_1 to Btn2_7 only Btn2_2 is left as
    ''' DesigBtns set it.
    ''' </summary>
    Sub Orif2()
        Try
            SubTab = "Orif2a"
            TabbCount = 2
            TabbQty = 3
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Orif_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Orif" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            Sensor1 = 3
            DataFolder1 = "Orif"
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()
            ChkType = "U_C_Z"

            frmCyvibex.Btn2_1.Enabled = False
            ASMEClassEnabled(1) = "False"
            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = "False"
            frmCyvibex.Btn2_4.Enabled = False
            ASMEClassEnabled(4) = "False"
            frmCyvibex.Btn2_5.Enabled = False
            ASMEClassEnabled(5) = "False"
            frmCyvibex.Btn2_6.Enabled = False
            ASMEClassEnabled(6) = "False"
            frmCyvibex.Btn2_7.Enabled = False
            ASMEClassEnabled(7) = "False"

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
                Exit Sub
            End If
            Orif2_Headers()

            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Tab 3 of 3 uses the same setup as Orif2, with the same closed classes, and ends in
    ''' Orif3_Headers.
    ''' </summary>
    Sub Orif3()
        Try
            SubTab = "Orif3a"
            TabbCount = 3
            TabbQty = 3
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Orif_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Orif" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            Sensor1 = 3
            DataFolder1 = "Orif"
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            DesigBtns()
            ChkType = "U_C_Z"
            ' Each closed class is flagged in ASMEClassEnabled as well as on its button.
            frmCyvibex.Btn2_1.Enabled = False
            ASMEClassEnabled(1) = "False"
            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = "False"
            frmCyvibex.Btn2_4.Enabled = False
            ASMEClassEnabled(4) = "False"
            frmCyvibex.Btn2_5.Enabled = False
            ASMEClassEnabled(5) = "False"
            frmCyvibex.Btn2_6.Enabled = False
            ASMEClassEnabled(6) = "False"
            frmCyvibex.Btn2_7.Enabled = False
            ASMEClassEnabled(7) = "False"

            ' The check runs at the capped MainSize, so a size that was too large is tested
            ' against the last row instead.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeClass()
                Exit Sub
            End If
            Orif3_Headers()


            GotoForm()
        Catch
            ' As in every routine here, ActiveSub is set from ActiveTab before ErrorCatch runs.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
