' Prepares the drop-down toolbar buttons on frmCyvibex. PaintBtn5 and PaintBtn6 copy each button's
' width to its status-strip label, show the drop-down items that have text, and tick the item that
' matches a global setting. DesigBtn1ForFluid and DesigBtn1ForStructuralPipeSize fill Btn1's
' items, either from a fixed fluid list or from pipe sizes read out of ActiveDba. Paint only
' reveals items whose text is already set, so the text must be assigned first for an item to
' appear. Every routine sends any exception to ErrorCatch after copying ActiveTab into ActiveSub.
Partial Module Module1


    Public Sub PaintBtn5()
        Try
            ' Each label takes its button's current width on every paint. A width set elsewhere,
            ' such as Btn1 fixed at 110 for fluids, therefore carries through to
            ' StatusStrip_Btn1_Label here.
            frmCyvibex.StatusStrip_Btn1_Label.Width = frmCyvibex.Btn1.Width
            frmCyvibex.StatusStrip_Btn2_Label.Width = frmCyvibex.Btn2.Width
            frmCyvibex.StatusStrip_Btn3_Label.Width = frmCyvibex.Btn3.Width
            frmCyvibex.StatusStrip_Btn4_Label.Width = frmCyvibex.Btn4.Width
            frmCyvibex.StatusStrip_Btn5_Label.Width = frmCyvibex.Btn5.Width
            frmCyvibex.StatusStrip_Btn6_Label.Width = frmCyvibex.Btn6.Width
            ' Items are only ever made visible here, never hidden. An item with empty text keeps
            ' whatever visibility it already had.
            If Not frmCyvibex.Btn5_1.Text = "" Then frmCyvibex.Btn5_1.Visible = True
            If Not frmCyvibex.Btn5_2.Text = "" Then frmCyvibex.Btn5_2.Visible = True
            If Not frmCyvibex.Btn5_3.Text = "" Then frmCyvibex.Btn5_3.Visible = True
            If Not frmCyvibex.Btn5_4.Text = "" Then frmCyvibex.Btn5_4.Visible = True
            If Not frmCyvibex.Btn5_5.Text = "" Then frmCyvibex.Btn5_5.Visible = True
            If Not frmCyvibex.Btn5_6.Text = "" Then frmCyvibex.Btn5_6.Visible = True
            If Not frmCyvibex.Btn5_7.Text = "" Then frmCyvibex.Btn5_7.Visible = True
            If Not frmCyvibex.Btn5_8.Text = "" Then frmCyvibex.Btn5_8.Visible = True
            If Not frmCyvibex.Btn5_9.Text = "" Then frmCyvibex.Btn5_9.Visible = True
            ' The tooltip text decides which global drives the check mark. InsThkIndex values 1 to
            ' 9 tick the matching item, and any other value ticks nothing. Existing check marks
            ' are not cleared, so an earlier tick can remain beside the new one.
            If frmCyvibex.Btn5.ToolTipText = "Insulation Thickness" Then
                If InsThkIndex = 1 Then frmCyvibex.Btn5_1.Checked = True
                If InsThkIndex = 2 Then frmCyvibex.Btn5_2.Checked = True
                If InsThkIndex = 3 Then frmCyvibex.Btn5_3.Checked = True
                If InsThkIndex = 4 Then frmCyvibex.Btn5_4.Checked = True
                If InsThkIndex = 5 Then frmCyvibex.Btn5_5.Checked = True
                If InsThkIndex = 6 Then frmCyvibex.Btn5_6.Checked = True
                If InsThkIndex = 7 Then frmCyvibex.Btn5_7.Checked = True
                If InsThkIndex = 8 Then frmCyvibex.Btn5_8.Checked = True
                If InsThkIndex = 9 Then frmCyvibex.Btn5_9.Checked = True
            End If
            ' Class strings are compared exactly, so "150#" ticks item 1 but "150" ticks nothing.
            ' Only these seven fixed labels map to items 1 to 7.
            If frmCyvibex.Btn5.ToolTipText = "Pipe 2 ASME Class" Then
                If ASMEClass2 = "150#" Then frmCyvibex.Btn5_1.Checked = True
                If ASMEClass2 = "300#" Then frmCyvibex.Btn5_2.Checked = True
                If ASMEClass2 = "400#" Then frmCyvibex.Btn5_3.Checked = True
                If ASMEClass2 = "600#" Then frmCyvibex.Btn5_4.Checked = True
                If ASMEClass2 = "900#" Then frmCyvibex.Btn5_5.Checked = True
                If ASMEClass2 = "1500#" Then frmCyvibex.Btn5_6.Checked = True
                If ASMEClass2 = "2500#" Then frmCyvibex.Btn5_7.Checked = True
                ' Items 8 and 9 are ticked when ASMEClass2 matches their item text.
                If Not ASMEClass2 = "" AndAlso ASMEClass2 = frmCyvibex.Btn5_8.Text Then frmCyvibex.Btn5_8.Checked = True
                If Not ASMEClass2 = "" AndAlso ASMEClass2 = frmCyvibex.Btn5_9.Text Then frmCyvibex.Btn5_9.Checked = True
            End If
        Catch
            ' Any exception skips the rest of the routine. ActiveTab is recorded in ActiveSub
            ' before ErrorCatch runs.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Public Sub PaintBtn6()
        Try
            frmCyvibex.StatusStrip_Btn1_Label.Width = frmCyvibex.Btn1.Width
            frmCyvibex.StatusStrip_Btn2_Label.Width = frmCyvibex.Btn2.Width
            frmCyvibex.StatusStrip_Btn3_Label.Width = frmCyvibex.Btn3.Width
            frmCyvibex.StatusStrip_Btn4_Label.Width = frmCyvibex.Btn4.Width
            frmCyvibex.StatusStrip_Btn5_Label.Width = frmCyvibex.Btn5.Width
            frmCyvibex.StatusStrip_Btn6_Label.Width = frmCyvibex.Btn6.Width
            If Not frmCyvibex.Btn6_1.Text = "" Then frmCyvibex.Btn6_1.Visible = True
            If Not frmCyvibex.Btn6_2.Text = "" Then frmCyvibex.Btn6_2.Visible = True
            If Not frmCyvibex.Btn6_3.Text = "" Then frmCyvibex.Btn6_3.Visible = True
            If Not frmCyvibex.Btn6_4.Text = "" Then frmCyvibex.Btn6_4.Visible = True
            If Not frmCyvibex.Btn6_5.Text = "" Then frmCyvibex.Btn6_5.Visible = True
            If Not frmCyvibex.Btn6_6.Text = "" Then frmCyvibex.Btn6_6.Visible = True
            If Not frmCyvibex.Btn6_7.Text = "" Then frmCyvibex.Btn6_7.Visible = True
            If Not frmCyvibex.Btn6_8.Text = "" Then frmCyvibex.Btn6_8.Visible = True
            If Not frmCyvibex.Btn6_9.Text = "" Then frmCyvibex.Btn6_9.Visible = True

            ' This uses the same index-to-item mapping as PaintBtn5, driven by InsThk2Index. Btn6
            ' has no ASME class branch.
            If frmCyvibex.Btn6.ToolTipText = "Pipe 2 Insulation Thickness" Then
                If InsThk2Index = 1 Then frmCyvibex.Btn6_1.Checked = True
                If InsThk2Index = 2 Then frmCyvibex.Btn6_2.Checked = True
                If InsThk2Index = 3 Then frmCyvibex.Btn6_3.Checked = True
                If InsThk2Index = 4 Then frmCyvibex.Btn6_4.Checked = True
                If InsThk2Index = 5 Then frmCyvibex.Btn6_5.Checked = True
                If InsThk2Index = 6 Then frmCyvibex.Btn6_6.Checked = True
                If InsThk2Index = 7 Then frmCyvibex.Btn6_7.Checked = True
                If InsThk2Index = 8 Then frmCyvibex.Btn6_8.Checked = True
                If InsThk2Index = 9 Then frmCyvibex.Btn6_9.Checked = True
            End If

        Catch
            ' As in PaintBtn5, the remaining steps are skipped and the error goes to ErrorCatch
            ' with ActiveSub set to ActiveTab.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Public Sub DesigBtn1ForFluid()
        Try
            ' This fixed width is what PaintBtn5 and PaintBtn6 later copy to the Btn1 status-strip
            ' label.
            frmCyvibex.Btn1.Width = 110
            frmCyvibex.Btn1_1.Text = "Water"
            frmCyvibex.Btn1_2.Text = "Medium Oil"
            ' The caption shows the current Fluid value, which need not equal either item's text.
            frmCyvibex.Btn1.Text = Fluid
            frmCyvibex.StatusStrip_Btn1_Label.Text = "Fluid"

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Public Sub DesigBtn1ForStructuralPipeSize()
        Try
            Dim k As Object
            ' c counts drop-down items from 1 while k walks database rows from 4. Row 4 fills
            ' Btn1_1, row 5 fills Btn1_2, and so on; for example, LineQtyDbase1 = 10 fills items 1
            ' to 7. Rows past k = 23 are read but written nowhere. Items beyond the last row keep
            ' their old text. If LineQtyDbase1 is below 4, no item changes.
            c = 1
            For k = 4 To LineQtyDbase1
                If c = 1 Then frmCyvibex.Btn1_1.Text = ActiveDba(1, k, 1) & Inchsign
                If c = 2 Then frmCyvibex.Btn1_2.Text = ActiveDba(1, k, 1) & Inchsign
                If c = 3 Then frmCyvibex.Btn1_3.Text = ActiveDba(1, k, 1) & Inchsign
                If c = 4 Then frmCyvibex.Btn1_4.Text = ActiveDba(1, k, 1) & Inchsign
                If c = 5 Then frmCyvibex.Btn1_5.Text = ActiveDba(1, k, 1) & Inchsign
                If c = 6 Then frmCyvibex.Btn1_6.Text = ActiveDba(1, k, 1) & Inchsign
                If c = 7 Then frmCyvibex.Btn1_7.Text = ActiveDba(1, k, 1) & Inchsign
                If c = 8 Then frmCyvibex.Btn1_8.Text = ActiveDba(1, k, 1) & Inchsign
                If c = 9 Then frmCyvibex.Btn1_9.Text = ActiveDba(1, k, 1) & Inchsign
                If c = 10 Then frmCyvibex.Btn1_10.Text = ActiveDba(1, k, 1) & Inchsign
                If c = 11 Then frmCyvibex.Btn1_11.Text = ActiveDba(1, k, 1) & Inchsign
                If c = 12 Then frmCyvibex.Btn1_12.Text = ActiveDba(1, k, 1) & Inchsign
                If c = 13 Then frmCyvibex.Btn1_13.Text = ActiveDba(1, k, 1) & Inchsign
                If c = 14 Then frmCyvibex.Btn1_14.Text = ActiveDba(1, k, 1) & Inchsign
                If c = 15 Then frmCyvibex.Btn1_15.Text = ActiveDba(1, k, 1) & Inchsign
                If c = 16 Then frmCyvibex.Btn1_16.Text = ActiveDba(1, k, 1) & Inchsign
                If c = 17 Then frmCyvibex.Btn1_17.Text = ActiveDba(1, k, 1) & Inchsign
                If c = 18 Then frmCyvibex.Btn1_18.Text = ActiveDba(1, k, 1) & Inchsign
                If c = 19 Then frmCyvibex.Btn1_19.Text = ActiveDba(1, k, 1) & Inchsign
                If c = 20 Then frmCyvibex.Btn1_20.Text = ActiveDba(1, k, 1) & Inchsign
                ' c has to advance once per row so the next row lands in the next item slot.
                c = c + 1
            Next k
            ' The caption reads the same column at row MainSize. This selects by row number, not
            ' by item position, so MainSize 4 shows the same size as Btn1_1.
            frmCyvibex.Btn1.Text = ActiveDba(1, MainSize, 1) & Inchsign
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub


End Module
