' Prepares the fourth toolbar drop-down, Btn4, before it is shown. It resizes the status-strip
' labels to match their buttons and reveals each Btn4_n item that has text. It then ticks the item
' that matches a module-level setting. Which setting is used depends on Btn4's current
' ToolTipText, which other code must set to one of the six captions tested here before this runs.
' The setting values are read from shared module state: ASMEClass2, FullorEmpty, Face,
' InsThk2Index, Sch, SmallSize and LowerLimit.
Partial Module Module1



    ''' <summary>
    ''' Reads the form and module state and changes only item Visible and Checked flags and label
    ''' widths. It never hides an item or clears a check. So if an item has to be hidden or
    ''' unchecked, such as when the menu is reused for a different setting, that must happen before
    ''' this call.
    ''' </summary>
    Public Sub PaintBtn4()
        ' Any exception stops the rest of the update. The Catch block records ActiveTab as
        ' ActiveSub and hands off to ErrorCatch, so a failure partway through leaves the earlier
        ' steps applied.
        Try
            ' Each of the six StatusStrip_BtnN_Label widths is copied from its matching toolbar
            ' button, so the labels stay aligned with their buttons whatever the buttons' current
            ' widths are.
            frmCyvibex.StatusStrip_Btn1_Label.Width = frmCyvibex.Btn1.Width
            frmCyvibex.StatusStrip_Btn2_Label.Width = frmCyvibex.Btn2.Width
            frmCyvibex.StatusStrip_Btn3_Label.Width = frmCyvibex.Btn3.Width
            frmCyvibex.StatusStrip_Btn4_Label.Width = frmCyvibex.Btn4.Width
            frmCyvibex.StatusStrip_Btn5_Label.Width = frmCyvibex.Btn5.Width
            frmCyvibex.StatusStrip_Btn6_Label.Width = frmCyvibex.Btn6.Width

            ' An item is shown only when its Text is non-empty, so the number of captions filled
            ' in elsewhere decides how many entries appear. An item with empty text keeps whatever
            ' Visible state it already had, because this check never sets it to False.
            If frmCyvibex.Btn4_1.Text <> "" Then frmCyvibex.Btn4_1.Visible = True
            If frmCyvibex.Btn4_2.Text <> "" Then frmCyvibex.Btn4_2.Visible = True
            If frmCyvibex.Btn4_3.Text <> "" Then frmCyvibex.Btn4_3.Visible = True
            If frmCyvibex.Btn4_4.Text <> "" Then frmCyvibex.Btn4_4.Visible = True
            If frmCyvibex.Btn4_5.Text <> "" Then frmCyvibex.Btn4_5.Visible = True
            If frmCyvibex.Btn4_6.Text <> "" Then frmCyvibex.Btn4_6.Visible = True
            If frmCyvibex.Btn4_7.Text <> "" Then frmCyvibex.Btn4_7.Visible = True
            If frmCyvibex.Btn4_8.Text <> "" Then frmCyvibex.Btn4_8.Visible = True
            If frmCyvibex.Btn4_9.Text <> "" Then frmCyvibex.Btn4_9.Visible = True
            If frmCyvibex.Btn4_10.Text <> "" Then frmCyvibex.Btn4_10.Visible = True
            If frmCyvibex.Btn4_11.Text <> "" Then frmCyvibex.Btn4_11.Visible = True
            If frmCyvibex.Btn4_12.Text <> "" Then frmCyvibex.Btn4_12.Visible = True
            If frmCyvibex.Btn4_13.Text <> "" Then frmCyvibex.Btn4_13.Visible = True
            If frmCyvibex.Btn4_14.Text <> "" Then frmCyvibex.Btn4_14.Visible = True
            If frmCyvibex.Btn4_15.Text <> "" Then frmCyvibex.Btn4_15.Visible = True
            If frmCyvibex.Btn4_16.Text <> "" Then frmCyvibex.Btn4_16.Visible = True
            If frmCyvibex.Btn4_17.Text <> "" Then frmCyvibex.Btn4_17.Visible = True
            If frmCyvibex.Btn4_18.Text <> "" Then frmCyvibex.Btn4_18.Visible = True
            If frmCyvibex.Btn4_19.Text <> "" Then frmCyvibex.Btn4_19.Visible = True
            If frmCyvibex.Btn4_20.Text <> "" Then frmCyvibex.Btn4_20.Visible = True
            If frmCyvibex.Btn4_21.Text <> "" Then frmCyvibex.Btn4_21.Visible = True
            If frmCyvibex.Btn4_22.Text <> "" Then frmCyvibex.Btn4_22.Visible = True
            If frmCyvibex.Btn4_23.Text <> "" Then frmCyvibex.Btn4_23.Visible = True
            If frmCyvibex.Btn4_24.Text <> "" Then frmCyvibex.Btn4_24.Visible = True
            If frmCyvibex.Btn4_25.Text <> "" Then frmCyvibex.Btn4_25.Visible = True
            If frmCyvibex.Btn4_26.Text <> "" Then frmCyvibex.Btn4_26.Visible = True
            If frmCyvibex.Btn4_27.Text <> "" Then frmCyvibex.Btn4_27.Visible = True
            If frmCyvibex.Btn4_28.Text <> "" Then frmCyvibex.Btn4_28.Visible = True
            If frmCyvibex.Btn4_29.Text <> "" Then frmCyvibex.Btn4_29.Visible = True
            If frmCyvibex.Btn4_30.Text <> "" Then frmCyvibex.Btn4_30.Visible = True

            ' Items 31 to 44 get the same rule. Only the "Pipe 2 Size" list below can check this
            ' far, so they matter when a size range fills more than 30 captions.
            If frmCyvibex.Btn4_31.Text <> "" Then frmCyvibex.Btn4_31.Visible = True
            If frmCyvibex.Btn4_32.Text <> "" Then frmCyvibex.Btn4_32.Visible = True
            If frmCyvibex.Btn4_33.Text <> "" Then frmCyvibex.Btn4_33.Visible = True
            If frmCyvibex.Btn4_34.Text <> "" Then frmCyvibex.Btn4_34.Visible = True
            If frmCyvibex.Btn4_35.Text <> "" Then frmCyvibex.Btn4_35.Visible = True
            If frmCyvibex.Btn4_36.Text <> "" Then frmCyvibex.Btn4_36.Visible = True
            If frmCyvibex.Btn4_37.Text <> "" Then frmCyvibex.Btn4_37.Visible = True
            If frmCyvibex.Btn4_38.Text <> "" Then frmCyvibex.Btn4_38.Visible = True
            If frmCyvibex.Btn4_39.Text <> "" Then frmCyvibex.Btn4_39.Visible = True
            If frmCyvibex.Btn4_40.Text <> "" Then frmCyvibex.Btn4_40.Visible = True
            If frmCyvibex.Btn4_41.Text <> "" Then frmCyvibex.Btn4_41.Visible = True
            If frmCyvibex.Btn4_42.Text <> "" Then frmCyvibex.Btn4_42.Visible = True
            If frmCyvibex.Btn4_43.Text <> "" Then frmCyvibex.Btn4_43.Visible = True
            If frmCyvibex.Btn4_44.Text <> "" Then frmCyvibex.Btn4_44.Visible = True

            '----------------------------------------------------------------------------------------------

            If frmCyvibex.Btn4.ToolTipText = "Pipe 2 ASME Class" Then
                ' Each block compares the same ToolTipText against a different caption, so at most
                ' one block runs per call. Here the seven class strings map in order to items 1 to
                ' 7; for example, ASMEClass2 = "600#" checks Btn4_4. A value not in the list
                ' checks nothing.
                If ASMEClass2 = "150#" Then frmCyvibex.Btn4_1.Checked = True
                If ASMEClass2 = "300#" Then frmCyvibex.Btn4_2.Checked = True
                If ASMEClass2 = "400#" Then frmCyvibex.Btn4_3.Checked = True
                If ASMEClass2 = "600#" Then frmCyvibex.Btn4_4.Checked = True
                If ASMEClass2 = "900#" Then frmCyvibex.Btn4_5.Checked = True
                If ASMEClass2 = "1500#" Then frmCyvibex.Btn4_6.Checked = True
                If ASMEClass2 = "2500#" Then frmCyvibex.Btn4_7.Checked = True
            End If

            If frmCyvibex.Btn4.ToolTipText = "Full or Empty" Then
                ' Only two outcomes exist: "Full" checks item 1 and "Empty" checks item 2. Any
                ' other FullorEmpty value leaves every item unchecked by this block.
                If FullorEmpty = "Full" Then frmCyvibex.Btn4_1.Checked = True
                If FullorEmpty = "Empty" Then frmCyvibex.Btn4_2.Checked = True
            End If

            If frmCyvibex.Btn4.ToolTipText = "Face Type" Then
                ' "RF" maps to item 1 and "RTJ" to item 2. No other Face value checks anything.
                If Face = "RF" Then frmCyvibex.Btn4_1.Checked = True
                If Face = "RTJ" Then frmCyvibex.Btn4_2.Checked = True
            End If

            If frmCyvibex.Btn4.ToolTipText = "Pipe 2 Insulation Thickness" Then
                ' InsThk2Index is used directly as the item number, so valid values run from 1 to
                ' 9. For example, index 4 checks Btn4_4, while 0 or anything above 9 checks
                ' nothing.
                If InsThk2Index = 1 Then frmCyvibex.Btn4_1.Checked = True
                If InsThk2Index = 2 Then frmCyvibex.Btn4_2.Checked = True
                If InsThk2Index = 3 Then frmCyvibex.Btn4_3.Checked = True
                If InsThk2Index = 4 Then frmCyvibex.Btn4_4.Checked = True
                If InsThk2Index = 5 Then frmCyvibex.Btn4_5.Checked = True
                If InsThk2Index = 6 Then frmCyvibex.Btn4_6.Checked = True
                If InsThk2Index = 7 Then frmCyvibex.Btn4_7.Checked = True
                If InsThk2Index = 8 Then frmCyvibex.Btn4_8.Checked = True
                If InsThk2Index = 9 Then frmCyvibex.Btn4_9.Checked = True
            End If

            If frmCyvibex.Btn4.ToolTipText = "Schedule" Then
                ' The item order is fixed by this table and must match the order of the captions
                ' placed on Btn4_1 to Btn4_18. For example, Sch = "STD" checks Btn4_8 and "XXS"
                ' checks Btn4_18. The "s" and plain forms, such as "40s" and "40", are separate
                ' entries.
                If Sch = "5s" Then frmCyvibex.Btn4_1.Checked = True
                If Sch = "5" Then frmCyvibex.Btn4_2.Checked = True
                If Sch = "10s" Then frmCyvibex.Btn4_3.Checked = True
                If Sch = "10" Then frmCyvibex.Btn4_4.Checked = True
                If Sch = "20" Then frmCyvibex.Btn4_5.Checked = True
                If Sch = "30" Then frmCyvibex.Btn4_6.Checked = True
                If Sch = "40s" Then frmCyvibex.Btn4_7.Checked = True
                If Sch = "STD" Then frmCyvibex.Btn4_8.Checked = True
                If Sch = "40" Then frmCyvibex.Btn4_9.Checked = True
                If Sch = "60" Then frmCyvibex.Btn4_10.Checked = True
                If Sch = "80s" Then frmCyvibex.Btn4_11.Checked = True
                If Sch = "XS" Then frmCyvibex.Btn4_12.Checked = True
                If Sch = "80" Then frmCyvibex.Btn4_13.Checked = True
                If Sch = "100" Then frmCyvibex.Btn4_14.Checked = True
                If Sch = "120" Then frmCyvibex.Btn4_15.Checked = True
                If Sch = "140" Then frmCyvibex.Btn4_16.Checked = True
                If Sch = "160" Then frmCyvibex.Btn4_17.Checked = True
                If Sch = "XXS" Then frmCyvibex.Btn4_18.Checked = True
            End If

            If frmCyvibex.Btn4.ToolTipText = "Pipe 2 Size" Then
                ' The item number is the size's position counted from LowerLimit, which is
                ' SmallSize - LowerLimit + 1. For example, SmallSize = 7 with LowerLimit = 3 gives
                ' 7 - 3 + 1 = 5, which checks Btn4_5. A result below 1, above 44, or not a whole
                ' number matches no line, so nothing is checked.
                If SmallSize - LowerLimit + 1 = 1 Then frmCyvibex.Btn4_1.Checked = True
                If SmallSize - LowerLimit + 1 = 2 Then frmCyvibex.Btn4_2.Checked = True
                If SmallSize - LowerLimit + 1 = 3 Then frmCyvibex.Btn4_3.Checked = True
                If SmallSize - LowerLimit + 1 = 4 Then frmCyvibex.Btn4_4.Checked = True
                If SmallSize - LowerLimit + 1 = 5 Then frmCyvibex.Btn4_5.Checked = True
                If SmallSize - LowerLimit + 1 = 6 Then frmCyvibex.Btn4_6.Checked = True
                If SmallSize - LowerLimit + 1 = 7 Then frmCyvibex.Btn4_7.Checked = True
                If SmallSize - LowerLimit + 1 = 8 Then frmCyvibex.Btn4_8.Checked = True
                If SmallSize - LowerLimit + 1 = 9 Then frmCyvibex.Btn4_9.Checked = True
                If SmallSize - LowerLimit + 1 = 10 Then frmCyvibex.Btn4_10.Checked = True
                If SmallSize - LowerLimit + 1 = 11 Then frmCyvibex.Btn4_11.Checked = True
                If SmallSize - LowerLimit + 1 = 12 Then frmCyvibex.Btn4_12.Checked = True
                If SmallSize - LowerLimit + 1 = 13 Then frmCyvibex.Btn4_13.Checked = True
                If SmallSize - LowerLimit + 1 = 14 Then frmCyvibex.Btn4_14.Checked = True
                If SmallSize - LowerLimit + 1 = 15 Then frmCyvibex.Btn4_15.Checked = True
                If SmallSize - LowerLimit + 1 = 16 Then frmCyvibex.Btn4_16.Checked = True
                If SmallSize - LowerLimit + 1 = 17 Then frmCyvibex.Btn4_17.Checked = True
                If SmallSize - LowerLimit + 1 = 18 Then frmCyvibex.Btn4_18.Checked = True
                If SmallSize - LowerLimit + 1 = 19 Then frmCyvibex.Btn4_19.Checked = True
                If SmallSize - LowerLimit + 1 = 20 Then frmCyvibex.Btn4_20.Checked = True
                If SmallSize - LowerLimit + 1 = 21 Then frmCyvibex.Btn4_21.Checked = True
                If SmallSize - LowerLimit + 1 = 22 Then frmCyvibex.Btn4_22.Checked = True
                If SmallSize - LowerLimit + 1 = 23 Then frmCyvibex.Btn4_23.Checked = True
                If SmallSize - LowerLimit + 1 = 24 Then frmCyvibex.Btn4_24.Checked = True
                If SmallSize - LowerLimit + 1 = 25 Then frmCyvibex.Btn4_25.Checked = True
                If SmallSize - LowerLimit + 1 = 26 Then frmCyvibex.Btn4_26.Checked = True
                If SmallSize - LowerLimit + 1 = 27 Then frmCyvibex.Btn4_27.Checked = True
                If SmallSize - LowerLimit + 1 = 28 Then frmCyvibex.Btn4_28.Checked = True
                If SmallSize - LowerLimit + 1 = 29 Then frmCyvibex.Btn4_29.Checked = True
                If SmallSize - LowerLimit + 1 = 30 Then frmCyvibex.Btn4_30.Checked = True
                If SmallSize - LowerLimit + 1 = 31 Then frmCyvibex.Btn4_31.Checked = True
                If SmallSize - LowerLimit + 1 = 32 Then frmCyvibex.Btn4_32.Checked = True
                If SmallSize - LowerLimit + 1 = 33 Then frmCyvibex.Btn4_33.Checked = True
                If SmallSize - LowerLimit + 1 = 34 Then frmCyvibex.Btn4_34.Checked = True
                If SmallSize - LowerLimit + 1 = 35 Then frmCyvibex.Btn4_35.Checked = True
                If SmallSize - LowerLimit + 1 = 36 Then frmCyvibex.Btn4_36.Checked = True
                If SmallSize - LowerLimit + 1 = 37 Then frmCyvibex.Btn4_37.Checked = True
                If SmallSize - LowerLimit + 1 = 38 Then frmCyvibex.Btn4_38.Checked = True
                If SmallSize - LowerLimit + 1 = 39 Then frmCyvibex.Btn4_39.Checked = True
                If SmallSize - LowerLimit + 1 = 40 Then frmCyvibex.Btn4_40.Checked = True
                If SmallSize - LowerLimit + 1 = 41 Then frmCyvibex.Btn4_41.Checked = True
                If SmallSize - LowerLimit + 1 = 42 Then frmCyvibex.Btn4_42.Checked = True
                If SmallSize - LowerLimit + 1 = 43 Then frmCyvibex.Btn4_43.Checked = True
                ' Item 44 is the last one this method can check. If a size range reaches a 45th
                ' position, it would be left unchecked.
                If SmallSize - LowerLimit + 1 = 44 Then frmCyvibex.Btn4_44.Checked = True
            End If

''-------------------------------------------------------------------------------------------------

        Catch ex As Exception : ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

End Module
