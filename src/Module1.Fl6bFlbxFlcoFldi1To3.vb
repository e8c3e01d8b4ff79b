' Each sub here prepares one tab. It writes shared module state for the tab (SubTab, TabbCount,
' TabbQty, MinMainSize), takes unit signs and factors from Units, and names DataBaseName1 and
' DataFolder1 for LoadDataBase1. After the load it caps MainSize at LineQtyDbase1 and calls
' SaveSettings and Clicker when it does. It then sets the frmCyvibex tooltips, calls DesigBtns,
' and disables some rating, class or size buttons along with their matching enabled flags. The
' cell ActiveDba(1, MainSize, Sensor1) is checked last: an empty or "N/A" value shows an error and
' stops, otherwise the matching _Headers sub runs and GotoForm follows. Any exception goes to
' ErrorCatch with ActiveSub set to ActiveTab.
Partial Module Module1


    Sub Fl6b1()
        Try

            ' SubTab, TabbCount and TabbQty are module-wide and are overwritten on every call;
            ' both Fl6b tabs use TabbQty 2, with TabbCount 1 here and 2 in Fl6b2.
            SubTab = "Fl6b1a"
            TabbCount = 1
            TabbQty = 2
            MinMainSize = 3
            ' Only the exact string "Imperial" selects this branch; any other Units value falls to
            ' the metric settings. Imperial uses 2.20462, pounds per kilogram, and appends
            ' "_Imperial" to name a separate database, so APIRatingIndex 3 gives Fl6b3_Imperial
            ' instead of Fl6b3.
            If Units = "Imperial" Then
                ' Chr(34) is the double-quote character, used as the inch mark; the metric branch
                ' leaves the sign empty.
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Fl6b" & APIRatingIndex & "_Imperial"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Fl6b" & APIRatingIndex
            End If
            DataFolder1 = "Fl6b"
            ' Sensor1 is the third index into ActiveDba in the check below. The two Fl6b tabs
            ' differ only in this value (21 here, 3 in Fl6b2), TabbCount, SubTab and the headers
            ' sub.
            Sensor1 = 21

            ' LoadDataBase1 runs only after DataBaseName1 and DataFolder1 are set, and the cap
            ' below reads LineQtyDbase1 only after this load.
            Call LoadDataBase1()

            ' Caps the selected size at the line count: with MainSize 30 and LineQtyDbase1 24,
            ' MainSize becomes 24, and then SaveSettings and Clicker run. A MainSize at or below
            ' the count is left as is; nothing in this sub raises it toward MinMainSize.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "API Size"
            frmCyvibex.Btn2.ToolTipText = "API Rating"
            ' The rating buttons are disabled after DesigBtns, so these settings are the last ones
            ' applied in this sub.
            Call DesigBtns()

            ChkType = "U_A_Z"
            ' Each disabled button has its APIRatingEnabled entry cleared in the same step, which
            ' keeps the flag array in step with the buttons. The Fl6b tabs disable ratings 4 to 6.
            frmCyvibex.Btn2_4.Enabled = False
            APIRatingEnabled(4) = False

            frmCyvibex.Btn2_5.Enabled = False
            APIRatingEnabled(5) = False

            frmCyvibex.Btn2_6.Enabled = False
            APIRatingEnabled(6) = False

            ' VB's Or evaluates both sides, so the cell is read twice. An empty or "N/A" cell
            ' shows the size/rating error and leaves before the headers or GotoForm, after the
            ' buttons have already been set.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then Call ErrorMessageSizeRating() : Exit Sub

            Call Fl6b1_Headers()

            Call GotoForm()

        Catch
            ' Any exception from the load, the headers or the navigation lands here. ActiveSub is
            ' set to ActiveTab before ErrorCatch runs, and GotoForm is not reached.
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    Sub Fl6b2()
        Try

            SubTab = "Fl6b2a"
            TabbCount = 2
            TabbQty = 2
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "Fl6b" & APIRatingIndex & "_Imperial"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Fl6b" & APIRatingIndex
            End If
            DataFolder1 = "Fl6b"
            ' This tab uses the same database and rating lock as Fl6b1; only index 3 is checked
            ' here.
            Sensor1 = 3

            Call LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "API Size"
            frmCyvibex.Btn2.ToolTipText = "API Rating"
            Call DesigBtns()

            ChkType = "U_A_Z"
            frmCyvibex.Btn2_4.Enabled = False
            APIRatingEnabled(4) = False

            frmCyvibex.Btn2_5.Enabled = False
            APIRatingEnabled(5) = False

            frmCyvibex.Btn2_6.Enabled = False
            APIRatingEnabled(6) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then Call ErrorMessageSizeRating() : Exit Sub

            Call Fl6b2_Headers()

            Call GotoForm()

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    Sub Flbx1()
        Try

            SubTab = "Flbx1a"
            TabbCount = 1
            TabbQty = 2
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                ' The two Flbx tabs pick different databases in the same folder: FlbxWN here and
                ' FlbxBT in Flbx2, each with the rating index and the optional _Imperial suffix.
                DataBaseName1 = "FlbxWN" & APIRatingIndex & "_Imperial"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "FlbxWN" & APIRatingIndex
            End If
            DataFolder1 = "Flbx"
            Sensor1 = 2

            Call LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "API Size"
            frmCyvibex.Btn2.ToolTipText = "API Rating"
            Call DesigBtns()

            ChkType = "U_A_Z"
            ' Flbx disables ratings 1 to 3, the opposite set from the Fl6b tabs, and clears the
            ' matching APIRatingEnabled entries.
            frmCyvibex.Btn2_1.Enabled = False
            APIRatingEnabled(1) = False

            frmCyvibex.Btn2_2.Enabled = False
            APIRatingEnabled(2) = False

            frmCyvibex.Btn2_3.Enabled = False
            APIRatingEnabled(3) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then Call ErrorMessageSizeRating() : Exit Sub

            Call Flbx1_Headers()

            Call GotoForm()

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    Sub Flbx2()
        Try

            SubTab = "Flbx2a"
            TabbCount = 2
            TabbQty = 2
            MinMainSize = 3
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                WeightSign = "lb"
                DataBaseName1 = "FlbxBT" & APIRatingIndex & "_Imperial"
            Else
                Inchsign = ""
                WeightFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "FlbxBT" & APIRatingIndex
            End If
            DataFolder1 = "Flbx"
            ' This tab uses the same index 2 as Flbx1; the two tabs differ by database rather than
            ' by column.
            Sensor1 = 2

            Call LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "API Size"
            frmCyvibex.Btn2.ToolTipText = "API Rating"
            Call DesigBtns()

            ChkType = "U_A_Z"
            frmCyvibex.Btn2_1.Enabled = False
            APIRatingEnabled(1) = False

            frmCyvibex.Btn2_2.Enabled = False
            APIRatingEnabled(2) = False

            frmCyvibex.Btn2_3.Enabled = False
            APIRatingEnabled(3) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then Call ErrorMessageSizeRating() : Exit Sub

            Call Flbx2_Headers()

            Call GotoForm()

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    Sub Flco1()
        Try

            SubTab = "Flco1a"
            TabbCount = 1
            TabbQty = 3
            ' Flco tabs use TabbQty 3. Unlike the Fl6b and Flbx tabs they also set DimFactor:
            ' 25.4, millimetres per inch, for imperial and 1 for metric.
            MinMainSize = 4
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                DimFactor = 25.4
                WeightSign = "lb"
                ' Drops the last character of ASMEClass, so "1500#" gives FlcFlg1500. Both unit
                ' branches build the same name; units change only the factors and signs, not the
                ' database.
                DataBaseName1 = "FlcFlg" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                DimFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "FlcFlg" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            DataFolder1 = "Flco"
            Sensor1 = 2

            Call LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            Call DesigBtns()

            ' The class buttons are tracked in ASMEClassEnabled. Classes 1 and 3 are disabled, and
            ' class 2 is left alone.
            ChkType = "U_C_Z"
            frmCyvibex.Btn2_1.Enabled = False
            ASMEClassEnabled(1) = False

            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then Call ErrorMessageSizeRating() : Exit Sub

            Call Flco1_Headers()

            Call GotoForm()

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    Sub Flco2()
        Try

            SubTab = "Flco2a"
            TabbCount = 2
            TabbQty = 3
            ' Only the exact strings "1500#" and "2500#" give the lower minimum of 4; every other
            ' class, such as "300#", gets 5.
            If ASMEClass = "1500#" Or ASMEClass = "2500#" Then
                MinMainSize = 4
            Else
                MinMainSize = 5
            End If
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                DimFactor = 25.4
                WeightSign = "lb"
                DataBaseName1 = "FlcFlg" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                DimFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "FlcFlg" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            DataFolder1 = "Flco"
            Sensor1 = 11

            Call LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            ' Unlike the other subs, this tab also raises MainSize to MinMainSize: with ASMEClass
            ' "300#" and MainSize 3, MainSize becomes 5. If both caps apply, SaveSettings and
            ' Clicker run twice, and the lower bound, checked last, decides the final value.
            If MainSize < MinMainSize Then
                MainSize = MinMainSize
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            Call DesigBtns()

            ChkType = "U_C_Z"
            frmCyvibex.Btn2_1.Enabled = False
            ASMEClassEnabled(1) = False

            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then Call ErrorMessageSizeRating() : Exit Sub

            Call Flco2_Headers()

            Call GotoForm()

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    Sub Flco3()
        Try

            SubTab = "Flco3a"
            TabbCount = 3
            TabbQty = 3
            MinMainSize = 4
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                DimFactor = 25.4
                WeightSign = "lb"
                DataBaseName1 = "FlcFlg" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            Else
                Inchsign = ""
                WeightFactor = 1
                DimFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "FlcFlg" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
            End If
            DataFolder1 = "Flco"
            ' This tab reads the same index 2 as Flco1; the two differ only in TabbCount, SubTab
            ' and the headers sub.
            Sensor1 = 2

            Call LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "ASME Class"
            Call DesigBtns()

            ChkType = "U_C_Z"
            frmCyvibex.Btn2_1.Enabled = False
            ASMEClassEnabled(1) = False

            frmCyvibex.Btn2_3.Enabled = False
            ASMEClassEnabled(3) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then Call ErrorMessageSizeRating() : Exit Sub

            Call Flco3_Headers()

            Call GotoForm()

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    Sub Fldi1()
        Try

            SubTab = "Fldi1a"
            TabbCount = 1
            TabbQty = 5
            MinMainSize = 4
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                DimFactor = 25.4
                WeightSign = "lb"
                ' DinClass is appended as it stands, so "16" gives Fldi_16. As with Flco, units do
                ' not change the database name.
                DataBaseName1 = "Fldi_" & DinClass
            Else
                Inchsign = ""
                WeightFactor = 1
                DimFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Fldi_" & DinClass
            End If
            DataFolder1 = "Fldi"
            Sensor1 = 9

            Call LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "PN"
            Call DesigBtns()

            ' For this tab and Fldi2, DIN classes 9 to 12 are disabled on both the button and the
            ' DINClassEnabled flag.
            ChkType = "U_D_Z"
            frmCyvibex.Btn2_9.Enabled = False
            DINClassEnabled(9) = False
            frmCyvibex.Btn2_10.Enabled = False
            DINClassEnabled(10) = False
            frmCyvibex.Btn2_11.Enabled = False
            DINClassEnabled(11) = False
            frmCyvibex.Btn2_12.Enabled = False
            DINClassEnabled(12) = False

            ' A failed check here shows the size/class/face-type message, not the size/rating one
            ' used by the API and ASME tabs.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then Call ErrorMessageSizeClassFaceType() : Exit Sub

            Call Fldi1_Headers()

            Call GotoForm()

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    Sub Fldi2()
        Try

            SubTab = "Fldi2a"
            TabbCount = 2
            TabbQty = 5
            MinMainSize = 4
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                DimFactor = 25.4
                WeightSign = "lb"
                DataBaseName1 = "Fldi_" & DinClass
            Else
                Inchsign = ""
                WeightFactor = 1
                DimFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Fldi_" & DinClass
            End If
            DataFolder1 = "Fldi"
            ' Only the index (15), TabbCount, SubTab and the headers sub differ from Fldi1.
            Sensor1 = 15

            Call LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "PN"
            Call DesigBtns()

            ChkType = "U_D_Z"
            frmCyvibex.Btn2_9.Enabled = False
            DINClassEnabled(9) = False
            frmCyvibex.Btn2_10.Enabled = False
            DINClassEnabled(10) = False
            frmCyvibex.Btn2_11.Enabled = False
            DINClassEnabled(11) = False
            frmCyvibex.Btn2_12.Enabled = False
            DINClassEnabled(12) = False

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then Call ErrorMessageSizeClassFaceType() : Exit Sub

            Call Fldi2_Headers()

            Call GotoForm()

        Catch
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub

    Sub Fldi3()
        Try

            SubTab = "Fldi3a"
            TabbCount = 3
            TabbQty = 5
            MinMainSize = 4
            If Units = "Imperial" Then
                Inchsign = Chr(34)
                WeightFactor = 2.20462
                DimFactor = 25.4
                WeightSign = "lb"
                DataBaseName1 = "Fldi_" & DinClass
            Else
                Inchsign = ""
                WeightFactor = 1
                DimFactor = 1
                WeightSign = "kg"
                DataBaseName1 = "Fldi_" & DinClass
            End If
            DataFolder1 = "Fldi"
            ' Index 23 is the value checked for this tab.
            Sensor1 = 23

            Call LoadDataBase1()

            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "PN"
            Call DesigBtns()

            ChkType = "U_D_Z"
            ' Fldi3 leaves the DIN class buttons alone. It disables size buttons Btn1_3 and Btn1_5
            ' instead, and only when DinClass is exactly "160", "250", "320" or "400".
            ' DINClassEnabled is not changed for them.
            If DinClass = "160" Or DinClass = "250" Or DinClass = "320" Or DinClass = "400" Then
                frmCyvibex.Btn1_3.Enabled = False
                frmCyvibex.Btn1_5.Enabled = False
            End If

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then Call ErrorMessageSizeClassFaceType() : Exit Sub

            Call Fldi3_Headers()

            Call GotoForm()

        Catch
            ' As in every sub here, a failure is reported through ErrorCatch with ActiveSub set to
            ' ActiveTab.
            ActiveSub = ActiveTab
            Call ErrorCatch()
        End Try
    End Sub


End Module
