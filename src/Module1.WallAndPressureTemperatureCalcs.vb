' Finds the wall thickness a pipe needs from its design pressure, temperature and material, then
' picks a pipe schedule thick enough for it, and separately works out the pressure allowed for a
' flange class at the design temperature. PwalCalculate brings temperature to Fahrenheit and
' pressure to psi and calls LoadPwalTempPressChart to fill TempPress. It then interpolates the
' allowable stress and applies the wall formula, corrosion allowance and mill tolerance, leaving
' the result in PwalThick3. FindNearestSchedule reads PwalThick3, walks the schedules that
' DesigiSpecs puts in iSch, and has LoadPipingFile load each schedule's table into PwallCyviBex
' through the shared index xxc. PtemCalculate fills Ptem_Temp/Ptem_Press for the chosen class and
' interpolates DesignPressure. All of these share state through module-level fields, so
' PwalCalculate must run before FindNearestSchedule.
Imports System.IO

Partial Module Module1

    Public A As String
    ''' <summary>
    ''' Design pressure in psi, set by PwalCalculate and PtemCalculate from DesignPressure and
    ''' Units.
    ''' </summary>
    Public DesignPressureForCalc As Object
    ''' <summary>
    ''' Multiplier applied to the inch thickness at the end of PwalCalculate.
    ''' </summary>
    Public InvDimFactor As Object
    ''' <summary>
    ''' FindNearestSchedule copies this and the next two fields back into CorrosionAllowance,
    ''' DesignPressure and DesTemp when it finishes, so callers must fill them first.
    ''' </summary>
    Public Orig_CorrosionAllowance As Object
    Public Orig_DesignPressure As Object
    Public Orig_Destemp As Object
    Public SelectedThickness As String
    ''' <summary>
    ''' Row count of the last pipe table read by LoadPipingFile; it bounds the search in
    ''' FindNearestSchedule.
    ''' </summary>
    Public LinesPwal As Object
    ''' <summary>
    ''' Index into iSch, shared between the loop in FindNearestSchedule and LoadPipingFile, which
    ''' reads it to choose the file.
    ''' </summary>
    Public xxc As Object
    Public SelectedSchedule As String
    ''' <summary>
    ''' Number of rows LoadPwalTempPressChart put in TempPress, including any header rows.
    ''' </summary>
    Public TempPressQty As Object
    Public PressureRange As String
    Public TempLowerToCurrent As String
    Public TemperatureRange As String
    Public LowerPressure As String
    Public TemperaturePercent As String
    Public PwalThick As String
    Public PwalThick2 As String
    Public PwalThick3 As String
    ''' <summary>
    ''' Held as a string; empty means no chart row bracketed the temperature.
    ''' </summary>
    Public AllowableStress As String
    Public Msg As String
    Public TempSign As String
    ''' <summary>
    ''' Design temperature in Fahrenheit for PwalCalculate, so DesTemp itself is not changed there.
    ''' </summary>
    Public CalcDestemp As Single
    Public dia As Single
    Public Any_x As Object
    Public TempString As String
    Public Units As String
    Public ColCount As Object
    Public FileLine As String
    Public LineFields() As String
    ''' <summary>
    ''' Row counter that both file loaders reset to 1 and advance once per line read.
    ''' </summary>
    Public c As Object

    'Pressure Wall Calculation Module

    Public Sub PwalCalculate()

        Try
            '
            ' Prepare Temperature and Pressure for calculation
            '
            If TempSign = "C" Then CalcDestemp = (DesTemp * 1.8) + 32 Else CalcDestemp = DesTemp
            If Units = "Metric" Then
                ' 0.0689475728 is bar per psi, so a metric pressure of 10 becomes about 145 psi.
                DesignPressureForCalc = DesignPressure / 0.0689475728
            Else
                DesignPressureForCalc = DesignPressure
            End If
            '
            ' Extract the variables from the appropriate chart temperature/pressure table 
            '
            LoadPwalTempPressChart()

            ' Rows 1 and 2 are never read as data. Row 3 serves only as the lower bracket, so the
            ' first interval tried is rows 3 to 4. If no row reaches the temperature,
            ' AllowableStress stays empty and the calculation stops with a message.
            AllowableStress = ""
            For I As Integer = 4 To TempPressQty
                A = TempPress(I, 1)
                ' Takes the first row at or above the temperature, so the chart must rise in
                ' temperature from row 3 down. A temperature below row 3's gives a negative
                ' TemperaturePercent and extrapolates beyond row 3.
                If Val(TempPress(I, 1)) >= CalcDestemp Then
                    '
                    ' Calculate the allowable stress needed for calculation
                    '
                    PressureRange = Val(TempPress(I, 2)) - Val(TempPress(I - 1, 2))
                    TempLowerToCurrent = CalcDestemp - Val(TempPress(I - 1, 1))
                    TemperatureRange = Val(TempPress(I, 1)) - Val(TempPress(I - 1, 1))
                    LowerPressure = Val(TempPress(I - 1, 2))
                    TemperaturePercent = TempLowerToCurrent / TemperatureRange
                    ' Linear interpolation in column 2. Rows at 100 F/20 and 200 F/18 with 150 F
                    ' give range -2, percent 50/100 = 0.5, and -2 * 0.5 + 20 = 19.
                    AllowableStress = (PressureRange * TemperaturePercent) + LowerPressure
                    ' Column 2 is in thousands, so 19 becomes 19000 psi; Abs keeps the stress
                    ' positive.
                    AllowableStress = Math.Abs(AllowableStress * 1000)
                    Exit For
                End If
            Next I
            If AllowableStress = "" Then
                Msg = "The design temperature is above the highest temperature in the material chart, please try a lower temperature or a different material"
                MsgBox(Msg)
                Exit Sub
            End If
            '
            ' Calculate the Main Run Minimum Required Thickness Based on the ASME B31.3 
            ' Equation for a an ASME single line Steel pipeline. 'Results are in inches
            '
            dia = Val(ActiveDba(1, MainSize, 3)) / 25.4
            ' Wall thickness t = P * D / (2 * S): 1000 psi, 6.626 in and 19000 psi give about
            ' 0.174 in.
            PwalThick = Str(Val(DesignPressureForCalc) * dia / (2 * Val(AllowableStress)))
            ' The allowance is added without conversion, so it must already be in inches here.
            PwalThick2 = Str(Val(PwalThick) + Val(CorrosionAllowance)) 'Add Corrossion Allowance
            ' Mill tolerance is a percent taken off the wall, so 12.5 divides by 0.875: 0.274 in
            ' becomes about 0.313 in.
            PwalThick3 = Str(Val(PwalThick2) / (1 - (Val(MillTolerance) / 100))) 'Find Correct Thickness with NDE
            ' If two walls meet or exceed the outside diameter there is no bore left; this only
            ' warns, and the result is still stored below.
            If dia < (Val(PwalThick3) * 2) Then 'Make sure the bore is realistic
                Msg = "The bore would be smaller than is possible, please try a larger diameter pipe or lower pressure or temperature"
                MsgBox(Msg)
            End If
            'Convert the Answer to the appropriate Units of Inches or NON-inches, depending on the setting selected
            PwalThick3 = Str(Math.Round(Val(PwalThick3) * InvDimFactor, 2))

        Catch ex As Exception
            ' Records the current tab as the failing routine before ErrorCatch reports it.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

    ''' <summary>
    ''' Reads Database\Pwal\&lt;Material&gt;.csv and keeps the first two comma-separated fields of
    ''' every line as TempPress columns 1 (temperature) and 2 (stress), starting at row 1. A line
    ''' with fewer than two fields throws and ends the load through the handler.
    ''' </summary>
    Public Sub LoadPwalTempPressChart()
        Try
            Any_x = 1
            c = 1
            Using file As StreamReader = New StreamReader("Database\Pwal\" + Material + ".csv")
                ' Peek returns -1 at end of stream, so every line, including blank or header
                ' lines, becomes a row.
                Do While file.Peek > -1
                    FileLine = file.ReadLine
                    LineFields = FileLine.Split(",")
                    ColCount = 2
                    ' Only columns 1 and 2 are kept; extra fields on a line are ignored.
                    For intA As Object = 0 To ColCount - 1
                        A = LineFields(intA)
                        TempPress(c, (intA + 1)) = LineFields(intA)
                    Next
                    c = c + 1
                Loop
            End Using
            ' c ends one past the last row written, so this is the line count.
            TempPressQty = c - 1
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Tries schedules in iSch order and keeps the first whose table has a row for the main size
    ''' with a wall strictly thicker than PwalThick3. If none qualifies, SelectedSchedule stays
    ''' empty.
    ''' </summary>
    Public Sub FindNearestSchedule()
        Try
            SelectedSchedule = "" 'Clears the old selection
            DesigiSpecs() 'enters the required schedules for the calculations
            For xxc = 1 To 18 'Searches through the avaiable pipe schedules
                ' For Carbon Steel the stainless "s" schedules are skipped, and no file is loaded
                ' for them.
                If Material = "Carbon Steel" AndAlso (iSch(xxc) = "5s" Or iSch(xxc) = "10s" Or iSch(xxc) = "40s" Or iSch(xxc) = "80s") Then 'If wrong material
                    c = c + 1
                Else 'if correct Material
                    ' LoadPipingFile overwrites this with the real row count of the schedule's
                    ' file.
                    LinesPwal = 1
                    LoadPipingFile() 'loads the pipe file
                    For M As Integer = 1 To LinesPwal
                        A = ActiveDba(1, MainSize, 2)
                        ' Column 2 must equal the main size's nominal value and column 4, the
                        ' wall, must exceed the required thickness. An equal wall is rejected.
                        If Val(PwallCyviBex(M, 2)) = ActiveDba(1, MainSize, 2) And Val(PwallCyviBex(M, 4)) > Val(PwalThick3) Then ' find matching schedule with dia size
                            SelectedSchedule = iSch(xxc)
                            SelectedThickness = PwallCyviBex(M, 4)
                            If Units = "Metric" Then
                                ' Inches to millimetres rounded to two places, e.g. 0.28 in gives
                                ' 7.112 and then 7.11.
                                SelectedThickness = Trim(Str(Math.Round(((Val(SelectedThickness) * 25.4) * 100)) / 100))
                                ' Scales the required thickness the same way so both values shown
                                ' are in millimetres.
                                PwalThick3 = PwalThick3 * 25.4
                            End If ' do the convertion for the selected thickness

                            ' Rows are read top down, so the first qualifying row of this schedule
                            ' is kept.
                            Exit For ' exit the loop after done
                        End If
                    Next M
                End If
                ' Ends the schedule loop on the first match, so later, heavier entries in iSch are
                ' never tried.
                If SelectedSchedule <> "" Then
                    Exit For 'if setected found exit the original loop too
                End If
            Next xxc

            ' Restores the design inputs from the Orig_ copies whether or not a schedule was
            ' found.
            CorrosionAllowance = Orig_CorrosionAllowance
            DesignPressure = Orig_DesignPressure
            DesTemp = Orig_Destemp
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Fills iSch(1..18); this order is the order FindNearestSchedule tries schedules in.
    ''' </summary>
    Public Sub DesigiSpecs()
        Try
            iSch(1) = "5s"
            iSch(2) = "5"
            iSch(3) = "10s"
            iSch(4) = "10"
            iSch(5) = "20"
            iSch(6) = "30"
            iSch(7) = "40s"
            iSch(8) = "STD"
            iSch(9) = "40"
            iSch(10) = "60"
            iSch(11) = "80s"
            iSch(12) = "XS"
            iSch(13) = "80"
            iSch(14) = "100"
            iSch(15) = "120"
            iSch(16) = "140"
            iSch(17) = "160"
            iSch(18) = "XXS"
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Reads Database\Pipe\PIPE_Imperial_&lt;iSch(xxc)&gt;.csv into PwallCyviBex, keeping the first
    ''' 13 fields of each line from row 1 and setting LinesPwal to the line count. A line with fewer
    ''' than 13 fields throws and stops the load.
    ''' </summary>
    Public Sub LoadPipingFile()
        Try
            Any_x = 1
            c = 1
            A = iSch(xxc)
            Using file As StreamReader = New StreamReader("Database\Pipe\PIPE_Imperial_" + iSch(xxc) + ".csv")
                Do While file.Peek > -1
                    FileLine = file.ReadLine
                    LineFields = FileLine.Split(",")
                    ColCount = 13
                    For intA As Object = 0 To ColCount - 1
                        A = LineFields(intA)
                        PwallCyviBex(c, (intA + 1)) = LineFields(intA)
                    Next
                    c = c + 1
                Loop
            End Using
            LinesPwal = c - 1
        Catch ex As Exception
            ' Unlike the other handlers, this one names the routine itself rather than the active
            ' tab.
            ActiveSub = "LoadPipingFile"
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the 150# rating points: 11 temperatures from 0 to 1000 F in 100-degree steps, each
    ''' with its pressure in Ptem_Press, for PtemCalculate to interpolate.
    ''' </summary>
    Public Sub DesigTempPress1_150()
        Try
            Ptem_Temp(1) = 0
            Ptem_Press(1) = 285
            Ptem_Temp(2) = 100
            Ptem_Press(2) = 285
            Ptem_Temp(3) = 200
            Ptem_Press(3) = 260
            Ptem_Temp(4) = 300
            Ptem_Press(4) = 230
            Ptem_Temp(5) = 400
            Ptem_Press(5) = 200
            Ptem_Temp(6) = 500
            Ptem_Press(6) = 170
            Ptem_Temp(7) = 600
            Ptem_Press(7) = 140
            Ptem_Temp(8) = 700
            Ptem_Press(8) = 110
            Ptem_Temp(9) = 800
            Ptem_Press(9) = 80
            Ptem_Temp(10) = 900
            Ptem_Press(10) = 50
            Ptem_Temp(11) = 1000
            Ptem_Press(11) = 20
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same 11 temperatures as the 150# table, with 300# pressures.
    ''' </summary>
    Public Sub DesigTempPress1_300()
        Try
            Ptem_Temp(1) = 0
            Ptem_Press(1) = 740
            Ptem_Temp(2) = 100
            Ptem_Press(2) = 740
            Ptem_Temp(3) = 200
            Ptem_Press(3) = 680
            Ptem_Temp(4) = 300
            Ptem_Press(4) = 655
            Ptem_Temp(5) = 400
            Ptem_Press(5) = 635
            Ptem_Temp(6) = 500
            Ptem_Press(6) = 605
            Ptem_Temp(7) = 600
            Ptem_Press(7) = 570
            Ptem_Temp(8) = 700
            Ptem_Press(8) = 530
            Ptem_Temp(9) = 800
            Ptem_Press(9) = 410
            Ptem_Temp(10) = 900
            Ptem_Press(10) = 230
            Ptem_Temp(11) = 1000
            Ptem_Press(11) = 85
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same temperatures, 600# pressures.
    ''' </summary>
    Public Sub DesigTempPress1_600()
        Try
            Ptem_Temp(1) = 0
            Ptem_Press(1) = 1480
            Ptem_Temp(2) = 100
            Ptem_Press(2) = 1480
            Ptem_Temp(3) = 200
            Ptem_Press(3) = 1360
            Ptem_Temp(4) = 300
            Ptem_Press(4) = 1310
            Ptem_Temp(5) = 400
            Ptem_Press(5) = 1265
            Ptem_Temp(6) = 500
            Ptem_Press(6) = 1205
            Ptem_Temp(7) = 600
            Ptem_Press(7) = 1135
            Ptem_Temp(8) = 700
            Ptem_Press(8) = 1060
            Ptem_Temp(9) = 800
            Ptem_Press(9) = 825
            Ptem_Temp(10) = 900
            Ptem_Press(10) = 460
            Ptem_Temp(11) = 1000
            Ptem_Press(11) = 170
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same temperatures, 900# pressures.
    ''' </summary>
    Public Sub DesigTempPress1_900()
        Try
            Ptem_Temp(1) = 0
            Ptem_Press(1) = 2220
            Ptem_Temp(2) = 100
            Ptem_Press(2) = 2220
            Ptem_Temp(3) = 200
            Ptem_Press(3) = 2035
            Ptem_Temp(4) = 300
            Ptem_Press(4) = 1965
            Ptem_Temp(5) = 400
            Ptem_Press(5) = 1900
            Ptem_Temp(6) = 500
            Ptem_Press(6) = 1810
            Ptem_Temp(7) = 600
            Ptem_Press(7) = 1705
            Ptem_Temp(8) = 700
            Ptem_Press(8) = 1590
            Ptem_Temp(9) = 800
            Ptem_Press(9) = 1235
            Ptem_Temp(10) = 900
            Ptem_Press(10) = 690
            Ptem_Temp(11) = 1000
            Ptem_Press(11) = 255
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same temperatures, 1500# pressures.
    ''' </summary>
    Public Sub DesigTempPress1_1500()
        Try
            Ptem_Temp(1) = 0
            Ptem_Press(1) = 3705
            Ptem_Temp(2) = 100
            Ptem_Press(2) = 3705
            Ptem_Temp(3) = 200
            Ptem_Press(3) = 3395
            Ptem_Temp(4) = 300
            Ptem_Press(4) = 3270
            Ptem_Temp(5) = 400
            Ptem_Press(5) = 3170
            Ptem_Temp(6) = 500
            Ptem_Press(6) = 3015
            Ptem_Temp(7) = 600
            Ptem_Press(7) = 2840
            Ptem_Temp(8) = 700
            Ptem_Press(8) = 2655
            Ptem_Temp(9) = 800
            Ptem_Press(9) = 2055
            Ptem_Temp(10) = 900
            Ptem_Press(10) = 1150
            Ptem_Temp(11) = 1000
            Ptem_Press(11) = 430
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Replaces DesignPressure with the rated pressure of ASMEClass at the design temperature,
    ''' interpolated between the two table points that bracket it.
    ''' </summary>
    Public Sub PtemCalculate()
        Dim M As Integer
        Dim D, b As Integer
        Dim f, g As Integer
        Try

            ' DesTemp is converted in place below, so its value is kept here and put back at the
            ' end.
            TempString = DesTemp ' Mark the Current Temp so it can be reset at the end of the Pcalc event
            '
            ' For Temperature Calculation, prepare the Temp and Pressures for the fields:
            '
            If TempSign = "C" Then DesTemp = (DesTemp * 1.8) + 32 Else DesTemp = DesTemp
            If Units = "Metric" Then
                DesignPressureForCalc = DesignPressure / 0.0689475728
            Else
                DesignPressureForCalc = DesignPressure
            End If
            '
            ' Calculate the Temperature (Pressure does not need to be calculated.) using the ASME Chart values.
            ' be sure to go in reverse order so it starts with the highest temperature and can drop to the lowest that is lower than the selected temperature
            '
            If ASMEClass = "150#" Then
                DesigTempPress1_150()
                ' Scans from the top point down to the first lower point the temperature exceeds.
                ' At 250 F, M = 4 because 250 > 200; at exactly 200 F, M = 3. M = 2 catches
                ' anything at or below 0 F, and above 1000 F, M = 11 gives A > 1, which
                ' extrapolates.
                For M = 11 To 2 Step -1
                    If DesTemp > Ptem_Temp(M - 1) OrElse M = 2 Then
                        A = (DesTemp - Ptem_Temp(M - 1)) / (Ptem_Temp(M) - Ptem_Temp(M - 1))
                        ' At 250 F, A = 50 / 100 = 0.5 and the pressure is 260 - (260 - 230) * 0.5
                        ' = 245.
                        DesignPressure = (Ptem_Press(M - 1) - ((Ptem_Press(M - 1) - Ptem_Press(M)) * A))
                        Exit For
                    End If
                Next M
150:
            End If
            ' Each class is tested on its own; if ASMEClass matches none of them, DesignPressure
            ' is left as it was.
            If ASMEClass = "300#" Then
                DesigTempPress1_300()
                For D = 11 To 2 Step -1
                    If DesTemp > Ptem_Temp(D - 1) OrElse D = 2 Then
                        A = (DesTemp - Ptem_Temp(D - 1)) / (Ptem_Temp(D) - Ptem_Temp(D - 1))
                        DesignPressure = (Ptem_Press(D - 1) - ((Ptem_Press(D - 1) - Ptem_Press(D)) * A))
                        Exit For
                    End If
                Next D
300:
            End If
            If ASMEClass = "600#" Then
                DesigTempPress1_600()
                For b = 11 To 2 Step -1
                    If DesTemp > Ptem_Temp(b - 1) OrElse b = 2 Then
                        A = (DesTemp - Ptem_Temp(b - 1)) / (Ptem_Temp(b) - Ptem_Temp(b - 1))
                        DesignPressure = (Ptem_Press(b - 1) - ((Ptem_Press(b - 1) - Ptem_Press(b)) * A))
                        Exit For
                    End If
                Next b
600:
            End If
            If ASMEClass = "900#" Then
                DesigTempPress1_900()
                For f = 11 To 2 Step -1
                    If DesTemp > Ptem_Temp(f - 1) OrElse f = 2 Then
                        A = (DesTemp - Ptem_Temp(f - 1)) / (Ptem_Temp(f) - Ptem_Temp(f - 1))
                        DesignPressure = (Ptem_Press(f - 1) - ((Ptem_Press(f - 1) - Ptem_Press(f)) * A))
                        Exit For
                    End If
                Next f
900:
            End If
            If ASMEClass = "1500#" Then
                DesigTempPress1_1500()
                For g = 11 To 2 Step -1
                    If DesTemp > Ptem_Temp(g - 1) OrElse g = 2 Then
                        A = (DesTemp - Ptem_Temp(g - 1)) / (Ptem_Temp(g) - Ptem_Temp(g - 1))
                        DesignPressure = (Ptem_Press(g - 1) - ((Ptem_Press(g - 1) - Ptem_Press(g)) * A))
                        Exit For
                    End If
                Next g
1500:
            End If
            ' Restores the temperature as it was before the Celsius conversion.
            DesTemp = TempString ' Change the temp back to the original

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub

End Module
