' Draws a scaled diagram from the line records in lineMem onto an off-screen bitmap the size of
' frmCyvibex, then copies that bitmap to the form in a single draw. The first pass over the
' records draws text labels (codes 1, 99 and 6) on white backing boxes. The second pass draws the
' plain and grey lines, plus a red design-point marker on the Ptem1 tab. Helpers such as
' ActiveDba, FormatDim and FractionizeIfNeccessary exchange values through the shared TempString.
' Errors record the active tab in ActiveSub before ErrorCatch is called.
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.IO.Path
Imports System.Reflection
Partial Module Module1

    Sub DoDrawing()
        Dim cntr
        Dim Pn As New Pen(Color.White)
        'Startup Graphics and Variables
        Dim gr As Graphics
        Dim f1 As New Font("Verdana", 16, FontStyle.Bold)
        Dim f2 As New Font("Verdana", 28, FontStyle.Bold)
        Dim bb2 As New SolidBrush(Color.FromArgb(6, 33, 52))
        Dim g1 As New StringFormat(StringFormatFlags.NoClip)
        Dim g2 As New StringFormat(StringFormatFlags.NoClip)
        Dim g3 As New StringFormat(StringFormatFlags.NoClip)
        Dim bb1 As New SolidBrush(Color.White)
        Dim p1 As New Pen(Color.FromArgb(255, 255, 0, 0), 0)

        Try

            'Creates object of graphic object 
            gr = frmCyvibex.CreateGraphics()
            'Create the bitmap of the same height and width as the form
            If b1 IsNot Nothing Then b1.Dispose()
            ' b1 is module-level, so the finished bitmap outlives this call; the previous one is
            ' disposed first so each redraw does not leak a bitmap.
            b1 = New Bitmap(frmCyvibex.Width, frmCyvibex.Height, gr)
            gr.Dispose()
            'This converts Gr into a graphics object for drawing methods.
            gr = Graphics.FromImage(b1)

            ' Factor fits a 1067 by 690 reference drawing to the form. A form taller than this
            ' ratio is limited by its width, a wider one by its height. A 2134 by 1380 form has
            ' ratio 0.6467, giving Factor 2 and ScaleFactor 1.2. If the ratio equals GoldenRatio
            ' exactly, neither branch runs and Factor keeps its earlier value.
            GoldenRatio = 0.6466
            gr.RotateTransform(0)
            'Determine the ratio of the diagram to the height to the width
            FormWidth1 = frmCyvibex.Width
            FormHeight1 = frmCyvibex.Height
            frmRatio = FormHeight1 / FormWidth1
            If frmRatio > GoldenRatio Then
                Factor = frmCyvibex.Width / 1067
            End If
            If frmRatio < GoldenRatio Then
                Factor = frmCyvibex.Height / 690
            End If
            ScaleFactor = 0.6 * Factor

            FormWidth1 = frmCyvibex.Width
            FormHeight1 = frmCyvibex.Height
            frmRatio = FormHeight1 / FormWidth1
            ' Drawing points are scaled by ScaleFactor first and then shifted by this offset. The
            ' offset places the origin 533 times Factor left of the form's centre and 250 times
            ' Factor above it, moved down 10 pixels.
            gr.TranslateTransform((FormWidth1 / 2 - 533 * Factor), (10 + (FormHeight1 / 2 - 250 * Factor)))
            gr.ScaleTransform(ScaleFactor, ScaleFactor)


            ' g1 centres text horizontally below its anchor point, g2 puts the anchor at the
            ' text's bottom-right corner, and g3 puts it at the top-left.
            g1.LineAlignment = StringAlignment.Near
            g1.Alignment = StringAlignment.Center
            g2.LineAlignment = StringAlignment.Far
            g2.Alignment = StringAlignment.Far
            g3.LineAlignment = StringAlignment.Near
            g3.Alignment = StringAlignment.Near

            ' Columns 2 to 5 of each record hold the endpoints and column 6 holds the code that
            ' selects how the record is drawn.
            For cntr = 1 To lc
                colr = Val(lineMem(cntr, 6))
                X11 = Val(lineMem(cntr, 2))
                Y11 = Val(lineMem(cntr, 3))
                X22 = Val(lineMem(cntr, 4))
                Y22 = Val(lineMem(cntr, 5))
                ' Subtracting twice the value negates Y so up is positive, then DrawDatum shifts
                ' it. For example, Y 100 with DrawDatum 500 becomes 400.
                Y11 = Y11 - (Y11 * 2) + DrawDatum
                Y22 = Y22 - (Y22 * 2) + DrawDatum
                If colr = 1 Then
                    Using pPen3 = New Pen(Color.Red)

                        xxp = X22 - X11
                        xxp = Math.Abs(xxp)
                        If xxp < 0 Then Exit Sub
                        ' The record's horizontal length is the lookup key passed to ActiveDba.
                        TempString = ActiveDba(1, MainSize, xxp)
                        ' "SPA" and "N/A" are drawn as returned; any other value is formatted in
                        ' TempString and gets an inch sign.
                        If TempString <> "SPA" AndAlso TempString <> "N/A" Then
                            FormatDim()
                            ImperialiseWereNecessary()
                            FractionizeIfNeccessary()
                            TempString = TempString & Inchsign
                        End If
                        ' The white box, 160 wide and centred on X11, hides whatever lies under
                        ' the label.
                        gr.FillRectangle(bb1, X11 - 80, Y11 - 10, 160, 30)
                        If ActiveTab = "Span1" Or Mid(ActiveTab, 1, 4) = "Fxly" Then
                            gr.FillRectangle(bb1, X11 - 60, Y11 - 10, 120, 30)
                        End If

                        gr.DrawString(TempString, f1, bb2, X11, Y11 - 8, g1)
                    End Using
                End If 'colr=1 Number

                If colr = 99 Then
                    Using pPen3 = New Pen(Color.Red)

                        xxp = X22 - X11
                        ' Code 99 looks up with first argument 2 and always formats the result. It
                        ' skips the special-value check and the imperial conversion.
                        TempString = ActiveDba(2, MainSize, xxp) 'Flange Thickness as main caption
                        FormatDim()
                        FractionizeIfNeccessary()

                        TempString = TempString & Inchsign
                        gr.FillRectangle(bb1, X11 - 80, Y11 - 10, 160, 30)
                        gr.DrawString(TempString, f1, bb2, X11, Y11 - 8, g1)
                    End Using
                End If 'colr=99 Number


                ' On Flan tabs the backing box starts 10 left of X11 and allows 18 units per
                ' character. A trailing asterisk is replaced by Chr(176).
                If colr = 6 And Mid(ActiveTab, 1, 4) = "Flan" Then
                    Using pPen3 = New Pen(Color.Red)

                        xxp = X22 - X11
                        A = Trim(ActiveDba(1, MainSize, xxp))  'Cat Max
                        TextLen = Len(A)
                        TextLen = TextLen * 18
                        gr.FillRectangle(bb1, X11 - 10, Y11 - 10, TextLen, 30)
                        If A <> "" Then
                            If Mid(A, Len(A), 1) = "*" Then
                                A = Trim(Mid(A, 1, Len(A) - 1) & Chr(176))
                            End If

                        End If


                        ' A length of exactly 100 selects the large font anchored at its
                        ' bottom-right corner. Otherwise the label is left-aligned from X11.
                        If xxp = 100 Then
                            gr.DrawString(A, f2, bb2, X11, Y11 - 8, g2)
                        Else
                            gr.DrawString(A, f1, bb2, X11, Y11 - 8, g3)
                        End If
                    End Using
                End If
                If colr = 6 And Mid(ActiveTab, 1, 4) <> "Flan" Then
                    Using pPen3 = New Pen(Color.Red)

                        xxp = X22 - X11
                        A = Trim(ActiveDba(1, MainSize, xxp))  'Cat Max
                        TextLen = Len(A)
                        TextLen = TextLen * 18
                        ' Here the box is centred. For a 3-character label, TextLen is 54, so the
                        ' box starts at X11 minus 35.1 and is 70.2 wide.
                        gr.FillRectangle(bb1, X11 - (TextLen * 0.65), Y11 - 10, TextLen * 1.3, 30)
                        If A <> "" Then
                            If Mid(A, Len(A), 1) = "*" Then
                                A = Trim(Mid(A, 1, Len(A) - 1) & Chr(176))
                            End If

                        End If


                        If xxp = 100 Then
                            gr.DrawString(A, f2, bb2, X11, Y11 - 8, g2)
                        Else
                            gr.DrawString(A, f1, bb2, X11, Y11 - 8, g1)
                        End If
                    End Using
                End If
            Next cntr
            ' Lines are drawn in a second pass so they appear over the label boxes.
            For cntr = 1 To lc
                colr = Val(lineMem(cntr, 6))
                X11 = Val(lineMem(cntr, 2))
                Y11 = Val(lineMem(cntr, 3))
                X22 = Val(lineMem(cntr, 4))
                Y22 = Val(lineMem(cntr, 5))
                Y11 = Y11 - (Y11 * 2) + DrawDatum
                Y22 = Y22 - (Y22 * 2) + DrawDatum
                ' Any code other than 1, 6, 7 and 99 is drawn as a dark navy line.
                If colr <> 7 And colr <> 1 And colr <> 6 And colr <> 7 And colr <> 99 Then
                    Using pPen3 = New Pen(Color.FromArgb(0, 0, 68))

                        gr.DrawLine(pPen3, X11, Y11, X22, Y22)
                        ' AnyInt is the vertical pressure scale for the class. An unlisted class
                        ' leaves it unchanged.
                        If ASMEClass = "150#" Then AnyInt = 1.5
                        If ASMEClass = "300#" Then AnyInt = 0.5
                        If ASMEClass = "600#" Then AnyInt = 0.3
                        If ASMEClass = "900#" Then AnyInt = 0.2
                        If ASMEClass = "1500#" Then AnyInt = 0.1
                        ' Two red lines mark the design point: one at DesignPressure from
                        ' temperature 0 to DesTemp, and one at DesTemp from pressure 0 up to
                        ' DesignPressure. The marker is redrawn for every qualifying record.
                        If ActiveTab = "Ptem1" Then
                            TempString = DesTemp
                            If TempSign = "C" Then
                                ' Celsius is converted to Fahrenheit for plotting. The original
                                ' value is kept in TempString and restored afterwards.
                                DesTemp = DesTemp * 1.8 + 32
                            End If

                            X11 = 0 'Pt Temp
                            X22 = DesTemp 'Pt Temp
                            Y11 = DesignPressure
                            Y22 = DesignPressure
                            X11 = X11 * 1 + 400
                            X22 = X22 * 1 + 400
                            ' Pressure becomes Y as -225 minus pressure times AnyInt plus
                            ' DrawDatum. For class 300# and a pressure of 400, that gives -425
                            ' plus DrawDatum.
                            Y11 = -225 - (Y11 * AnyInt) + DrawDatum
                            Y22 = -225 - (Y22 * AnyInt) + DrawDatum
                            gr.DrawLine(p1, X11, Y11, X22, Y22)

                            X11 = DesTemp
                            X22 = DesTemp
                            Y11 = 0  'Pt Pressure
                            Y22 = DesignPressure 'Pt pressure
                            X11 = X11 * 1 + 400
                            X22 = X22 * 1 + 400
                            Y11 = -225 - (Y11 * AnyInt) + DrawDatum
                            Y22 = -225 - (Y22 * AnyInt) + DrawDatum
                            gr.DrawLine(p1, X11, Y11, X22, Y22)
                            DesTemp = TempString
                        End If

                    End Using
                End If

                If colr = 7 Then
                    Using pPen3 = New Pen(Color.FromArgb(192, 192, 192))

                        gr.DrawLine(pPen3, X11, Y11, X22, Y22)
                    End Using
                End If 'colr=7 Number

            Next cntr
            Pn.Dispose()
            gr.Dispose()
            ' The finished bitmap is copied to the form in one call, so the form shows only the
            ' completed image.
            Using fg As Graphics = frmCyvibex.CreateGraphics()
                fg.DrawImage(b1, 0, 0)
            End Using

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()

        Finally
            ' These drawing objects are released whether or not drawing failed.
            f1.Dispose()
            f2.Dispose()
            bb2.Dispose()
            g1.Dispose()
            g2.Dispose()
            g3.Dispose()
            bb1.Dispose()
            p1.Dispose()
        End Try

    End Sub


End Module
