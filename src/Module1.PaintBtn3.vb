' Gets the third button's list of items ready for display. First it matches the widths of six
' status-strip labels to the widths of buttons Btn1 to Btn6. Then it shows every Btn3 sub-item
' that has text. Last, it ticks the sub-item that matches the current value of whichever setting
' Btn3's tooltip names. Any exception stops the work at the failing step and goes to the shared
' ErrorCatch routine, with ActiveSub first set from ActiveTab.
Partial Module Module1

  ''' <summary>
  ''' Depends on module-level values (Material, Actuator, ASMEClass, Face, InsThkIndex, Sch, Rating,
  ''' SmallSize, LowerLimit) being set before the call. It only ever sets Visible and Checked to
  ''' True and never to False. An item hidden, shown or ticked earlier stays that way here, so any
  ''' reset must happen before the call.
  ''' </summary>
  Public Sub PaintBtn3()
    ' All steps share one handler, so a failure in the width copies skips both the visibility pass
    ' and the ticking pass.
    Try
      ' Each status label takes the width of the button with the same number, so labels 1 to 6
      ' line up under buttons 1 to 6. All six run first and do not depend on the tooltip.
      frmCyvibex.StatusStrip_Btn1_Label.Width = frmCyvibex.Btn1.Width
      frmCyvibex.StatusStrip_Btn2_Label.Width = frmCyvibex.Btn2.Width
      frmCyvibex.StatusStrip_Btn3_Label.Width = frmCyvibex.Btn3.Width
      frmCyvibex.StatusStrip_Btn4_Label.Width = frmCyvibex.Btn4.Width
      frmCyvibex.StatusStrip_Btn5_Label.Width = frmCyvibex.Btn5.Width
      frmCyvibex.StatusStrip_Btn6_Label.Width = frmCyvibex.Btn6.Width
      ' An item is shown only when its Text is non-empty. For example, if Btn3_20 has the text ""
      ' it keeps its current visibility. Whatever filled these texts decides how many of the 44
      ' items appear.
      If frmCyvibex.Btn3_1.Text <> "" Then frmCyvibex.Btn3_1.Visible = True
      If frmCyvibex.Btn3_2.Text <> "" Then frmCyvibex.Btn3_2.Visible = True
      If frmCyvibex.Btn3_3.Text <> "" Then frmCyvibex.Btn3_3.Visible = True
      If frmCyvibex.Btn3_4.Text <> "" Then frmCyvibex.Btn3_4.Visible = True
      If frmCyvibex.Btn3_5.Text <> "" Then frmCyvibex.Btn3_5.Visible = True
      If frmCyvibex.Btn3_6.Text <> "" Then frmCyvibex.Btn3_6.Visible = True
      If frmCyvibex.Btn3_7.Text <> "" Then frmCyvibex.Btn3_7.Visible = True
      If frmCyvibex.Btn3_8.Text <> "" Then frmCyvibex.Btn3_8.Visible = True
      If frmCyvibex.Btn3_9.Text <> "" Then frmCyvibex.Btn3_9.Visible = True
      If frmCyvibex.Btn3_10.Text <> "" Then frmCyvibex.Btn3_10.Visible = True
      If frmCyvibex.Btn3_11.Text <> "" Then frmCyvibex.Btn3_11.Visible = True
      If frmCyvibex.Btn3_12.Text <> "" Then frmCyvibex.Btn3_12.Visible = True
      If frmCyvibex.Btn3_13.Text <> "" Then frmCyvibex.Btn3_13.Visible = True
      If frmCyvibex.Btn3_14.Text <> "" Then frmCyvibex.Btn3_14.Visible = True
      If frmCyvibex.Btn3_15.Text <> "" Then frmCyvibex.Btn3_15.Visible = True
      If frmCyvibex.Btn3_16.Text <> "" Then frmCyvibex.Btn3_16.Visible = True
      If frmCyvibex.Btn3_17.Text <> "" Then frmCyvibex.Btn3_17.Visible = True
      If frmCyvibex.Btn3_18.Text <> "" Then frmCyvibex.Btn3_18.Visible = True
      If frmCyvibex.Btn3_19.Text <> "" Then frmCyvibex.Btn3_19.Visible = True
      If frmCyvibex.Btn3_20.Text <> "" Then frmCyvibex.Btn3_20.Visible = True
      If frmCyvibex.Btn3_21.Text <> "" Then frmCyvibex.Btn3_21.Visible = True
      If frmCyvibex.Btn3_22.Text <> "" Then frmCyvibex.Btn3_22.Visible = True
      If frmCyvibex.Btn3_23.Text <> "" Then frmCyvibex.Btn3_23.Visible = True
      If frmCyvibex.Btn3_24.Text <> "" Then frmCyvibex.Btn3_24.Visible = True
      If frmCyvibex.Btn3_25.Text <> "" Then frmCyvibex.Btn3_25.Visible = True
      If frmCyvibex.Btn3_26.Text <> "" Then frmCyvibex.Btn3_26.Visible = True
      If frmCyvibex.Btn3_27.Text <> "" Then frmCyvibex.Btn3_27.Visible = True
      If frmCyvibex.Btn3_28.Text <> "" Then frmCyvibex.Btn3_28.Visible = True
      If frmCyvibex.Btn3_29.Text <> "" Then frmCyvibex.Btn3_29.Visible = True
      If frmCyvibex.Btn3_30.Text <> "" Then frmCyvibex.Btn3_30.Visible = True
      If frmCyvibex.Btn3_31.Text <> "" Then frmCyvibex.Btn3_31.Visible = True
      If frmCyvibex.Btn3_32.Text <> "" Then frmCyvibex.Btn3_32.Visible = True
      If frmCyvibex.Btn3_33.Text <> "" Then frmCyvibex.Btn3_33.Visible = True
      If frmCyvibex.Btn3_34.Text <> "" Then frmCyvibex.Btn3_34.Visible = True
      If frmCyvibex.Btn3_35.Text <> "" Then frmCyvibex.Btn3_35.Visible = True
      If frmCyvibex.Btn3_36.Text <> "" Then frmCyvibex.Btn3_36.Visible = True
      If frmCyvibex.Btn3_37.Text <> "" Then frmCyvibex.Btn3_37.Visible = True
      If frmCyvibex.Btn3_38.Text <> "" Then frmCyvibex.Btn3_38.Visible = True
      If frmCyvibex.Btn3_39.Text <> "" Then frmCyvibex.Btn3_39.Visible = True
      If frmCyvibex.Btn3_40.Text <> "" Then frmCyvibex.Btn3_40.Visible = True
      If frmCyvibex.Btn3_41.Text <> "" Then frmCyvibex.Btn3_41.Visible = True
      If frmCyvibex.Btn3_42.Text <> "" Then frmCyvibex.Btn3_42.Visible = True
      If frmCyvibex.Btn3_43.Text <> "" Then frmCyvibex.Btn3_43.Visible = True
      If frmCyvibex.Btn3_44.Text <> "" Then frmCyvibex.Btn3_44.Visible = True
      ' The tooltip text chooses which setting the list stands for, and each block below compares
      ' against one exact string. The tooltip strings all differ, so at most one block runs. A
      ' setting value not listed in that block ticks nothing.
      If frmCyvibex.Btn3.ToolTipText = "Material" Then
        If Material = "Carbon Steel" Then frmCyvibex.Btn3_1.Checked = True
        If Material = "Stainless Steel" Then frmCyvibex.Btn3_2.Checked = True
      End If
      ' Same pattern with two choices: "Lever" ticks item 1 and "Handwheel" ticks item 2.
      If frmCyvibex.Btn3.ToolTipText = "Actuator" Then
        If Actuator = "Lever" Then frmCyvibex.Btn3_1.Checked = True
        If Actuator = "Handwheel" Then frmCyvibex.Btn3_2.Checked = True
      End If
      ' Seven classes map in order to items 1 to 7. For example, ASMEClass "900#" ticks Btn3_5.
      ' Items 8 to 44 are never ticked in this mode.
      If frmCyvibex.Btn3.ToolTipText = "ASME Class" Then
        If ASMEClass = "150#" Then frmCyvibex.Btn3_1.Checked = True
        If ASMEClass = "300#" Then frmCyvibex.Btn3_2.Checked = True
        If ASMEClass = "400#" Then frmCyvibex.Btn3_3.Checked = True
        If ASMEClass = "600#" Then frmCyvibex.Btn3_4.Checked = True
        If ASMEClass = "900#" Then frmCyvibex.Btn3_5.Checked = True
        If ASMEClass = "1500#" Then frmCyvibex.Btn3_6.Checked = True
        If ASMEClass = "2500#" Then frmCyvibex.Btn3_7.Checked = True
      End If
      ' Face codes map to positions: "RF" ticks item 1 and "RTJ" ticks item 2.
      If frmCyvibex.Btn3.ToolTipText = "Face Type" Then
        If Face = "RF" Then frmCyvibex.Btn3_1.Checked = True
        If Face = "RTJ" Then frmCyvibex.Btn3_2.Checked = True
      End If
      ' InsThkIndex is already a 1-based item position, so it maps straight across. For example, 4
      ' ticks Btn3_4, while 0 or any value above 9 ticks nothing.
      If frmCyvibex.Btn3.ToolTipText = "Pipe 1 Insulation Thickness" Then
        If InsThkIndex = 1 Then frmCyvibex.Btn3_1.Checked = True
        If InsThkIndex = 2 Then frmCyvibex.Btn3_2.Checked = True
        If InsThkIndex = 3 Then frmCyvibex.Btn3_3.Checked = True
        If InsThkIndex = 4 Then frmCyvibex.Btn3_4.Checked = True
        If InsThkIndex = 5 Then frmCyvibex.Btn3_5.Checked = True
        If InsThkIndex = 6 Then frmCyvibex.Btn3_6.Checked = True
        If InsThkIndex = 7 Then frmCyvibex.Btn3_7.Checked = True
        If InsThkIndex = 8 Then frmCyvibex.Btn3_8.Checked = True
        If InsThkIndex = 9 Then frmCyvibex.Btn3_9.Checked = True
      End If
      ' Eighteen schedule strings map to fixed positions in the order listed, not in numeric
      ' order. For example, "STD" ticks Btn3_8, between "40s" at 7 and "40" at 9. If the order of
      ' the item texts changes, this table must change with it.
      If frmCyvibex.Btn3.ToolTipText = "Schedule" Then
        If Sch = "5s" Then frmCyvibex.Btn3_1.Checked = True
        If Sch = "5" Then frmCyvibex.Btn3_2.Checked = True
        If Sch = "10s" Then frmCyvibex.Btn3_3.Checked = True
        If Sch = "10" Then frmCyvibex.Btn3_4.Checked = True
        If Sch = "20" Then frmCyvibex.Btn3_5.Checked = True
        If Sch = "30" Then frmCyvibex.Btn3_6.Checked = True
        If Sch = "40s" Then frmCyvibex.Btn3_7.Checked = True
        If Sch = "STD" Then frmCyvibex.Btn3_8.Checked = True
        If Sch = "40" Then frmCyvibex.Btn3_9.Checked = True
        If Sch = "60" Then frmCyvibex.Btn3_10.Checked = True
        If Sch = "80s" Then frmCyvibex.Btn3_11.Checked = True
        If Sch = "XS" Then frmCyvibex.Btn3_12.Checked = True
        If Sch = "80" Then frmCyvibex.Btn3_13.Checked = True
        If Sch = "100" Then frmCyvibex.Btn3_14.Checked = True
        If Sch = "120" Then frmCyvibex.Btn3_15.Checked = True
        If Sch = "140" Then frmCyvibex.Btn3_16.Checked = True
        If Sch = "160" Then frmCyvibex.Btn3_17.Checked = True
        If Sch = "XXS" Then frmCyvibex.Btn3_18.Checked = True
      End If
      ' Four ratings map to items 1 to 4. For example, "6000#" ticks Btn3_3.
      If frmCyvibex.Btn3.ToolTipText = "Rating" Then
        If Rating = "2000#" Then frmCyvibex.Btn3_1.Checked = True
        If Rating = "3000#" Then frmCyvibex.Btn3_2.Checked = True
        If Rating = "6000#" Then frmCyvibex.Btn3_3.Checked = True
        If Rating = "9000#" Then frmCyvibex.Btn3_4.Checked = True
      End If
      ' This block, unlike the others, uses an offset from LowerLimit rather than fixed values.
      ' Every one of the 44 items can be ticked here.
      If frmCyvibex.Btn3.ToolTipText = "Pipe 2 Size" Then
        ' SmallSize - LowerLimit + 1 turns the size into a 1-based item position. For example, a
        ' SmallSize of 5 with a LowerLimit of 3 gives 3, which ticks Btn3_3. Only positions 1 to
        ' 44 are matched, so a position of 0 or less, or one above 44, ticks nothing.
        If SmallSize - LowerLimit + 1 = 1 Then frmCyvibex.Btn3_1.Checked = True
        If SmallSize - LowerLimit + 1 = 2 Then frmCyvibex.Btn3_2.Checked = True
        If SmallSize - LowerLimit + 1 = 3 Then frmCyvibex.Btn3_3.Checked = True
        If SmallSize - LowerLimit + 1 = 4 Then frmCyvibex.Btn3_4.Checked = True
        If SmallSize - LowerLimit + 1 = 5 Then frmCyvibex.Btn3_5.Checked = True
        If SmallSize - LowerLimit + 1 = 6 Then frmCyvibex.Btn3_6.Checked = True
        If SmallSize - LowerLimit + 1 = 7 Then frmCyvibex.Btn3_7.Checked = True
        If SmallSize - LowerLimit + 1 = 8 Then frmCyvibex.Btn3_8.Checked = True
        If SmallSize - LowerLimit + 1 = 9 Then frmCyvibex.Btn3_9.Checked = True
        If SmallSize - LowerLimit + 1 = 10 Then frmCyvibex.Btn3_10.Checked = True
        If SmallSize - LowerLimit + 1 = 11 Then frmCyvibex.Btn3_11.Checked = True
        If SmallSize - LowerLimit + 1 = 12 Then frmCyvibex.Btn3_12.Checked = True
        If SmallSize - LowerLimit + 1 = 13 Then frmCyvibex.Btn3_13.Checked = True
        If SmallSize - LowerLimit + 1 = 14 Then frmCyvibex.Btn3_14.Checked = True
        If SmallSize - LowerLimit + 1 = 15 Then frmCyvibex.Btn3_15.Checked = True
        If SmallSize - LowerLimit + 1 = 16 Then frmCyvibex.Btn3_16.Checked = True
        If SmallSize - LowerLimit + 1 = 17 Then frmCyvibex.Btn3_17.Checked = True
        If SmallSize - LowerLimit + 1 = 18 Then frmCyvibex.Btn3_18.Checked = True
        If SmallSize - LowerLimit + 1 = 19 Then frmCyvibex.Btn3_19.Checked = True
        If SmallSize - LowerLimit + 1 = 20 Then frmCyvibex.Btn3_20.Checked = True
        If SmallSize - LowerLimit + 1 = 21 Then frmCyvibex.Btn3_21.Checked = True
        If SmallSize - LowerLimit + 1 = 22 Then frmCyvibex.Btn3_22.Checked = True
        If SmallSize - LowerLimit + 1 = 23 Then frmCyvibex.Btn3_23.Checked = True
        If SmallSize - LowerLimit + 1 = 24 Then frmCyvibex.Btn3_24.Checked = True
        If SmallSize - LowerLimit + 1 = 25 Then frmCyvibex.Btn3_25.Checked = True
        If SmallSize - LowerLimit + 1 = 26 Then frmCyvibex.Btn3_26.Checked = True
        If SmallSize - LowerLimit + 1 = 27 Then frmCyvibex.Btn3_27.Checked = True
        If SmallSize - LowerLimit + 1 = 28 Then frmCyvibex.Btn3_28.Checked = True
        If SmallSize - LowerLimit + 1 = 29 Then frmCyvibex.Btn3_29.Checked = True
        If SmallSize - LowerLimit + 1 = 30 Then frmCyvibex.Btn3_30.Checked = True
        If SmallSize - LowerLimit + 1 = 31 Then frmCyvibex.Btn3_31.Checked = True
        If SmallSize - LowerLimit + 1 = 32 Then frmCyvibex.Btn3_32.Checked = True
        If SmallSize - LowerLimit + 1 = 33 Then frmCyvibex.Btn3_33.Checked = True
        If SmallSize - LowerLimit + 1 = 34 Then frmCyvibex.Btn3_34.Checked = True
        If SmallSize - LowerLimit + 1 = 35 Then frmCyvibex.Btn3_35.Checked = True
        If SmallSize - LowerLimit + 1 = 36 Then frmCyvibex.Btn3_36.Checked = True
        If SmallSize - LowerLimit + 1 = 37 Then frmCyvibex.Btn3_37.Checked = True
        If SmallSize - LowerLimit + 1 = 38 Then frmCyvibex.Btn3_38.Checked = True
        If SmallSize - LowerLimit + 1 = 39 Then frmCyvibex.Btn3_39.Checked = True
        If SmallSize - LowerLimit + 1 = 40 Then frmCyvibex.Btn3_40.Checked = True
        If SmallSize - LowerLimit + 1 = 41 Then frmCyvibex.Btn3_41.Checked = True
        If SmallSize - LowerLimit + 1 = 42 Then frmCyvibex.Btn3_42.Checked = True
        If SmallSize - LowerLimit + 1 = 43 Then frmCyvibex.Btn3_43.Checked = True
        ' Position 44 is the last item on the form. A SmallSize more than 43 above LowerLimit
        ' falls past it and leaves the list unticked.
        If SmallSize - LowerLimit + 1 = 44 Then frmCyvibex.Btn3_44.Checked = True
      End If
    Catch
      ' The bare Catch takes every exception type and keeps no exception object. ActiveSub is
      ' overwritten with ActiveTab just before ErrorCatch runs, and that value is the only context
      ' passed on from here.
      ActiveSub = ActiveTab
      ErrorCatch()
    End Try
  End Sub

End Module
