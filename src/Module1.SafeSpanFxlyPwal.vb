' Works out pipe figures for several screens that share module-level variables rather than passing
' arguments. Calc_Safe_Span reads the pipe row, runs the weight and inertia helpers, then keeps
' the shorter of a stress-limited and a deflection-limited span. Fxly1, Fxly2 and Pwal1 each load
' a pipe table, label the buttons and check the size row. Only then do they fill headers and write
' results into ActiveDba before GotoForm. Because OD, ID, I, Ans1 and Ans2 are shared, each helper
' must run before its result is read.
Imports System.Drawing.Printing

Partial Module Module1


    Sub Calc_Safe_Span()
        Try
            ' Only these two materials set properties, so any other value leaves whatever figures
            ' the previous call set.
            If Material = "Carbon Steel" Then
                YoungsModulus = 203395
                LimitingStress = 22
                Density = 7850
                YoungsModulus_Imperial = 13169
                LimitingStress_Imperial = 1.4
                Density_Imperial = 490
            End If
            If Material = "Stainless Steel" Then
                YoungsModulus = 195121
                LimitingStress = 24
                Density = 8000
                YoungsModulus_Imperial = 12633
                LimitingStress_Imperial = 1.6
                Density_Imperial = 499
            End If
            ' Column 3 of the active row is the outside diameter and column 4 the wall, so ID is
            ' OD minus two walls; for example 60.3 and 3.91 give ID 52.48.
            OD = Val(ActiveDba(1, MainSize, 3))
            ID = Val(ActiveDba(1, MainSize, 3)) - Val(ActiveDba(1, MainSize, 4)) * 2
            ' These helpers all read OD and ID, so they must follow the two lines above; the
            ' totals below need their results.
            CalcInsulWt()
            ClacWeightPerMtr_ForSafeSpan()
            ClacWeightPerMtrAndWtr_ForSafeSpan()
            CalcMomentOfInertia_ForSafeSpan()

            ' If FullorEmpty is neither "Empty" nor "Full", Total_Wt_Mtr keeps its previous value.
            If FullorEmpty = "Empty" Then
                Total_Wt_Mtr = Kg_Per_Mtr + Insul_Wt_Mtr
            End If

            If FullorEmpty = "Full" Then
                Total_Wt_Mtr = Kg_Per_Mtr + Kg_Per_WtrMtr + Insul_Wt_Mtr
            End If

            'Calculates Safe Span limited by stress
            Rad = OD / 2
            ' Dividing by 10 then multiplying by 10 leaves LimitingStress unchanged, and weight
            ' per metre over 1000 gives weight per millimetre; the stress-limited span is the
            ' square root of this ratio.
            xx = (LimitingStress / 10 * 10 * I) / (Total_Wt_Mtr / 1000 * Rad)
            AnyInt = xx ^ (1 / 2)
            Ans1 = Str(AnyInt)

            'Calculates Safe Span limited by deflection
            e = YoungsModulus * 0.1019716212978

            ' The allowed deflection is 8, or 13 once the outside diameter exceeds 65.
            DefMax = 8
            If OD > 65 Then DefMax = 13
            ' The deflection-limited span is the fourth root of this ratio, so halving the weight
            ' raises the span by about 19%.
            xx = DefMax * 1920 * e * I / (19 * Total_Wt_Mtr / 1000)
            Ans2 = xx ^ (1 / 4)
            ' The smaller span wins and a tie goes to Stress; multiplying and dividing by 100
            ' cancel, so Math.Round gives a whole number, such as 3456.7 becoming 3457.
            If Val(Ans2) < Val(Ans1) Then
                Ans3 = Str(Math.Round(Val(Ans2) * 100 / 100))
                LimitedBy = "Deflection"
            Else
                Ans3 = Str(Math.Round(Val(Ans1) * 100 / 100))
                LimitedBy = "Stress"
            End If
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Sub CalcInsulWt()
        Try
            InsulationDensity = 0.000000145
            OD1 = Val(ActiveDba(1, MainSize, 3))
            AnyInt = Val(InsThkMenuItem((Val(InsThkIndex)))) * 2
            ' The insulated diameter is the pipe OD plus twice the insulation thickness for the
            ' selected menu index, scaled by DimFactor.
            OD2 = (Val(ActiveDba(1, MainSize, 3))) + ((Val(InsThkMenuItem((Val(InsThkIndex)))) * 2) * DimFactor)
            ' The ring area in square millimetres times 1000 millimetres gives the insulation
            ' volume in one metre of pipe.
            Area = ((3.1416 * OD2 ^ 2) / 4) - ((3.1416 * OD1 ^ 2) / 4)
            Volume = Area * 1000
            Insul_Wt_Mtr = Volume * InsulationDensity

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Sub ClacWeightPerMtr_ForSafeSpan()
        Try
            'Calculates the volume of Pipe Steel per meter
            vol = (((3.1415927 * OD ^ 2) / 4) - ((3.1415927 * ID ^ 2) / 4)) * 1000    'This calculates volume in cubic mm
            ' Dividing by 1000³ turns cubic millimetres into cubic metres, so with density per
            ' cubic metre the result is kilograms per metre.
            Kg_Per_Mtr = (vol * Density) / (1000 * 1000 * 1000)
            ' Rounds to two decimals, so 5.437 becomes 5.44.
            Kg_Per_Mtr = Math.Round(Kg_Per_Mtr * 100) / 100
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Sub ClacWeightPerMtrAndWtr_ForSafeSpan()
        Try
            ' The bore area times 1000 mm, divided by 1,000,000, gives litres per metre, then
            ' times 1.024; ID 52.48 gives about 2.16 litres and 2.22 kg.
            Kg_Per_WtrMtr = ((((3.1415927 * (ID ^ 2)) / 4) / 1000) * 1.024)

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Sub CalcMomentOfInertia_ForSafeSpan()
        Try
            ' 0.0491 approximates pi/64, giving the second moment of a hollow circle.
            I = 0.0491 * (OD ^ 4 - ID ^ 4)

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Sub Fxly1()
        Try
            SubTab = "Fxly1a"
            TabbCount = 1
            TabbQty = 1
            MinMainSize = 3
            DataBaseName1 = "Pipe" & Sch
            DataFolder1 = "Pipe"
            Sensor1 = 4
            LoadDataBase1()
            ' Clamps MainSize to the rows just loaded, then saves and refreshes so the screen
            ' shows the adjusted size.
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Material"
            frmCyvibex.Btn3.ToolTipText = "Ambient Temperature"
            frmCyvibex.Btn4.ToolTipText = "Design Temperature"
            frmCyvibex.Btn5.ToolTipText = "Distance To Anchor"
            DesigBtns()
            ' An empty or "N/A" wall column means the size is missing from this schedule, so the
            ' screen stops before headers are built.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeSchedule()
                Exit Sub
            End If

            Fxly1_Headers()

            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Sub Fxly2()
        Try
            SubTab = "Fxly2a"
            TabbCount = 1
            TabbQty = 1
            MinMainSize = 3
            DataBaseName1 = "Pipe" & Sch
            DataFolder1 = "Pipe"
            Sensor1 = 4
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Material"
            frmCyvibex.Btn3.ToolTipText = "Ambient Temperature"
            frmCyvibex.Btn4.ToolTipText = "Design Temperature"
            ' Fxly2 differs from Fxly1 only in this tooltip and in the headers routine it calls.
            frmCyvibex.Btn5.ToolTipText = "Distance Between Anchors"
            DesigBtns()
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeSchedule()
                Exit Sub
            End If
            Fxly2_Headers()

            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Has no Try, so any error is caught by the calling Fxly1.
    ''' </summary>
    Sub Fxly1_Headers()
        'Set up Headers
        frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Material
        frmCyvibex.Label2.Text = "Ambient Temp: " & AmbTemp & Chr(176) & TempSign
        frmCyvibex.Label3.Text = "Design Temp: " & DesTemp & Chr(176) & TempSign

        ' Calc_Leg leaves OD in inches; Calc_Safe_Span resets OD from the table before using it.
        Calc_Leg()
        'Print calculated and hard coded answers to Active array
        ActiveDba(1, MainSize, 14) = Length
        ' Int truncates the leg length, while Ans2 is kept to two decimals.
        ActiveDba(1, MainSize, 16) = Int(Ans1)
        ActiveDba(1, MainSize, 17) = Math.Round(Val(Ans2), 2)
        ActiveDba(1, MainSize, 18) = "Anchor"
        ActiveDba(1, MainSize, 19) = "First Guide"
        ActiveDba(1, MainSize, 20) = "Dim A"
        'Sets up Label6 (Instructions at top of page )
        frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
        frmCyvibex.Label6.Text = "Calculates required distance to first guide"
        'Sets up Label7 (online help at top of page )
        frmCyvibex.Label7.Text = ActivitySpecLong
        frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
        frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
        ' Label7 takes half the status strip width and sits right-aligned 8 pixels from its edge.
        frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

    End Sub

    Sub Fxly2_Headers()
        'Set up Headers
        frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Material
        frmCyvibex.Label2.Text = "Ambient Temp: " & AmbTemp & Chr(176) & TempSign
        frmCyvibex.Label3.Text = "Design Temp: " & DesTemp & Chr(176) & TempSign

        Calc_LoopLeg()
        'Print calculated and hard coded answers to Active array
        ActiveDba(1, MainSize, 14) = Length
        ActiveDba(1, MainSize, 16) = Int(Ans1)
        ' Unlike Fxly1_Headers, the expansion is stored unrounded.
        ActiveDba(1, MainSize, 17) = Ans2
        ActiveDba(1, MainSize, 18) = "Anchor"
        ActiveDba(1, MainSize, 19) = "First Guide"
        ActiveDba(1, MainSize, 20) = "Dim A"
        'Sets up Label6 (Instructions at top of page )
        frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
        frmCyvibex.Label6.Text = "Calculates required loop size"
        'Sets up Label7 (online help at top of page )
        frmCyvibex.Label7.Text = ActivitySpecLong
        frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
        frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
        frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

    End Sub

    Sub Calc_Leg()
        'Converts ambient and design temp to C if F is used
        If TempSign = "F" Then
            ' Fahrenheit is converted to Celsius, so 212 becomes 100.
            CalcDestemp = (DesTemp - 32) / 1.8
            CalcAmbTemp = (AmbTemp - 32) / 1.8
        Else
            CalcDestemp = DesTemp
            CalcAmbTemp = AmbTemp
        End If

        'Convert length entered to metric for calculation if imperial
        If Units = "Imperial" Then
            CalcLength = Length * 25.4
        Else
            CalcLength = Length
        End If

        'Sets constant and expansion factor according to material selected
        If Material = "Carbon Steel" Then
            Konstant = 1.25
            ExpnFactor = 1
        End If
        If Material = "Stainless Steel" Then
            Konstant = 1.4
            ExpnFactor = 1.4
        End If

        'Calculates leg - OD is converted to inches, all other values are metric
        OD = Val(ActiveDba(1, MainSize, 3)) / 25.4
        ' Abs makes the result the same whether the pipe heats or cools; for carbon steel with OD
        ' 60.3 mm (2.374 in), a difference of 100 and a length of 10000 mm give 1.25 × √2,374,000
        ' ≈ 1926.
        Ans1 = Konstant * (OD * Math.Abs(CalcDestemp - CalcAmbTemp) * CalcLength) ^ (1 / 2)
        ' With the same inputs the expansion is 0.012 × 100 × 10 × 1 = 12.
        Ans2 = Math.Abs(0.012 * (CalcDestemp - CalcAmbTemp) * (CalcLength / 1000) * ExpnFactor)

        'Converts to inches if imperial

        If Units = "Imperial" Then
            ' Both answers were worked in millimetres, so dividing by 25.4 gives inches.
            Ans1 = Ans1 / 25.4
            Ans2 = Ans2 / 25.4
        End If

    End Sub

    ''' <summary>
    ''' Mirrors Calc_Leg, but with smaller constants and half the expansion.
    ''' </summary>
    Sub Calc_LoopLeg()
        'Converts ambient and design temp to C if F is used
        If TempSign = "F" Then
            CalcDestemp = (DesTemp - 32) / 1.8
            CalcAmbTemp = (AmbTemp - 32) / 1.8
        Else
            CalcDestemp = DesTemp
            CalcAmbTemp = AmbTemp
        End If

        'Convert length entered to metric for calculation if imperial
        If Units = "Imperial" Then
            CalcLength = Length * 25.4
        Else
            CalcLength = Length
        End If

        'Sets constant and expansion factor according to material selected
        If Material = "Carbon Steel" Then
            Konstant = 0.65
            ExpnFactor = 1
        End If
        If Material = "Stainless Steel" Then
            Konstant = 0.7
            ExpnFactor = 1.4
        End If

        'Calculates leg - OD is converted to inches, all other values are metric
        OD = Val(ActiveDba(1, MainSize, 3)) / 25.4
        ' With the Calc_Leg example inputs this gives 0.65 × 1540.8 ≈ 1002 for carbon steel.
        Ans1 = Konstant * (OD * Math.Abs(CalcDestemp - CalcAmbTemp) * CalcLength) ^ (1 / 2)
        ' The divide by 2 halves the expansion, so the example gives 6 rather than 12.
        Ans2 = Math.Abs(0.012 * (CalcDestemp - CalcAmbTemp) * (CalcLength / 1000) / 2 * ExpnFactor)

        'Converts to inches if imperial

        If Units = "Imperial" Then
            Ans1 = Ans1 / 25.4
            Ans2 = Ans2 / 25.4
        End If

    End Sub

    Sub Pwal1()
        Try
            SubTab = "Pwal1a"
            TabbCount = 1
            TabbQty = 1
            MinMainSize = 3
            ' Always loads the PipeSTD table, whatever Sch holds, unlike the Fxly screens.
            DataBaseName1 = "PipeSTD"
            DataFolder1 = "Pipe"
            Sensor1 = 4
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then
                MainSize = LineQtyDbase1
                SaveSettings()
                Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Material"
            frmCyvibex.Btn3.ToolTipText = "Design Pressure"
            frmCyvibex.Btn4.ToolTipText = "Design Temperature"
            frmCyvibex.Btn5.ToolTipText = "Corrosion Allowance"
            frmCyvibex.Btn6.ToolTipText = "Mill Tolerance"
            DesigBtns()
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then
                ErrorMessageSizeSchedule()
                Exit Sub
            End If

            Pwal1_Headers()

            GotoForm()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Sub Pwal1_Headers()
        'Set up Headers
        frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title

        'Calculate answer to requirerd wall thickness
        PwalCalculate()
        ' The thickness passes through TempString, which FormatDim works on, before it is stored
        ' with the inch sign in column 10.
        TempString = PwalThick3
        FormatDim()
        ActiveDba(1, MainSize, 10) = TempString + Inchsign

        'Sets up Label7 (online help at top of page )
        frmCyvibex.Label7.Text = ActivitySpecLong
        frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
        frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
        frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

    End Sub



End Module
