' Resets a fixed group of 44 numbered controls, Btn4_1 through Btn4_44, on frmCyvibex to a blank
' state: empty caption, hidden, unchecked and enabled. The work runs as four separate passes over
' the same 44 controls, one property per pass, rather than one control at a time. Because of that
' order, a failure partway leaves a predictable split between properties that were reset and
' properties left untouched. Any exception goes to the module's shared error path, which records
' ActiveTab in ActiveSub and then calls ErrorCatch.
Partial Module Module1

    ''' <summary>
    ''' Takes no arguments and returns nothing; its whole effect is on the controls' properties.
    ''' After a clean run each of the 44 controls reads Text = "", Visible = False, Checked = False
    ''' and Enabled = True, whatever state it was in before. Calling it twice in a row therefore
    ''' gives the same result as calling it once.
    ''' </summary>
    Public Sub ClearBtn4()

        ' The single Try wraps all four passes, so an exception from any assignment skips every
        ' assignment after it. For example, if setting Btn4_20.Checked threw, Btn4_1 to Btn4_19
        ' would be unchecked and Btn4_20 to Btn4_44 would keep their Checked values. No control
        ' would have Enabled set by this call, while all captions and Visible flags would already
        ' be reset.
        Try

            ' First pass: blank the caption of each control, numbered 1 to 44 with no gaps. A
            ' control added to the group needs a line in each of the four passes, or it will be
            ' reset only partly.
            frmCyvibex.Btn4_1.Text = ""
            frmCyvibex.Btn4_2.Text = ""
            frmCyvibex.Btn4_3.Text = ""
            frmCyvibex.Btn4_4.Text = ""
            frmCyvibex.Btn4_5.Text = ""
            frmCyvibex.Btn4_6.Text = ""
            frmCyvibex.Btn4_7.Text = ""
            frmCyvibex.Btn4_8.Text = ""
            frmCyvibex.Btn4_9.Text = ""
            frmCyvibex.Btn4_10.Text = ""
            frmCyvibex.Btn4_11.Text = ""
            frmCyvibex.Btn4_12.Text = ""
            frmCyvibex.Btn4_13.Text = ""
            frmCyvibex.Btn4_14.Text = ""
            frmCyvibex.Btn4_15.Text = ""
            frmCyvibex.Btn4_16.Text = ""
            frmCyvibex.Btn4_17.Text = ""
            frmCyvibex.Btn4_18.Text = ""
            frmCyvibex.Btn4_19.Text = ""
            frmCyvibex.Btn4_20.Text = ""
            frmCyvibex.Btn4_21.Text = ""
            frmCyvibex.Btn4_22.Text = ""
            frmCyvibex.Btn4_23.Text = ""
            frmCyvibex.Btn4_24.Text = ""
            frmCyvibex.Btn4_25.Text = ""
            frmCyvibex.Btn4_26.Text = ""
            frmCyvibex.Btn4_27.Text = ""
            frmCyvibex.Btn4_28.Text = ""
            frmCyvibex.Btn4_29.Text = ""
            frmCyvibex.Btn4_30.Text = ""
            frmCyvibex.Btn4_31.Text = ""
            frmCyvibex.Btn4_32.Text = ""
            frmCyvibex.Btn4_33.Text = ""
            frmCyvibex.Btn4_34.Text = ""
            frmCyvibex.Btn4_35.Text = ""
            frmCyvibex.Btn4_36.Text = ""
            frmCyvibex.Btn4_37.Text = ""
            frmCyvibex.Btn4_38.Text = ""
            frmCyvibex.Btn4_39.Text = ""
            frmCyvibex.Btn4_40.Text = ""
            frmCyvibex.Btn4_41.Text = ""
            frmCyvibex.Btn4_42.Text = ""
            frmCyvibex.Btn4_43.Text = ""
            frmCyvibex.Btn4_44.Text = ""

            ' Second pass: hide all 44 controls, so the blank captions set above are not shown.
            ' Any later step that wants a control displayed must set its Visible back to True.
            frmCyvibex.Btn4_1.Visible = False
            frmCyvibex.Btn4_2.Visible = False
            frmCyvibex.Btn4_3.Visible = False
            frmCyvibex.Btn4_4.Visible = False
            frmCyvibex.Btn4_5.Visible = False
            frmCyvibex.Btn4_6.Visible = False
            frmCyvibex.Btn4_7.Visible = False
            frmCyvibex.Btn4_8.Visible = False
            frmCyvibex.Btn4_9.Visible = False
            frmCyvibex.Btn4_10.Visible = False
            frmCyvibex.Btn4_11.Visible = False
            frmCyvibex.Btn4_12.Visible = False
            frmCyvibex.Btn4_13.Visible = False
            frmCyvibex.Btn4_14.Visible = False
            frmCyvibex.Btn4_15.Visible = False
            frmCyvibex.Btn4_16.Visible = False
            frmCyvibex.Btn4_17.Visible = False
            frmCyvibex.Btn4_18.Visible = False
            frmCyvibex.Btn4_19.Visible = False
            frmCyvibex.Btn4_20.Visible = False
            frmCyvibex.Btn4_21.Visible = False
            frmCyvibex.Btn4_22.Visible = False
            frmCyvibex.Btn4_23.Visible = False
            frmCyvibex.Btn4_24.Visible = False
            frmCyvibex.Btn4_25.Visible = False
            frmCyvibex.Btn4_26.Visible = False
            frmCyvibex.Btn4_27.Visible = False
            frmCyvibex.Btn4_28.Visible = False
            frmCyvibex.Btn4_29.Visible = False
            frmCyvibex.Btn4_30.Visible = False
            frmCyvibex.Btn4_31.Visible = False
            frmCyvibex.Btn4_32.Visible = False
            frmCyvibex.Btn4_33.Visible = False
            frmCyvibex.Btn4_34.Visible = False
            frmCyvibex.Btn4_35.Visible = False
            frmCyvibex.Btn4_36.Visible = False
            frmCyvibex.Btn4_37.Visible = False
            frmCyvibex.Btn4_38.Visible = False
            frmCyvibex.Btn4_39.Visible = False
            frmCyvibex.Btn4_40.Visible = False
            frmCyvibex.Btn4_41.Visible = False
            frmCyvibex.Btn4_42.Visible = False
            frmCyvibex.Btn4_43.Visible = False
            frmCyvibex.Btn4_44.Visible = False

            ' Third pass: clear the checked state, so every control in the group must expose a
            ' Checked property as well as Text. A control swapped in without one would fail to
            ' compile here.
            frmCyvibex.Btn4_1.Checked = False
            frmCyvibex.Btn4_2.Checked = False
            frmCyvibex.Btn4_3.Checked = False
            frmCyvibex.Btn4_4.Checked = False
            frmCyvibex.Btn4_5.Checked = False
            frmCyvibex.Btn4_6.Checked = False
            frmCyvibex.Btn4_7.Checked = False
            frmCyvibex.Btn4_8.Checked = False
            frmCyvibex.Btn4_9.Checked = False
            frmCyvibex.Btn4_10.Checked = False
            frmCyvibex.Btn4_11.Checked = False
            frmCyvibex.Btn4_12.Checked = False
            frmCyvibex.Btn4_13.Checked = False
            frmCyvibex.Btn4_14.Checked = False
            frmCyvibex.Btn4_15.Checked = False
            frmCyvibex.Btn4_16.Checked = False
            frmCyvibex.Btn4_17.Checked = False
            frmCyvibex.Btn4_18.Checked = False
            frmCyvibex.Btn4_19.Checked = False
            frmCyvibex.Btn4_20.Checked = False
            frmCyvibex.Btn4_21.Checked = False
            frmCyvibex.Btn4_22.Checked = False
            frmCyvibex.Btn4_23.Checked = False
            frmCyvibex.Btn4_24.Checked = False
            frmCyvibex.Btn4_25.Checked = False
            frmCyvibex.Btn4_26.Checked = False
            frmCyvibex.Btn4_27.Checked = False
            frmCyvibex.Btn4_28.Checked = False
            frmCyvibex.Btn4_29.Checked = False
            frmCyvibex.Btn4_30.Checked = False
            frmCyvibex.Btn4_31.Checked = False
            frmCyvibex.Btn4_32.Checked = False
            frmCyvibex.Btn4_33.Checked = False
            frmCyvibex.Btn4_34.Checked = False
            frmCyvibex.Btn4_35.Checked = False
            frmCyvibex.Btn4_36.Checked = False
            frmCyvibex.Btn4_37.Checked = False
            frmCyvibex.Btn4_38.Checked = False
            frmCyvibex.Btn4_39.Checked = False
            frmCyvibex.Btn4_40.Checked = False
            frmCyvibex.Btn4_41.Checked = False
            frmCyvibex.Btn4_42.Checked = False
            frmCyvibex.Btn4_43.Checked = False
            frmCyvibex.Btn4_44.Checked = False

            ' Fourth pass: enable all 44 controls. A control disabled earlier is usable again as
            ' soon as it is made visible, with no separate enable step needed.
            frmCyvibex.Btn4_1.Enabled = True
            frmCyvibex.Btn4_2.Enabled = True
            frmCyvibex.Btn4_3.Enabled = True
            frmCyvibex.Btn4_4.Enabled = True
            frmCyvibex.Btn4_5.Enabled = True
            frmCyvibex.Btn4_6.Enabled = True
            frmCyvibex.Btn4_7.Enabled = True
            frmCyvibex.Btn4_8.Enabled = True
            frmCyvibex.Btn4_9.Enabled = True
            frmCyvibex.Btn4_10.Enabled = True
            frmCyvibex.Btn4_11.Enabled = True
            frmCyvibex.Btn4_12.Enabled = True
            frmCyvibex.Btn4_13.Enabled = True
            frmCyvibex.Btn4_14.Enabled = True
            frmCyvibex.Btn4_15.Enabled = True
            frmCyvibex.Btn4_16.Enabled = True
            frmCyvibex.Btn4_17.Enabled = True
            frmCyvibex.Btn4_18.Enabled = True
            frmCyvibex.Btn4_19.Enabled = True
            frmCyvibex.Btn4_20.Enabled = True
            frmCyvibex.Btn4_21.Enabled = True
            frmCyvibex.Btn4_22.Enabled = True
            frmCyvibex.Btn4_23.Enabled = True
            frmCyvibex.Btn4_24.Enabled = True
            frmCyvibex.Btn4_25.Enabled = True
            frmCyvibex.Btn4_26.Enabled = True
            frmCyvibex.Btn4_27.Enabled = True
            frmCyvibex.Btn4_28.Enabled = True
            frmCyvibex.Btn4_29.Enabled = True
            frmCyvibex.Btn4_30.Enabled = True
            frmCyvibex.Btn4_31.Enabled = True
            frmCyvibex.Btn4_32.Enabled = True
            frmCyvibex.Btn4_33.Enabled = True
            frmCyvibex.Btn4_34.Enabled = True
            frmCyvibex.Btn4_35.Enabled = True
            frmCyvibex.Btn4_36.Enabled = True
            frmCyvibex.Btn4_37.Enabled = True
            frmCyvibex.Btn4_38.Enabled = True
            frmCyvibex.Btn4_39.Enabled = True
            frmCyvibex.Btn4_40.Enabled = True
            frmCyvibex.Btn4_41.Enabled = True
            frmCyvibex.Btn4_42.Enabled = True
            frmCyvibex.Btn4_43.Enabled = True
            frmCyvibex.Btn4_44.Enabled = True

        Catch ex As Exception
            ' ActiveSub takes ActiveTab's value, not a label for this routine. It is assigned
            ' before ErrorCatch is called, so the value is already in place when that call runs.
            ActiveSub = ActiveTab
            ' ErrorCatch is called with no arguments, so the exception object ex is not passed on,
            ' and the exception is not rethrown. Callers of ClearBtn4 therefore return normally
            ' even after a failure.
            ErrorCatch()
        End Try

    End Sub

End Module
