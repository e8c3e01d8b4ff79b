' Works out pipe-to-pipe spacing, fitting dimensions and pipe spans from rows of the loaded tables
' in ActiveDba. Results go either into shared module state (Ans3) or back into spare columns of
' the main-size row. Comp1, Span1 and Span2 choose which tables to load, clamp MainSize to the
' rows loaded and set button tooltips. Only when the check column has data do they call their
' matching _Headers sub, which fills the labels and the derived columns. Every sub except
' Span1_Headers and Span2_Headers passes exceptions to ErrorCatch with ActiveSub set to ActiveTab.
Partial Module Module1

    ''' <summary>
    ''' Centre-to-centre spacing of two bare pipes. Each case puts one pipe's flange beside the
    ''' other pipe's body with a fixed gap, and the larger case is kept so that both flanges clear;
    ''' the answer is left in Ans3.
    ''' </summary>
    Sub Gpas3_CalcSpacing()
        Try
            ' Table 1 column 3 gives the pipe OD, table 2 column 3 the main-size flange OD and
            ' table 3 column 3 the small-size flange OD; each is halved to a radius.
            Pipe1_Radius = Val(ActiveDba(1, MainSize, 3)) / 2 'Centerline of Pipe1 to OD of pipe1
            ' A gets the same value as Pipe1_FlangeRadius and is not read again in this sub.
            A = (Val(ActiveDba(2, MainSize, 3)) / 2) 'from centerline of pipe 1 to the outside of flange equals safety clearance
            Pipe1_FlangeRadius = (Val(ActiveDba(2, MainSize, 3)) / 2)
            Pipe2_Radius = (Val(ActiveDba(1, SmallSize, 3)) / 2)
            Pipe2_FlangeRadius = (Val(ActiveDba(3, SmallSize, 3)) / 2)
            ' The gap AnyInt is 25 for "Metric" and 25.4 for any other Units value.
            If Units = "Metric" Then
                AnyInt = 25
            Else
                AnyInt = 25.4
            End If
            ' Example (metric): main OD 219.1 with flange 343 and small OD 168.3 with flange 285
            ' give Ans1 = 171.5 + 25 + 84.15 = 280.65 and Ans2 = 142.5 + 25 + 109.55 = 277.05, so
            ' Ans3 = 280.65.
            Ans1 = Pipe1_FlangeRadius + AnyInt + Pipe2_Radius 'Returns larger of 2 calculations
            Ans2 = Pipe2_FlangeRadius + AnyInt + Pipe1_Radius
            If Val(Ans2) > Val(Ans1) Then
                Ans3 = Ans2
            Else
                Ans3 = Ans1
            End If
            ' Conditional rounding
            If Units = "Metric" Then
                ' Math.Round with no mode rounds halves to even, so 280.65 becomes 281 but 280.5
                ' would become 280; non-metric answers keep their decimals.
                Ans3 = Math.Round(Val(Ans3), 0)
            End If
        Catch ex As Exception
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same spacing rule as Gpas3_CalcSpacing, widened by the insulation on each pipe.
    ''' </summary>
    Sub Gpas4_CalcSpacing()
        Try
            Pipe1_Radius = Val(ActiveDba(1, MainSize, 3)) / 2 'Centerline of Pipe1 to OD of pipe1
            A = (Val(ActiveDba(2, MainSize, 3)) / 2) 'from centerline of pipe 1 to the outside of flange equals safety clearance
            Pipe1_FlangeRadius = (Val(ActiveDba(2, MainSize, 3)) / 2)
            Pipe2_Radius = (Val(ActiveDba(1, SmallSize, 3)) / 2)
            Pipe2_FlangeRadius = (Val(ActiveDba(3, SmallSize, 3)) / 2)
            If Units = "Metric" Then
                AnyInt = 25
            Else
                AnyInt = 25.4
            End If
            ' Both sums add the insulation of both pipes (InsThkIndex for the main pipe,
            ' InsThk2Index for the small one), so they differ only in which flange radius is used.
            ' With 50 and 40 of insulation the earlier example gives 280.65 + 90 = 370.65, which
            ' is 371 in metric.
            Ans1 = Pipe1_FlangeRadius + InsThkForCalc(InsThkIndex) + AnyInt + Pipe2_Radius + InsThkForCalc(InsThk2Index)
            Ans2 = Pipe2_FlangeRadius + InsThkForCalc(InsThk2Index) + AnyInt + Pipe1_Radius + InsThkForCalc(InsThkIndex)
            If Val(Ans2) > Val(Ans1) Then
                Ans3 = Ans2
            Else
                Ans3 = Ans1
            End If
            ' Conditional rounding
            If Units = "Metric" Then
                Ans3 = Math.Round(Val(Ans3), 0)
            End If
        Catch ex As Exception
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the flange, 90° elbow and reducing tee tables for the current units and class, then
    ''' fills the fitting dimensions through Comp1_Headers.
    ''' </summary>
    Sub Comp1() 'Sub 1 Lowest Spacing from pipe centerline to flange center (also can be used to calculate overall flange-to-flange length / overall height / overall width
        Try
            SubTab = "Comp1aa"
            TabbCount = 1
            TabbQty = 1 ' Regular SubTab(Will be Tabb'd to)
            MinMainSize = 6

            HigherLimit = MainSize 'Used to limit search of Sub Tab when using Tab Key
            If Units = "Imperial" Then
                ' Mid with Len - 1 drops the last character of ASMEClass to build the table name.
                ' An empty ASMEClass gives a negative length, Mid raises, and the Catch reports
                ' it.
                DataBaseName1 = "FLG_Imperial_" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
                DataBaseName2 = "90Elbow_Imperial_STD"
                DataBaseName3 = "ReducingTee_Imperial_STD"
            Else
                DataBaseName1 = "Flg" & Mid(ASMEClass, 1, Len(ASMEClass) - 1)
                DataBaseName2 = "90ElbowSTD"
                DataBaseName3 = "ReducingTeeSTD"
            End If
            DataFolder1 = "Flom" : DataFolder2 = "Flom" : DataFolder3 = "Ftbw"
            ' Sensor1 is the flange column for the chosen face, offset from column 3 by FaceIndex,
            ' which is the same column Comp1_Headers reads.
            Sensor1 = 3 + FaceIndex : Sensor2 = 3 : Sensor3 = 3
            LoadDataBase1() : LoadDataBase2() : LoadDataBase3()

            ' MainSize is clamped to the last loaded row, saved and re-applied through Clicker so
            ' the lookups below stay inside the table.
            If MainSize > LineQtyDbase1 Then 'LineQtyDbase1 is worked out in LoadDataBase1 Sub
                MainSize = LineQtyDbase1 : SaveSettings() : Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Small Size"
            frmCyvibex.Btn3.ToolTipText = "ASME Class"
            frmCyvibex.Btn4.ToolTipText = "Face Type"
            DesigBtns() 'Sets up the Designated Buttons

            ChkType = "U_F_C_Z_M"
            ' A blank or "N/A" flange entry means this size and class has no data; the message is
            ' shown, and the headers and GotoForm are skipped.
            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then ErrorMessageSizeClass() : Exit Sub
            Comp1_Headers()
            GotoForm() ' Highlights Form #
        Catch ex As Exception
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Writes columns 10 to 22 of the main-size row of table 1 from the three loaded tables and
    ''' labels the result.
    ''' </summary>
    Sub Comp1_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & _
                ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & ASMEClass & " " & Face & " " & Title
            frmCyvibex.Label2.Text = ""

            ' Columns 10 to 14 copy raw values: tee column 4, elbow columns 5 and 7, the flange
            ' column for the face, and the tee column SmallSize + 2, which is where the tee table
            ' keeps the entry for each small size.
            ActiveDba(1, MainSize, 10) = ActiveDba(3, MainSize, 4)
            ActiveDba(1, MainSize, 11) = ActiveDba(2, MainSize, 5)
            ActiveDba(1, MainSize, 12) = ActiveDba(2, MainSize, 7)
            ActiveDba(1, MainSize, 13) = ActiveDba(1, MainSize, 3 + FaceIndex)
            ' The sums below are written with Str, which adds a leading space for positive
            ' numbers. Columns 18 and 22 read columns 12, 13, 14 and 21 of this same row, so those
            ' must be filled first. Example: column 12 = 152 gives column 19 = 304 and column 20 =
            ' 304 × sin(0.7853985 rad) = 214.96.
            ActiveDba(1, MainSize, 14) = ActiveDba(3, MainSize, SmallSize + 2)
            ' Flange to Flange Length
            ActiveDba(1, MainSize, 15) = Str(Val(ActiveDba(1, MainSize, 3 + FaceIndex)) + Val(ActiveDba(2, MainSize, 5)))
            ' Flange to Side Length
            ActiveDba(1, MainSize, 16) = Str(Val(ActiveDba(3, MainSize, 4)) + Val(ActiveDba(1, MainSize, 3 + FaceIndex)))
            ' Side to side length
            ActiveDba(1, MainSize, 17) = Str(Val(ActiveDba(2, MainSize, 5)) + Val(ActiveDba(3, MainSize, 4)))
            ' Equals total for Reducing Tee, E = A + D
            ActiveDba(1, MainSize, 18) = Str(Val(ActiveDba(1, MainSize, 13)) + Val(ActiveDba(1, MainSize, 12)))
            ' Diagonal Length
            ActiveDba(1, MainSize, 19) = Str(Val(ActiveDba(1, MainSize, 12)) * 2)
            ' Diagonal Set
            ActiveDba(1, MainSize, 20) = Str(Math.Round(Math.Sin(0.7853985) * Val(ActiveDba(1, MainSize, 19)), 2))
            ' D + F for Small Size Setting
            ActiveDba(1, MainSize, 21) = ActiveDba(1, SmallSize, 3 + FaceIndex)
            ' G + E for Reducing Tee set
            ActiveDba(1, MainSize, 22) = Str(Val(ActiveDba(1, MainSize, 14)) + Val(ActiveDba(1, MainSize, 21)))
            ' Label7 is placed just above the status strip, half its width, right-aligned with an
            ' 8-pixel margin.
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch ex As Exception
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the pipe table named from Sch and checks column 4 before showing the safe span through
    ''' Span1_Headers.
    ''' </summary>
    Sub Span1() ' Calculates the span for Insulated Pipe
        Try
            SubTab = "Span1a"
            TabbCount = 1 : TabbQty = 1 'Single Tab
            MinMainSize = 3

            DataBaseName1 = "Pipe" & Sch : DataFolder1 = "Pipe"
            Sensor1 = 4
            LoadDataBase1()
            ' Clamps MainSize to the last loaded row so that the column 4 check and the headers
            ' read an existing row.
            If MainSize > LineQtyDbase1 Then 'LineQtyDbase1 is worked out in LoadDataBase1 Sub 1
                MainSize = LineQtyDbase1 : SaveSettings() : Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Schedule"
            frmCyvibex.Btn3.ToolTipText = "Material"
            frmCyvibex.Btn4.ToolTipText = "Full or Empty"
            frmCyvibex.Btn5.ToolTipText = "Insulation Thickness"
            DesigBtns() 'Sets up the Designated Buttons

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then ErrorMessageSizeSchedule() : Exit Sub
            Span1_Headers()
            GotoForm() ' Highlights Form #
        Catch ex As Exception
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same setup as Span1, but Span2_Headers turns the span into rounded spacing figures.
    ''' </summary>
    Sub Span2() ' Calculates the span for Insulated Pipe
        Try
            SubTab = "Span2a"
            TabbCount = 1 : TabbQty = 1 'Single Tab
            MinMainSize = 3

            DataBaseName1 = "Pipe" & Sch : DataFolder1 = "Pipe"
            Sensor1 = 4
            LoadDataBase1()
            If MainSize > LineQtyDbase1 Then 'LineQtyDbase1 is worked out in LoadDataBase1 Sub 1
                MainSize = LineQtyDbase1 : SaveSettings() : Clicker()
            End If

            frmCyvibex.Btn1.ToolTipText = "Size"
            frmCyvibex.Btn2.ToolTipText = "Schedule"
            frmCyvibex.Btn3.ToolTipText = "Material"
            frmCyvibex.Btn4.ToolTipText = "Full or Empty"
            frmCyvibex.Btn5.ToolTipText = "Insulation Thickness"
            DesigBtns() 'Sets up the Designated Buttons

            If ActiveDba(1, MainSize, Sensor1) = "" Or ActiveDba(1, MainSize, Sensor1) = "N/A" Then ErrorMessageSizeSchedule() : Exit Sub
            Span2_Headers()
            GotoForm() ' Highlights Form #
        Catch ex As Exception
            ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Shows the span from Calc_Safe_Span, what limits it, and a link to its parameters.
    ''' </summary>
    Sub Span1_Headers()

        frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & _
        NPS & "  Sch-" & Sch & " " & Title
        TempString = ActiveDba(1, MainSize, 7)
        FormatDim()
        frmCyvibex.Label2.Text = "For parameters please refer to the 'About' form."
        ' Calc_Safe_Span supplies Ans3 and LimitedBy, so both are read only after this call, and
        ' the Label2 text set above is replaced.
        Calc_Safe_Span()
        ActiveDba(1, MainSize, 16) = Ans3
        frmCyvibex.Label2.Text = "This span in limited by " & LimitedBy
        frmCyvibex.Label3.Text = ""
        frmCyvibex.Label4.Text = ""
        frmCyvibex.Label5.Text = ""
        ' Label6 sits just above the status strip, and LinkLabel1 is stacked above Label6.
        frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
        frmCyvibex.Label6.Text = "These spans can be used for vertical guide spacing."
        frmCyvibex.LinkLabel1.Visible = True
        frmCyvibex.LinkLabel1.Top = frmCyvibex.Label6.Top - frmCyvibex.LinkLabel1.Height - 8
        frmCyvibex.LinkLabel1.Text = "Rack Span parameters"
        frmCyvibex.Label7.Text = ActivitySpecLong
        frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
        frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
        frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
    End Sub
    ''' <summary>
    ''' Derives columns 7 to 14 of the main-size row from the safe span and from column 2, in whole
    ''' hundreds, or whole tens for Imperial.
    ''' </summary>
    Sub Span2_Headers()

        frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & _
        NPS & "  Sch-" & Sch & " " & Title
        TempString = ActiveDba(1, MainSize, 7)
        FormatDim()
        frmCyvibex.Label2.Text = ""
        Calc_Safe_Span()
        ' Int((x + 100) / 100) * 100 rounds up to the next hundred, and a value already on a
        ' hundred still gains 100. Example: Ans3 = 5000 gives 4250 → 43.5 → 4300 for columns 7 and
        ' 8, and 0.75 gives 3750 → 3800 for column 9.
        ActiveDba(1, MainSize, 7) = Str(Int(((Val(Ans3) * 0.85) + 100) / 100) * 100)
        ActiveDba(1, MainSize, 8) = Str(Int(((Val(Ans3) * 0.85) + 100) / 100) * 100)
        ActiveDba(1, MainSize, 9) = Str(Int(((Val(Ans3) * 0.75) + 100) / 100) * 100)
        ActiveDba(1, MainSize, 10) = Str(Int(((Val(Ans3) * 0.64) + 100) / 100) * 100)
        ActiveDba(1, MainSize, 11) = Str(Int(((Val(Ans3) * 0.9) + 100) / 100) * 100)
        ActiveDba(1, MainSize, 12) = Str(Int(((Val(Ans3) * 0.7) + 100) / 100) * 100)
        ActiveDba(1, MainSize, 13) = Str(Int(((Val(Ans3) * 0.4) + 100) / 100) * 100) & Inchsign & " Max"
        ' Column 14 comes from column 2 times 5 with the same rounding, not from Ans3.
        ActiveDba(1, MainSize, 14) = Str(Int(((Val(ActiveDba(1, MainSize, 2)) * 5) + 100) / 100) * 100) & Inchsign & " Max"
        If Units = "Imperial" Then
            ' Ans3 itself is converted here and stays in inches after the sub. The same factors
            ' then round up to the next ten: 5000 / 25.4 = 196.85, × 0.85 = 167.32, which gives
            ' 170.
            Ans3 = Ans3 / 25.4
            ActiveDba(1, MainSize, 7) = Str(Int(((Val(Ans3) * 0.85) + 10) / 10) * 10)
            ActiveDba(1, MainSize, 8) = Str(Int(((Val(Ans3) * 0.85) + 10) / 10) * 10)
            ActiveDba(1, MainSize, 9) = Str(Int(((Val(Ans3) * 0.75) + 10) / 10) * 10)
            ActiveDba(1, MainSize, 10) = Str(Int(((Val(Ans3) * 0.64) + 10) / 10) * 10)
            ActiveDba(1, MainSize, 11) = Str(Int(((Val(Ans3) * 0.9) + 10) / 10) * 10)
            ActiveDba(1, MainSize, 12) = Str(Int(((Val(Ans3) * 0.7) + 10) / 10) * 10)
            ActiveDba(1, MainSize, 13) = Str(Int(((Val(Ans3) * 0.4) + 10) / 10) * 10) & Inchsign & " Max"
            ' Column 1 holds the nominal size as text. Only the listed fractions are mapped to
            ' decimals; any other text reaches Val, which reads only the leading digits.
            AnyInt2 = ActiveDba(1, MainSize, 1)
            If ActiveDba(1, MainSize, 1) = "1/4" Then AnyInt2 = 0.25
            If ActiveDba(1, MainSize, 1) = "3/8" Then AnyInt2 = 0.375
            If ActiveDba(1, MainSize, 1) = "1/2" Then AnyInt2 = 0.5
            If ActiveDba(1, MainSize, 1) = "3/4" Then AnyInt2 = 0.75
            If ActiveDba(1, MainSize, 1) = "1+1/4" Then AnyInt2 = 1.25
            If ActiveDba(1, MainSize, 1) = "1+1/2" Then AnyInt2 = 1.5
            If ActiveDba(1, MainSize, 1) = "2+1/2" Then AnyInt2 = 2.5
            If ActiveDba(1, MainSize, 1) = "3+1/2" Then AnyInt2 = 3.5
            ' The value is multiplied by 6, and Int(... / 1) * 1 only drops the fraction, so
            ' "2+1/2" gives 15.
            ActiveDba(1, MainSize, 14) = Str(Int(((Val(AnyInt2) * 6) + 0) / 1) * 1) & Inchsign & " Max"
        End If
        frmCyvibex.Label3.Text = ""
        frmCyvibex.Label4.Text = ""
        frmCyvibex.Label5.Text = ""
        frmCyvibex.Label6.Text = ""
        frmCyvibex.LinkLabel1.Visible = True
        ' LinkLabel1 is placed above the status strip using Label6's height, even though Label6 is
        ' blank here.
        frmCyvibex.LinkLabel1.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
        frmCyvibex.LinkLabel1.Text = "Process Area Span parameters"
        ' Label7 is cleared but still positioned as in Span1_Headers.
        frmCyvibex.Label7.Text = ""
        frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
        frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
        frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
    End Sub
End Module
