' Resets a fixed set of 44 controls on frmCyvibex, Btn1_1 through Btn1_44, to one blank state: no
' text, hidden, unchecked and enabled. The work runs as four passes over the same controls, one
' property per pass, 176 assignments in all, inside a single Try block. Any exception ends the
' remaining passes at once, and the Catch hands control to ErrorCatch after copying ActiveTab into
' ActiveSub. Nothing is returned, so callers only see the result through the controls' new
' property values.
Partial Module Module1

    Sub ClearBtn1()
        ' All 176 assignments share this one Try, so a failure on any control skips every later
        ' one. For example, if setting Btn1_30.Visible throws, every control's text is already
        ' blank and Btn1_1 to Btn1_29 are hidden. Btn1_30 to Btn1_44 stay visible, and no control
        ' is unchecked or enabled by this call.
        Try
            ' First pass, text. An empty string is assigned rather than Nothing, so later code
            ' reading Text gets a zero-length string. Every list below uses the same 1 to 44
            ' range, so a new control in this set has to be added to all four passes or it will
            ' keep part of its old state.
            frmCyvibex.Btn1_1.Text = ""
            frmCyvibex.Btn1_2.Text = ""
            frmCyvibex.Btn1_3.Text = ""
            frmCyvibex.Btn1_4.Text = ""
            frmCyvibex.Btn1_5.Text = ""
            frmCyvibex.Btn1_6.Text = ""
            frmCyvibex.Btn1_7.Text = ""
            frmCyvibex.Btn1_8.Text = ""
            frmCyvibex.Btn1_9.Text = ""
            frmCyvibex.Btn1_10.Text = ""
            frmCyvibex.Btn1_11.Text = ""
            frmCyvibex.Btn1_12.Text = ""
            frmCyvibex.Btn1_13.Text = ""
            frmCyvibex.Btn1_14.Text = ""
            frmCyvibex.Btn1_15.Text = ""
            frmCyvibex.Btn1_16.Text = ""
            frmCyvibex.Btn1_17.Text = ""
            frmCyvibex.Btn1_18.Text = ""
            frmCyvibex.Btn1_19.Text = ""
            frmCyvibex.Btn1_20.Text = ""
            frmCyvibex.Btn1_21.Text = ""
            frmCyvibex.Btn1_22.Text = ""
            frmCyvibex.Btn1_23.Text = ""
            frmCyvibex.Btn1_24.Text = ""
            frmCyvibex.Btn1_25.Text = ""
            frmCyvibex.Btn1_26.Text = ""
            frmCyvibex.Btn1_27.Text = ""
            frmCyvibex.Btn1_28.Text = ""
            frmCyvibex.Btn1_29.Text = ""
            frmCyvibex.Btn1_30.Text = ""
            frmCyvibex.Btn1_31.Text = ""
            frmCyvibex.Btn1_32.Text = ""
            frmCyvibex.Btn1_33.Text = ""
            frmCyvibex.Btn1_34.Text = ""
            frmCyvibex.Btn1_35.Text = ""
            frmCyvibex.Btn1_36.Text = ""
            frmCyvibex.Btn1_37.Text = ""
            frmCyvibex.Btn1_38.Text = ""
            frmCyvibex.Btn1_39.Text = ""
            frmCyvibex.Btn1_40.Text = ""
            frmCyvibex.Btn1_41.Text = ""
            frmCyvibex.Btn1_42.Text = ""
            frmCyvibex.Btn1_43.Text = ""
            frmCyvibex.Btn1_44.Text = ""

            ' Second pass, visibility. Hiding comes after the text is blanked, so each control is
            ' already empty at the moment it disappears. When other code shows it again, it starts
            ' with no leftover caption.
            frmCyvibex.Btn1_1.Visible = False
            frmCyvibex.Btn1_2.Visible = False
            frmCyvibex.Btn1_3.Visible = False
            frmCyvibex.Btn1_4.Visible = False
            frmCyvibex.Btn1_5.Visible = False
            frmCyvibex.Btn1_6.Visible = False
            frmCyvibex.Btn1_7.Visible = False
            frmCyvibex.Btn1_8.Visible = False
            frmCyvibex.Btn1_9.Visible = False
            frmCyvibex.Btn1_10.Visible = False
            frmCyvibex.Btn1_11.Visible = False
            frmCyvibex.Btn1_12.Visible = False
            frmCyvibex.Btn1_13.Visible = False
            frmCyvibex.Btn1_14.Visible = False
            frmCyvibex.Btn1_15.Visible = False
            frmCyvibex.Btn1_16.Visible = False
            frmCyvibex.Btn1_17.Visible = False
            frmCyvibex.Btn1_18.Visible = False
            frmCyvibex.Btn1_19.Visible = False
            frmCyvibex.Btn1_20.Visible = False
            frmCyvibex.Btn1_21.Visible = False
            frmCyvibex.Btn1_22.Visible = False
            frmCyvibex.Btn1_23.Visible = False
            frmCyvibex.Btn1_24.Visible = False
            frmCyvibex.Btn1_25.Visible = False
            frmCyvibex.Btn1_26.Visible = False
            frmCyvibex.Btn1_27.Visible = False
            frmCyvibex.Btn1_28.Visible = False
            frmCyvibex.Btn1_29.Visible = False
            frmCyvibex.Btn1_30.Visible = False
            frmCyvibex.Btn1_31.Visible = False
            frmCyvibex.Btn1_32.Visible = False
            frmCyvibex.Btn1_33.Visible = False
            frmCyvibex.Btn1_34.Visible = False
            frmCyvibex.Btn1_35.Visible = False
            frmCyvibex.Btn1_36.Visible = False
            frmCyvibex.Btn1_37.Visible = False
            frmCyvibex.Btn1_38.Visible = False
            frmCyvibex.Btn1_39.Visible = False
            frmCyvibex.Btn1_40.Visible = False
            frmCyvibex.Btn1_41.Visible = False
            frmCyvibex.Btn1_42.Visible = False
            frmCyvibex.Btn1_43.Visible = False
            frmCyvibex.Btn1_44.Visible = False

            ' Third pass, checked state. By this point each control is already blank and hidden,
            ' so any reaction to the change in Checked sees the control in that state. Controls
            ' that were already unchecked are assigned False again, which leaves the value
            ' unchanged.
            frmCyvibex.Btn1_1.Checked = False
            frmCyvibex.Btn1_2.Checked = False
            frmCyvibex.Btn1_3.Checked = False
            frmCyvibex.Btn1_4.Checked = False
            frmCyvibex.Btn1_5.Checked = False
            frmCyvibex.Btn1_6.Checked = False
            frmCyvibex.Btn1_7.Checked = False
            frmCyvibex.Btn1_8.Checked = False
            frmCyvibex.Btn1_9.Checked = False
            frmCyvibex.Btn1_10.Checked = False
            frmCyvibex.Btn1_11.Checked = False
            frmCyvibex.Btn1_12.Checked = False
            frmCyvibex.Btn1_13.Checked = False
            frmCyvibex.Btn1_14.Checked = False
            frmCyvibex.Btn1_15.Checked = False
            frmCyvibex.Btn1_16.Checked = False
            frmCyvibex.Btn1_17.Checked = False
            frmCyvibex.Btn1_18.Checked = False
            frmCyvibex.Btn1_19.Checked = False
            frmCyvibex.Btn1_20.Checked = False
            frmCyvibex.Btn1_21.Checked = False
            frmCyvibex.Btn1_22.Checked = False
            frmCyvibex.Btn1_23.Checked = False
            frmCyvibex.Btn1_24.Checked = False
            frmCyvibex.Btn1_25.Checked = False
            frmCyvibex.Btn1_26.Checked = False
            frmCyvibex.Btn1_27.Checked = False
            frmCyvibex.Btn1_28.Checked = False
            frmCyvibex.Btn1_29.Checked = False
            frmCyvibex.Btn1_30.Checked = False
            frmCyvibex.Btn1_31.Checked = False
            frmCyvibex.Btn1_32.Checked = False
            frmCyvibex.Btn1_33.Checked = False
            frmCyvibex.Btn1_34.Checked = False
            frmCyvibex.Btn1_35.Checked = False
            frmCyvibex.Btn1_36.Checked = False
            frmCyvibex.Btn1_37.Checked = False
            frmCyvibex.Btn1_38.Checked = False
            frmCyvibex.Btn1_39.Checked = False
            frmCyvibex.Btn1_40.Checked = False
            frmCyvibex.Btn1_41.Checked = False
            frmCyvibex.Btn1_42.Checked = False
            frmCyvibex.Btn1_43.Checked = False
            frmCyvibex.Btn1_44.Checked = False

            ' The last pass sets Enabled to True rather than False. The controls end up hidden but
            ' usable, so code that later makes one visible does not also need to re-enable it. A
            ' control disabled before this call stays disabled if an exception stops an earlier
            ' pass.
            frmCyvibex.Btn1_1.Enabled = True
            frmCyvibex.Btn1_2.Enabled = True
            frmCyvibex.Btn1_3.Enabled = True
            frmCyvibex.Btn1_4.Enabled = True
            frmCyvibex.Btn1_5.Enabled = True
            frmCyvibex.Btn1_6.Enabled = True
            frmCyvibex.Btn1_7.Enabled = True
            frmCyvibex.Btn1_8.Enabled = True
            frmCyvibex.Btn1_9.Enabled = True
            frmCyvibex.Btn1_10.Enabled = True
            frmCyvibex.Btn1_11.Enabled = True
            frmCyvibex.Btn1_12.Enabled = True
            frmCyvibex.Btn1_13.Enabled = True
            frmCyvibex.Btn1_14.Enabled = True
            frmCyvibex.Btn1_15.Enabled = True
            frmCyvibex.Btn1_16.Enabled = True
            frmCyvibex.Btn1_17.Enabled = True
            frmCyvibex.Btn1_18.Enabled = True
            frmCyvibex.Btn1_19.Enabled = True
            frmCyvibex.Btn1_20.Enabled = True
            frmCyvibex.Btn1_21.Enabled = True
            frmCyvibex.Btn1_22.Enabled = True
            frmCyvibex.Btn1_23.Enabled = True
            frmCyvibex.Btn1_24.Enabled = True
            frmCyvibex.Btn1_25.Enabled = True
            frmCyvibex.Btn1_26.Enabled = True
            frmCyvibex.Btn1_27.Enabled = True
            frmCyvibex.Btn1_28.Enabled = True
            frmCyvibex.Btn1_29.Enabled = True
            frmCyvibex.Btn1_30.Enabled = True
            frmCyvibex.Btn1_31.Enabled = True
            frmCyvibex.Btn1_32.Enabled = True
            frmCyvibex.Btn1_33.Enabled = True
            frmCyvibex.Btn1_34.Enabled = True
            frmCyvibex.Btn1_35.Enabled = True
            frmCyvibex.Btn1_36.Enabled = True
            frmCyvibex.Btn1_37.Enabled = True
            frmCyvibex.Btn1_38.Enabled = True
            frmCyvibex.Btn1_39.Enabled = True
            frmCyvibex.Btn1_40.Enabled = True
            frmCyvibex.Btn1_41.Enabled = True
            frmCyvibex.Btn1_42.Enabled = True
            frmCyvibex.Btn1_43.Enabled = True
            frmCyvibex.Btn1_44.Enabled = True
        Catch
            ' ActiveTab is copied into ActiveSub before ErrorCatch runs, so anything ErrorCatch
            ' reads from ActiveSub holds the ActiveTab value at the moment of failure.
            ActiveSub = ActiveTab
            ' Once ErrorCatch returns, the routine ends normally. The caller is not told that the
            ' reset stopped partway, and the controls stay in the mixed state described at the
            ' Try.
            ErrorCatch()
        End Try
    End Sub
End Module
