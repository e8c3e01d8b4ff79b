' Resets a bank of 44 controls, Btn2_1 through Btn2_44, on frmCyvibex to a blank starting state in
' four passes, each setting one property on every control in number order. The passes clear the
' text, hide the control, clear its Checked flag and enable it, so the controls end up empty,
' unchecked and usable but not shown until other code fills and reveals them. All the passes share
' one Try block, and any failure is passed to ErrorCatch with ActiveSub set from ActiveTab.
Partial Friend Module Module1
	''' <summary>
	''' The work is done property by property, not control by control. If an assignment throws, the
	''' earlier passes have already reached all 44 controls, the current pass stops partway, and the
	''' later passes never run. A control added to the bank needs a line in each of the four passes,
	''' or it keeps its old state for that property.
	''' </summary>
	Public Sub ClearBtn2()
		Try
			' Text goes first, so no caption from earlier use is left on a control while the other
			' passes run.
			frmCyvibex.Btn2_1.Text = ""
			frmCyvibex.Btn2_2.Text = ""
			frmCyvibex.Btn2_3.Text = ""
			frmCyvibex.Btn2_4.Text = ""
			frmCyvibex.Btn2_5.Text = ""
			frmCyvibex.Btn2_6.Text = ""
			frmCyvibex.Btn2_7.Text = ""
			frmCyvibex.Btn2_8.Text = ""
			frmCyvibex.Btn2_9.Text = ""
			frmCyvibex.Btn2_10.Text = ""
			frmCyvibex.Btn2_11.Text = ""
			frmCyvibex.Btn2_12.Text = ""
			frmCyvibex.Btn2_13.Text = ""
			frmCyvibex.Btn2_14.Text = ""
			frmCyvibex.Btn2_15.Text = ""
			frmCyvibex.Btn2_16.Text = ""
			frmCyvibex.Btn2_17.Text = ""
			frmCyvibex.Btn2_18.Text = ""
			frmCyvibex.Btn2_19.Text = ""
			frmCyvibex.Btn2_20.Text = ""
			frmCyvibex.Btn2_21.Text = ""
			frmCyvibex.Btn2_22.Text = ""
			frmCyvibex.Btn2_23.Text = ""
			frmCyvibex.Btn2_24.Text = ""
			frmCyvibex.Btn2_25.Text = ""
			frmCyvibex.Btn2_26.Text = ""
			frmCyvibex.Btn2_27.Text = ""
			frmCyvibex.Btn2_28.Text = ""
			frmCyvibex.Btn2_29.Text = ""
			frmCyvibex.Btn2_30.Text = ""
			frmCyvibex.Btn2_31.Text = ""
			frmCyvibex.Btn2_32.Text = ""
			frmCyvibex.Btn2_33.Text = ""
			frmCyvibex.Btn2_34.Text = ""
			frmCyvibex.Btn2_35.Text = ""
			frmCyvibex.Btn2_36.Text = ""
			frmCyvibex.Btn2_37.Text = ""
			frmCyvibex.Btn2_38.Text = ""
			frmCyvibex.Btn2_39.Text = ""
			frmCyvibex.Btn2_40.Text = ""
			frmCyvibex.Btn2_41.Text = ""
			frmCyvibex.Btn2_42.Text = ""
			frmCyvibex.Btn2_43.Text = ""
			frmCyvibex.Btn2_44.Text = ""
			
			' Each control is hidden after its caption is cleared. Code that shows a control again
			' must set its Text itself, because this routine leaves every caption empty.
			frmCyvibex.Btn2_1.Visible = False
			frmCyvibex.Btn2_2.Visible = False
			frmCyvibex.Btn2_3.Visible = False
			frmCyvibex.Btn2_4.Visible = False
			frmCyvibex.Btn2_5.Visible = False
			frmCyvibex.Btn2_6.Visible = False
			frmCyvibex.Btn2_7.Visible = False
			frmCyvibex.Btn2_8.Visible = False
			frmCyvibex.Btn2_9.Visible = False
			frmCyvibex.Btn2_10.Visible = False
			frmCyvibex.Btn2_11.Visible = False
			frmCyvibex.Btn2_12.Visible = False
			frmCyvibex.Btn2_13.Visible = False
			frmCyvibex.Btn2_14.Visible = False
			frmCyvibex.Btn2_15.Visible = False
			frmCyvibex.Btn2_16.Visible = False
			frmCyvibex.Btn2_17.Visible = False
			frmCyvibex.Btn2_18.Visible = False
			frmCyvibex.Btn2_19.Visible = False
			frmCyvibex.Btn2_20.Visible = False
			frmCyvibex.Btn2_21.Visible = False
			frmCyvibex.Btn2_22.Visible = False
			frmCyvibex.Btn2_23.Visible = False
			frmCyvibex.Btn2_24.Visible = False
			frmCyvibex.Btn2_25.Visible = False
			frmCyvibex.Btn2_26.Visible = False
			frmCyvibex.Btn2_27.Visible = False
			frmCyvibex.Btn2_28.Visible = False
			frmCyvibex.Btn2_29.Visible = False
			frmCyvibex.Btn2_30.Visible = False
			frmCyvibex.Btn2_31.Visible = False
			frmCyvibex.Btn2_32.Visible = False
			frmCyvibex.Btn2_33.Visible = False
			frmCyvibex.Btn2_34.Visible = False
			frmCyvibex.Btn2_35.Visible = False
			frmCyvibex.Btn2_36.Visible = False
			frmCyvibex.Btn2_37.Visible = False
			frmCyvibex.Btn2_38.Visible = False
			frmCyvibex.Btn2_39.Visible = False
			frmCyvibex.Btn2_40.Visible = False
			frmCyvibex.Btn2_41.Visible = False
			frmCyvibex.Btn2_42.Visible = False
			frmCyvibex.Btn2_43.Visible = False
			frmCyvibex.Btn2_44.Visible = False
			
			' Checked is cleared only after all 44 controls are blank and hidden. Any code that
			' reacts to this change therefore finds the whole bank in that state.
			frmCyvibex.Btn2_1.Checked = False
			frmCyvibex.Btn2_2.Checked = False
			frmCyvibex.Btn2_3.Checked = False
			frmCyvibex.Btn2_4.Checked = False
			frmCyvibex.Btn2_5.Checked = False
			frmCyvibex.Btn2_6.Checked = False
			frmCyvibex.Btn2_7.Checked = False
			frmCyvibex.Btn2_8.Checked = False
			frmCyvibex.Btn2_9.Checked = False
			frmCyvibex.Btn2_10.Checked = False
			frmCyvibex.Btn2_11.Checked = False
			frmCyvibex.Btn2_12.Checked = False
			frmCyvibex.Btn2_13.Checked = False
			frmCyvibex.Btn2_14.Checked = False
			frmCyvibex.Btn2_15.Checked = False
			frmCyvibex.Btn2_16.Checked = False
			frmCyvibex.Btn2_17.Checked = False
			frmCyvibex.Btn2_18.Checked = False
			frmCyvibex.Btn2_19.Checked = False
			frmCyvibex.Btn2_20.Checked = False
			frmCyvibex.Btn2_21.Checked = False
			frmCyvibex.Btn2_22.Checked = False
			frmCyvibex.Btn2_23.Checked = False
			frmCyvibex.Btn2_24.Checked = False
			frmCyvibex.Btn2_25.Checked = False
			frmCyvibex.Btn2_26.Checked = False
			frmCyvibex.Btn2_27.Checked = False
			frmCyvibex.Btn2_28.Checked = False
			frmCyvibex.Btn2_29.Checked = False
			frmCyvibex.Btn2_30.Checked = False
			frmCyvibex.Btn2_31.Checked = False
			frmCyvibex.Btn2_32.Checked = False
			frmCyvibex.Btn2_33.Checked = False
			frmCyvibex.Btn2_34.Checked = False
			frmCyvibex.Btn2_35.Checked = False
			frmCyvibex.Btn2_36.Checked = False
			frmCyvibex.Btn2_37.Checked = False
			frmCyvibex.Btn2_38.Checked = False
			frmCyvibex.Btn2_39.Checked = False
			frmCyvibex.Btn2_40.Checked = False
			frmCyvibex.Btn2_41.Checked = False
			frmCyvibex.Btn2_42.Checked = False
			frmCyvibex.Btn2_43.Checked = False
			frmCyvibex.Btn2_44.Checked = False
			
			' Enabled is set to True rather than False. A control that other code shows later is
			' clickable right away, even if it was disabled before this call.
			frmCyvibex.Btn2_1.Enabled = True
			frmCyvibex.Btn2_2.Enabled = True
			frmCyvibex.Btn2_3.Enabled = True
			frmCyvibex.Btn2_4.Enabled = True
			frmCyvibex.Btn2_5.Enabled = True
			frmCyvibex.Btn2_6.Enabled = True
			frmCyvibex.Btn2_7.Enabled = True
			frmCyvibex.Btn2_8.Enabled = True
			frmCyvibex.Btn2_9.Enabled = True
			frmCyvibex.Btn2_10.Enabled = True
			frmCyvibex.Btn2_11.Enabled = True
			frmCyvibex.Btn2_12.Enabled = True
			frmCyvibex.Btn2_13.Enabled = True
			frmCyvibex.Btn2_14.Enabled = True
			frmCyvibex.Btn2_15.Enabled = True
			frmCyvibex.Btn2_16.Enabled = True
			frmCyvibex.Btn2_17.Enabled = True
			frmCyvibex.Btn2_18.Enabled = True
			frmCyvibex.Btn2_19.Enabled = True
			frmCyvibex.Btn2_20.Enabled = True
			frmCyvibex.Btn2_21.Enabled = True
			frmCyvibex.Btn2_22.Enabled = True
			frmCyvibex.Btn2_23.Enabled = True
			frmCyvibex.Btn2_24.Enabled = True
			frmCyvibex.Btn2_25.Enabled = True
			frmCyvibex.Btn2_26.Enabled = True
			frmCyvibex.Btn2_27.Enabled = True
			frmCyvibex.Btn2_28.Enabled = True
			frmCyvibex.Btn2_29.Enabled = True
			frmCyvibex.Btn2_30.Enabled = True
			frmCyvibex.Btn2_31.Enabled = True
			frmCyvibex.Btn2_32.Enabled = True
			frmCyvibex.Btn2_33.Enabled = True
			frmCyvibex.Btn2_34.Enabled = True
			frmCyvibex.Btn2_35.Enabled = True
			frmCyvibex.Btn2_36.Enabled = True
			frmCyvibex.Btn2_37.Enabled = True
			frmCyvibex.Btn2_38.Enabled = True
			frmCyvibex.Btn2_39.Enabled = True
			frmCyvibex.Btn2_40.Enabled = True
			frmCyvibex.Btn2_41.Enabled = True
			frmCyvibex.Btn2_42.Enabled = True
			frmCyvibex.Btn2_43.Enabled = True
			frmCyvibex.Btn2_44.Enabled = True
		Catch
			' The bare Catch takes any exception raised by the assignments above. ActiveSub gets
			' ActiveTab's value before ErrorCatch runs, so ErrorCatch sees that value. Nothing is
			' thrown back to the caller, and the controls stay in whatever mixed state the failed
			' pass left them.
			ActiveSub = ActiveTab
			ErrorCatch()
		End Try
		
	End Sub
End Module
