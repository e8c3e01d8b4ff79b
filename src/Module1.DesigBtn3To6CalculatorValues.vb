' Fills the drop-down buttons Btn3 to Btn6 on frmCyvibex and their status-strip labels from
' module-level design values: flow rate, pressure, ASME class, insulation thickness, temperatures,
' corrosion allowance, mill tolerance and length. Several routines pass numbers through the shared
' TempString field and then call FormatDim, which reads and rewrites TempString before the text is
' put on the button. The insulation routines also reload the shared InsThkMenuItem and
' InsThkForCalc arrays, so those arrays follow whichever unit system was active at the last call.
' Every routine catches its own errors, stores ActiveTab in ActiveSub and hands off to ErrorCatch.
Partial Module Module1

#Region "Appendix A2 Temperature Rating-Cast, Malleable, Wought-Iron & Steel Threaded Pipe Fittings, 125 & 250 lb."
#End Region

#Region "Appendix A3 Temperature Rating-Cast or Ductile Iron Flanges and Flanged Fittings, Class 125 and 250"
#End Region

#Region "Appendix A4A Temperature Ratings Cast Iron Flanges and Flanged Fittings"
#End Region

#Region "Appendix A4 Stainless Steel CPVC"
#End Region

#Region "Appendix A5 and A6 Temperature Ratings Steel Flanges and Flanges Fittings ANSI / ASME B16.5 & ANSI / ASME B16.42"
#End Region
#Region "Seamless end Valves ---ending near line 13189"
#End Region

#Region "Constants"

#End Region

#Region "Valve Dimensions"

#Region "CLASS 150 Duo Check"
#End Region

#Region "CLASS 150 Knife Gate"
#End Region

#Region "CLASS 300 Knife Gate"
#End Region

#Region "CLASS 150 Plug ---ending near line 14571"
#End Region

#Region "CLASS 300 Plug"

#End Region
#End Region
#Region "API 594 Wafer Check Valves"
#End Region
#Region "Refined Data for Values"
#End Region

#Region "Standard Pipe, Schedule Number and Wall Thickness"
#End Region

#Region "Welding Neck Flanges, ANSI B 16.5"
#End Region

#Region "Welding Flanges"

#End Region

#Region "Slip-On and Socket Welding Flanges"
#End Region

#Region "Blind Flanges"
#End Region

#Region "Lap-Joint Flanges Primitive Data"
#End Region

#Region "Lap-Joint Flanges Refined Data"
#End Region

#Region "Lap-flange stub ends"
#End Region

#Region "Threaded Flanges"
#End Region

#Region "Full Couplings and Half Couplings"
#End Region

#Region "90 Long Elbows"
#End Region

#Region "Equal Tee"
#End Region

#Region "Reducing Tee "
#End Region

#Region "cross"
#End Region
#Region "180 lr bend"
#End Region
#Region "180 sr bend"
#End Region

#Region "Violations related to Appendix-A(List of important Data)."
#End Region
#Region "Common Subs on line 23348"


    ''' <summary>
    ''' Shows the stored flow rate as a free-entry value with no drop-down list. In Metric mode it
    ''' is multiplied by FlowrateConverter before rounding. In Imperial mode it is rounded as
    ''' stored. If Units is neither string, the button text stays unchanged but the status label is
    ''' still set.
    ''' </summary>
    Sub DesigBtn3ForFlowRate()
        Try

            ' Hiding the arrow tells the user the value is typed in, not picked from a list.
            frmCyvibex.Btn3.ShowDropDownArrow = False
            If Units = "Metric" Then
                TempString = CStr(Flowrate * FlowrateConverter)
                ' Val reads only up to the first character it does not take as part of a number,
                ' and it accepts only a period as the decimal point, so the text from CStr must
                ' use a period. Math.Round rounds halves to even. A stored 1000 gpm gives
                ' 63.0901964 l/s and shows as 63.
                frmCyvibex.Btn3.Text = CStr(Math.Round(Val(TempString))) + " " + FlowRateSign
            End If
            If Units = "Imperial" Then
                frmCyvibex.Btn3.Text = CStr(Math.Round(Val(Flowrate))) + " " + FlowRateSign
            End If
            frmCyvibex.StatusStrip_Btn3_Label.Text = "Flow Rate"
        Catch
            ' ActiveSub is set before ErrorCatch so the handler can tell which tab was active when
            ' the failure happened; the same pattern ends every routine below.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Metric mode shows DesignPressure without conversion, formatted by FormatDim, with a space
    ''' before PressureSign. Imperial mode rounds it to a whole number and adds PressureSign with no
    ''' space.
    ''' </summary>
    Sub DesigBtn3ForPressure()
        Try

            frmCyvibex.Btn3.ShowDropDownArrow = False
            If Units = "Metric" Then
                ' FormatDim takes no arguments and works on TempString, so TempString must be
                ' loaded first and read back right after the call.
                TempString = CStr(DesignPressure)
                FormatDim()
                frmCyvibex.Btn3.Text = TempString + " " + PressureSign
            End If
            If Units = "Imperial" Then
                frmCyvibex.Btn3.Text = CStr(Math.Round(Val(DesignPressure))) + PressureSign
            End If
            frmCyvibex.StatusStrip_Btn3_Label.Text = "Pressure"
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the seven class choices into the Btn3 list in rising order and shows the current
    ''' ASMEClass. The drop-down arrow is not changed here, so it keeps whatever state an earlier
    ''' routine left it in.
    ''' </summary>
    Sub DesigBtn3ForASMEClass()

        Try

            frmCyvibex.Btn3_1.Text = "150#"
            frmCyvibex.Btn3_2.Text = "300#"
            frmCyvibex.Btn3_3.Text = "400#"
            frmCyvibex.Btn3_4.Text = "600#"
            frmCyvibex.Btn3_5.Text = "900#"
            frmCyvibex.Btn3_6.Text = "1500#"
            frmCyvibex.Btn3_7.Text = "2500#"

            frmCyvibex.Btn3.Text = ASMEClass

            frmCyvibex.StatusStrip_Btn3_Label.Text = "Class"
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same seven class choices as Btn3, but for the second class value ASMEClass2 on Btn4.
    ''' </summary>
    Sub DesigBtn4ForASMEClass2()
        Try

            frmCyvibex.Btn4_1.Text = "150#"
            frmCyvibex.Btn4_2.Text = "300#"
            frmCyvibex.Btn4_3.Text = "400#"
            frmCyvibex.Btn4_4.Text = "600#"
            frmCyvibex.Btn4_5.Text = "900#"
            frmCyvibex.Btn4_6.Text = "1500#"
            frmCyvibex.Btn4_7.Text = "2500#"

            frmCyvibex.Btn4.Text = ASMEClass2
            ' The label only changes when the tooltip already reads "Pipe 2 ASME Class", so the
            ' caller must set the tooltip before calling this routine.
            If frmCyvibex.Btn4.ToolTipText = "Pipe 2 ASME Class" Then frmCyvibex.StatusStrip_Btn4_Label.Text = "Class 2"
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Copy of the Btn4 class routine for Btn5. The label again depends on the tooltip having been
    ''' set first.
    ''' </summary>
    Sub DesigBtn5ForASMEClass2()
        Try

            frmCyvibex.Btn5_1.Text = "150#"
            frmCyvibex.Btn5_2.Text = "300#"
            frmCyvibex.Btn5_3.Text = "400#"
            frmCyvibex.Btn5_4.Text = "600#"
            frmCyvibex.Btn5_5.Text = "900#"
            frmCyvibex.Btn5_6.Text = "1500#"
            frmCyvibex.Btn5_7.Text = "2500#"
            frmCyvibex.Btn5.Text = ASMEClass2

            If frmCyvibex.Btn5.ToolTipText = "Pipe 2 ASME Class" Then frmCyvibex.StatusStrip_Btn5_Label.Text = "Class 2"
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Builds the nine insulation-thickness choices for Btn4. Slot n of InsThkMenuItem, Btn4_n and
    ''' InsThkForCalc describe the same choice, so the index picked in the menu can look up both the
    ''' display text and the value used in calculations.
    ''' </summary>
    Sub DesigBtn4ForInsulation()
        Try
            If Units = "Metric" Then

                InsThkMenuItem(1) = "0"
                InsThkMenuItem(2) = "25"
                InsThkMenuItem(3) = "40"
                InsThkMenuItem(4) = "50"
                InsThkMenuItem(5) = "65"
                InsThkMenuItem(6) = "75"
                InsThkMenuItem(7) = "100"
                InsThkMenuItem(8) = "150"
                InsThkMenuItem(9) = "200"
                frmCyvibex.Btn4_1.Text = "0"
                frmCyvibex.Btn4_2.Text = "25"
                frmCyvibex.Btn4_3.Text = "40"
                frmCyvibex.Btn4_4.Text = "50"
                frmCyvibex.Btn4_5.Text = "65"
                frmCyvibex.Btn4_6.Text = "75"
                frmCyvibex.Btn4_7.Text = "100"
                frmCyvibex.Btn4_8.Text = "150"
                frmCyvibex.Btn4_9.Text = "200"

                ' InsThkForCalc holds millimetres in both unit modes, so the calculation side
                ' never needs to know the unit system.
                InsThkForCalc(1) = 0
                InsThkForCalc(2) = 25
                InsThkForCalc(3) = 40
                InsThkForCalc(4) = 50
                InsThkForCalc(5) = 65
                InsThkForCalc(6) = 75
                InsThkForCalc(7) = 100
                InsThkForCalc(8) = 150
                InsThkForCalc(9) = 200
            Else
                InsThkMenuItem(1) = "0"
                InsThkMenuItem(2) = "1"
                InsThkMenuItem(3) = "1.5"
                InsThkMenuItem(4) = "2"
                InsThkMenuItem(5) = "2.5"
                InsThkMenuItem(6) = "3"
                InsThkMenuItem(7) = "4"
                InsThkMenuItem(8) = "6"
                InsThkMenuItem(9) = "8"
                frmCyvibex.Btn4_1.Text = "0" + Inchsign
                frmCyvibex.Btn4_2.Text = "1" + Inchsign
                frmCyvibex.Btn4_3.Text = "1.5" + Inchsign
                frmCyvibex.Btn4_4.Text = "2" + Inchsign
                frmCyvibex.Btn4_5.Text = "2.5" + Inchsign
                frmCyvibex.Btn4_6.Text = "3" + Inchsign
                frmCyvibex.Btn4_7.Text = "4" + Inchsign
                frmCyvibex.Btn4_8.Text = "6" + Inchsign
                frmCyvibex.Btn4_9.Text = "8" + Inchsign
                ' The inch choices are turned into whole millimetres by rounding the product with
                ' 25.4: 1.5 in is 38.1 mm, stored as 38; 2.5 in is 63.5 mm, stored as 64; 8 in is
                ' 203.2 mm, stored as 203.
                InsThkForCalc(1) = 0
                InsThkForCalc(2) = 25
                InsThkForCalc(3) = 38
                InsThkForCalc(4) = 51
                InsThkForCalc(5) = 64
                InsThkForCalc(6) = 76
                InsThkForCalc(7) = 102
                InsThkForCalc(8) = 152
                InsThkForCalc(9) = 203

            End If
            ' InsThk2Index must point to a filled slot from 1 to 9. An index outside the array
            ' bounds throws, and the Catch sends that error to ErrorCatch.
            frmCyvibex.Btn4.Text = InsThkMenuItem(InsThk2Index) + Inchsign
            ' The status label is only set when the tooltip marks Btn4 as the second pipe's
            ' insulation.
            If frmCyvibex.Btn4.ToolTipText = "Pipe 2 Insulation Thickness" Then frmCyvibex.StatusStrip_Btn4_Label.Text = "Insul Thk 2"

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Rounds AmbTemp to a whole degree with Math.Round, which rounds halves to even: 20.5 shows as
    ''' 20 and 21.5 shows as 22. Chr(176) is the degree sign, placed before TempSign.
    ''' </summary>
    Sub DesigBtn3ForAmbientTemperature()
        Try

            frmCyvibex.Btn3.ShowDropDownArrow = False
            frmCyvibex.Btn3.Text = CStr(Math.Round(AmbTemp, 0)) + Chr(176) + TempSign
            frmCyvibex.StatusStrip_Btn3_Label.Text = "Ambient"
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the Btn3 version, this shows AmbTemp unrounded and leaves the status label alone.
    ''' </summary>
    Sub DesigBtn4ForAmbientTemperature()
        Try

            frmCyvibex.Btn4.ShowDropDownArrow = False
            frmCyvibex.Btn4.Text = CStr(AmbTemp) + Chr(176) + TempSign
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Shows DesTemp rounded to a whole degree. The label first reads "Design". The "Fxly" check
    ''' gives the same text again, and only a tab name starting with "Pwal" changes it to
    ''' "Temperature".
    ''' </summary>
    Sub DesigBtn4ForDesignTemperature()
        Try

            frmCyvibex.Btn4.ShowDropDownArrow = False
            frmCyvibex.Btn4.Text = CStr(Math.Round(DesTemp, 0)) + Chr(176) + TempSign
            frmCyvibex.StatusStrip_Btn4_Label.Text = "Design"
            If ActiveTab.StartsWith("Fxly") Then frmCyvibex.StatusStrip_Btn4_Label.Text = "Design"

            If ActiveTab.StartsWith("Pwal") Then frmCyvibex.StatusStrip_Btn4_Label.Text = "Temperature"

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' The stored CorrosionAllowance is in inches. Imperial mode formats it as stored. Metric mode
    ''' multiplies it by 25.4 first, so 0.125 becomes 3.175 before FormatDim.
    ''' </summary>
    Sub DesigBtn5ForCorrosion()

        Try

            frmCyvibex.Btn5.ShowDropDownArrow = False
            ' Each branch loads TempString and calls FormatDim. If Units matches neither string,
            ' TempString keeps whatever an earlier routine left in it, and that text is shown.
            If Units = "Imperial" Then
                TempString = CStr(CorrosionAllowance)
                FormatDim()
            End If
            If Units = "Metric" Then
                TempString = CStr(Val(CorrosionAllowance) * 25.4)
                FormatDim()
            End If
            frmCyvibex.Btn5.Text = TempString + Inchsign
            frmCyvibex.StatusStrip_Btn5_Label.Text = "Corrosion"

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Shows DesTemp unrounded with the degree sign and does not touch the status label.
    ''' </summary>
    Sub DesigBtn5ForDesTemp()
        Try

            frmCyvibex.Btn5.ShowDropDownArrow = False
            frmCyvibex.Btn5.Text = CStr(DesTemp) + Chr(176) + TempSign

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' MillTolerance is copied straight into TempString with no unit conversion, because a
    ''' percentage is the same in both unit systems; FormatDim formats it and "%" is added.
    ''' </summary>
    Sub DesigBtn6ForMillTolerance()
        Try

            frmCyvibex.Btn6.ShowDropDownArrow = False
            TempString = MillTolerance
            FormatDim()
            frmCyvibex.Btn6.Text = TempString + "%"
            frmCyvibex.StatusStrip_Btn6_Label.Text = "Mill Tolerance"

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Shows Length as stored, with no Metric or Imperial branch, and labels it "Dim A".
    ''' </summary>
    Sub DesigBtn5ForLength()
        Try

            frmCyvibex.Btn5.ShowDropDownArrow = False
            TempString = CStr(Length)
            FormatDim()
            frmCyvibex.Btn5.Text = TempString + Inchsign
            frmCyvibex.StatusStrip_Btn5_Label.Text = "Dim A"

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same display as the Btn5 length routine, but on Btn6 and without setting a status label.
    ''' </summary>
    Sub DesigBtn6ForLength()
        Try

            frmCyvibex.Btn6.ShowDropDownArrow = False
            TempString = CStr(Length)
            FormatDim()
            frmCyvibex.Btn6.Text = TempString + Inchsign

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Builds the same nine insulation choices and millimetre values as the Btn4 routine, written
    ''' to Btn6_1 to Btn6_9. Both routines fill the shared arrays with identical contents, so
    ''' calling either one leaves InsThkForCalc the same for the current unit system.
    ''' </summary>
    Sub DesigBtn6ForInsulation()
        Try
            If Units = "Metric" Then

                InsThkMenuItem(1) = "0"
                InsThkMenuItem(2) = "25"
                InsThkMenuItem(3) = "40"
                InsThkMenuItem(4) = "50"
                InsThkMenuItem(5) = "65"
                InsThkMenuItem(6) = "75"
                InsThkMenuItem(7) = "100"
                InsThkMenuItem(8) = "150"
                InsThkMenuItem(9) = "200"
                frmCyvibex.Btn6_1.Text = "0"
                frmCyvibex.Btn6_2.Text = "25"
                frmCyvibex.Btn6_3.Text = "40"
                frmCyvibex.Btn6_4.Text = "50"
                frmCyvibex.Btn6_5.Text = "65"
                frmCyvibex.Btn6_6.Text = "75"
                frmCyvibex.Btn6_7.Text = "100"
                frmCyvibex.Btn6_8.Text = "150"
                frmCyvibex.Btn6_9.Text = "200"
                InsThkForCalc(1) = 0
                InsThkForCalc(2) = 25
                InsThkForCalc(3) = 40
                InsThkForCalc(4) = 50
                InsThkForCalc(5) = 65
                InsThkForCalc(6) = 75
                InsThkForCalc(7) = 100
                InsThkForCalc(8) = 150
                InsThkForCalc(9) = 200
            Else
                InsThkMenuItem(1) = "0"
                InsThkMenuItem(2) = "1"
                InsThkMenuItem(3) = "1.5"
                InsThkMenuItem(4) = "2"
                InsThkMenuItem(5) = "2.5"
                InsThkMenuItem(6) = "3"
                InsThkMenuItem(7) = "4"
                InsThkMenuItem(8) = "6"
                InsThkMenuItem(9) = "8"
                frmCyvibex.Btn6_1.Text = "0" + Inchsign
                frmCyvibex.Btn6_2.Text = "1" + Inchsign
                frmCyvibex.Btn6_3.Text = "1.5" + Inchsign
                frmCyvibex.Btn6_4.Text = "2" + Inchsign
                frmCyvibex.Btn6_5.Text = "2.5" + Inchsign
                frmCyvibex.Btn6_6.Text = "3" + Inchsign
                frmCyvibex.Btn6_7.Text = "4" + Inchsign
                frmCyvibex.Btn6_8.Text = "6" + Inchsign
                frmCyvibex.Btn6_9.Text = "8" + Inchsign
                InsThkForCalc(1) = 0
                InsThkForCalc(2) = 25
                InsThkForCalc(3) = 38
                InsThkForCalc(4) = 51
                InsThkForCalc(5) = 64
                InsThkForCalc(6) = 76
                InsThkForCalc(7) = 102
                InsThkForCalc(8) = 152
                InsThkForCalc(9) = 203

            End If
            ' Uses InsThk2Index, the same index as the Btn4 routine, so both buttons show the same
            ' thickness choice.
            frmCyvibex.Btn6.Text = InsThkMenuItem(InsThk2Index) + Inchsign
            ' Only the second pipe's tooltip text lets this routine set the "Insul Thk 2" label.
            If frmCyvibex.Btn6.ToolTipText = "Pipe 2 Insulation Thickness" Then frmCyvibex.StatusStrip_Btn6_Label.Text = "Insul Thk 2"

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

#End Region


End Module
