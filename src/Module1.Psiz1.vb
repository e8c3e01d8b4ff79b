' Builds the pipe-size ready-reckoner screen and fills the axis labels for pressure/temperature
' charts keyed by ASME class and unit system. Psiz1 is the entry point: it selects the "PipeSTD"
' data in the "Pipe" folder, loads it, and clamps MainSize to the rows loaded. It then checks that
' the chosen row has data and calls Psiz1_Headers to compute and display velocity and minimum bore
' before showing the form. All methods share module state, above all the ActiveDba table row at
' (1, MainSize, …) and TempString, which FormatDim formats in place. ConfigureAxisText and
' Psiz1_Headers both write slots 10 and 11 of that row, so whichever runs last decides what those
' slots hold.
Partial Module Module1

    ''' <summary>
    ''' Picks the label set from the exact strings in ASMEClass ("150#" to "1500#") and Units
    ''' ("Imperial" or "Metric"). If no branch matches, nothing is written and the row keeps its
    ''' earlier labels. The pairs are exclusive, so at most one branch runs per call.
    ''' </summary>
    Public Sub ConfigureAxisText()
        Try
            ' Imperial branches fill four pressure labels (slots 10–13) in equal steps of the
            ' first value, e.g. 150# gives 100, 200, 300, 400. Slots 14 and 15 are not touched
            ' here.
            If ASMEClass = "150#" And Units = "Imperial" Then
                ActiveDba(1, MainSize, 10) = "100 " & PressureSign
                ActiveDba(1, MainSize, 11) = "200 " & PressureSign
                ActiveDba(1, MainSize, 12) = "300 " & PressureSign
                ActiveDba(1, MainSize, 13) = "400 " & PressureSign
                ' The temperature axis is the same in every branch: slot 20 is a bare "0", then
                ' slots 21–30 run 100 to 1000 in steps of 100.
                ActiveDba(1, MainSize, 20) = "0"
                ' Chr(176) is the degree sign, so with TempSign set to "F" the label reads
                ' "100°F".
                ActiveDba(1, MainSize, 21) = "100" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 22) = "200" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 23) = "300" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 24) = "400" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 25) = "500" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 26) = "600" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 27) = "700" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 28) = "800" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 29) = "900" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 30) = "1000" & Chr(176) & TempSign
            End If
            ' Metric branches fill six pressure labels (slots 10–15) instead of four, here 5 to 30
            ' in steps of 5.
            If ASMEClass = "150#" And Units = "Metric" Then
                ActiveDba(1, MainSize, 10) = "5 " & PressureSign
                ActiveDba(1, MainSize, 11) = "10 " & PressureSign
                ActiveDba(1, MainSize, 12) = "15 " & PressureSign
                ActiveDba(1, MainSize, 13) = "20 " & PressureSign
                ActiveDba(1, MainSize, 14) = "25 " & PressureSign
                ActiveDba(1, MainSize, 15) = "30 " & PressureSign
                ActiveDba(1, MainSize, 20) = "0"
                ActiveDba(1, MainSize, 21) = "100" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 22) = "200" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 23) = "300" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 24) = "400" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 25) = "500" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 26) = "600" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 27) = "700" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 28) = "800" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 29) = "900" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 30) = "1000" & Chr(176) & TempSign
            End If
            ' 300# Imperial steps by 300 (300, 600, 900, 1200), so each class scales the same
            ' four-slot pattern by its own step.
            If ASMEClass = "300#" And Units = "Imperial" Then
                ActiveDba(1, MainSize, 10) = "300 " & PressureSign
                ActiveDba(1, MainSize, 11) = "600 " & PressureSign
                ActiveDba(1, MainSize, 12) = "900 " & PressureSign
                ActiveDba(1, MainSize, 13) = "1200 " & PressureSign
                ActiveDba(1, MainSize, 20) = "0"
                ActiveDba(1, MainSize, 21) = "100" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 22) = "200" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 23) = "300" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 24) = "400" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 25) = "500" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 26) = "600" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 27) = "700" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 28) = "800" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 29) = "900" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 30) = "1000" & Chr(176) & TempSign
            End If
            ' 300# Metric steps by 20 up to 120. The step is not a fixed multiple of the Imperial
            ' one, so each case is written out in full.
            If ASMEClass = "300#" And Units = "Metric" Then
                ActiveDba(1, MainSize, 10) = "20 " & PressureSign
                ActiveDba(1, MainSize, 11) = "40 " & PressureSign
                ActiveDba(1, MainSize, 12) = "60 " & PressureSign
                ActiveDba(1, MainSize, 13) = "80 " & PressureSign
                ActiveDba(1, MainSize, 14) = "100 " & PressureSign
                ActiveDba(1, MainSize, 15) = "120 " & PressureSign
                ActiveDba(1, MainSize, 20) = "0"
                ActiveDba(1, MainSize, 21) = "100" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 22) = "200" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 23) = "300" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 24) = "400" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 25) = "500" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 26) = "600" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 27) = "700" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 28) = "800" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 29) = "900" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 30) = "1000" & Chr(176) & TempSign
            End If
            If ASMEClass = "600#" And Units = "Imperial" Then
                ActiveDba(1, MainSize, 10) = "500 " & PressureSign
                ActiveDba(1, MainSize, 11) = "1000 " & PressureSign
                ActiveDba(1, MainSize, 12) = "1500 " & PressureSign
                ActiveDba(1, MainSize, 13) = "2000 " & PressureSign
                ActiveDba(1, MainSize, 20) = "0"
                ActiveDba(1, MainSize, 21) = "100" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 22) = "200" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 23) = "300" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 24) = "400" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 25) = "500" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 26) = "600" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 27) = "700" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 28) = "800" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 29) = "900" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 30) = "1000" & Chr(176) & TempSign
            End If
            If ASMEClass = "600#" And Units = "Metric" Then
                ActiveDba(1, MainSize, 10) = "40 " & PressureSign
                ActiveDba(1, MainSize, 11) = "80 " & PressureSign
                ActiveDba(1, MainSize, 12) = "120 " & PressureSign
                ActiveDba(1, MainSize, 13) = "160 " & PressureSign
                ActiveDba(1, MainSize, 14) = "200 " & PressureSign
                ActiveDba(1, MainSize, 15) = "240 " & PressureSign
                ActiveDba(1, MainSize, 20) = "0"
                ActiveDba(1, MainSize, 21) = "100" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 22) = "200" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 23) = "300" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 24) = "400" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 25) = "500" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 26) = "600" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 27) = "700" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 28) = "800" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 29) = "900" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 30) = "1000" & Chr(176) & TempSign
            End If
            If ASMEClass = "900#" And Units = "Imperial" Then
                ActiveDba(1, MainSize, 10) = "750 " & PressureSign
                ActiveDba(1, MainSize, 11) = "1500 " & PressureSign
                ActiveDba(1, MainSize, 12) = "2250 " & PressureSign
                ActiveDba(1, MainSize, 13) = "3000 " & PressureSign
                ActiveDba(1, MainSize, 20) = "0"
                ActiveDba(1, MainSize, 21) = "100" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 22) = "200" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 23) = "300" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 24) = "400" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 25) = "500" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 26) = "600" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 27) = "700" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 28) = "800" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 29) = "900" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 30) = "1000" & Chr(176) & TempSign
            End If
            If ASMEClass = "900#" And Units = "Metric" Then
                ActiveDba(1, MainSize, 10) = "50 " & PressureSign
                ActiveDba(1, MainSize, 11) = "100 " & PressureSign
                ActiveDba(1, MainSize, 12) = "150 " & PressureSign
                ActiveDba(1, MainSize, 13) = "200 " & PressureSign
                ActiveDba(1, MainSize, 14) = "250 " & PressureSign
                ActiveDba(1, MainSize, 15) = "300 " & PressureSign
                ActiveDba(1, MainSize, 20) = "0"
                ActiveDba(1, MainSize, 21) = "100" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 22) = "200" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 23) = "300" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 24) = "400" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 25) = "500" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 26) = "600" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 27) = "700" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 28) = "800" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 29) = "900" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 30) = "1000" & Chr(176) & TempSign
            End If
            ' The largest class shown. For 1500# Imperial the labels reach 6000 in steps of 1500.
            If ASMEClass = "1500#" And Units = "Imperial" Then
                ActiveDba(1, MainSize, 10) = "1500 " & PressureSign
                ActiveDba(1, MainSize, 11) = "3000 " & PressureSign
                ActiveDba(1, MainSize, 12) = "4500 " & PressureSign
                ActiveDba(1, MainSize, 13) = "6000 " & PressureSign
                ActiveDba(1, MainSize, 20) = "0"
                ActiveDba(1, MainSize, 21) = "100" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 22) = "200" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 23) = "300" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 24) = "400" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 25) = "500" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 26) = "600" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 27) = "700" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 28) = "800" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 29) = "900" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 30) = "1000" & Chr(176) & TempSign
            End If
            If ASMEClass = "1500#" And Units = "Metric" Then
                ActiveDba(1, MainSize, 10) = "100 " & PressureSign
                ActiveDba(1, MainSize, 11) = "200 " & PressureSign
                ActiveDba(1, MainSize, 12) = "300 " & PressureSign
                ActiveDba(1, MainSize, 13) = "400 " & PressureSign
                ActiveDba(1, MainSize, 14) = "500 " & PressureSign
                ActiveDba(1, MainSize, 15) = "600 " & PressureSign
                ActiveDba(1, MainSize, 20) = "0"
                ActiveDba(1, MainSize, 21) = "100" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 22) = "200" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 23) = "300" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 24) = "400" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 25) = "500" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 26) = "600" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 27) = "700" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 28) = "800" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 29) = "900" & Chr(176) & TempSign
                ActiveDba(1, MainSize, 30) = "1000" & Chr(176) & TempSign
            End If
        Catch
            ' Any exception in the assignments, such as MainSize falling outside the table's
            ' bounds, is recorded against the active tab and handed to ErrorCatch instead of
            ' propagating.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Sets up the module-level selection values, loads the pipe table, and then checks the
    ''' selected size before drawing anything. The screen is only shown through GotoForm when the
    ''' row passes that check.
    ''' </summary>
    Public Sub Psiz1()
        Try
            ' These values are module-level state read elsewhere, so they must be set before
            ' LoadDataBase1 and the later steps run.
            SubTab = "Pwal1a"
            TabbCount = 1
            TabbQty = 1
            MinMainSize = 3
            ' The database name and folder are assigned first so they are in place when
            ' LoadDataBase1 runs.
            DataBaseName1 = "PipeSTD"
            DataFolder1 = "Pipe"
            ' Sensor1 is the column index used below to test whether the selected row holds usable
            ' data.
            Sensor1 = 4
            LoadDataBase1()
            ' If the stored size index is past the last loaded row (LineQtyDbase1), it is pulled
            ' back to the last row. For example, MainSize 40 with 32 rows becomes 32. The
            ' corrected value is then saved and Clicker is called so the rest of the program sees
            ' the new size.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If
            ' The button tooltips are set before DesigBtns runs, which then works on the three
            ' buttons with these labels in place.
            frmCyvibex.Btn1.ToolTipText = "Fluid"
            frmCyvibex.Btn2.ToolTipText = "Material"
            frmCyvibex.Btn3.ToolTipText = "Flow Rate"
            DesigBtns()
            ' An empty cell or the literal "N/A" in the Sensor1 column means this size has no
            ' data. The method shows the size/schedule message and leaves before the headers or
            ' form are touched.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeSchedule()
                Exit Sub
            End If
            Psiz1_Headers()
            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Has no error handler of its own. When called from Psiz1, any exception is caught by Psiz1's
    ''' Catch.
    ''' </summary>
    Public Sub Psiz1_Headers()
        frmCyvibex.Label1.Text = "Pipe Size Ready Reckoner"
        ' PsizCalculate runs first because PsizVelocity and PsizDia are read straight after it.
        PsizCalculate()
        ' The numeric product is stored into the shared string TempString, and FormatDim then
        ' reformats TempString in place. Each value must go through this assign-then-format pair
        ' before it is read.
        TempString = PsizVelocity * VelocityConverter
        FormatDim()
        ' The label text is built from the formatted TempString, so it must be read before
        ' TempString is reused for the diameter.
        frmCyvibex.Label2.Text = "Optimum Velocity " & TempString & " " & ViscositySign
        ' The diameter is scaled by InvDimFactor into display units and then formatted the same
        ' way as the velocity.
        TempString = PsizDia * InvDimFactor
        FormatDim()
        ' Writes the minimum inside diameter into slot 10 and its caption into slot 11. This
        ' replaces any pressure label ConfigureAxisText left in those slots.
        ActiveDba(1, MainSize, 10) = TempString & Inchsign
        ActiveDba(1, MainSize, 11) = "Minimum Inside Diameter"
        frmCyvibex.Label7.Text = ActivitySpecLong
        ' Places Label7 just above the status strip with an 8-pixel gap. For example, with a strip
        ' top of 600 and a label height of 20, Top becomes 572.
        frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
        ' The label takes half the status strip's width. For a strip 800 wide the label is 400
        ' wide.
        frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
        ' Right-aligns the label 8 pixels inside the strip's right edge. With a strip Left of 0
        ' and Width of 800, and a label width of 400, Left is 0 + 800 − 400 − 8 = 392.
        frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
    End Sub

End Module
