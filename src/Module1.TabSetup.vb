' Resets three fixed groups of controls on frmCyvibex to a blank, hidden, unchecked and enabled
' state, with one routine per group: 44 controls named Btn3_1 to Btn3_44, and nine each named
' Btn5_ and Btn6_. Each of these routines makes four passes over its group in the same order:
' clear Text, hide, uncheck, then enable. None of them touches any other control. All four
' routines, including ComboASMEClassTrue, catch any exception, copy ActiveTab into the shared
' ActiveSub and call ErrorCatch instead of letting the error reach the caller. The routines share
' no state beyond the form and those two values, so they can be called in any order or repeatedly.
Partial Module Module1

    ''' <summary>
    ''' Returns all 44 group-3 controls to a neutral state, so a caller can then fill Text and set
    ''' Visible only on the ones it needs while the rest stay hidden and empty. The group is fixed
    ''' at 44 by name, so a new control on the form needs a line in each of the four passes below.
    ''' </summary>
    Public Sub ClearBtn3()
        ' The four passes share one Try block, so an exception on any assignment skips every later
        ' one; controls after the failing line keep whatever Text, Visible, Checked or Enabled
        ' values they had before.
        Try
            ' Text is emptied first so that a control carries no leftover label from an earlier
            ' fill when a caller shows it again.
            frmCyvibex.Btn3_1.Text = ""
            frmCyvibex.Btn3_2.Text = ""
            frmCyvibex.Btn3_3.Text = ""
            frmCyvibex.Btn3_4.Text = ""
            frmCyvibex.Btn3_5.Text = ""
            frmCyvibex.Btn3_6.Text = ""
            frmCyvibex.Btn3_7.Text = ""
            frmCyvibex.Btn3_8.Text = ""
            frmCyvibex.Btn3_9.Text = ""
            frmCyvibex.Btn3_10.Text = ""
            frmCyvibex.Btn3_11.Text = ""
            frmCyvibex.Btn3_12.Text = ""
            frmCyvibex.Btn3_13.Text = ""
            frmCyvibex.Btn3_14.Text = ""
            frmCyvibex.Btn3_15.Text = ""
            frmCyvibex.Btn3_16.Text = ""
            frmCyvibex.Btn3_17.Text = ""
            frmCyvibex.Btn3_18.Text = ""
            frmCyvibex.Btn3_19.Text = ""
            frmCyvibex.Btn3_20.Text = ""
            frmCyvibex.Btn3_21.Text = ""
            frmCyvibex.Btn3_22.Text = ""
            frmCyvibex.Btn3_23.Text = ""
            frmCyvibex.Btn3_24.Text = ""
            frmCyvibex.Btn3_25.Text = ""
            frmCyvibex.Btn3_26.Text = ""
            frmCyvibex.Btn3_27.Text = ""
            frmCyvibex.Btn3_28.Text = ""
            frmCyvibex.Btn3_29.Text = ""
            frmCyvibex.Btn3_30.Text = ""
            frmCyvibex.Btn3_31.Text = ""
            frmCyvibex.Btn3_32.Text = ""
            frmCyvibex.Btn3_33.Text = ""
            frmCyvibex.Btn3_34.Text = ""
            frmCyvibex.Btn3_35.Text = ""
            frmCyvibex.Btn3_36.Text = ""
            frmCyvibex.Btn3_37.Text = ""
            frmCyvibex.Btn3_38.Text = ""
            frmCyvibex.Btn3_39.Text = ""
            frmCyvibex.Btn3_40.Text = ""
            frmCyvibex.Btn3_41.Text = ""
            frmCyvibex.Btn3_42.Text = ""
            frmCyvibex.Btn3_43.Text = ""
            frmCyvibex.Btn3_44.Text = ""

            ' After this pass nothing in the group is shown until a caller makes individual
            ' controls visible again; with all 44 hidden, the group's area appears empty.
            frmCyvibex.Btn3_1.Visible = False
            frmCyvibex.Btn3_2.Visible = False
            frmCyvibex.Btn3_3.Visible = False
            frmCyvibex.Btn3_4.Visible = False
            frmCyvibex.Btn3_5.Visible = False
            frmCyvibex.Btn3_6.Visible = False
            frmCyvibex.Btn3_7.Visible = False
            frmCyvibex.Btn3_8.Visible = False
            frmCyvibex.Btn3_9.Visible = False
            frmCyvibex.Btn3_10.Visible = False
            frmCyvibex.Btn3_11.Visible = False
            frmCyvibex.Btn3_12.Visible = False
            frmCyvibex.Btn3_13.Visible = False
            frmCyvibex.Btn3_14.Visible = False
            frmCyvibex.Btn3_15.Visible = False
            frmCyvibex.Btn3_16.Visible = False
            frmCyvibex.Btn3_17.Visible = False
            frmCyvibex.Btn3_18.Visible = False
            frmCyvibex.Btn3_19.Visible = False
            frmCyvibex.Btn3_20.Visible = False
            frmCyvibex.Btn3_21.Visible = False
            frmCyvibex.Btn3_22.Visible = False
            frmCyvibex.Btn3_23.Visible = False
            frmCyvibex.Btn3_24.Visible = False
            frmCyvibex.Btn3_25.Visible = False
            frmCyvibex.Btn3_26.Visible = False
            frmCyvibex.Btn3_27.Visible = False
            frmCyvibex.Btn3_28.Visible = False
            frmCyvibex.Btn3_29.Visible = False
            frmCyvibex.Btn3_30.Visible = False
            frmCyvibex.Btn3_31.Visible = False
            frmCyvibex.Btn3_32.Visible = False
            frmCyvibex.Btn3_33.Visible = False
            frmCyvibex.Btn3_34.Visible = False
            frmCyvibex.Btn3_35.Visible = False
            frmCyvibex.Btn3_36.Visible = False
            frmCyvibex.Btn3_37.Visible = False
            frmCyvibex.Btn3_38.Visible = False
            frmCyvibex.Btn3_39.Visible = False
            frmCyvibex.Btn3_40.Visible = False
            frmCyvibex.Btn3_41.Visible = False
            frmCyvibex.Btn3_42.Visible = False
            frmCyvibex.Btn3_43.Visible = False
            frmCyvibex.Btn3_44.Visible = False

            ' Checked is cleared even though the controls are already hidden, because hiding a
            ' control does not change its Checked value, and a stale selection would otherwise
            ' carry into the next use of the group.
            frmCyvibex.Btn3_1.Checked = False
            frmCyvibex.Btn3_2.Checked = False
            frmCyvibex.Btn3_3.Checked = False
            frmCyvibex.Btn3_4.Checked = False
            frmCyvibex.Btn3_5.Checked = False
            frmCyvibex.Btn3_6.Checked = False
            frmCyvibex.Btn3_7.Checked = False
            frmCyvibex.Btn3_8.Checked = False
            frmCyvibex.Btn3_9.Checked = False
            frmCyvibex.Btn3_10.Checked = False
            frmCyvibex.Btn3_11.Checked = False
            frmCyvibex.Btn3_12.Checked = False
            frmCyvibex.Btn3_13.Checked = False
            frmCyvibex.Btn3_14.Checked = False
            frmCyvibex.Btn3_15.Checked = False
            frmCyvibex.Btn3_16.Checked = False
            frmCyvibex.Btn3_17.Checked = False
            frmCyvibex.Btn3_18.Checked = False
            frmCyvibex.Btn3_19.Checked = False
            frmCyvibex.Btn3_20.Checked = False
            frmCyvibex.Btn3_21.Checked = False
            frmCyvibex.Btn3_22.Checked = False
            frmCyvibex.Btn3_23.Checked = False
            frmCyvibex.Btn3_24.Checked = False
            frmCyvibex.Btn3_25.Checked = False
            frmCyvibex.Btn3_26.Checked = False
            frmCyvibex.Btn3_27.Checked = False
            frmCyvibex.Btn3_28.Checked = False
            frmCyvibex.Btn3_29.Checked = False
            frmCyvibex.Btn3_30.Checked = False
            frmCyvibex.Btn3_31.Checked = False
            frmCyvibex.Btn3_32.Checked = False
            frmCyvibex.Btn3_33.Checked = False
            frmCyvibex.Btn3_34.Checked = False
            frmCyvibex.Btn3_35.Checked = False
            frmCyvibex.Btn3_36.Checked = False
            frmCyvibex.Btn3_37.Checked = False
            frmCyvibex.Btn3_38.Checked = False
            frmCyvibex.Btn3_39.Checked = False
            frmCyvibex.Btn3_40.Checked = False
            frmCyvibex.Btn3_41.Checked = False
            frmCyvibex.Btn3_42.Checked = False
            frmCyvibex.Btn3_43.Checked = False
            frmCyvibex.Btn3_44.Checked = False

            ' Enabled is set to True while the controls are hidden, so any control a caller later
            ' makes visible responds to clicks without a separate re-enable step; any Enabled =
            ' False left by earlier code is undone here.
            frmCyvibex.Btn3_1.Enabled = True
            frmCyvibex.Btn3_2.Enabled = True
            frmCyvibex.Btn3_3.Enabled = True
            frmCyvibex.Btn3_4.Enabled = True
            frmCyvibex.Btn3_5.Enabled = True
            frmCyvibex.Btn3_6.Enabled = True
            frmCyvibex.Btn3_7.Enabled = True
            frmCyvibex.Btn3_8.Enabled = True
            frmCyvibex.Btn3_9.Enabled = True
            frmCyvibex.Btn3_10.Enabled = True
            frmCyvibex.Btn3_11.Enabled = True
            frmCyvibex.Btn3_12.Enabled = True
            frmCyvibex.Btn3_13.Enabled = True
            frmCyvibex.Btn3_14.Enabled = True
            frmCyvibex.Btn3_15.Enabled = True
            frmCyvibex.Btn3_16.Enabled = True
            frmCyvibex.Btn3_17.Enabled = True
            frmCyvibex.Btn3_18.Enabled = True
            frmCyvibex.Btn3_19.Enabled = True
            frmCyvibex.Btn3_20.Enabled = True
            frmCyvibex.Btn3_21.Enabled = True
            frmCyvibex.Btn3_22.Enabled = True
            frmCyvibex.Btn3_23.Enabled = True
            frmCyvibex.Btn3_24.Enabled = True
            frmCyvibex.Btn3_25.Enabled = True
            frmCyvibex.Btn3_26.Enabled = True
            frmCyvibex.Btn3_27.Enabled = True
            frmCyvibex.Btn3_28.Enabled = True
            frmCyvibex.Btn3_29.Enabled = True
            frmCyvibex.Btn3_30.Enabled = True
            frmCyvibex.Btn3_31.Enabled = True
            frmCyvibex.Btn3_32.Enabled = True
            frmCyvibex.Btn3_33.Enabled = True
            frmCyvibex.Btn3_34.Enabled = True
            frmCyvibex.Btn3_35.Enabled = True
            frmCyvibex.Btn3_36.Enabled = True
            frmCyvibex.Btn3_37.Enabled = True
            frmCyvibex.Btn3_38.Enabled = True
            frmCyvibex.Btn3_39.Enabled = True
            frmCyvibex.Btn3_40.Enabled = True
            frmCyvibex.Btn3_41.Enabled = True
            frmCyvibex.Btn3_42.Enabled = True
            frmCyvibex.Btn3_43.Enabled = True
            frmCyvibex.Btn3_44.Enabled = True
        Catch
            ' ActiveSub is given ActiveTab's value rather than this routine's name, so whatever
            ' ErrorCatch takes from ActiveSub identifies the current tab, not ClearBtn3.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same four-pass reset as ClearBtn3 to the nine controls Btn5_1 to Btn5_9, with
    ''' the same pass order and the same error path.
    ''' </summary>
    Public Sub ClearBtn5()
        Try
            frmCyvibex.Btn5_1.Text = ""
            frmCyvibex.Btn5_2.Text = ""
            frmCyvibex.Btn5_3.Text = ""
            frmCyvibex.Btn5_4.Text = ""
            frmCyvibex.Btn5_5.Text = ""
            frmCyvibex.Btn5_6.Text = ""
            frmCyvibex.Btn5_7.Text = ""
            frmCyvibex.Btn5_8.Text = ""
            frmCyvibex.Btn5_9.Text = ""

            ' If a caller later sets Visible on only Btn5_1 to Btn5_3, the remaining six stay
            ' hidden because of this pass.
            frmCyvibex.Btn5_1.Visible = False
            frmCyvibex.Btn5_2.Visible = False
            frmCyvibex.Btn5_3.Visible = False
            frmCyvibex.Btn5_4.Visible = False
            frmCyvibex.Btn5_5.Visible = False
            frmCyvibex.Btn5_6.Visible = False
            frmCyvibex.Btn5_7.Visible = False
            frmCyvibex.Btn5_8.Visible = False
            frmCyvibex.Btn5_9.Visible = False
            ' Unchecking all nine leaves group 5 with no selection until the user or later code
            ' sets one.
            frmCyvibex.Btn5_1.Checked = False
            frmCyvibex.Btn5_2.Checked = False
            frmCyvibex.Btn5_3.Checked = False
            frmCyvibex.Btn5_4.Checked = False
            frmCyvibex.Btn5_5.Checked = False
            frmCyvibex.Btn5_6.Checked = False
            frmCyvibex.Btn5_7.Checked = False
            frmCyvibex.Btn5_8.Checked = False
            frmCyvibex.Btn5_9.Checked = False

            ' Re-enabling here undoes any Enabled = False left from earlier use of the group, as
            ' in ClearBtn3.
            frmCyvibex.Btn5_1.Enabled = True
            frmCyvibex.Btn5_2.Enabled = True
            frmCyvibex.Btn5_3.Enabled = True
            frmCyvibex.Btn5_4.Enabled = True
            frmCyvibex.Btn5_5.Enabled = True
            frmCyvibex.Btn5_6.Enabled = True
            frmCyvibex.Btn5_7.Enabled = True
            frmCyvibex.Btn5_8.Enabled = True
            frmCyvibex.Btn5_9.Enabled = True
        Catch
            ' As in ClearBtn3, a failure is attributed to ActiveTab through ActiveSub before
            ' ErrorCatch runs, and the exception does not reach the caller.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Resets Btn6_1 to Btn6_9 with the same four passes and the same error handling as ClearBtn5;
    ''' the two routines differ only in which group they touch.
    ''' </summary>
    Public Sub ClearBtn6()
        Try
            ' Text is blanked first, matching the other groups, so a control that is shown again
            ' starts unlabelled.
            frmCyvibex.Btn6_1.Text = ""
            frmCyvibex.Btn6_2.Text = ""
            frmCyvibex.Btn6_3.Text = ""
            frmCyvibex.Btn6_4.Text = ""
            frmCyvibex.Btn6_5.Text = ""
            frmCyvibex.Btn6_6.Text = ""
            frmCyvibex.Btn6_7.Text = ""
            frmCyvibex.Btn6_8.Text = ""
            frmCyvibex.Btn6_9.Text = ""

            ' Hiding all nine leaves it to the caller to decide which group-6 controls appear; any
            ' it does not show stay hidden.
            frmCyvibex.Btn6_1.Visible = False
            frmCyvibex.Btn6_2.Visible = False
            frmCyvibex.Btn6_3.Visible = False
            frmCyvibex.Btn6_4.Visible = False
            frmCyvibex.Btn6_5.Visible = False
            frmCyvibex.Btn6_6.Visible = False
            frmCyvibex.Btn6_7.Visible = False
            frmCyvibex.Btn6_8.Visible = False
            frmCyvibex.Btn6_9.Visible = False
            ' As with the other groups, Checked must be cleared separately because the Visible
            ' pass above leaves it unchanged.
            frmCyvibex.Btn6_1.Checked = False
            frmCyvibex.Btn6_2.Checked = False
            frmCyvibex.Btn6_3.Checked = False
            frmCyvibex.Btn6_4.Checked = False
            frmCyvibex.Btn6_5.Checked = False
            frmCyvibex.Btn6_6.Checked = False
            frmCyvibex.Btn6_7.Checked = False
            frmCyvibex.Btn6_8.Checked = False
            frmCyvibex.Btn6_9.Checked = False

            ' After this pass every control the Try block reached has empty Text, Visible False,
            ' Checked False and Enabled True.
            frmCyvibex.Btn6_1.Enabled = True
            frmCyvibex.Btn6_2.Enabled = True
            frmCyvibex.Btn6_3.Enabled = True
            frmCyvibex.Btn6_4.Enabled = True
            frmCyvibex.Btn6_5.Enabled = True
            frmCyvibex.Btn6_6.Enabled = True
            frmCyvibex.Btn6_7.Enabled = True
            frmCyvibex.Btn6_8.Enabled = True
            frmCyvibex.Btn6_9.Enabled = True

        Catch
            ' ActiveSub holds the tab name, not ClearBtn6, when ErrorCatch is called.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same Try/Catch pattern as the three clear routines but changes no control on
    ''' frmCyvibex.
    ''' </summary>
    Public Sub ComboASMEClassTrue()
        Try

        Catch
            ' Uses the same handoff as the clear routines, copying ActiveTab into ActiveSub before
            ' calling ErrorCatch, so errors here are also reported against the current tab.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
