' Handles a pick from the first button's dropdown list. The button's tooltip text tells which list
' it is showing, and the 1-based ItemSelected index, set elsewhere, is turned into shared module
' state: main size, pipe nominal bore, fluid or ASME class. Every pick then goes through
' SaveSettings and then Clicker, in that order. Any exception along the way sets ActiveSub to the
' current tab and calls ErrorCatch.
Partial Module Module1

    Sub Btn1Selected()
        Try
            frmCyvibex.Btn1.ForeColor = Color.White

            ' The three size lists use the same offset formula, so item 1 maps to MinMainSize
            ' itself. For example, with MinMainSize 2 and item 4, MainSize becomes 2 + 4 - 1 = 5.
            If frmCyvibex.Btn1.ToolTipText = "Pipe 1 Size" Then
                MainSize = MinMainSize + ItemSelected - 1
            End If
            If frmCyvibex.Btn1.ToolTipText = "API Size" Then
                MainSize = MinMainSize + ItemSelected - 1
            End If
            If frmCyvibex.Btn1.ToolTipText = "Size" Then
                MainSize = MinMainSize + ItemSelected - 1
                TempListUnitsSign = ListUnitsSign
                If Mid(ActiveTab, 1, 4) = "Grtj" Then ListUnitsSign = ""
                ListUnitsSign = TempListUnitsSign
            End If

            If frmCyvibex.Btn1.ToolTipText = "Nominal Bore" Then
                ' Item N copies the caption of sub-button Btn1_N, checking 1 to 44 one at a time.
                ' An index outside that range leaves PipeNominalBore at its previous value.
                If ItemSelected = 1 Then PipeNominalBore = frmCyvibex.Btn1_1.Text
                If ItemSelected = 2 Then PipeNominalBore = frmCyvibex.Btn1_2.Text
                If ItemSelected = 3 Then PipeNominalBore = frmCyvibex.Btn1_3.Text
                If ItemSelected = 4 Then PipeNominalBore = frmCyvibex.Btn1_4.Text
                If ItemSelected = 5 Then PipeNominalBore = frmCyvibex.Btn1_5.Text
                If ItemSelected = 6 Then PipeNominalBore = frmCyvibex.Btn1_6.Text
                If ItemSelected = 7 Then PipeNominalBore = frmCyvibex.Btn1_7.Text
                If ItemSelected = 8 Then PipeNominalBore = frmCyvibex.Btn1_8.Text
                If ItemSelected = 9 Then PipeNominalBore = frmCyvibex.Btn1_9.Text
                If ItemSelected = 10 Then PipeNominalBore = frmCyvibex.Btn1_10.Text
                If ItemSelected = 11 Then PipeNominalBore = frmCyvibex.Btn1_11.Text
                If ItemSelected = 12 Then PipeNominalBore = frmCyvibex.Btn1_12.Text
                If ItemSelected = 13 Then PipeNominalBore = frmCyvibex.Btn1_13.Text
                If ItemSelected = 14 Then PipeNominalBore = frmCyvibex.Btn1_14.Text
                If ItemSelected = 15 Then PipeNominalBore = frmCyvibex.Btn1_15.Text
                If ItemSelected = 16 Then PipeNominalBore = frmCyvibex.Btn1_16.Text
                If ItemSelected = 17 Then PipeNominalBore = frmCyvibex.Btn1_17.Text
                If ItemSelected = 18 Then PipeNominalBore = frmCyvibex.Btn1_18.Text
                If ItemSelected = 19 Then PipeNominalBore = frmCyvibex.Btn1_19.Text
                If ItemSelected = 20 Then PipeNominalBore = frmCyvibex.Btn1_20.Text
                If ItemSelected = 21 Then PipeNominalBore = frmCyvibex.Btn1_21.Text
                If ItemSelected = 22 Then PipeNominalBore = frmCyvibex.Btn1_22.Text
                If ItemSelected = 23 Then PipeNominalBore = frmCyvibex.Btn1_23.Text
                If ItemSelected = 24 Then PipeNominalBore = frmCyvibex.Btn1_24.Text
                If ItemSelected = 25 Then PipeNominalBore = frmCyvibex.Btn1_25.Text
                If ItemSelected = 26 Then PipeNominalBore = frmCyvibex.Btn1_26.Text
                If ItemSelected = 27 Then PipeNominalBore = frmCyvibex.Btn1_27.Text
                If ItemSelected = 28 Then PipeNominalBore = frmCyvibex.Btn1_28.Text
                If ItemSelected = 29 Then PipeNominalBore = frmCyvibex.Btn1_29.Text
                If ItemSelected = 30 Then PipeNominalBore = frmCyvibex.Btn1_30.Text
                If ItemSelected = 31 Then PipeNominalBore = frmCyvibex.Btn1_31.Text
                If ItemSelected = 32 Then PipeNominalBore = frmCyvibex.Btn1_32.Text
                If ItemSelected = 33 Then PipeNominalBore = frmCyvibex.Btn1_33.Text
                If ItemSelected = 34 Then PipeNominalBore = frmCyvibex.Btn1_34.Text
                If ItemSelected = 35 Then PipeNominalBore = frmCyvibex.Btn1_35.Text
                If ItemSelected = 36 Then PipeNominalBore = frmCyvibex.Btn1_36.Text
                If ItemSelected = 37 Then PipeNominalBore = frmCyvibex.Btn1_37.Text
                If ItemSelected = 38 Then PipeNominalBore = frmCyvibex.Btn1_38.Text
                If ItemSelected = 39 Then PipeNominalBore = frmCyvibex.Btn1_39.Text
                If ItemSelected = 40 Then PipeNominalBore = frmCyvibex.Btn1_40.Text
                If ItemSelected = 41 Then PipeNominalBore = frmCyvibex.Btn1_41.Text
                If ItemSelected = 42 Then PipeNominalBore = frmCyvibex.Btn1_42.Text
                If ItemSelected = 43 Then PipeNominalBore = frmCyvibex.Btn1_43.Text
                If ItemSelected = 44 Then PipeNominalBore = frmCyvibex.Btn1_44.Text
                ' In inch mode the caption's last character is dropped, so a four-character
                ' caption keeps its first three. An empty caption gives Mid a negative length,
                ' which it rejects, and control passes to the Catch block.
                If ListUnits = "Inches" Then PipeNominalBore = Mid(PipeNominalBore, 1, Len(PipeNominalBore) - 1)
                ' On the two Fswa tabs the second bore is kept equal to the first, and it is set
                ' only from this list.
                If ActiveTab = "Fswa1" Or ActiveTab = "Fswa2" Then PipeNominalBore2 = PipeNominalBore
            End If

            If frmCyvibex.Btn1.ToolTipText = "Fluid" Then
                ' Only items 1 and 2 are mapped, and any other index leaves Fluid unchanged.
                If ItemSelected = 1 Then Fluid = "Water"
                If ItemSelected = 2 Then Fluid = "Medium Oil"
            End If

            If frmCyvibex.Btn1.ToolTipText = "ASME Class" Then
                ' Items 1 to 7 map in ascending order to the class strings. An index outside that
                ' range keeps the previous ASMEClass.
                If ItemSelected = 1 Then ASMEClass = "150#"
                If ItemSelected = 2 Then ASMEClass = "300#"
                If ItemSelected = 3 Then ASMEClass = "400#"
                If ItemSelected = 4 Then ASMEClass = "600#"
                If ItemSelected = 5 Then ASMEClass = "900#"
                If ItemSelected = 6 Then ASMEClass = "1500#"
                If ItemSelected = 7 Then ASMEClass = "2500#"
            End If
            ' This runs after every branch, even when no tooltip text matched, so each selection
            ' is saved before Clicker is called.
            SaveSettings()
            Clicker()

        Catch
            ' The tab name is stored in ActiveSub before ErrorCatch runs, so the handler has the
            ' current context available when it reports.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
