Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports System
Imports System.Drawing
Partial Module Module1

    ''' <summary>
    ''' Brings the Btn1 option buttons into line with the current selection for whichever category
    ''' Btn1's tooltip names. It only ever sets Visible and Checked to True, never to False. Any
    ''' button left visible or checked before the call stays that way, so clearing old state has to
    ''' happen before this runs.
    ''' </summary>
    Public Sub PaintBtn1()

        ' Any exception stops the remaining steps. Widths, visibility and checks already set stay
        ' in place and the rest are skipped. The exception is handled below and not passed on to
        ' the caller.
        Try

            ' Each status strip label takes the width of its matching button, for all six buttons,
            ' before any category check. This happens on every call, even though only Btn1's
            ' options are handled after it.
            frmCyvibex.StatusStrip_Btn1_Label.Width = frmCyvibex.Btn1.Width
            ' Each width is read from its button at the moment of the call, so a label does not
            ' follow a later resize of its button until PaintBtn1 runs again.
            frmCyvibex.StatusStrip_Btn2_Label.Width = frmCyvibex.Btn2.Width
            ' The pairing is by number only: label N takes the width of button N, and no label
            ' depends on another, so these six lines can run in any order with the same result.
            frmCyvibex.StatusStrip_Btn3_Label.Width = frmCyvibex.Btn3.Width
            ' There is no loop over the buttons, so adding a seventh button and label means adding
            ' its own line here.
            frmCyvibex.StatusStrip_Btn4_Label.Width = frmCyvibex.Btn4.Width
            frmCyvibex.StatusStrip_Btn5_Label.Width = frmCyvibex.Btn5.Width
            ' A failure on any of these six lines, such as a missing control, jumps straight to
            ' the Catch and skips every category block below, so Btn1's options are left exactly
            ' as they were.
            frmCyvibex.StatusStrip_Btn6_Label.Width = frmCyvibex.Btn6.Width

            ' The tooltip is compared as an exact string, and each category sits in its own If
            ' rather than an ElseIf chain. Since the tooltip holds one value, at most one block
            ' runs. A tooltip matching none of the literals leaves only the width changes applied.
            If frmCyvibex.Btn1.ToolTipText = "API Size" Then
                ' A button with empty Text is skipped, not hidden, so whether it shows depends on
                ' its state before the call. This block can show at most 44 buttons.
                If frmCyvibex.Btn1_1.Text <> "" Then frmCyvibex.Btn1_1.Visible = True
                ' Text is compared using Visual Basic string rules, under which Nothing equals an
                ' empty string, so a button whose Text is Nothing is skipped like one with blank
                ' Text. A caption made only of spaces is not empty, so that button is shown.
                If frmCyvibex.Btn1_2.Text <> "" Then frmCyvibex.Btn1_2.Visible = True
                If frmCyvibex.Btn1_3.Text <> "" Then frmCyvibex.Btn1_3.Visible = True
                If frmCyvibex.Btn1_4.Text <> "" Then frmCyvibex.Btn1_4.Visible = True
                If frmCyvibex.Btn1_5.Text <> "" Then frmCyvibex.Btn1_5.Visible = True
                ' Each line tests only its own button and does not depend on the result of the
                ' line before it.
                If frmCyvibex.Btn1_6.Text <> "" Then frmCyvibex.Btn1_6.Visible = True
                If frmCyvibex.Btn1_7.Text <> "" Then frmCyvibex.Btn1_7.Visible = True
                If frmCyvibex.Btn1_8.Text <> "" Then frmCyvibex.Btn1_8.Visible = True
                If frmCyvibex.Btn1_9.Text <> "" Then frmCyvibex.Btn1_9.Visible = True
                If frmCyvibex.Btn1_10.Text <> "" Then frmCyvibex.Btn1_10.Visible = True
                If frmCyvibex.Btn1_11.Text <> "" Then frmCyvibex.Btn1_11.Visible = True
                If frmCyvibex.Btn1_12.Text <> "" Then frmCyvibex.Btn1_12.Visible = True
                If frmCyvibex.Btn1_13.Text <> "" Then frmCyvibex.Btn1_13.Visible = True
                If frmCyvibex.Btn1_14.Text <> "" Then frmCyvibex.Btn1_14.Visible = True
                If frmCyvibex.Btn1_15.Text <> "" Then frmCyvibex.Btn1_15.Visible = True
                If frmCyvibex.Btn1_16.Text <> "" Then frmCyvibex.Btn1_16.Visible = True
                If frmCyvibex.Btn1_17.Text <> "" Then frmCyvibex.Btn1_17.Visible = True
                If frmCyvibex.Btn1_18.Text <> "" Then frmCyvibex.Btn1_18.Visible = True
                If frmCyvibex.Btn1_19.Text <> "" Then frmCyvibex.Btn1_19.Visible = True
                If frmCyvibex.Btn1_20.Text <> "" Then frmCyvibex.Btn1_20.Visible = True
                If frmCyvibex.Btn1_21.Text <> "" Then frmCyvibex.Btn1_21.Visible = True
                If frmCyvibex.Btn1_22.Text <> "" Then frmCyvibex.Btn1_22.Visible = True
                ' Because each slot is tested on its own, an empty caption in the middle of the
                ' range, such as Btn1_23 between two filled ones, does not end the list. That slot
                ' is skipped and keeps its earlier state, while the later slots are still shown.
                If frmCyvibex.Btn1_23.Text <> "" Then frmCyvibex.Btn1_23.Visible = True
                If frmCyvibex.Btn1_24.Text <> "" Then frmCyvibex.Btn1_24.Visible = True
                If frmCyvibex.Btn1_25.Text <> "" Then frmCyvibex.Btn1_25.Visible = True
                If frmCyvibex.Btn1_26.Text <> "" Then frmCyvibex.Btn1_26.Visible = True
                If frmCyvibex.Btn1_27.Text <> "" Then frmCyvibex.Btn1_27.Visible = True
                If frmCyvibex.Btn1_28.Text <> "" Then frmCyvibex.Btn1_28.Visible = True
                If frmCyvibex.Btn1_29.Text <> "" Then frmCyvibex.Btn1_29.Visible = True
                If frmCyvibex.Btn1_30.Text <> "" Then frmCyvibex.Btn1_30.Visible = True
                If frmCyvibex.Btn1_31.Text <> "" Then frmCyvibex.Btn1_31.Visible = True
                If frmCyvibex.Btn1_32.Text <> "" Then frmCyvibex.Btn1_32.Visible = True
                If frmCyvibex.Btn1_33.Text <> "" Then frmCyvibex.Btn1_33.Visible = True
                If frmCyvibex.Btn1_34.Text <> "" Then frmCyvibex.Btn1_34.Visible = True
                If frmCyvibex.Btn1_35.Text <> "" Then frmCyvibex.Btn1_35.Visible = True
                If frmCyvibex.Btn1_36.Text <> "" Then frmCyvibex.Btn1_36.Visible = True
                If frmCyvibex.Btn1_37.Text <> "" Then frmCyvibex.Btn1_37.Visible = True
                If frmCyvibex.Btn1_38.Text <> "" Then frmCyvibex.Btn1_38.Visible = True
                If frmCyvibex.Btn1_39.Text <> "" Then frmCyvibex.Btn1_39.Visible = True
                ' Slots near the end are usually empty for short lists, and those slots keep
                ' whatever visibility they had before the call.
                If frmCyvibex.Btn1_40.Text <> "" Then frmCyvibex.Btn1_40.Visible = True
                If frmCyvibex.Btn1_41.Text <> "" Then frmCyvibex.Btn1_41.Visible = True
                If frmCyvibex.Btn1_42.Text <> "" Then frmCyvibex.Btn1_42.Visible = True
                If frmCyvibex.Btn1_43.Text <> "" Then frmCyvibex.Btn1_43.Visible = True
                ' Btn1_44 is the last slot this block handles. Adding a 45th option means adding a
                ' line here and a matching index line in the list below.
                If frmCyvibex.Btn1_44.Text <> "" Then frmCyvibex.Btn1_44.Visible = True

                ' The option index is one-based: MainSize minus MinMainSize plus one. With
                ' MinMainSize 2 and MainSize 5 the index is 5 - 2 + 1 = 4, so Btn1_4 is checked.
                ' An index below 1 or above 44 checks nothing. The check is set whether or not
                ' that button has text, so a button can end up checked even if it was not made
                ' visible above.
                If MainSize - MinMainSize + 1 = 1 Then frmCyvibex.Btn1_1.Checked = True
                ' The difference is recomputed on every line from the same two values, and neither
                ' value changes inside this block, so at most one of the 44 comparisons can match.
                ' With MinMainSize 2 and MainSize 2 the index is 2 - 2 + 1 = 1, so Btn1_1 is
                ' checked.
                If MainSize - MinMainSize + 1 = 2 Then frmCyvibex.Btn1_2.Checked = True
                If MainSize - MinMainSize + 1 = 3 Then frmCyvibex.Btn1_3.Checked = True
                If MainSize - MinMainSize + 1 = 4 Then frmCyvibex.Btn1_4.Checked = True
                If MainSize - MinMainSize + 1 = 5 Then frmCyvibex.Btn1_5.Checked = True
                If MainSize - MinMainSize + 1 = 6 Then frmCyvibex.Btn1_6.Checked = True
                If MainSize - MinMainSize + 1 = 7 Then frmCyvibex.Btn1_7.Checked = True
                If MainSize - MinMainSize + 1 = 8 Then frmCyvibex.Btn1_8.Checked = True
                If MainSize - MinMainSize + 1 = 9 Then frmCyvibex.Btn1_9.Checked = True
                ' With MinMainSize 2, MainSize 11 gives 11 - 2 + 1 = 10, which matches this line
                ' and checks Btn1_10.
                If MainSize - MinMainSize + 1 = 10 Then frmCyvibex.Btn1_10.Checked = True
                If MainSize - MinMainSize + 1 = 11 Then frmCyvibex.Btn1_11.Checked = True
                If MainSize - MinMainSize + 1 = 12 Then frmCyvibex.Btn1_12.Checked = True
                If MainSize - MinMainSize + 1 = 13 Then frmCyvibex.Btn1_13.Checked = True
                If MainSize - MinMainSize + 1 = 14 Then frmCyvibex.Btn1_14.Checked = True
                If MainSize - MinMainSize + 1 = 15 Then frmCyvibex.Btn1_15.Checked = True
                If MainSize - MinMainSize + 1 = 16 Then frmCyvibex.Btn1_16.Checked = True
                If MainSize - MinMainSize + 1 = 17 Then frmCyvibex.Btn1_17.Checked = True
                If MainSize - MinMainSize + 1 = 18 Then frmCyvibex.Btn1_18.Checked = True
                If MainSize - MinMainSize + 1 = 19 Then frmCyvibex.Btn1_19.Checked = True
                If MainSize - MinMainSize + 1 = 20 Then frmCyvibex.Btn1_20.Checked = True
                If MainSize - MinMainSize + 1 = 21 Then frmCyvibex.Btn1_21.Checked = True
                If MainSize - MinMainSize + 1 = 22 Then frmCyvibex.Btn1_22.Checked = True
                ' The slot always matches the index number: the line testing 23 checks Btn1_23.
                ' The check follows the slot position, not the caption on the button.
                If MainSize - MinMainSize + 1 = 23 Then frmCyvibex.Btn1_23.Checked = True
                If MainSize - MinMainSize + 1 = 24 Then frmCyvibex.Btn1_24.Checked = True
                If MainSize - MinMainSize + 1 = 25 Then frmCyvibex.Btn1_25.Checked = True
                If MainSize - MinMainSize + 1 = 26 Then frmCyvibex.Btn1_26.Checked = True
                If MainSize - MinMainSize + 1 = 27 Then frmCyvibex.Btn1_27.Checked = True
                If MainSize - MinMainSize + 1 = 28 Then frmCyvibex.Btn1_28.Checked = True
                If MainSize - MinMainSize + 1 = 29 Then frmCyvibex.Btn1_29.Checked = True
                ' MinMainSize 1 with MainSize 30 gives 30 - 1 + 1 = 30 and checks this slot. With
                ' MinMainSize 3 and the same MainSize, the index is 28 instead.
                If MainSize - MinMainSize + 1 = 30 Then frmCyvibex.Btn1_30.Checked = True
                If MainSize - MinMainSize + 1 = 31 Then frmCyvibex.Btn1_31.Checked = True
                If MainSize - MinMainSize + 1 = 32 Then frmCyvibex.Btn1_32.Checked = True
                If MainSize - MinMainSize + 1 = 33 Then frmCyvibex.Btn1_33.Checked = True
                If MainSize - MinMainSize + 1 = 34 Then frmCyvibex.Btn1_34.Checked = True
                If MainSize - MinMainSize + 1 = 35 Then frmCyvibex.Btn1_35.Checked = True
                If MainSize - MinMainSize + 1 = 36 Then frmCyvibex.Btn1_36.Checked = True
                If MainSize - MinMainSize + 1 = 37 Then frmCyvibex.Btn1_37.Checked = True
                If MainSize - MinMainSize + 1 = 38 Then frmCyvibex.Btn1_38.Checked = True
                If MainSize - MinMainSize + 1 = 39 Then frmCyvibex.Btn1_39.Checked = True
                If MainSize - MinMainSize + 1 = 40 Then frmCyvibex.Btn1_40.Checked = True
                If MainSize - MinMainSize + 1 = 41 Then frmCyvibex.Btn1_41.Checked = True
                If MainSize - MinMainSize + 1 = 42 Then frmCyvibex.Btn1_42.Checked = True
                If MainSize - MinMainSize + 1 = 43 Then frmCyvibex.Btn1_43.Checked = True
                ' This is the upper end of the range. With MinMainSize 2, MainSize 45 gives 45 - 2
                ' + 1 = 44 and checks Btn1_44, while MainSize 46 gives 45 and matches no line.
                If MainSize - MinMainSize + 1 = 44 Then frmCyvibex.Btn1_44.Checked = True

            End If

            ' Unlike the size blocks, both Fluid buttons are shown whatever their Text. Fluid must
            ' equal one of the two literals exactly; any other value leaves both unchecked by this
            ' code.
            If frmCyvibex.Btn1.ToolTipText = "Fluid" Then
                ' Only Btn1_1 and Btn1_2 are set here, and slots 3 to 44 are not read or written
                ' in this block.
                frmCyvibex.Btn1_1.Visible = True
                ' Both slots are shown before either check is set, so the checked slot is always
                ' one that is also visible.
                frmCyvibex.Btn1_2.Visible = True
                ' Water maps to the first slot and Medium Oil to the second by position alone. The
                ' captions on these buttons are never read here, so the checked slot shows the
                ' right label only if the captions follow that same order.
                If Fluid = "Water" Then frmCyvibex.Btn1_1.Checked = True
                ' This line runs whatever the line above decided. A single Fluid value can match
                ' at most one of the two literals, so at most one slot is checked.
                If Fluid = "Medium Oil" Then frmCyvibex.Btn1_2.Checked = True
            End If

            ' All seven buttons are shown unconditionally, and their order Btn1_1 to Btn1_7
            ' follows the class list 150# up to 2500#. ASMEClass must include the trailing # to
            ' match; a bare number such as "150" checks nothing.
            If frmCyvibex.Btn1.ToolTipText = "ASME Class" Then
                ' Visibility ignores Text in this block, so a slot among the seven that has no
                ' caption still shows as a blank option.
                frmCyvibex.Btn1_1.Visible = True
                ' The seven visibility lines do not depend on ASMEClass, so all seven slots show
                ' even when no class matches below.
                frmCyvibex.Btn1_2.Visible = True
                frmCyvibex.Btn1_3.Visible = True
                frmCyvibex.Btn1_4.Visible = True
                frmCyvibex.Btn1_5.Visible = True
                frmCyvibex.Btn1_6.Visible = True
                ' Btn1_7 is the last slot this block touches, and slots 8 to 44 keep their earlier
                ' state.
                frmCyvibex.Btn1_7.Visible = True
                ' Classes and slots follow the list order. ASMEClass "600#" is the fourth entry
                ' and checks Btn1_4, and "2500#" checks Btn1_7.
                If ASMEClass = "150#" Then frmCyvibex.Btn1_1.Checked = True
                If ASMEClass = "300#" Then frmCyvibex.Btn1_2.Checked = True
                ' 400# is third, between 300# and 600#. Inserting or removing a class would shift
                ' the slot of every class after it, so all the later lines would have to move as
                ' well.
                If ASMEClass = "400#" Then frmCyvibex.Btn1_3.Checked = True
                If ASMEClass = "600#" Then frmCyvibex.Btn1_4.Checked = True
                ' Like the other lines here, this comparison runs on its own, and one ASMEClass
                ' value can match at most one literal.
                If ASMEClass = "900#" Then frmCyvibex.Btn1_5.Checked = True
                If ASMEClass = "1500#" Then frmCyvibex.Btn1_6.Checked = True
                ' A class string outside these seven leaves all seven slots shown but none of them
                ' checked by this code.
                If ASMEClass = "2500#" Then frmCyvibex.Btn1_7.Checked = True
            End If

            ' This block reads neither MainSize nor MinMainSize. The selection comes only from
            ' PipeNominalBore, Inchsign and the buttons' own captions.
            If frmCyvibex.Btn1.ToolTipText = "Nominal Bore" Then

                ' Same rule as the size blocks: only buttons with non-empty Text are made visible,
                ' and empty ones keep whatever visibility they had.
                If frmCyvibex.Btn1_1.Text <> "" Then frmCyvibex.Btn1_1.Visible = True
                ' Visibility and the check below are decided separately: a slot is shown when its
                ' Text is non-empty, and checked when its Text matches the bore string.
                If frmCyvibex.Btn1_2.Text <> "" Then frmCyvibex.Btn1_2.Visible = True
                If frmCyvibex.Btn1_3.Text <> "" Then frmCyvibex.Btn1_3.Visible = True
                If frmCyvibex.Btn1_4.Text <> "" Then frmCyvibex.Btn1_4.Visible = True
                If frmCyvibex.Btn1_5.Text <> "" Then frmCyvibex.Btn1_5.Visible = True
                If frmCyvibex.Btn1_6.Text <> "" Then frmCyvibex.Btn1_6.Visible = True
                If frmCyvibex.Btn1_7.Text <> "" Then frmCyvibex.Btn1_7.Visible = True
                If frmCyvibex.Btn1_8.Text <> "" Then frmCyvibex.Btn1_8.Visible = True
                If frmCyvibex.Btn1_9.Text <> "" Then frmCyvibex.Btn1_9.Visible = True
                If frmCyvibex.Btn1_10.Text <> "" Then frmCyvibex.Btn1_10.Visible = True
                If frmCyvibex.Btn1_11.Text <> "" Then frmCyvibex.Btn1_11.Visible = True
                If frmCyvibex.Btn1_12.Text <> "" Then frmCyvibex.Btn1_12.Visible = True
                If frmCyvibex.Btn1_13.Text <> "" Then frmCyvibex.Btn1_13.Visible = True
                If frmCyvibex.Btn1_14.Text <> "" Then frmCyvibex.Btn1_14.Visible = True
                ' A slot in the middle with no caption is skipped and keeps its prior state, so an
                ' earlier call can leave it showing between filled slots.
                If frmCyvibex.Btn1_15.Text <> "" Then frmCyvibex.Btn1_15.Visible = True
                If frmCyvibex.Btn1_16.Text <> "" Then frmCyvibex.Btn1_16.Visible = True
                If frmCyvibex.Btn1_17.Text <> "" Then frmCyvibex.Btn1_17.Visible = True
                If frmCyvibex.Btn1_18.Text <> "" Then frmCyvibex.Btn1_18.Visible = True
                If frmCyvibex.Btn1_19.Text <> "" Then frmCyvibex.Btn1_19.Visible = True
                If frmCyvibex.Btn1_20.Text <> "" Then frmCyvibex.Btn1_20.Visible = True
                If frmCyvibex.Btn1_21.Text <> "" Then frmCyvibex.Btn1_21.Visible = True
                If frmCyvibex.Btn1_22.Text <> "" Then frmCyvibex.Btn1_22.Visible = True
                If frmCyvibex.Btn1_23.Text <> "" Then frmCyvibex.Btn1_23.Visible = True
                If frmCyvibex.Btn1_24.Text <> "" Then frmCyvibex.Btn1_24.Visible = True
                If frmCyvibex.Btn1_25.Text <> "" Then frmCyvibex.Btn1_25.Visible = True
                If frmCyvibex.Btn1_26.Text <> "" Then frmCyvibex.Btn1_26.Visible = True
                If frmCyvibex.Btn1_27.Text <> "" Then frmCyvibex.Btn1_27.Visible = True
                If frmCyvibex.Btn1_28.Text <> "" Then frmCyvibex.Btn1_28.Visible = True
                If frmCyvibex.Btn1_29.Text <> "" Then frmCyvibex.Btn1_29.Visible = True
                If frmCyvibex.Btn1_30.Text <> "" Then frmCyvibex.Btn1_30.Visible = True
                If frmCyvibex.Btn1_31.Text <> "" Then frmCyvibex.Btn1_31.Visible = True
                If frmCyvibex.Btn1_32.Text <> "" Then frmCyvibex.Btn1_32.Visible = True
                If frmCyvibex.Btn1_33.Text <> "" Then frmCyvibex.Btn1_33.Visible = True
                ' Each line reads Text afresh, so captions changed just before the call are the
                ' ones that count.
                If frmCyvibex.Btn1_34.Text <> "" Then frmCyvibex.Btn1_34.Visible = True
                If frmCyvibex.Btn1_35.Text <> "" Then frmCyvibex.Btn1_35.Visible = True
                If frmCyvibex.Btn1_36.Text <> "" Then frmCyvibex.Btn1_36.Visible = True
                If frmCyvibex.Btn1_37.Text <> "" Then frmCyvibex.Btn1_37.Visible = True
                If frmCyvibex.Btn1_38.Text <> "" Then frmCyvibex.Btn1_38.Visible = True
                If frmCyvibex.Btn1_39.Text <> "" Then frmCyvibex.Btn1_39.Visible = True
                If frmCyvibex.Btn1_40.Text <> "" Then frmCyvibex.Btn1_40.Visible = True
                If frmCyvibex.Btn1_41.Text <> "" Then frmCyvibex.Btn1_41.Visible = True
                If frmCyvibex.Btn1_42.Text <> "" Then frmCyvibex.Btn1_42.Visible = True
                If frmCyvibex.Btn1_43.Text <> "" Then frmCyvibex.Btn1_43.Visible = True
                ' Forty-four is the fixed number of slots. A bore list longer than that has
                ' nowhere to show its extra values.
                If frmCyvibex.Btn1_44.Text <> "" Then frmCyvibex.Btn1_44.Visible = True

                ' Matching here is by text, not by position. A button is checked only when its
                ' Text equals PipeNominalBore followed by Inchsign, character for character. If
                ' two buttons carry the same text, both are checked; if none matches, nothing is
                ' checked.
                If frmCyvibex.Btn1_1.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_1.Checked = True
                ' The target string is PipeNominalBore joined to Inchsign with &. The & operator
                ' turns a non-string value into text first, so the caption must match that text
                ' form exactly, including any spacing between the number and the sign.
                If frmCyvibex.Btn1_2.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_2.Checked = True
                If frmCyvibex.Btn1_3.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_3.Checked = True
                If frmCyvibex.Btn1_4.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_4.Checked = True
                If frmCyvibex.Btn1_5.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_5.Checked = True
                If frmCyvibex.Btn1_6.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_6.Checked = True
                If frmCyvibex.Btn1_7.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_7.Checked = True
                If frmCyvibex.Btn1_8.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_8.Checked = True
                If frmCyvibex.Btn1_9.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_9.Checked = True
                ' If the combined target is empty, every slot whose Text is empty matches. Those
                ' slots get checked even though the visibility lines above did not show them in
                ' this call.
                If frmCyvibex.Btn1_10.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_10.Checked = True
                If frmCyvibex.Btn1_11.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_11.Checked = True
                If frmCyvibex.Btn1_12.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_12.Checked = True
                If frmCyvibex.Btn1_13.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_13.Checked = True
                If frmCyvibex.Btn1_14.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_14.Checked = True
                If frmCyvibex.Btn1_15.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_15.Checked = True
                If frmCyvibex.Btn1_16.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_16.Checked = True
                If frmCyvibex.Btn1_17.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_17.Checked = True
                If frmCyvibex.Btn1_18.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_18.Checked = True
                If frmCyvibex.Btn1_19.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_19.Checked = True
                ' Every line rebuilds the same target string from unchanged values, so the result
                ' depends only on the captions, not on the order of these lines.
                If frmCyvibex.Btn1_20.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_20.Checked = True
                If frmCyvibex.Btn1_21.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_21.Checked = True
                If frmCyvibex.Btn1_22.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_22.Checked = True
                If frmCyvibex.Btn1_23.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_23.Checked = True
                If frmCyvibex.Btn1_24.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_24.Checked = True
                If frmCyvibex.Btn1_25.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_25.Checked = True
                If frmCyvibex.Btn1_26.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_26.Checked = True
                If frmCyvibex.Btn1_27.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_27.Checked = True
                If frmCyvibex.Btn1_28.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_28.Checked = True
                If frmCyvibex.Btn1_29.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_29.Checked = True
                ' A caption that differs only by a trailing space or a different inch sign does
                ' not match, and that slot stays unchecked.
                If frmCyvibex.Btn1_30.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_30.Checked = True
                If frmCyvibex.Btn1_31.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_31.Checked = True
                If frmCyvibex.Btn1_32.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_32.Checked = True
                If frmCyvibex.Btn1_33.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_33.Checked = True
                If frmCyvibex.Btn1_34.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_34.Checked = True
                If frmCyvibex.Btn1_35.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_35.Checked = True
                If frmCyvibex.Btn1_36.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_36.Checked = True
                If frmCyvibex.Btn1_37.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_37.Checked = True
                If frmCyvibex.Btn1_38.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_38.Checked = True
                If frmCyvibex.Btn1_39.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_39.Checked = True
                If frmCyvibex.Btn1_40.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_40.Checked = True
                If frmCyvibex.Btn1_41.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_41.Checked = True
                If frmCyvibex.Btn1_42.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_42.Checked = True
                If frmCyvibex.Btn1_43.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_43.Checked = True
                ' The match follows the caption, so reordering the captions moves the check with
                ' them. The MainSize blocks, by contrast, keep checking the same slot number
                ' whatever the captions say.
                If frmCyvibex.Btn1_44.Text = PipeNominalBore & Inchsign Then frmCyvibex.Btn1_44.Checked = True

            End If


            ' Both tooltip texts share this block. It uses the same visibility rule and the same
            ' MainSize index as the API Size block, so the two must stay in step if the option
            ' count or index base changes.
            If frmCyvibex.Btn1.ToolTipText = "Size" Or frmCyvibex.Btn1.ToolTipText = "Pipe 1 Size" Then
                ' Nothing below tells the two tooltip texts apart, so Size and Pipe 1 Size show
                ' the same slots and use the same index.
                If frmCyvibex.Btn1_1.Text <> "" Then frmCyvibex.Btn1_1.Visible = True
                If frmCyvibex.Btn1_2.Text <> "" Then frmCyvibex.Btn1_2.Visible = True
                If frmCyvibex.Btn1_3.Text <> "" Then frmCyvibex.Btn1_3.Visible = True
                If frmCyvibex.Btn1_4.Text <> "" Then frmCyvibex.Btn1_4.Visible = True
                If frmCyvibex.Btn1_5.Text <> "" Then frmCyvibex.Btn1_5.Visible = True
                If frmCyvibex.Btn1_6.Text <> "" Then frmCyvibex.Btn1_6.Visible = True
                If frmCyvibex.Btn1_7.Text <> "" Then frmCyvibex.Btn1_7.Visible = True
                If frmCyvibex.Btn1_8.Text <> "" Then frmCyvibex.Btn1_8.Visible = True
                If frmCyvibex.Btn1_9.Text <> "" Then frmCyvibex.Btn1_9.Visible = True
                If frmCyvibex.Btn1_10.Text <> "" Then frmCyvibex.Btn1_10.Visible = True
                ' Each line tests only its own slot, so an empty caption partway through skips
                ' just that slot and does not stop the later ones.
                If frmCyvibex.Btn1_11.Text <> "" Then frmCyvibex.Btn1_11.Visible = True
                If frmCyvibex.Btn1_12.Text <> "" Then frmCyvibex.Btn1_12.Visible = True
                If frmCyvibex.Btn1_13.Text <> "" Then frmCyvibex.Btn1_13.Visible = True
                If frmCyvibex.Btn1_14.Text <> "" Then frmCyvibex.Btn1_14.Visible = True
                If frmCyvibex.Btn1_15.Text <> "" Then frmCyvibex.Btn1_15.Visible = True
                If frmCyvibex.Btn1_16.Text <> "" Then frmCyvibex.Btn1_16.Visible = True
                If frmCyvibex.Btn1_17.Text <> "" Then frmCyvibex.Btn1_17.Visible = True
                If frmCyvibex.Btn1_18.Text <> "" Then frmCyvibex.Btn1_18.Visible = True
                If frmCyvibex.Btn1_19.Text <> "" Then frmCyvibex.Btn1_19.Visible = True
                If frmCyvibex.Btn1_20.Text <> "" Then frmCyvibex.Btn1_20.Visible = True
                If frmCyvibex.Btn1_21.Text <> "" Then frmCyvibex.Btn1_21.Visible = True
                If frmCyvibex.Btn1_22.Text <> "" Then frmCyvibex.Btn1_22.Visible = True
                ' A caption left over from another category still counts as non-empty here and
                ' shows, so captions have to be reset before the call to keep old options hidden.
                If frmCyvibex.Btn1_23.Text <> "" Then frmCyvibex.Btn1_23.Visible = True
                If frmCyvibex.Btn1_24.Text <> "" Then frmCyvibex.Btn1_24.Visible = True
                If frmCyvibex.Btn1_25.Text <> "" Then frmCyvibex.Btn1_25.Visible = True
                If frmCyvibex.Btn1_26.Text <> "" Then frmCyvibex.Btn1_26.Visible = True
                If frmCyvibex.Btn1_27.Text <> "" Then frmCyvibex.Btn1_27.Visible = True
                If frmCyvibex.Btn1_28.Text <> "" Then frmCyvibex.Btn1_28.Visible = True
                If frmCyvibex.Btn1_29.Text <> "" Then frmCyvibex.Btn1_29.Visible = True
                If frmCyvibex.Btn1_30.Text <> "" Then frmCyvibex.Btn1_30.Visible = True
                If frmCyvibex.Btn1_31.Text <> "" Then frmCyvibex.Btn1_31.Visible = True
                If frmCyvibex.Btn1_32.Text <> "" Then frmCyvibex.Btn1_32.Visible = True
                If frmCyvibex.Btn1_33.Text <> "" Then frmCyvibex.Btn1_33.Visible = True
                If frmCyvibex.Btn1_34.Text <> "" Then frmCyvibex.Btn1_34.Visible = True
                If frmCyvibex.Btn1_35.Text <> "" Then frmCyvibex.Btn1_35.Visible = True
                If frmCyvibex.Btn1_36.Text <> "" Then frmCyvibex.Btn1_36.Visible = True
                If frmCyvibex.Btn1_37.Text <> "" Then frmCyvibex.Btn1_37.Visible = True
                If frmCyvibex.Btn1_38.Text <> "" Then frmCyvibex.Btn1_38.Visible = True
                If frmCyvibex.Btn1_39.Text <> "" Then frmCyvibex.Btn1_39.Visible = True
                If frmCyvibex.Btn1_40.Text <> "" Then frmCyvibex.Btn1_40.Visible = True
                If frmCyvibex.Btn1_41.Text <> "" Then frmCyvibex.Btn1_41.Visible = True
                If frmCyvibex.Btn1_42.Text <> "" Then frmCyvibex.Btn1_42.Visible = True
                If frmCyvibex.Btn1_43.Text <> "" Then frmCyvibex.Btn1_43.Visible = True
                ' As in the API Size block, Btn1_44 closes the list, and there is no loop to
                ' extend.
                If frmCyvibex.Btn1_44.Text <> "" Then frmCyvibex.Btn1_44.Visible = True

                ' Same one-based index as the API Size block: MainSize - MinMainSize + 1 selects
                ' Btn1_1 to Btn1_44, and values outside that range leave every button unchecked.
                If MainSize - MinMainSize + 1 = 1 Then frmCyvibex.Btn1_1.Checked = True
                ' With MinMainSize 1 and MainSize 1 the index is 1 - 1 + 1 = 1 and Btn1_1 is
                ' checked. With MainSize 0 the index is 0, and no line matches.
                If MainSize - MinMainSize + 1 = 2 Then frmCyvibex.Btn1_2.Checked = True
                If MainSize - MinMainSize + 1 = 3 Then frmCyvibex.Btn1_3.Checked = True
                If MainSize - MinMainSize + 1 = 4 Then frmCyvibex.Btn1_4.Checked = True
                If MainSize - MinMainSize + 1 = 5 Then frmCyvibex.Btn1_5.Checked = True
                If MainSize - MinMainSize + 1 = 6 Then frmCyvibex.Btn1_6.Checked = True
                If MainSize - MinMainSize + 1 = 7 Then frmCyvibex.Btn1_7.Checked = True
                If MainSize - MinMainSize + 1 = 8 Then frmCyvibex.Btn1_8.Checked = True
                If MainSize - MinMainSize + 1 = 9 Then frmCyvibex.Btn1_9.Checked = True
                If MainSize - MinMainSize + 1 = 10 Then frmCyvibex.Btn1_10.Checked = True
                ' MinMainSize 3 with MainSize 13 gives 13 - 3 + 1 = 11, which checks Btn1_11.
                If MainSize - MinMainSize + 1 = 11 Then frmCyvibex.Btn1_11.Checked = True
                If MainSize - MinMainSize + 1 = 12 Then frmCyvibex.Btn1_12.Checked = True
                If MainSize - MinMainSize + 1 = 13 Then frmCyvibex.Btn1_13.Checked = True
                If MainSize - MinMainSize + 1 = 14 Then frmCyvibex.Btn1_14.Checked = True
                If MainSize - MinMainSize + 1 = 15 Then frmCyvibex.Btn1_15.Checked = True
                If MainSize - MinMainSize + 1 = 16 Then frmCyvibex.Btn1_16.Checked = True
                If MainSize - MinMainSize + 1 = 17 Then frmCyvibex.Btn1_17.Checked = True
                If MainSize - MinMainSize + 1 = 18 Then frmCyvibex.Btn1_18.Checked = True
                If MainSize - MinMainSize + 1 = 19 Then frmCyvibex.Btn1_19.Checked = True
                If MainSize - MinMainSize + 1 = 20 Then frmCyvibex.Btn1_20.Checked = True
                ' MinMainSize 5 with MainSize 25 gives 25 - 5 + 1 = 21, which checks Btn1_21.
                If MainSize - MinMainSize + 1 = 21 Then frmCyvibex.Btn1_21.Checked = True
                If MainSize - MinMainSize + 1 = 22 Then frmCyvibex.Btn1_22.Checked = True
                If MainSize - MinMainSize + 1 = 23 Then frmCyvibex.Btn1_23.Checked = True
                If MainSize - MinMainSize + 1 = 24 Then frmCyvibex.Btn1_24.Checked = True
                If MainSize - MinMainSize + 1 = 25 Then frmCyvibex.Btn1_25.Checked = True
                If MainSize - MinMainSize + 1 = 26 Then frmCyvibex.Btn1_26.Checked = True
                If MainSize - MinMainSize + 1 = 27 Then frmCyvibex.Btn1_27.Checked = True
                If MainSize - MinMainSize + 1 = 28 Then frmCyvibex.Btn1_28.Checked = True
                If MainSize - MinMainSize + 1 = 29 Then frmCyvibex.Btn1_29.Checked = True
                If MainSize - MinMainSize + 1 = 30 Then frmCyvibex.Btn1_30.Checked = True
                If MainSize - MinMainSize + 1 = 31 Then frmCyvibex.Btn1_31.Checked = True
                If MainSize - MinMainSize + 1 = 32 Then frmCyvibex.Btn1_32.Checked = True
                If MainSize - MinMainSize + 1 = 33 Then frmCyvibex.Btn1_33.Checked = True
                If MainSize - MinMainSize + 1 = 34 Then frmCyvibex.Btn1_34.Checked = True
                If MainSize - MinMainSize + 1 = 35 Then frmCyvibex.Btn1_35.Checked = True
                ' A check set here can land on a slot with empty Text, because the index lines
                ' never read Text.
                If MainSize - MinMainSize + 1 = 36 Then frmCyvibex.Btn1_36.Checked = True
                If MainSize - MinMainSize + 1 = 37 Then frmCyvibex.Btn1_37.Checked = True
                If MainSize - MinMainSize + 1 = 38 Then frmCyvibex.Btn1_38.Checked = True
                If MainSize - MinMainSize + 1 = 39 Then frmCyvibex.Btn1_39.Checked = True
                If MainSize - MinMainSize + 1 = 40 Then frmCyvibex.Btn1_40.Checked = True
                If MainSize - MinMainSize + 1 = 41 Then frmCyvibex.Btn1_41.Checked = True
                If MainSize - MinMainSize + 1 = 42 Then frmCyvibex.Btn1_42.Checked = True
                If MainSize - MinMainSize + 1 = 43 Then frmCyvibex.Btn1_43.Checked = True
                ' MinMainSize 1 with MainSize 44 reaches this line. MainSize 45 gives an index of
                ' 45, which is past the end, so nothing is checked.
                If MainSize - MinMainSize + 1 = 44 Then frmCyvibex.Btn1_44.Checked = True

            End If

        Catch ex As Exception

            ' ActiveSub is given ActiveTab before ErrorCatch is called, so the handler runs with
            ' that value already in place.
            ActiveSub = ActiveTab
            ' ErrorCatch takes no arguments, so the exception object is not passed to it. After it
            ' returns, PaintBtn1 ends normally, and the caller has no return value or exception to
            ' tell it that any step was skipped.
            ErrorCatch()

        End Try

    End Sub


End Module
