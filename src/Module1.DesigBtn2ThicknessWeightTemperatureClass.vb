' Fills the Btn2 drop-down on frmCyvibex with choices and sets the caption it shows, using
' module-level state that the active tab has already prepared. The two nominal-weight routines
' rebuild mnuItemNominalWeight from the ActiveDba rows whose first column matches
' Shape(ShapeIndex). They then clamp NominalWeightIndex, copy up to 37 entries onto the Btn2_n
' items and show the selected entry; the only difference between them is the unit suffix. The
' temperature routine shows one rounded value with the arrow hidden, and the ASME routine loads a
' fixed list of seven classes. Every routine handles an exception by copying ActiveTab into
' ActiveSub and calling ErrorCatch, which leaves any assignments not yet reached undone.
Partial Module Module1

    Sub DesigBtn2ForThickness()
        Try
            ' Slots 1 to 50 are blanked so that entries from an earlier shape cannot survive,
            ' because the button loop below treats a blank slot as having no entry; slot 0 is not
            ' touched here.
            For i = 1 To 50
                mnuItemNominalWeight(i) = ""
            Next
            ' sc is the next free slot, counting from 1. After the loop it is one past the last
            ' entry written.
            sc = 1
            For I = 1 To LineQtyDbase1
                ' Matching rows are packed into consecutive slots in table order. For example, if
                ' rows 3, 7 and 9 match, their second-column values go to slots 1, 2 and 3, sc
                ' ends at 4 and the quantity becomes 3.
                If ActiveDba(1, I, 1) = Shape(ShapeIndex) Then
                    mnuItemNominalWeight(sc) = ActiveDba(1, I, 2)
                    sc = sc + 1
                End If
            Next
            NominalWeightMnuItemQty = sc - 1
            ' The index is only clamped from above, so a value below 1 is not raised. With no
            ' matching rows the quantity is 0 and any positive index becomes 0.
            If NominalWeightIndex > NominalWeightMnuItemQty Then NominalWeightIndex = NominalWeightMnuItemQty
            'Max 36 Sizes = 37 Nominal Weight list for Piping Thickness Tab  
            If mnuItemNominalWeight(1) <> "" Then frmCyvibex.Btn2_1.Text = mnuItemNominalWeight(1) & Inchsign
            ' Only slots 1 to 37 have buttons, so a 38th or later match still counts toward the
            ' quantity but is never shown. A blank slot leaves its button's earlier text unchanged
            ' rather than clearing it.
            If mnuItemNominalWeight(2) <> "" Then frmCyvibex.Btn2_2.Text = mnuItemNominalWeight(2) & Inchsign
            If mnuItemNominalWeight(3) <> "" Then frmCyvibex.Btn2_3.Text = mnuItemNominalWeight(3) & Inchsign
            If mnuItemNominalWeight(4) <> "" Then frmCyvibex.Btn2_4.Text = mnuItemNominalWeight(4) & Inchsign
            If mnuItemNominalWeight(5) <> "" Then frmCyvibex.Btn2_5.Text = mnuItemNominalWeight(5) & Inchsign
            If mnuItemNominalWeight(6) <> "" Then frmCyvibex.Btn2_6.Text = mnuItemNominalWeight(6) & Inchsign
            If mnuItemNominalWeight(7) <> "" Then frmCyvibex.Btn2_7.Text = mnuItemNominalWeight(7) & Inchsign
            If mnuItemNominalWeight(8) <> "" Then frmCyvibex.Btn2_8.Text = mnuItemNominalWeight(8) & Inchsign
            If mnuItemNominalWeight(9) <> "" Then frmCyvibex.Btn2_9.Text = mnuItemNominalWeight(9) & Inchsign
            If mnuItemNominalWeight(10) <> "" Then frmCyvibex.Btn2_10.Text = mnuItemNominalWeight(10) & Inchsign
            If mnuItemNominalWeight(11) <> "" Then frmCyvibex.Btn2_11.Text = mnuItemNominalWeight(11) & Inchsign
            If mnuItemNominalWeight(12) <> "" Then frmCyvibex.Btn2_12.Text = mnuItemNominalWeight(12) & Inchsign
            If mnuItemNominalWeight(13) <> "" Then frmCyvibex.Btn2_13.Text = mnuItemNominalWeight(13) & Inchsign
            If mnuItemNominalWeight(14) <> "" Then frmCyvibex.Btn2_14.Text = mnuItemNominalWeight(14) & Inchsign
            If mnuItemNominalWeight(15) <> "" Then frmCyvibex.Btn2_15.Text = mnuItemNominalWeight(15) & Inchsign
            If mnuItemNominalWeight(16) <> "" Then frmCyvibex.Btn2_16.Text = mnuItemNominalWeight(16) & Inchsign
            If mnuItemNominalWeight(17) <> "" Then frmCyvibex.Btn2_17.Text = mnuItemNominalWeight(17) & Inchsign
            If mnuItemNominalWeight(18) <> "" Then frmCyvibex.Btn2_18.Text = mnuItemNominalWeight(18) & Inchsign
            If mnuItemNominalWeight(19) <> "" Then frmCyvibex.Btn2_19.Text = mnuItemNominalWeight(19) & Inchsign
            If mnuItemNominalWeight(20) <> "" Then frmCyvibex.Btn2_20.Text = mnuItemNominalWeight(20) & Inchsign
            If mnuItemNominalWeight(21) <> "" Then frmCyvibex.Btn2_21.Text = mnuItemNominalWeight(21) & Inchsign
            If mnuItemNominalWeight(22) <> "" Then frmCyvibex.Btn2_22.Text = mnuItemNominalWeight(22) & Inchsign
            If mnuItemNominalWeight(23) <> "" Then frmCyvibex.Btn2_23.Text = mnuItemNominalWeight(23) & Inchsign
            If mnuItemNominalWeight(24) <> "" Then frmCyvibex.Btn2_24.Text = mnuItemNominalWeight(24) & Inchsign
            If mnuItemNominalWeight(25) <> "" Then frmCyvibex.Btn2_25.Text = mnuItemNominalWeight(25) & Inchsign
            If mnuItemNominalWeight(26) <> "" Then frmCyvibex.Btn2_26.Text = mnuItemNominalWeight(26) & Inchsign
            If mnuItemNominalWeight(27) <> "" Then frmCyvibex.Btn2_27.Text = mnuItemNominalWeight(27) & Inchsign
            If mnuItemNominalWeight(28) <> "" Then frmCyvibex.Btn2_28.Text = mnuItemNominalWeight(28) & Inchsign
            If mnuItemNominalWeight(29) <> "" Then frmCyvibex.Btn2_29.Text = mnuItemNominalWeight(29) & Inchsign
            If mnuItemNominalWeight(30) <> "" Then frmCyvibex.Btn2_30.Text = mnuItemNominalWeight(30) & Inchsign
            If mnuItemNominalWeight(31) <> "" Then frmCyvibex.Btn2_31.Text = mnuItemNominalWeight(31) & Inchsign
            If mnuItemNominalWeight(32) <> "" Then frmCyvibex.Btn2_32.Text = mnuItemNominalWeight(32) & Inchsign
            If mnuItemNominalWeight(33) <> "" Then frmCyvibex.Btn2_33.Text = mnuItemNominalWeight(33) & Inchsign
            If mnuItemNominalWeight(34) <> "" Then frmCyvibex.Btn2_34.Text = mnuItemNominalWeight(34) & Inchsign
            If mnuItemNominalWeight(35) <> "" Then frmCyvibex.Btn2_35.Text = mnuItemNominalWeight(35) & Inchsign
            If mnuItemNominalWeight(36) <> "" Then frmCyvibex.Btn2_36.Text = mnuItemNominalWeight(36) & Inchsign
            If mnuItemNominalWeight(37) <> "" Then frmCyvibex.Btn2_37.Text = mnuItemNominalWeight(37) & Inchsign
            ' The main caption is set after the list so it uses the clamped index, and it carries
            ' the same suffix as the list items.
            frmCyvibex.Btn2.Text = mnuItemNominalWeight(NominalWeightIndex) & Inchsign
        Catch
            ' When an exception occurs, the button assignments after the failing statement are
            ' skipped, so the list can be left partly updated.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Performs the same filtering, packing and clamping as DesigBtn2ForThickness over the same
    ''' arrays and counters, so the two must be kept in step if either changes.
    ''' </summary>
    Sub DesigBtn2ForNominalWeight()
        Try
            For i = 1 To 50
                mnuItemNominalWeight(i) = ""
            Next
            sc = 1
            For I = 1 To LineQtyDbase1
                If ActiveDba(1, I, 1) = Shape(ShapeIndex) Then
                    mnuItemNominalWeight(sc) = ActiveDba(1, I, 2)
                    sc = sc + 1
                End If
            Next
            NominalWeightMnuItemQty = sc - 1
            If NominalWeightIndex > NominalWeightMnuItemQty Then NominalWeightIndex = NominalWeightMnuItemQty
            'Max 36 Sizes = 37 Nominal Weight list for Piping Thickness Tab  
            If mnuItemNominalWeight(1) <> "" Then frmCyvibex.Btn2_1.Text = mnuItemNominalWeight(1) & " " & NominalWeightSign
            ' A space is placed between the value and NominalWeightSign, so an entry "40" is shown
            ' as "40 " followed by the sign, whereas the thickness routine appends Inchsign
            ' directly.
            If mnuItemNominalWeight(2) <> "" Then frmCyvibex.Btn2_2.Text = mnuItemNominalWeight(2) & " " & NominalWeightSign
            If mnuItemNominalWeight(3) <> "" Then frmCyvibex.Btn2_3.Text = mnuItemNominalWeight(3) & " " & NominalWeightSign
            If mnuItemNominalWeight(4) <> "" Then frmCyvibex.Btn2_4.Text = mnuItemNominalWeight(4) & " " & NominalWeightSign
            If mnuItemNominalWeight(5) <> "" Then frmCyvibex.Btn2_5.Text = mnuItemNominalWeight(5) & " " & NominalWeightSign
            If mnuItemNominalWeight(6) <> "" Then frmCyvibex.Btn2_6.Text = mnuItemNominalWeight(6) & " " & NominalWeightSign
            If mnuItemNominalWeight(7) <> "" Then frmCyvibex.Btn2_7.Text = mnuItemNominalWeight(7) & " " & NominalWeightSign
            If mnuItemNominalWeight(8) <> "" Then frmCyvibex.Btn2_8.Text = mnuItemNominalWeight(8) & " " & NominalWeightSign
            If mnuItemNominalWeight(9) <> "" Then frmCyvibex.Btn2_9.Text = mnuItemNominalWeight(9) & " " & NominalWeightSign
            If mnuItemNominalWeight(10) <> "" Then frmCyvibex.Btn2_10.Text = mnuItemNominalWeight(10) & " " & NominalWeightSign
            If mnuItemNominalWeight(11) <> "" Then frmCyvibex.Btn2_11.Text = mnuItemNominalWeight(11) & " " & NominalWeightSign
            If mnuItemNominalWeight(12) <> "" Then frmCyvibex.Btn2_12.Text = mnuItemNominalWeight(12) & " " & NominalWeightSign
            If mnuItemNominalWeight(13) <> "" Then frmCyvibex.Btn2_13.Text = mnuItemNominalWeight(13) & " " & NominalWeightSign
            If mnuItemNominalWeight(14) <> "" Then frmCyvibex.Btn2_14.Text = mnuItemNominalWeight(14) & " " & NominalWeightSign
            If mnuItemNominalWeight(15) <> "" Then frmCyvibex.Btn2_15.Text = mnuItemNominalWeight(15) & " " & NominalWeightSign
            If mnuItemNominalWeight(16) <> "" Then frmCyvibex.Btn2_16.Text = mnuItemNominalWeight(16) & " " & NominalWeightSign
            If mnuItemNominalWeight(17) <> "" Then frmCyvibex.Btn2_17.Text = mnuItemNominalWeight(17) & " " & NominalWeightSign
            If mnuItemNominalWeight(18) <> "" Then frmCyvibex.Btn2_18.Text = mnuItemNominalWeight(18) & " " & NominalWeightSign
            If mnuItemNominalWeight(19) <> "" Then frmCyvibex.Btn2_19.Text = mnuItemNominalWeight(19) & " " & NominalWeightSign
            If mnuItemNominalWeight(20) <> "" Then frmCyvibex.Btn2_20.Text = mnuItemNominalWeight(20) & " " & NominalWeightSign
            If mnuItemNominalWeight(21) <> "" Then frmCyvibex.Btn2_21.Text = mnuItemNominalWeight(21) & " " & NominalWeightSign
            If mnuItemNominalWeight(22) <> "" Then frmCyvibex.Btn2_22.Text = mnuItemNominalWeight(22) & " " & NominalWeightSign
            If mnuItemNominalWeight(23) <> "" Then frmCyvibex.Btn2_23.Text = mnuItemNominalWeight(23) & " " & NominalWeightSign
            If mnuItemNominalWeight(24) <> "" Then frmCyvibex.Btn2_24.Text = mnuItemNominalWeight(24) & " " & NominalWeightSign
            If mnuItemNominalWeight(25) <> "" Then frmCyvibex.Btn2_25.Text = mnuItemNominalWeight(25) & " " & NominalWeightSign
            If mnuItemNominalWeight(26) <> "" Then frmCyvibex.Btn2_26.Text = mnuItemNominalWeight(26) & " " & NominalWeightSign
            If mnuItemNominalWeight(27) <> "" Then frmCyvibex.Btn2_27.Text = mnuItemNominalWeight(27) & " " & NominalWeightSign
            If mnuItemNominalWeight(28) <> "" Then frmCyvibex.Btn2_28.Text = mnuItemNominalWeight(28) & " " & NominalWeightSign
            If mnuItemNominalWeight(29) <> "" Then frmCyvibex.Btn2_29.Text = mnuItemNominalWeight(29) & " " & NominalWeightSign
            If mnuItemNominalWeight(30) <> "" Then frmCyvibex.Btn2_30.Text = mnuItemNominalWeight(30) & " " & NominalWeightSign
            If mnuItemNominalWeight(31) <> "" Then frmCyvibex.Btn2_31.Text = mnuItemNominalWeight(31) & " " & NominalWeightSign
            If mnuItemNominalWeight(32) <> "" Then frmCyvibex.Btn2_32.Text = mnuItemNominalWeight(32) & " " & NominalWeightSign
            If mnuItemNominalWeight(33) <> "" Then frmCyvibex.Btn2_33.Text = mnuItemNominalWeight(33) & " " & NominalWeightSign
            If mnuItemNominalWeight(34) <> "" Then frmCyvibex.Btn2_34.Text = mnuItemNominalWeight(34) & " " & NominalWeightSign
            If mnuItemNominalWeight(35) <> "" Then frmCyvibex.Btn2_35.Text = mnuItemNominalWeight(35) & " " & NominalWeightSign
            If mnuItemNominalWeight(36) <> "" Then frmCyvibex.Btn2_36.Text = mnuItemNominalWeight(36) & " " & NominalWeightSign
            If mnuItemNominalWeight(37) <> "" Then frmCyvibex.Btn2_37.Text = mnuItemNominalWeight(37) & " " & NominalWeightSign
            ' NominalWeightIndex has already been clamped to the entry count, so this reads the
            ' selected entry or, when nothing matched, slot 0.
            frmCyvibex.Btn2.Text = mnuItemNominalWeight(NominalWeightIndex) & " " & NominalWeightSign
        Catch
            ' The error handling matches the other routines: ActiveSub takes the tab name before
            ' ErrorCatch runs.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Sub DesigBtn2ForDesignTemperature()
        Try
            ' The drop-down arrow is hidden because only one value is shown here and no list is
            ' built.
            frmCyvibex.Btn2.ShowDropDownArrow = False
            ' Math.Round with no mode rounds halves to even, so 72.5 shows as 72 and 73.5 as 74.
            ' Chr(176) is the degree sign in the Latin-1 range, so 150.4 becomes "150°" followed
            ' by TempSign.
            frmCyvibex.Btn2.Text = Math.Round(DesTemp, 0) & Chr(176) & TempSign
            ' The label depends on the prefix of ActiveTab. A tab starting with neither "Fxly" nor
            ' "Ptem" keeps its previous label text.
            If ActiveTab.StartsWith("Fxly") Then frmCyvibex.StatusStrip_Btn2_Label.Text = "Design"
            If ActiveTab.StartsWith("Ptem") Then frmCyvibex.StatusStrip_Btn2_Label.Text = "Temperature"
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Sub DesigBtn2ForASMEClass()
        Try
            ' Exactly seven items are written without any blank check, and items from Btn2_8
            ' onward keep whatever text they already had.
            frmCyvibex.Btn2_1.Text = "150#"
            frmCyvibex.Btn2_2.Text = "300#"
            frmCyvibex.Btn2_3.Text = "400#"
            frmCyvibex.Btn2_4.Text = "600#"
            frmCyvibex.Btn2_5.Text = "900#"
            frmCyvibex.Btn2_6.Text = "1500#"
            frmCyvibex.Btn2_7.Text = "2500#"
            ' ASMEClass is shown as stored, with no suffix added, so it must already be in the
            ' same form as the list items, for example "300#".
            frmCyvibex.Btn2.Text = ASMEClass
            frmCyvibex.StatusStrip_Btn2_Label.Text = "Class"
            ' This check must come after the generic "Class" label so it can override it. It
            ' applies only when the tooltip is exactly "Pipe 1 ASME Class".
            If frmCyvibex.Btn2.ToolTipText = "Pipe 1 ASME Class" Then frmCyvibex.StatusStrip_Btn2_Label.Text = "Class 1"
        Catch
            ' Any failure while setting the captions is routed to ErrorCatch, with ActiveTab
            ' copied into ActiveSub first.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
End Module
