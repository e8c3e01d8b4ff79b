' Labels the numbered wall-thickness buttons on frmCyvibex from the parallel WThk, WThk2, WThk4
' and WThk3 arrays. It then checks the button whose leading text matches PipeWallThk, shows that
' value on the summary button Btn2, and sets the status-strip caption. The arrays, WThkQty,
' PipeWallThk, Inchsign and the counter c are not declared in this routine and are read or written
' in place. Each label must be written before its button is compared, because the match test reads
' the button's own Text back.
Partial Module Module1

    ''' <summary>
    ''' Fills entries 1 through WThkQty into buttons Btn2_1 through Btn2_41 in order. Buttons past
    ''' WThkQty keep whatever text and checked state they already had. If WThkQty is 0 or less, the
    ''' loop body never runs, and only Btn2 and the status label change. If WThkQty is above 41, the
    ''' extra entries match no If and are skipped without error.
    ''' </summary>
    Public Sub DesigBtn2ForWallThickness()
        Try
            Dim a As Integer
            ' c is not local to this routine, so it is reset to 1 before the loop. It rises in
            ' step with a, so inside the loop c always equals a. After the loop it is left at
            ' WThkQty + 1; for 12 entries that is 13.
            c = 1
            For a = 1 To WThkQty
                ' Each label starts with the thickness text, then Inchsign, a space and the three
                ' companion fields run together. For example, if WThk(1) is "0.250", Btn2_1's text
                ' starts "0.250" followed by Inchsign. The match test below relies on the
                ' thickness sitting at the very start of the text. Only one of these 41
                ' assignments fires per pass, the one whose number equals c.
                If c = 1 Then frmCyvibex.Btn2_1.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 2 Then frmCyvibex.Btn2_2.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 3 Then frmCyvibex.Btn2_3.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 4 Then frmCyvibex.Btn2_4.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 5 Then frmCyvibex.Btn2_5.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 6 Then frmCyvibex.Btn2_6.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 7 Then frmCyvibex.Btn2_7.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 8 Then frmCyvibex.Btn2_8.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 9 Then frmCyvibex.Btn2_9.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 10 Then frmCyvibex.Btn2_10.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 11 Then frmCyvibex.Btn2_11.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 12 Then frmCyvibex.Btn2_12.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 13 Then frmCyvibex.Btn2_13.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 14 Then frmCyvibex.Btn2_14.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 15 Then frmCyvibex.Btn2_15.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 16 Then frmCyvibex.Btn2_16.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 17 Then frmCyvibex.Btn2_17.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 18 Then frmCyvibex.Btn2_18.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 19 Then frmCyvibex.Btn2_19.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 20 Then frmCyvibex.Btn2_20.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 21 Then frmCyvibex.Btn2_21.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 22 Then frmCyvibex.Btn2_22.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 23 Then frmCyvibex.Btn2_23.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 24 Then frmCyvibex.Btn2_24.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 25 Then frmCyvibex.Btn2_25.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 26 Then frmCyvibex.Btn2_26.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 27 Then frmCyvibex.Btn2_27.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 28 Then frmCyvibex.Btn2_28.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 29 Then frmCyvibex.Btn2_29.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 30 Then frmCyvibex.Btn2_30.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 31 Then frmCyvibex.Btn2_31.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 32 Then frmCyvibex.Btn2_32.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 33 Then frmCyvibex.Btn2_33.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 34 Then frmCyvibex.Btn2_34.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 35 Then frmCyvibex.Btn2_35.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 36 Then frmCyvibex.Btn2_36.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 37 Then frmCyvibex.Btn2_37.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 38 Then frmCyvibex.Btn2_38.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 39 Then frmCyvibex.Btn2_39.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 40 Then frmCyvibex.Btn2_40.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)
                If c = 41 Then frmCyvibex.Btn2_41.Text = WThk(a) & Inchsign & " " & WThk2(a) & WThk4(a) & WThk3(a)

                'Set the correctly selected Button2 to match the present value of PipeWallThk.
                If c = 1 And Trim(Mid(frmCyvibex.Btn2_1.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_1.Checked = True
                ' Takes the first five characters of the button text and trims outer blanks before
                ' comparing them with PipeWallThk. A five-character thickness such as "0.250"
                ' compares cleanly. A shorter one pulls the following characters (Inchsign, the
                ' space, the next fields) into the slice, so it matches only if PipeWallThk holds
                ' the same text. A longer one is cut to five characters. VB's And evaluates both
                ' sides, so every test reads a button's Text even when c does not match. The code
                ' only ever sets Checked to True; a button already checked from an earlier call is
                ' not cleared here.
                If c = 2 And Trim(Mid(frmCyvibex.Btn2_2.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_2.Checked = True
                If c = 3 And Trim(Mid(frmCyvibex.Btn2_3.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_3.Checked = True
                If c = 4 And Trim(Mid(frmCyvibex.Btn2_4.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_4.Checked = True
                If c = 5 And Trim(Mid(frmCyvibex.Btn2_5.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_5.Checked = True
                If c = 6 And Trim(Mid(frmCyvibex.Btn2_6.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_6.Checked = True
                If c = 7 And Trim(Mid(frmCyvibex.Btn2_7.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_7.Checked = True
                If c = 8 And Trim(Mid(frmCyvibex.Btn2_8.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_8.Checked = True
                If c = 9 And Trim(Mid(frmCyvibex.Btn2_9.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_9.Checked = True
                If c = 10 And Trim(Mid(frmCyvibex.Btn2_10.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_10.Checked = True
                If c = 11 And Trim(Mid(frmCyvibex.Btn2_11.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_11.Checked = True
                If c = 12 And Trim(Mid(frmCyvibex.Btn2_12.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_12.Checked = True
                If c = 13 And Trim(Mid(frmCyvibex.Btn2_13.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_13.Checked = True
                If c = 14 And Trim(Mid(frmCyvibex.Btn2_14.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_14.Checked = True
                If c = 15 And Trim(Mid(frmCyvibex.Btn2_15.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_15.Checked = True
                If c = 16 And Trim(Mid(frmCyvibex.Btn2_16.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_16.Checked = True
                If c = 17 And Trim(Mid(frmCyvibex.Btn2_17.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_17.Checked = True
                If c = 18 And Trim(Mid(frmCyvibex.Btn2_18.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_18.Checked = True
                If c = 19 And Trim(Mid(frmCyvibex.Btn2_19.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_19.Checked = True
                If c = 20 And Trim(Mid(frmCyvibex.Btn2_20.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_20.Checked = True
                If c = 21 And Trim(Mid(frmCyvibex.Btn2_21.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_21.Checked = True
                If c = 22 And Trim(Mid(frmCyvibex.Btn2_22.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_22.Checked = True
                If c = 23 And Trim(Mid(frmCyvibex.Btn2_23.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_23.Checked = True
                If c = 24 And Trim(Mid(frmCyvibex.Btn2_24.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_24.Checked = True
                If c = 25 And Trim(Mid(frmCyvibex.Btn2_25.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_25.Checked = True
                If c = 26 And Trim(Mid(frmCyvibex.Btn2_26.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_26.Checked = True
                If c = 27 And Trim(Mid(frmCyvibex.Btn2_27.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_27.Checked = True
                If c = 28 And Trim(Mid(frmCyvibex.Btn2_28.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_28.Checked = True
                If c = 29 And Trim(Mid(frmCyvibex.Btn2_29.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_29.Checked = True
                If c = 30 And Trim(Mid(frmCyvibex.Btn2_30.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_30.Checked = True
                If c = 31 And Trim(Mid(frmCyvibex.Btn2_31.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_31.Checked = True
                If c = 32 And Trim(Mid(frmCyvibex.Btn2_32.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_32.Checked = True
                If c = 33 And Trim(Mid(frmCyvibex.Btn2_33.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_33.Checked = True
                If c = 34 And Trim(Mid(frmCyvibex.Btn2_34.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_34.Checked = True
                If c = 35 And Trim(Mid(frmCyvibex.Btn2_35.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_35.Checked = True
                If c = 36 And Trim(Mid(frmCyvibex.Btn2_36.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_36.Checked = True
                If c = 37 And Trim(Mid(frmCyvibex.Btn2_37.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_37.Checked = True
                If c = 38 And Trim(Mid(frmCyvibex.Btn2_38.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_38.Checked = True
                If c = 39 And Trim(Mid(frmCyvibex.Btn2_39.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_39.Checked = True
                If c = 40 And Trim(Mid(frmCyvibex.Btn2_40.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_40.Checked = True
                If c = 41 And Trim(Mid(frmCyvibex.Btn2_41.Text, 1, 5)) = PipeWallThk Then frmCyvibex.Btn2_41.Checked = True
                ' Advancing c together with a keeps the button number tied to the array index.
                ' Without this step, every entry would overwrite Btn2_1.
                c = c + 1
            Next

            ' Btn2 shows PipeWallThk followed by Inchsign whether or not any numbered button
            ' matched it, so the summary text can differ from the checked state.
            frmCyvibex.Btn2.Text = PipeWallThk & Inchsign
            ' The status-strip label is set only after the loop finishes. An exception in the loop
            ' skips this line and the Btn2 update above.
            frmCyvibex.StatusStrip_Btn2_Label.Text = "Wall Thickness"
        Catch ex As Exception
            ' The active tab is recorded as the active routine before ErrorCatch runs. The
            ' exception is not rethrown, so the caller carries on with a partly filled button set.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
