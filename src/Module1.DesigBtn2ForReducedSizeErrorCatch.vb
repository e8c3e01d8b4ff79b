Option Strict Off
Option Explicit On

Partial Module Module1

    ''' <summary>
    ''' Labels Btn2_1 to Btn2_41 from ReducedSize, checks the button that matches PipeReducedSize,
    ''' then shows that size on Btn2 and sets the status label. It writes to the same Btn2 buttons
    ''' as DesigBtn2ForWallThickness, so whichever routine runs last decides their labels. Buttons
    ''' past ReducedSizeQty keep their old text and checked state. Unlike
    ''' DesigBtn1ValuesForMainSize, it never blanks ListUnitsSign, so the sign is appended for every
    ''' tab.
    ''' </summary>
    Public Sub DesigBtn2ForReducedSize()

        ' An exception partway through the loop leaves the buttons written so far with their new
        ' labels and the later ones with their old labels.
        Try
            ' c always equals i here, so the button that gets a label is Btn2_ at the position of
            ' that size in the list.
            c = 1

            ' ReducedSize is read from index 1, so it needs at least ReducedSizeQty + 1 elements,
            ' or the read throws and ends in ErrorCatch. With a count of 0 the loop is skipped,
            ' the buttons keep their old text, and only Btn2 and the status bar change.
            For i = 1 To ReducedSizeQty

                ' The unit sign is appended to each label, so size "50" with sign "mm" shows as
                ' "50mm".
                If c = 1 Then frmCyvibex.Btn2_1.Text = ReducedSize(i) & ListUnitsSign
                ' c holds one value per pass, so exactly one of these 41 tests can hold. For c
                ' above 41, ReducedSize(i) is still read, but no button is written.
                If c = 2 Then frmCyvibex.Btn2_2.Text = ReducedSize(i) & ListUnitsSign
                If c = 3 Then frmCyvibex.Btn2_3.Text = ReducedSize(i) & ListUnitsSign
                If c = 4 Then frmCyvibex.Btn2_4.Text = ReducedSize(i) & ListUnitsSign
                If c = 5 Then frmCyvibex.Btn2_5.Text = ReducedSize(i) & ListUnitsSign
                If c = 6 Then frmCyvibex.Btn2_6.Text = ReducedSize(i) & ListUnitsSign
                If c = 7 Then frmCyvibex.Btn2_7.Text = ReducedSize(i) & ListUnitsSign
                If c = 8 Then frmCyvibex.Btn2_8.Text = ReducedSize(i) & ListUnitsSign
                If c = 9 Then frmCyvibex.Btn2_9.Text = ReducedSize(i) & ListUnitsSign
                If c = 10 Then frmCyvibex.Btn2_10.Text = ReducedSize(i) & ListUnitsSign
                If c = 11 Then frmCyvibex.Btn2_11.Text = ReducedSize(i) & ListUnitsSign
                If c = 12 Then frmCyvibex.Btn2_12.Text = ReducedSize(i) & ListUnitsSign
                If c = 13 Then frmCyvibex.Btn2_13.Text = ReducedSize(i) & ListUnitsSign
                If c = 14 Then frmCyvibex.Btn2_14.Text = ReducedSize(i) & ListUnitsSign
                If c = 15 Then frmCyvibex.Btn2_15.Text = ReducedSize(i) & ListUnitsSign
                If c = 16 Then frmCyvibex.Btn2_16.Text = ReducedSize(i) & ListUnitsSign
                If c = 17 Then frmCyvibex.Btn2_17.Text = ReducedSize(i) & ListUnitsSign
                If c = 18 Then frmCyvibex.Btn2_18.Text = ReducedSize(i) & ListUnitsSign
                If c = 19 Then frmCyvibex.Btn2_19.Text = ReducedSize(i) & ListUnitsSign

                ' The list stops at Btn2_41, three short of the 44 Btn1 buttons. With
                ' ReducedSizeQty = 45, entries 42 to 45 are read but never shown.
                If c = 20 Then frmCyvibex.Btn2_20.Text = ReducedSize(i) & ListUnitsSign
                If c = 21 Then frmCyvibex.Btn2_21.Text = ReducedSize(i) & ListUnitsSign
                If c = 22 Then frmCyvibex.Btn2_22.Text = ReducedSize(i) & ListUnitsSign
                If c = 23 Then frmCyvibex.Btn2_23.Text = ReducedSize(i) & ListUnitsSign
                If c = 24 Then frmCyvibex.Btn2_24.Text = ReducedSize(i) & ListUnitsSign
                If c = 25 Then frmCyvibex.Btn2_25.Text = ReducedSize(i) & ListUnitsSign
                If c = 26 Then frmCyvibex.Btn2_26.Text = ReducedSize(i) & ListUnitsSign
                If c = 27 Then frmCyvibex.Btn2_27.Text = ReducedSize(i) & ListUnitsSign
                If c = 28 Then frmCyvibex.Btn2_28.Text = ReducedSize(i) & ListUnitsSign
                If c = 29 Then frmCyvibex.Btn2_29.Text = ReducedSize(i) & ListUnitsSign
                If c = 30 Then frmCyvibex.Btn2_30.Text = ReducedSize(i) & ListUnitsSign
                If c = 31 Then frmCyvibex.Btn2_31.Text = ReducedSize(i) & ListUnitsSign
                If c = 32 Then frmCyvibex.Btn2_32.Text = ReducedSize(i) & ListUnitsSign
                If c = 33 Then frmCyvibex.Btn2_33.Text = ReducedSize(i) & ListUnitsSign
                If c = 34 Then frmCyvibex.Btn2_34.Text = ReducedSize(i) & ListUnitsSign
                If c = 35 Then frmCyvibex.Btn2_35.Text = ReducedSize(i) & ListUnitsSign
                If c = 36 Then frmCyvibex.Btn2_36.Text = ReducedSize(i) & ListUnitsSign
                If c = 37 Then frmCyvibex.Btn2_37.Text = ReducedSize(i) & ListUnitsSign
                If c = 38 Then frmCyvibex.Btn2_38.Text = ReducedSize(i) & ListUnitsSign
                If c = 39 Then frmCyvibex.Btn2_39.Text = ReducedSize(i) & ListUnitsSign
                If c = 40 Then frmCyvibex.Btn2_40.Text = ReducedSize(i) & ListUnitsSign
                If c = 41 Then frmCyvibex.Btn2_41.Text = ReducedSize(i) & ListUnitsSign

                ' The match uses the same size-plus-sign form as the labels, so a change to the
                ' label format must be made here too. Checked is only ever set to True here and
                ' never cleared.
                If c = 1 And frmCyvibex.Btn2_1.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_1.Checked = True
                ' VB's And does not short-circuit, so every pass reads the Text of all 41 buttons,
                ' but only slot c can be checked. Each test reads the label written earlier in the
                ' same pass, so these lines must stay below the label lines. For example, with
                ' PipeReducedSize "40" and sign "mm", only a button now labelled "40mm" is
                ' checked.
                If c = 2 And frmCyvibex.Btn2_2.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_2.Checked = True
                If c = 3 And frmCyvibex.Btn2_3.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_3.Checked = True
                If c = 4 And frmCyvibex.Btn2_4.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_4.Checked = True
                If c = 5 And frmCyvibex.Btn2_5.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_5.Checked = True
                If c = 6 And frmCyvibex.Btn2_6.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_6.Checked = True
                If c = 7 And frmCyvibex.Btn2_7.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_7.Checked = True
                If c = 8 And frmCyvibex.Btn2_8.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_8.Checked = True
                If c = 9 And frmCyvibex.Btn2_9.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_9.Checked = True
                If c = 10 And frmCyvibex.Btn2_10.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_10.Checked = True
                If c = 11 And frmCyvibex.Btn2_11.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_11.Checked = True
                If c = 12 And frmCyvibex.Btn2_12.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_12.Checked = True
                If c = 13 And frmCyvibex.Btn2_13.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_13.Checked = True
                If c = 14 And frmCyvibex.Btn2_14.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_14.Checked = True
                If c = 15 And frmCyvibex.Btn2_15.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_15.Checked = True
                If c = 16 And frmCyvibex.Btn2_16.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_16.Checked = True
                If c = 17 And frmCyvibex.Btn2_17.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_17.Checked = True
                If c = 18 And frmCyvibex.Btn2_18.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_18.Checked = True
                If c = 19 And frmCyvibex.Btn2_19.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_19.Checked = True
                If c = 20 And frmCyvibex.Btn2_20.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_20.Checked = True
                If c = 21 And frmCyvibex.Btn2_21.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_21.Checked = True
                If c = 22 And frmCyvibex.Btn2_22.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_22.Checked = True
                If c = 23 And frmCyvibex.Btn2_23.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_23.Checked = True
                If c = 24 And frmCyvibex.Btn2_24.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_24.Checked = True
                If c = 25 And frmCyvibex.Btn2_25.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_25.Checked = True
                If c = 26 And frmCyvibex.Btn2_26.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_26.Checked = True
                If c = 27 And frmCyvibex.Btn2_27.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_27.Checked = True
                If c = 28 And frmCyvibex.Btn2_28.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_28.Checked = True
                If c = 29 And frmCyvibex.Btn2_29.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_29.Checked = True
                If c = 30 And frmCyvibex.Btn2_30.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_30.Checked = True
                If c = 31 And frmCyvibex.Btn2_31.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_31.Checked = True
                If c = 32 And frmCyvibex.Btn2_32.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_32.Checked = True
                If c = 33 And frmCyvibex.Btn2_33.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_33.Checked = True
                If c = 34 And frmCyvibex.Btn2_34.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_34.Checked = True
                If c = 35 And frmCyvibex.Btn2_35.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_35.Checked = True
                If c = 36 And frmCyvibex.Btn2_36.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_36.Checked = True
                If c = 37 And frmCyvibex.Btn2_37.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_37.Checked = True
                If c = 38 And frmCyvibex.Btn2_38.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_38.Checked = True
                If c = 39 And frmCyvibex.Btn2_39.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_39.Checked = True
                If c = 40 And frmCyvibex.Btn2_40.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_40.Checked = True
                If c = 41 And frmCyvibex.Btn2_41.Text = PipeReducedSize & ListUnitsSign Then frmCyvibex.Btn2_41.Checked = True

                ' c and i step together. When the loop runs, it ends with c = ReducedSizeQty + 1;
                ' for example, a count of 5 leaves c at 6. When the loop is skipped, c stays 1.
                c = c + 1
            Next

            ' Btn2 shows the current size whether or not any numbered button matched it.
            frmCyvibex.Btn2.Text = PipeReducedSize & ListUnitsSign

            ' This replaces any earlier status text on the same label, such as "Wall Thickness"
            ' from DesigBtn2ForWallThickness.
            frmCyvibex.StatusStrip_Btn2_Label.Text = "Small Size"

        Catch
            ' The message in ErrorCatch names ActiveSub, so it is set to the current tab first.
            ActiveSub = ActiveTab
            ' ErrorCatch has no handler of its own. If any step inside it throws, the exception
            ' leaves this Catch block and reaches whatever called DesigBtn2ForReducedSize.
            ErrorCatch()
            ' Leaving here skips the Btn2 and status bar updates.
            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' Shared recovery path for the button routines. It shows a message naming ActiveSub, restores
    ''' the default settings, forces the active tab to Flan1, saves the tab and the settings, and
    ''' finally calls Clicker. Callers set ActiveSub before calling.
    ''' </summary>
    Public Sub ErrorCatch()
        ' This runs before the reset, so it reports the version and ActiveSub as they stood when
        ' the error happened.
        MsgBox("Cyvibex-Pro " & VersionNumber & "." & Rev & " has encountered a problem at " & ActiveSub & " and needs to re-set using the default settings. We are sorry for the inconvenience. Should this issue persist please contact support@vendor.example")
        ' This first reset runs while ActiveTab still holds the tab that failed.
        AddDefaultSettings()
        ' ActiveTab is set before SaveActiveTab so that "Flan1" is the tab that gets saved.
        ActiveTab = "Flan1"
        ' AddDefaultSettings runs a second time, now with ActiveTab set to Flan1, so this call
        ' sees Flan1 as the active tab.
        AddDefaultSettings()
        ' The tab is saved before the settings. Both saves follow both resets, so they store the
        ' defaults rather than the state that failed.
        SaveActiveTab()
        SaveSettings()
        ' Clicker is called last, after the resets and saves, so it starts from the restored and
        ' saved state.
        Clicker()
    End Sub


End Module
