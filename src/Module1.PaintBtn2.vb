Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.PowerPacks
Partial Module Module1
    ''' <summary>
    ''' Prepares the Btn2 drop-down from module-level settings. It sizes the status labels, shows
    ''' the items that have text, and ticks the item for the setting named by Btn2's tooltip. It
    ''' changes only label widths, Visible and Checked.
    ''' </summary>
    Public Sub PaintBtn2()
        ' All work sits in one Try, and the steps run in a fixed order: label widths, then item
        ' visibility, then the tick. If the width step throws, neither later step happens on that
        ' call. The drop-down then opens with the visibility and ticks it kept from before, and no
        ' width is changed after the line that failed.
        Try

            ' This runs each time the drop-down opens, so every status label takes the current
            ' width of its button. Labels 1 to 6 pair with Btn1 to Btn6 by number.
            frmCyvibex.StatusStrip_Btn1_Label.Width = frmCyvibex.Btn1.Width
            ' Btn2's own label is sized with the others, so its width follows Btn2 even though
            ' only Btn2's drop-down is being prepared. Each width is read when this method runs,
            ' so a button resized since the last call gives its label the new width here.
            frmCyvibex.StatusStrip_Btn2_Label.Width = frmCyvibex.Btn2.Width
            frmCyvibex.StatusStrip_Btn3_Label.Width = frmCyvibex.Btn3.Width
            frmCyvibex.StatusStrip_Btn4_Label.Width = frmCyvibex.Btn4.Width
            frmCyvibex.StatusStrip_Btn5_Label.Width = frmCyvibex.Btn5.Width
            frmCyvibex.StatusStrip_Btn6_Label.Width = frmCyvibex.Btn6.Width

            ' Items are only ever made visible here, never hidden. An item whose text is empty
            ' keeps whatever Visible state it already had, so emptied items must be hidden before
            ' this runs if they are to disappear. Checked is likewise only ever set to True in
            ' this method and never cleared. A tick left from an earlier setting stays unless
            ' something clears it before this call.
            If frmCyvibex.Btn2_1.Text <> "" Then frmCyvibex.Btn2_1.Visible = True
            ' Each test looks only at the item's own Text, not at the setting Btn2's tooltip
            ' names. Which items appear therefore depends wholly on text placed in them before
            ' this call, and the same 44 checks run whatever the tooltip is.
            If frmCyvibex.Btn2_2.Text <> "" Then frmCyvibex.Btn2_2.Visible = True
            If frmCyvibex.Btn2_3.Text <> "" Then frmCyvibex.Btn2_3.Visible = True
            If frmCyvibex.Btn2_4.Text <> "" Then frmCyvibex.Btn2_4.Visible = True
            If frmCyvibex.Btn2_5.Text <> "" Then frmCyvibex.Btn2_5.Visible = True
            If frmCyvibex.Btn2_6.Text <> "" Then frmCyvibex.Btn2_6.Visible = True
            If frmCyvibex.Btn2_7.Text <> "" Then frmCyvibex.Btn2_7.Visible = True
            If frmCyvibex.Btn2_8.Text <> "" Then frmCyvibex.Btn2_8.Visible = True
            If frmCyvibex.Btn2_9.Text <> "" Then frmCyvibex.Btn2_9.Visible = True
            If frmCyvibex.Btn2_10.Text <> "" Then frmCyvibex.Btn2_10.Visible = True
            If frmCyvibex.Btn2_11.Text <> "" Then frmCyvibex.Btn2_11.Visible = True
            If frmCyvibex.Btn2_12.Text <> "" Then frmCyvibex.Btn2_12.Visible = True
            If frmCyvibex.Btn2_13.Text <> "" Then frmCyvibex.Btn2_13.Visible = True
            If frmCyvibex.Btn2_14.Text <> "" Then frmCyvibex.Btn2_14.Visible = True
            If frmCyvibex.Btn2_15.Text <> "" Then frmCyvibex.Btn2_15.Visible = True
            If frmCyvibex.Btn2_16.Text <> "" Then frmCyvibex.Btn2_16.Visible = True
            If frmCyvibex.Btn2_17.Text <> "" Then frmCyvibex.Btn2_17.Visible = True
            If frmCyvibex.Btn2_18.Text <> "" Then frmCyvibex.Btn2_18.Visible = True
            If frmCyvibex.Btn2_19.Text <> "" Then frmCyvibex.Btn2_19.Visible = True
            If frmCyvibex.Btn2_20.Text <> "" Then frmCyvibex.Btn2_20.Visible = True
            If frmCyvibex.Btn2_21.Text <> "" Then frmCyvibex.Btn2_21.Visible = True
            If frmCyvibex.Btn2_22.Text <> "" Then frmCyvibex.Btn2_22.Visible = True
            If frmCyvibex.Btn2_23.Text <> "" Then frmCyvibex.Btn2_23.Visible = True
            If frmCyvibex.Btn2_24.Text <> "" Then frmCyvibex.Btn2_24.Visible = True
            If frmCyvibex.Btn2_25.Text <> "" Then frmCyvibex.Btn2_25.Visible = True
            If frmCyvibex.Btn2_26.Text <> "" Then frmCyvibex.Btn2_26.Visible = True
            If frmCyvibex.Btn2_27.Text <> "" Then frmCyvibex.Btn2_27.Visible = True
            If frmCyvibex.Btn2_28.Text <> "" Then frmCyvibex.Btn2_28.Visible = True
            If frmCyvibex.Btn2_29.Text <> "" Then frmCyvibex.Btn2_29.Visible = True
            If frmCyvibex.Btn2_30.Text <> "" Then frmCyvibex.Btn2_30.Visible = True
            If frmCyvibex.Btn2_31.Text <> "" Then frmCyvibex.Btn2_31.Visible = True
            If frmCyvibex.Btn2_32.Text <> "" Then frmCyvibex.Btn2_32.Visible = True
            If frmCyvibex.Btn2_33.Text <> "" Then frmCyvibex.Btn2_33.Visible = True
            If frmCyvibex.Btn2_34.Text <> "" Then frmCyvibex.Btn2_34.Visible = True
            If frmCyvibex.Btn2_35.Text <> "" Then frmCyvibex.Btn2_35.Visible = True
            If frmCyvibex.Btn2_36.Text <> "" Then frmCyvibex.Btn2_36.Visible = True
            If frmCyvibex.Btn2_37.Text <> "" Then frmCyvibex.Btn2_37.Visible = True
            If frmCyvibex.Btn2_38.Text <> "" Then frmCyvibex.Btn2_38.Visible = True
            If frmCyvibex.Btn2_39.Text <> "" Then frmCyvibex.Btn2_39.Visible = True
            If frmCyvibex.Btn2_40.Text <> "" Then frmCyvibex.Btn2_40.Visible = True
            If frmCyvibex.Btn2_41.Text <> "" Then frmCyvibex.Btn2_41.Visible = True
            If frmCyvibex.Btn2_42.Text <> "" Then frmCyvibex.Btn2_42.Visible = True
            If frmCyvibex.Btn2_43.Text <> "" Then frmCyvibex.Btn2_43.Visible = True
            ' Btn2_44 is the last item this method touches. A setting list longer than 44 entries
            ' has no item to appear in, and every tick block below uses only a leading part of
            ' this range.
            If frmCyvibex.Btn2_44.Text <> "" Then frmCyvibex.Btn2_44.Visible = True


            ' Btn2's ToolTipText decides which block runs, so each tooltip string here must match
            ' it exactly. A changed or misspelled tooltip means no item gets a tick. Each block
            ' below ticks by position: the first value listed goes to Btn2_1, the second to Btn2_2
            ' and so on. The order of values here must therefore follow the order the items appear
            ' in the drop-down.
            If frmCyvibex.Btn2.ToolTipText = "Valve Class" Then
                ' Every tooltip string tested below is different, so at most one block runs per
                ' call. Within each block the literals or index numbers also differ, so at most
                ' one item is ticked. The wall-thickness block is the exception, because it
                ' matches by item text. Under this tooltip only two values are known: 800# ticks
                ' Btn2_1 and 1500# ticks Btn2_2.
                If ValveClass = "800#" Then frmCyvibex.Btn2_1.Checked = True
                ' A ValveClass matching neither string, for example 900#, changes no Checked
                ' value. Whatever ticks the two items already had stay in place.
                If ValveClass = "1500#" Then frmCyvibex.Btn2_2.Checked = True
            End If

            ' Table letters are not consecutive, and the tick goes by place in this list. "H"
            ' ticks Btn2_5, not the eighth item, so a letter added between two others shifts every
            ' item after it.
            If frmCyvibex.Btn2.ToolTipText = "BS Table" Then
                ' Each letter is a one-character string compared with Table as a whole. A Table
                ' value with anything extra, such as a trailing space, ticks nothing.
                If Table = "A" Then frmCyvibex.Btn2_1.Checked = True
                If Table = "D" Then frmCyvibex.Btn2_2.Checked = True
                If Table = "E" Then frmCyvibex.Btn2_3.Checked = True
                If Table = "F" Then frmCyvibex.Btn2_4.Checked = True
                If Table = "H" Then frmCyvibex.Btn2_5.Checked = True
                If Table = "J" Then frmCyvibex.Btn2_6.Checked = True
                If Table = "K" Then frmCyvibex.Btn2_7.Checked = True
                If Table = "R" Then frmCyvibex.Btn2_8.Checked = True
                If Table = "S" Then frmCyvibex.Btn2_9.Checked = True
                ' T is the tenth and last letter. Items after Btn2_10 are never ticked under this
                ' tooltip, even when the pass above has made them visible.
                If Table = "T" Then frmCyvibex.Btn2_10.Checked = True
            End If

            ' Eighteen values tick Btn2_1 to Btn2_18, and the order is not a plain numeric sort.
            ' Named entries sit among the numbers: STD falls between 40s and 40, XS between 80s
            ' and 80, and XXS comes last after 160. Positions must therefore be taken from the
            ' drop-down's order, not worked out from the schedule number.
            If frmCyvibex.Btn2.ToolTipText = "Schedule" Then
                ' The strings are compared exactly, so "40s", "STD" and "40" are three separate
                ' entries ticking items 7, 8 and 9. A value not among these eighteen ticks
                ' nothing.
                If Sch = "5s" Then frmCyvibex.Btn2_1.Checked = True
                If Sch = "5" Then frmCyvibex.Btn2_2.Checked = True
                If Sch = "10s" Then frmCyvibex.Btn2_3.Checked = True
                If Sch = "10" Then frmCyvibex.Btn2_4.Checked = True
                If Sch = "20" Then frmCyvibex.Btn2_5.Checked = True
                If Sch = "30" Then frmCyvibex.Btn2_6.Checked = True
                If Sch = "40s" Then frmCyvibex.Btn2_7.Checked = True
                If Sch = "STD" Then frmCyvibex.Btn2_8.Checked = True
                If Sch = "40" Then frmCyvibex.Btn2_9.Checked = True
                If Sch = "60" Then frmCyvibex.Btn2_10.Checked = True
                If Sch = "80s" Then frmCyvibex.Btn2_11.Checked = True
                If Sch = "XS" Then frmCyvibex.Btn2_12.Checked = True
                If Sch = "80" Then frmCyvibex.Btn2_13.Checked = True
                If Sch = "100" Then frmCyvibex.Btn2_14.Checked = True
                If Sch = "120" Then frmCyvibex.Btn2_15.Checked = True
                If Sch = "140" Then frmCyvibex.Btn2_16.Checked = True
                If Sch = "160" Then frmCyvibex.Btn2_17.Checked = True
                ' XXS is the eighteenth and last entry, so Btn2_19 onward is never ticked under
                ' Schedule.
                If Sch = "XXS" Then frmCyvibex.Btn2_18.Checked = True
            End If

            ' DinClass is matched as text, not as a number, so 2.5 must be held exactly as that
            ' string. A value written as 2.50, or with a different decimal separator, would tick
            ' nothing. The twelve values rise in numeric order and tick Btn2_1 to Btn2_12, so
            ' DinClass 40, for example, ticks Btn2_6.
            If frmCyvibex.Btn2.ToolTipText = "PN" Then
                If DinClass = "2.5" Then frmCyvibex.Btn2_1.Checked = True
                If DinClass = "6" Then frmCyvibex.Btn2_2.Checked = True
                If DinClass = "10" Then frmCyvibex.Btn2_3.Checked = True
                If DinClass = "16" Then frmCyvibex.Btn2_4.Checked = True
                If DinClass = "25" Then frmCyvibex.Btn2_5.Checked = True
                If DinClass = "40" Then frmCyvibex.Btn2_6.Checked = True
                If DinClass = "63" Then frmCyvibex.Btn2_7.Checked = True
                If DinClass = "100" Then frmCyvibex.Btn2_8.Checked = True
                If DinClass = "160" Then frmCyvibex.Btn2_9.Checked = True
                If DinClass = "250" Then frmCyvibex.Btn2_10.Checked = True
                If DinClass = "320" Then frmCyvibex.Btn2_11.Checked = True
                ' 400 is the twelfth and last value, so Btn2_13 onward is never ticked under PN.
                If DinClass = "400" Then frmCyvibex.Btn2_12.Checked = True
            End If

            If frmCyvibex.Btn2.ToolTipText = "Material" Then
                ' Only these two materials are recognised. Any other Material value leaves both
                ' items unticked.
                If Material = "Carbon Steel" Then frmCyvibex.Btn2_1.Checked = True
                ' The whole two-word string, with its space, must match. Stainless Steel ticks the
                ' second item, so the drop-down must list Carbon Steel first.
                If Material = "Stainless Steel" Then frmCyvibex.Btn2_2.Checked = True
            End If

            ' The test uses the stored index, not the thickness text, so the index has to keep in
            ' step with the order in which thickness items are listed. For example, InsThkIndex 4
            ' ticks Btn2_4 whatever that item's text says.
            If frmCyvibex.Btn2.ToolTipText = "Pipe 1 Insulation Thickness" Then
                ' InsThkIndex is one-based and tested only from 1 to 9. Zero or anything above 9
                ' ticks nothing.
                If InsThkIndex = 1 Then frmCyvibex.Btn2_1.Checked = True
                If InsThkIndex = 2 Then frmCyvibex.Btn2_2.Checked = True
                If InsThkIndex = 3 Then frmCyvibex.Btn2_3.Checked = True
                If InsThkIndex = 4 Then frmCyvibex.Btn2_4.Checked = True
                If InsThkIndex = 5 Then frmCyvibex.Btn2_5.Checked = True
                If InsThkIndex = 6 Then frmCyvibex.Btn2_6.Checked = True
                If InsThkIndex = 7 Then frmCyvibex.Btn2_7.Checked = True
                If InsThkIndex = 8 Then frmCyvibex.Btn2_8.Checked = True
                If InsThkIndex = 9 Then frmCyvibex.Btn2_9.Checked = True
            End If

            ' Like the insulation block, this one picks by index rather than by the rating's text.
            ' APIRatingIndex 3 ticks Btn2_3, whatever that item reads.
            If frmCyvibex.Btn2.ToolTipText = "API Rating" Then
                ' APIRatingIndex is one-based and tested only from 1 to 6. Other values tick
                ' nothing.
                If APIRatingIndex = 1 Then frmCyvibex.Btn2_1.Checked = True
                If APIRatingIndex = 2 Then frmCyvibex.Btn2_2.Checked = True
                If APIRatingIndex = 3 Then frmCyvibex.Btn2_3.Checked = True
                If APIRatingIndex = 4 Then frmCyvibex.Btn2_4.Checked = True
                If APIRatingIndex = 5 Then frmCyvibex.Btn2_5.Checked = True
                If APIRatingIndex = 6 Then frmCyvibex.Btn2_6.Checked = True
            End If

            ' This block shares ASMEClass and the same seven-item order with the "ASME Class"
            ' block below. A change to one list belongs in both.
            If frmCyvibex.Btn2.ToolTipText = "Pipe 1 ASME Class" Then
                ' Seven values tick Btn2_1 to Btn2_7. 400# sits between 300# and 600#, so 600#
                ' ticks the fourth item, not the third. If 400# were taken out of the drop-down
                ' without changing this list, every later tick would land one item out of place.
                If ASMEClass = "150#" Then frmCyvibex.Btn2_1.Checked = True
                If ASMEClass = "300#" Then frmCyvibex.Btn2_2.Checked = True
                If ASMEClass = "400#" Then frmCyvibex.Btn2_3.Checked = True
                If ASMEClass = "600#" Then frmCyvibex.Btn2_4.Checked = True
                If ASMEClass = "900#" Then frmCyvibex.Btn2_5.Checked = True
                If ASMEClass = "1500#" Then frmCyvibex.Btn2_6.Checked = True
                If ASMEClass = "2500#" Then frmCyvibex.Btn2_7.Checked = True
            End If

            ' Both ASME tooltips read the same ASMEClass value, so switching Btn2 between them
            ' gives the same tick position. For example, 900# ticks Btn2_5 under either.
            If frmCyvibex.Btn2.ToolTipText = "ASME Class" Then
                If ASMEClass = "150#" Then frmCyvibex.Btn2_1.Checked = True
                If ASMEClass = "300#" Then frmCyvibex.Btn2_2.Checked = True
                If ASMEClass = "400#" Then frmCyvibex.Btn2_3.Checked = True
                If ASMEClass = "600#" Then frmCyvibex.Btn2_4.Checked = True
                If ASMEClass = "900#" Then frmCyvibex.Btn2_5.Checked = True
                If ASMEClass = "1500#" Then frmCyvibex.Btn2_6.Checked = True
                If ASMEClass = "2500#" Then frmCyvibex.Btn2_7.Checked = True
            End If

            ' Four values tick Btn2_1 to Btn2_4. As in the other class and rating blocks, the # is
            ' part of each string, so Rating holding 3000 without it matches none of them.
            If frmCyvibex.Btn2.ToolTipText = "Rating" Then
                If Rating = "2000#" Then frmCyvibex.Btn2_1.Checked = True
                If Rating = "3000#" Then frmCyvibex.Btn2_2.Checked = True
                If Rating = "6000#" Then frmCyvibex.Btn2_3.Checked = True
                ' 9000# is the last entry, so Btn2_5 onward is never ticked under Rating.
                If Rating = "9000#" Then frmCyvibex.Btn2_4.Checked = True
            End If

            ' Unlike the fixed lists above, this block can use all 44 items. The tick is chosen by
            ' comparing each item's text, so the result depends on what text the items hold, not
            ' on an order written into this method.
            If frmCyvibex.Btn2.ToolTipText = "Wall Thickness" Then

                ' Under this tooltip an item is shown when it has text, by the same test as the
                ' pass at the top of the method. The wall-thickness items must therefore carry
                ' their text before this call, or they stay hidden and cannot match below.
                If frmCyvibex.Btn2_1.Text <> "" Then frmCyvibex.Btn2_1.Visible = True
                If frmCyvibex.Btn2_2.Text <> "" Then frmCyvibex.Btn2_2.Visible = True
                If frmCyvibex.Btn2_3.Text <> "" Then frmCyvibex.Btn2_3.Visible = True
                If frmCyvibex.Btn2_4.Text <> "" Then frmCyvibex.Btn2_4.Visible = True
                If frmCyvibex.Btn2_5.Text <> "" Then frmCyvibex.Btn2_5.Visible = True
                If frmCyvibex.Btn2_6.Text <> "" Then frmCyvibex.Btn2_6.Visible = True
                If frmCyvibex.Btn2_7.Text <> "" Then frmCyvibex.Btn2_7.Visible = True
                If frmCyvibex.Btn2_8.Text <> "" Then frmCyvibex.Btn2_8.Visible = True
                If frmCyvibex.Btn2_9.Text <> "" Then frmCyvibex.Btn2_9.Visible = True
                If frmCyvibex.Btn2_10.Text <> "" Then frmCyvibex.Btn2_10.Visible = True
                If frmCyvibex.Btn2_11.Text <> "" Then frmCyvibex.Btn2_11.Visible = True
                If frmCyvibex.Btn2_12.Text <> "" Then frmCyvibex.Btn2_12.Visible = True
                If frmCyvibex.Btn2_13.Text <> "" Then frmCyvibex.Btn2_13.Visible = True
                If frmCyvibex.Btn2_14.Text <> "" Then frmCyvibex.Btn2_14.Visible = True
                If frmCyvibex.Btn2_15.Text <> "" Then frmCyvibex.Btn2_15.Visible = True
                If frmCyvibex.Btn2_16.Text <> "" Then frmCyvibex.Btn2_16.Visible = True
                If frmCyvibex.Btn2_17.Text <> "" Then frmCyvibex.Btn2_17.Visible = True
                If frmCyvibex.Btn2_18.Text <> "" Then frmCyvibex.Btn2_18.Visible = True
                If frmCyvibex.Btn2_19.Text <> "" Then frmCyvibex.Btn2_19.Visible = True
                If frmCyvibex.Btn2_20.Text <> "" Then frmCyvibex.Btn2_20.Visible = True
                If frmCyvibex.Btn2_21.Text <> "" Then frmCyvibex.Btn2_21.Visible = True
                If frmCyvibex.Btn2_22.Text <> "" Then frmCyvibex.Btn2_22.Visible = True
                If frmCyvibex.Btn2_23.Text <> "" Then frmCyvibex.Btn2_23.Visible = True
                If frmCyvibex.Btn2_24.Text <> "" Then frmCyvibex.Btn2_24.Visible = True
                If frmCyvibex.Btn2_25.Text <> "" Then frmCyvibex.Btn2_25.Visible = True
                If frmCyvibex.Btn2_26.Text <> "" Then frmCyvibex.Btn2_26.Visible = True
                If frmCyvibex.Btn2_27.Text <> "" Then frmCyvibex.Btn2_27.Visible = True
                If frmCyvibex.Btn2_28.Text <> "" Then frmCyvibex.Btn2_28.Visible = True
                If frmCyvibex.Btn2_29.Text <> "" Then frmCyvibex.Btn2_29.Visible = True
                If frmCyvibex.Btn2_30.Text <> "" Then frmCyvibex.Btn2_30.Visible = True
                If frmCyvibex.Btn2_31.Text <> "" Then frmCyvibex.Btn2_31.Visible = True
                If frmCyvibex.Btn2_32.Text <> "" Then frmCyvibex.Btn2_32.Visible = True
                If frmCyvibex.Btn2_33.Text <> "" Then frmCyvibex.Btn2_33.Visible = True
                If frmCyvibex.Btn2_34.Text <> "" Then frmCyvibex.Btn2_34.Visible = True
                If frmCyvibex.Btn2_35.Text <> "" Then frmCyvibex.Btn2_35.Visible = True
                If frmCyvibex.Btn2_36.Text <> "" Then frmCyvibex.Btn2_36.Visible = True
                If frmCyvibex.Btn2_37.Text <> "" Then frmCyvibex.Btn2_37.Visible = True
                If frmCyvibex.Btn2_38.Text <> "" Then frmCyvibex.Btn2_38.Visible = True
                If frmCyvibex.Btn2_39.Text <> "" Then frmCyvibex.Btn2_39.Visible = True
                If frmCyvibex.Btn2_40.Text <> "" Then frmCyvibex.Btn2_40.Visible = True
                If frmCyvibex.Btn2_41.Text <> "" Then frmCyvibex.Btn2_41.Visible = True
                If frmCyvibex.Btn2_42.Text <> "" Then frmCyvibex.Btn2_42.Visible = True
                If frmCyvibex.Btn2_43.Text <> "" Then frmCyvibex.Btn2_43.Visible = True
                If frmCyvibex.Btn2_44.Text <> "" Then frmCyvibex.Btn2_44.Visible = True

                ' Wall thickness is the one setting matched by item text rather than by position.
                ' The text must equal PipeWallThk joined to Inchsign character for character: with
                ' PipeWallThk holding 0.375, the item must read 0.375 followed by Inchsign, and
                ' 0.3750 would not match. Every item with equal text gets a tick, so duplicate
                ' entries would all show as ticked.
                If frmCyvibex.Btn2_1.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_1.Checked = True
                ' PipeWallThk & Inchsign is built again on each line. The & operator turns a
                ' non-string PipeWallThk into text by its default conversion, so the item text has
                ' to be written the way that conversion prints the value.
                If frmCyvibex.Btn2_2.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_2.Checked = True
                If frmCyvibex.Btn2_3.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_3.Checked = True
                If frmCyvibex.Btn2_4.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_4.Checked = True
                If frmCyvibex.Btn2_5.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_5.Checked = True
                If frmCyvibex.Btn2_6.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_6.Checked = True
                If frmCyvibex.Btn2_7.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_7.Checked = True
                If frmCyvibex.Btn2_8.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_8.Checked = True
                If frmCyvibex.Btn2_9.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_9.Checked = True
                If frmCyvibex.Btn2_10.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_10.Checked = True
                If frmCyvibex.Btn2_11.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_11.Checked = True
                If frmCyvibex.Btn2_12.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_12.Checked = True
                If frmCyvibex.Btn2_13.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_13.Checked = True
                If frmCyvibex.Btn2_14.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_14.Checked = True
                If frmCyvibex.Btn2_15.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_15.Checked = True
                If frmCyvibex.Btn2_16.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_16.Checked = True
                If frmCyvibex.Btn2_17.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_17.Checked = True
                If frmCyvibex.Btn2_18.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_18.Checked = True
                If frmCyvibex.Btn2_19.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_19.Checked = True
                If frmCyvibex.Btn2_20.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_20.Checked = True
                If frmCyvibex.Btn2_21.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_21.Checked = True
                If frmCyvibex.Btn2_22.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_22.Checked = True
                If frmCyvibex.Btn2_23.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_23.Checked = True
                If frmCyvibex.Btn2_24.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_24.Checked = True
                If frmCyvibex.Btn2_25.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_25.Checked = True
                If frmCyvibex.Btn2_26.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_26.Checked = True
                If frmCyvibex.Btn2_27.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_27.Checked = True
                If frmCyvibex.Btn2_28.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_28.Checked = True
                If frmCyvibex.Btn2_29.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_29.Checked = True
                If frmCyvibex.Btn2_30.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_30.Checked = True
                If frmCyvibex.Btn2_31.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_31.Checked = True
                If frmCyvibex.Btn2_32.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_32.Checked = True
                If frmCyvibex.Btn2_33.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_33.Checked = True
                If frmCyvibex.Btn2_34.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_34.Checked = True
                If frmCyvibex.Btn2_35.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_35.Checked = True
                If frmCyvibex.Btn2_36.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_36.Checked = True
                If frmCyvibex.Btn2_37.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_37.Checked = True
                If frmCyvibex.Btn2_38.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_38.Checked = True
                If frmCyvibex.Btn2_39.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_39.Checked = True
                If frmCyvibex.Btn2_40.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_40.Checked = True
                If frmCyvibex.Btn2_41.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_41.Checked = True
                If frmCyvibex.Btn2_42.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_42.Checked = True
                If frmCyvibex.Btn2_43.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_43.Checked = True
                ' Btn2_44 is tested here too, so under this tooltip any of the 44 items can
                ' receive a tick, unlike every other block in this method.
                If frmCyvibex.Btn2_44.Text = PipeWallThk & Inchsign Then frmCyvibex.Btn2_44.Checked = True
            End If

            ' These three tooltips share one offset mapping. Ticking by offset only picks the
            ' right item when the list runs in steps of one from LowerLimit with no gaps, one item
            ' per step.
            If frmCyvibex.Btn2.ToolTipText = "Small Size" Or frmCyvibex.Btn2.ToolTipText = "Branch Size" Or frmCyvibex.Btn2.ToolTipText = "Pipe 2 Size" Then
                ' The item index is SmallSize - LowerLimit + 1, so SmallSize equal to LowerLimit
                ' ticks Btn2_1. For example, SmallSize 12 with LowerLimit 9 gives 12 - 9 + 1 = 4
                ' and ticks Btn2_4. Only indexes 1 to 40 are tested, so an index of zero, a
                ' negative one or one above 40 leaves every item unticked, even though the menu
                ' holds 44 items.
                If (SmallSize - LowerLimit + 1) = 1 Then frmCyvibex.Btn2_1.Checked = True
                ' SmallSize one above LowerLimit gives an index of 2 and ticks Btn2_2. Each line
                ' works out the same difference again, so all forty tests see one value, and at
                ' most one of them can set a tick.
                If (SmallSize - LowerLimit + 1) = 2 Then frmCyvibex.Btn2_2.Checked = True
                If (SmallSize - LowerLimit + 1) = 3 Then frmCyvibex.Btn2_3.Checked = True
                If (SmallSize - LowerLimit + 1) = 4 Then frmCyvibex.Btn2_4.Checked = True
                If (SmallSize - LowerLimit + 1) = 5 Then frmCyvibex.Btn2_5.Checked = True
                If (SmallSize - LowerLimit + 1) = 6 Then frmCyvibex.Btn2_6.Checked = True
                If (SmallSize - LowerLimit + 1) = 7 Then frmCyvibex.Btn2_7.Checked = True
                If (SmallSize - LowerLimit + 1) = 8 Then frmCyvibex.Btn2_8.Checked = True
                If (SmallSize - LowerLimit + 1) = 9 Then frmCyvibex.Btn2_9.Checked = True
                If (SmallSize - LowerLimit + 1) = 10 Then frmCyvibex.Btn2_10.Checked = True
                If (SmallSize - LowerLimit + 1) = 11 Then frmCyvibex.Btn2_11.Checked = True
                If (SmallSize - LowerLimit + 1) = 12 Then frmCyvibex.Btn2_12.Checked = True
                If (SmallSize - LowerLimit + 1) = 13 Then frmCyvibex.Btn2_13.Checked = True
                If (SmallSize - LowerLimit + 1) = 14 Then frmCyvibex.Btn2_14.Checked = True
                If (SmallSize - LowerLimit + 1) = 15 Then frmCyvibex.Btn2_15.Checked = True
                If (SmallSize - LowerLimit + 1) = 16 Then frmCyvibex.Btn2_16.Checked = True
                If (SmallSize - LowerLimit + 1) = 17 Then frmCyvibex.Btn2_17.Checked = True
                If (SmallSize - LowerLimit + 1) = 18 Then frmCyvibex.Btn2_18.Checked = True
                If (SmallSize - LowerLimit + 1) = 19 Then frmCyvibex.Btn2_19.Checked = True
                If (SmallSize - LowerLimit + 1) = 20 Then frmCyvibex.Btn2_20.Checked = True
                If (SmallSize - LowerLimit + 1) = 21 Then frmCyvibex.Btn2_21.Checked = True
                If (SmallSize - LowerLimit + 1) = 22 Then frmCyvibex.Btn2_22.Checked = True
                If (SmallSize - LowerLimit + 1) = 23 Then frmCyvibex.Btn2_23.Checked = True
                If (SmallSize - LowerLimit + 1) = 24 Then frmCyvibex.Btn2_24.Checked = True
                If (SmallSize - LowerLimit + 1) = 25 Then frmCyvibex.Btn2_25.Checked = True
                If (SmallSize - LowerLimit + 1) = 26 Then frmCyvibex.Btn2_26.Checked = True
                If (SmallSize - LowerLimit + 1) = 27 Then frmCyvibex.Btn2_27.Checked = True
                If (SmallSize - LowerLimit + 1) = 28 Then frmCyvibex.Btn2_28.Checked = True
                If (SmallSize - LowerLimit + 1) = 29 Then frmCyvibex.Btn2_29.Checked = True
                If (SmallSize - LowerLimit + 1) = 30 Then frmCyvibex.Btn2_30.Checked = True
                If (SmallSize - LowerLimit + 1) = 31 Then frmCyvibex.Btn2_31.Checked = True
                If (SmallSize - LowerLimit + 1) = 32 Then frmCyvibex.Btn2_32.Checked = True
                If (SmallSize - LowerLimit + 1) = 33 Then frmCyvibex.Btn2_33.Checked = True
                If (SmallSize - LowerLimit + 1) = 34 Then frmCyvibex.Btn2_34.Checked = True
                If (SmallSize - LowerLimit + 1) = 35 Then frmCyvibex.Btn2_35.Checked = True
                If (SmallSize - LowerLimit + 1) = 36 Then frmCyvibex.Btn2_36.Checked = True
                If (SmallSize - LowerLimit + 1) = 37 Then frmCyvibex.Btn2_37.Checked = True
                If (SmallSize - LowerLimit + 1) = 38 Then frmCyvibex.Btn2_38.Checked = True
                If (SmallSize - LowerLimit + 1) = 39 Then frmCyvibex.Btn2_39.Checked = True
                ' The highest size that can be ticked is LowerLimit + 39. With LowerLimit 9,
                ' SmallSize 48 gives 48 - 9 + 1 = 40 and ticks Btn2_40, while 49 gives 41 and
                ' matches no line.
                If (SmallSize - LowerLimit + 1) = 40 Then frmCyvibex.Btn2_40.Checked = True
            End If


        Catch ex As Exception
            ' Any exception skips the rest of the method without rethrowing. A failure partway
            ' through leaves the later items unshown and no tick set.
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

End Module
