' Sets up the caption, drop-down items, background colour and status-strip label of buttons Btn2
' to Btn6 on frmCyvibex according to the text in each button's ToolTipText. Each DesigBtnN routine
' calls ClearBtnN first. It then tests the tooltip against a set of fixed strings, sets a
' BackColor for some of them, and calls the matching DesigBtnNFor handler. It ends with PaintBtnN.
' The handlers write choice texts into the child items (BtnN_1, BtnN_2 and so on), show the
' current module-level value as the caption, and name the status-strip label. Any exception sets
' ActiveSub to ActiveTab and then calls ErrorCatch.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.VisualBasic.PowerPacks
Partial Module Module1
#Region "Foglalt"
#End Region

#Region "Btn2 design routines"
    ''' <summary>
    ''' The tests are separate If blocks rather than ElseIf, so every one is checked, but each
    ''' compares against a different string and at most one handler runs. A tooltip that matches
    ''' none still gets ClearBtn2 and PaintBtn2.
    ''' </summary>
    Public Sub DesigBtn2()
        Try
            ClearBtn2()
            If frmCyvibex.Btn2.ToolTipText = "Branch Size" Then
                ' The colour is applied before the handler runs, and only some tooltips set a
                ' colour here. BS Table, Wall Thickness, Reduced Size, Design Temperature,
                ' Material and insulation leave BackColor as ClearBtn2 left it.
                frmCyvibex.Btn2.BackColor = ColorTranslator.FromHtml(SmallSizeColor)
                DesigBtn2ForBranchSize()
            End If
            If frmCyvibex.Btn2.ToolTipText = "Valve Class" Then
                frmCyvibex.Btn2.BackColor = ColorTranslator.FromHtml(ValveClassColor)
                DesigBtn2ForValveClass()
            End If
            If frmCyvibex.Btn2.ToolTipText = "BS Table" Then
                DesigBtn2ForBSTable()
            End If
            If frmCyvibex.Btn2.ToolTipText = "PN" Then
                frmCyvibex.Btn2.BackColor = ColorTranslator.FromHtml(ClassColor)
                DesigBtn2ForPN()
            End If
            If frmCyvibex.Btn2.ToolTipText = "API Rating" Then
                frmCyvibex.Btn2.BackColor = ColorTranslator.FromHtml(ClassColor)
                DesigBtn2ForAPIRating()
            End If
            If frmCyvibex.Btn2.ToolTipText = "Rating" Then
                frmCyvibex.Btn2.BackColor = ColorTranslator.FromHtml(RatingColor)
                DesigBtn2ForRating()
            End If
            If frmCyvibex.Btn2.ToolTipText = "Wall Thickness" Then
                DesigBtn2ForWallThickness()
            End If
            If frmCyvibex.Btn2.ToolTipText = "Reduced Size" Then
                DesigBtn2ForReducedSize()
            End If
            If frmCyvibex.Btn2.ToolTipText = "Design Temperature" Then
                DesigBtn2ForDesignTemperature()
            End If
            If frmCyvibex.Btn2.ToolTipText = "Material" Then
                DesigBtn2ForMaterial()
            End If
            If frmCyvibex.Btn2.ToolTipText = "Schedule" Then
                frmCyvibex.Btn2.BackColor = ColorTranslator.FromHtml(ScheduleColor)
                DesigBtn2ForSchedule()
            End If
            ' "ASME Class" and "Pipe 1 ASME Class" share the same colour and handler.
            If frmCyvibex.Btn2.ToolTipText = "ASME Class" Or frmCyvibex.Btn2.ToolTipText = "Pipe 1 ASME Class" Then
                frmCyvibex.Btn2.BackColor = ColorTranslator.FromHtml(ClassColor)
                DesigBtn2ForASMEClass()
            End If
            If frmCyvibex.Btn2.ToolTipText = "Small Size" Then
                frmCyvibex.Btn2.BackColor = ColorTranslator.FromHtml(SmallSizeColor)
                DesigBtn2ForSmallSize()
            End If
            If frmCyvibex.Btn2.ToolTipText = "Pipe 2 Size" Then
                frmCyvibex.Btn2.BackColor = ColorTranslator.FromHtml(SizeColor)
                DesigBtn2ForPipe2Size()
            End If
            ' Btn2 reaches the insulation handler only for the Pipe 1 tooltip, and that handler
            ' checks the same text again to choose its label.
            If frmCyvibex.Btn2.ToolTipText = "Pipe 1 Insulation Thickness" Then
                DesigBtn2ForInsulation()
            End If
            PaintBtn2()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same clear, dispatch and paint sequence as DesigBtn2, with Btn3's own set of
    ''' tooltip strings. Only ASME Class, Face Type, Schedule, Rating and Pipe 2 Size change the
    ''' colour.
    ''' </summary>
    Public Sub DesigBtn3()
        Try
            ClearBtn3()
            If frmCyvibex.Btn3.ToolTipText = "Flow Rate" Then
                DesigBtn3ForFlowRate()
            End If
            If frmCyvibex.Btn3.ToolTipText = "Ambient Temperature" Then
                DesigBtn3ForAmbientTemperature()
            End If
            If frmCyvibex.Btn3.ToolTipText = "Design Pressure" Then
                DesigBtn3ForPressure()
            End If
            If frmCyvibex.Btn3.ToolTipText = "Material" Then
                DesigBtn3ForMaterial()
            End If
            If frmCyvibex.Btn3.ToolTipText = "Actuator" Then
                DesigBtn3ForActuator()
            End If
            If frmCyvibex.Btn3.ToolTipText = "ASME Class" Then
                frmCyvibex.Btn3.BackColor = ColorTranslator.FromHtml(ClassColor)
                DesigBtn3ForASMEClass()
            End If
            If frmCyvibex.Btn3.ToolTipText = "Face Type" Then
                frmCyvibex.Btn3.BackColor = ColorTranslator.FromHtml(FaceColor)
                DesigBtn3ForFace()
            End If
            If frmCyvibex.Btn3.ToolTipText = "Schedule" Then
                frmCyvibex.Btn3.BackColor = ColorTranslator.FromHtml(ScheduleColor)
                DesigBtn3ForSchedule()
            End If
            If frmCyvibex.Btn3.ToolTipText = "Rating" Then
                frmCyvibex.Btn3.BackColor = ColorTranslator.FromHtml(RatingColor)
                DesigBtn3ForRating()
            End If
            If frmCyvibex.Btn3.ToolTipText = "Pipe 1 Insulation Thickness" Then
                DesigBtn3ForInsulation()
            End If
            If frmCyvibex.Btn3.ToolTipText = "Pipe 2 Size" Then
                frmCyvibex.Btn3.BackColor = ColorTranslator.FromHtml(SizeColor)
                DesigBtn3ForPipe2Size()
            End If
            PaintBtn3()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern for Btn4. Insulation here is tied to the Pipe 2 tooltip, and the
    ''' ASME class case calls the Pipe 2 variant DesigBtn4ForASMEClass2.
    ''' </summary>
    Public Sub DesigBtn4()
        Try
            ClearBtn4()
            If frmCyvibex.Btn4.ToolTipText = "Design Temperature" Then
                DesigBtn4ForDesignTemperature()
            End If
            If frmCyvibex.Btn4.ToolTipText = "Ambient Temperature" Then
                DesigBtn4ForAmbientTemperature()
            End If
            If frmCyvibex.Btn4.ToolTipText = "Full or Empty" Then
                DesigBtn4ForFullorEmpty()
            End If
            If frmCyvibex.Btn4.ToolTipText = "Face Type" Then
                frmCyvibex.Btn4.BackColor = ColorTranslator.FromHtml(FaceColor)
                DesigBtn4ForFace()
            End If
            If frmCyvibex.Btn4.ToolTipText = "Schedule" Then
                frmCyvibex.Btn4.BackColor = ColorTranslator.FromHtml(ScheduleColor)
                DesigBtn4ForSchedule()
            End If
            If frmCyvibex.Btn4.ToolTipText = "Pipe 2 Size" Then
                frmCyvibex.Btn4.BackColor = ColorTranslator.FromHtml(SizeColor)
                DesigBtn4ForPipe2Size()
            End If
            If frmCyvibex.Btn4.ToolTipText = "Pipe 2 Insulation Thickness" Then
                DesigBtn4ForInsulation()
            End If
            If frmCyvibex.Btn4.ToolTipText = "Pipe 2 ASME Class" Then
                frmCyvibex.Btn4.BackColor = ColorTranslator.FromHtml(ClassColor)
                DesigBtn4ForASMEClass2()
            End If
            PaintBtn4()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same pattern for Btn5, where only the Pipe 2 ASME Class case sets a BackColor.
    ''' </summary>
    Public Sub DesigBtn5()
        Try
            ClearBtn5()
            If frmCyvibex.Btn5.ToolTipText = "Corrosion Allowance" Then
                DesigBtn5ForCorrosion()
            End If
            If frmCyvibex.Btn5.ToolTipText = "Design Temperature" Then
                DesigBtn5ForDesTemp()
            End If
            If frmCyvibex.Btn5.ToolTipText = "Pipe 2 ASME Class" Then
                frmCyvibex.Btn5.BackColor = ColorTranslator.FromHtml(ClassColor)
                DesigBtn5ForASMEClass2()
            End If
            If frmCyvibex.Btn5.ToolTipText = "Insulation Thickness" Then
                DesigBtn5ForInsulation()
            End If
            ' Both anchor-distance tooltips go to one length handler, so that handler serves
            ' either meaning.
            If frmCyvibex.Btn5.ToolTipText = "Distance To Anchor" Or frmCyvibex.Btn5.ToolTipText = "Distance Between Anchors" Then
                DesigBtn5ForLength()
            End If
            PaintBtn5()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same pattern for Btn6, which sets no BackColor itself and leaves the colour to
    ''' ClearBtn6 and the handlers.
    ''' </summary>
    Public Sub DesigBtn6()
        Try
            ClearBtn6()
            If frmCyvibex.Btn6.ToolTipText = "Mill Tolerance" Then
                DesigBtn6ForMillTolerance()
            End If
            If frmCyvibex.Btn6.ToolTipText = "Pipe 2 Insulation Thickness" Then
                DesigBtn6ForInsulation()
            End If
            If frmCyvibex.Btn6.ToolTipText = "Distance To Anchor" Or frmCyvibex.Btn6.ToolTipText = "Distance Between Anchors" Then
                DesigBtn6ForLength()
            End If
            PaintBtn6()
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub DesigBtn2ForMaterial()
        Try
            ' The wider 150 width is paired with the 150-wide blank image so the image matches the
            ' button size.
            frmCyvibex.Btn2.Width = 150
            frmCyvibex.Btn2.Image = Combo1_Blank_150_BMP
            frmCyvibex.Btn2_1.Text = "Carbon Steel"
            frmCyvibex.Btn2_2.Text = "Stainless Steel"
            ' The caption shows the stored Material value, which is not checked against the two
            ' item texts above.
            frmCyvibex.Btn2.Text = Material
            frmCyvibex.StatusStrip_Btn2_Label.Text = "Material"
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub DesigBtn3ForMaterial()
        Try
            ' Does the same as DesigBtn2ForMaterial, but on Btn3 and its own status label.
            frmCyvibex.Btn3.Width = 150
            frmCyvibex.Btn3.Image = Combo1_Blank_150_BMP
            frmCyvibex.Btn3_1.Text = "Carbon Steel"
            frmCyvibex.Btn3_2.Text = "Stainless Steel"
            frmCyvibex.Btn3.Text = Material
            frmCyvibex.StatusStrip_Btn3_Label.Text = "Material"
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub DesigBtn3ForActuator()
        Try
            ' Uses the same 150-wide layout as the material handlers. The caption comes from the
            ' Actuator variable, and the items offer Lever and Handwheel.
            frmCyvibex.Btn3.Width = 150
            frmCyvibex.Btn3.Image = Combo1_Blank_150_BMP
            frmCyvibex.Btn3_1.Text = "Lever"
            frmCyvibex.Btn3_2.Text = "Handwheel"
            frmCyvibex.Btn3.Text = Actuator
            frmCyvibex.StatusStrip_Btn3_Label.Text = "Actuator"
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub DesigBtn3ForFace()
        Try
            ' Unlike the material and actuator handlers, this one leaves Width and Image as they
            ' are and changes only the texts.
            frmCyvibex.Btn3_1.Text = "RF"
            frmCyvibex.Btn3_2.Text = "RTJ"
            frmCyvibex.Btn3.Text = Face
            frmCyvibex.StatusStrip_Btn3_Label.Text = "Face Type"
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub DesigBtn4ForFullorEmpty()
        Try
            frmCyvibex.Btn4_1.Text = "Full"
            frmCyvibex.Btn4_2.Text = "Empty"
            ' The status label is always the literal "Full", whatever FullorEmpty holds.
            frmCyvibex.Btn4.Text = FullorEmpty
            frmCyvibex.StatusStrip_Btn4_Label.Text = "Full"
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub DesigBtn4ForFace()
        Try
            ' Does the same as DesigBtn3ForFace, but on Btn4.
            frmCyvibex.Btn4_1.Text = "RF"
            frmCyvibex.Btn4_2.Text = "RTJ"
            frmCyvibex.Btn4.Text = Face
            frmCyvibex.StatusStrip_Btn4_Label.Text = "Face Type"
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Fills two parallel arrays for slots 1 to 9. InsThkMenuItem holds the display strings and
    ''' InsThkForCalc holds millimetre values for calculation. Btn2_1 to Btn2_9 show the same nine
    ''' choices in the same order, so a slot number picks matching text and number.
    ''' </summary>
    Public Sub DesigBtn2ForInsulation()
        Try
            ' Only the exact string "Metric" takes this branch, and any other Units value gets the
            ' inch list.
            If Units = "Metric" Then
                InsThkMenuItem(1) = "0" : InsThkMenuItem(2) = "25" : InsThkMenuItem(3) = "40" : InsThkMenuItem(4) = "50" : InsThkMenuItem(5) = "65"
                InsThkMenuItem(6) = "75" : InsThkMenuItem(7) = "100" : InsThkMenuItem(8) = "150" : InsThkMenuItem(9) = "200"
                frmCyvibex.Btn2_1.Text = "0" : frmCyvibex.Btn2_2.Text = "25" : frmCyvibex.Btn2_3.Text = "40" : frmCyvibex.Btn2_4.Text = "50" : frmCyvibex.Btn2_5.Text = "65"
                frmCyvibex.Btn2_6.Text = "75" : frmCyvibex.Btn2_7.Text = "100" : frmCyvibex.Btn2_8.Text = "150" : frmCyvibex.Btn2_9.Text = "200"
                ' In metric mode each calculation value equals the displayed millimetre figure, so
                ' slot 4 is "50" and 50.
                InsThkForCalc(1) = 0 : InsThkForCalc(2) = 25 : InsThkForCalc(3) = 40 : InsThkForCalc(4) = 50 : InsThkForCalc(5) = 65
                InsThkForCalc(6) = 75 : InsThkForCalc(7) = 100 : InsThkForCalc(8) = 150 : InsThkForCalc(9) = 200
            Else
                InsThkMenuItem(1) = "0" : InsThkMenuItem(2) = "1" : InsThkMenuItem(3) = "1.5" : InsThkMenuItem(4) = "2" : InsThkMenuItem(5) = "2.5"
                InsThkMenuItem(6) = "3" : InsThkMenuItem(7) = "4" : InsThkMenuItem(8) = "6" : InsThkMenuItem(9) = "8"
                ' The item texts carry Inchsign, but InsThkMenuItem keeps the bare number.
                frmCyvibex.Btn2_1.Text = "0" & Inchsign : frmCyvibex.Btn2_2.Text = "1" & Inchsign : frmCyvibex.Btn2_3.Text = "1.5" & Inchsign _
                    : frmCyvibex.Btn2_4.Text = "2" & Inchsign : frmCyvibex.Btn2_5.Text = "2.5" & Inchsign
                frmCyvibex.Btn2_6.Text = "3" & Inchsign : frmCyvibex.Btn2_7.Text = "4" & Inchsign : frmCyvibex.Btn2_8.Text = "6" & Inchsign : frmCyvibex.Btn2_9.Text = "8" & Inchsign
                ' Inch choices are stored as millimetres rounded to whole numbers. For example,
                ' 1.5 × 25.4 = 38.1 gives 38, 2.5 × 25.4 = 63.5 gives 64, and 8 × 25.4 = 203.2
                ' gives 203.
                InsThkForCalc(1) = 0 : InsThkForCalc(2) = 25 : InsThkForCalc(3) = 38 : InsThkForCalc(4) = 51 : InsThkForCalc(5) = 64
                InsThkForCalc(6) = 76 : InsThkForCalc(7) = 102 : InsThkForCalc(8) = 152 : InsThkForCalc(9) = 203
            End If
            ' The caption is the display string at InsThkIndex with Inchsign appended. For
            ' example, index 3 in inch mode gives "1.5" plus the sign. InsThkIndex must lie within
            ' the arrays' bounds, or the exception sends control to the Catch.
            frmCyvibex.Btn2.Text = InsThkMenuItem(InsThkIndex) & Inchsign
            frmCyvibex.StatusStrip_Btn2_Label.Text = "Insul Thk"
            ' DesigBtn2 calls this handler only when the tooltip is "Pipe 1 Insulation Thickness".
            ' Reached that way, the label always ends as "Insul Thk 1".
            If frmCyvibex.Btn2.ToolTipText = "Pipe 1 Insulation Thickness" Then frmCyvibex.StatusStrip_Btn2_Label.Text = "Insul Thk 1"
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
#End Region
End Module
