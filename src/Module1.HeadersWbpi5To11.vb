' Each sub fills the main form's header for one fitting variant. Label1 gets a size line built
' from the ActiveDba rows at MainSize and SmallSize, Label2 a weight scaled by WeightFactor and
' rounded to two places, Labels 3 to 6 are cleared, and Label7 shows ActivitySpecLong above the
' status strip. Besides display, each sub writes a derived dimension into ActiveDba(1, MainSize,
' 10), and Wbpi7 also into column 9, so MainSize and SmallSize must be set before a header runs.
' All working values (TempString, AnyInt, c) are shared module globals rather than locals.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks
Partial Module Module1

#Region "Wb Headers"

#Region "Header"

    ''' <summary>
    ''' Adds to the small-row column 3 the leg of a right triangle whose hypotenuse is ActiveDba(3,
    ''' MainSize, 5) plus half of main-row column 3 and whose other side is ActiveDba(3, MainSize,
    ''' 5).
    ''' </summary>
    Sub Wbpi5_Headers()

        Try

            'Writes the pipe header

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(2, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            ' Val turns non-numeric or empty cell text into 0, so a missing weight shows as
            ' "Weight = 0" rather than raising an error.
            TempString = System.Math.Round(Val(ActiveDba(2, SmallSize, 4)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            AnyInt = Val(ActiveDba(1, MainSize, 3)) / 2
            ' For example, main column 3 = 8 gives AnyInt = 4; with ActiveDba(3, MainSize, 5) = 3
            ' the root is (49 - 9)^0.5 = 6.32, and a small column 3 of 2 stores 8.32.
            ActiveDba(1, MainSize, 10) = Val(ActiveDba(2, SmallSize, 3)) + ((((Val(ActiveDba(3, MainSize, 5)) + AnyInt) ^ 2) - ((Val(ActiveDba(3, MainSize, 5))) ^ 2)) ^ 0.5)
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            ' Label7 sits 8 pixels above the status strip, is half its width and is right-aligned
            ' 8 pixels inside its right edge; with a strip at Left 0 and Width 800, Width becomes
            ' 400 and Left becomes 392.
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch ex As Exception

            ' Recording ActiveTab in ActiveSub before ErrorCatch keeps the exception from reaching
            ' the caller; the labels set before the failure keep their new text.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub


    ''' <summary>
    ''' Same display as Wbpi5, but the distance uses a fixed diagonal instead of the radius-based
    ''' root.
    ''' </summary>
    Sub Wbpi6_Headers()

        Try

            'Writes the pipe header

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(2, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = System.Math.Round(Val(ActiveDba(2, SmallSize, 4)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            AnyInt = Val(ActiveDba(1, MainSize, 3)) / 2
            ' Half of main-row column 3 times the square root of 2; a half of 4 becomes (16 *
            ' 2)^0.5 = 5.66 before the small-row column 3 is added.
            AnyInt = (AnyInt ^ 2 * 2) ^ 0.5
            ActiveDba(1, MainSize, 10) = AnyInt + Val(ActiveDba(2, SmallSize, 3))
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch ex As Exception

            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub


    ''' <summary>
    ''' Unlike its neighbours, this variant reads the weight from small-row column 5 and fills two
    ''' cells of the main row.
    ''' </summary>
    Sub Wbpi7_Headers()

        Try

            'Writes the pipe header

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(2, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = System.Math.Round(Val(ActiveDba(2, SmallSize, 5)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            ' Str adds a leading space for positive numbers, so a half of 4 plus 2 is stored as "
            ' 6" rather than "6".
            ActiveDba(1, MainSize, 9) = Str((Val(ActiveDba(1, MainSize, 3)) / 2) + Val(ActiveDba(2, SmallSize, 3)))
            ' Copies the small-row column 4 text unchanged, with no conversion.
            ActiveDba(1, MainSize, 10) = ActiveDba(2, SmallSize, 4)
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch ex As Exception

            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub


    ''' <summary>
    ''' Same steps and columns as Wbpi5_Headers.
    ''' </summary>
    Sub Wbpi8_Headers()
        Try

            'Writes the pipe header

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(2, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = System.Math.Round(Val(ActiveDba(2, SmallSize, 4)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            AnyInt = Val(ActiveDba(1, MainSize, 3)) / 2
            ActiveDba(1, MainSize, 10) = Val(ActiveDba(2, SmallSize, 3)) + ((((Val(ActiveDba(3, MainSize, 5)) + AnyInt) ^ 2) - ((Val(ActiveDba(3, MainSize, 5))) ^ 2)) ^ 0.5)
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch ex As Exception

            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub


    ''' <summary>
    ''' Same steps and columns as Wbpi6_Headers.
    ''' </summary>
    Sub Wbpi9_Headers()
        Try

            'Writes the pipe header

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(2, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = System.Math.Round(Val(ActiveDba(2, SmallSize, 4)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            AnyInt = Val(ActiveDba(1, MainSize, 3)) / 2
            AnyInt = (AnyInt ^ 2 * 2) ^ 0.5
            ActiveDba(1, MainSize, 10) = AnyInt + Val(ActiveDba(2, SmallSize, 3))
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch ex As Exception

            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub


    ''' <summary>
    ''' The size line takes the second size from row 1 at SmallSize rather than row 2, and it ends
    ''' with ASMEClass instead of Rating.
    ''' </summary>
    Sub Wbpi10_Headers()


        Try

            'Writes the pipe header


            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass
            ' Maps the class index to a distance column c, with the weight in the next column c +
            ' 1. No branch covers index 3 or values outside 1 to 7, so c keeps whatever it last
            ' held, possibly from another sub.
            If ASMEClassIndex = 1 Then
                c = 3
            End If
            If ASMEClassIndex = 2 Then
                c = 5
            End If
            If ASMEClassIndex = 4 Then
                c = 7
            End If
            If ASMEClassIndex = 5 Then
                c = 9
            End If
            If ASMEClassIndex = 6 Then
                c = 11
            End If
            If ASMEClassIndex = 7 Then
                c = 13
            End If

            ' With ASMEClassIndex = 2, c is 5, so the weight comes from small-row column 6 and the
            ' distance below from column 5.
            TempString = System.Math.Round(Val(ActiveDba(2, SmallSize, (c + 1))) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            ' Half of main-row column 3 plus the small-row column c, stored through Str, so a
            ' positive result carries a leading space.
            ActiveDba(1, MainSize, 10) = Str((Val(ActiveDba(1, MainSize, 3)) / 2) + Val(ActiveDba(2, SmallSize, c)))
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch ex As Exception

            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub


    ''' <summary>
    ''' Uses the same class-to-column mapping as Wbpi10, but computes the distance with the
    ''' radius-based root of Wbpi5.
    ''' </summary>
    Sub Wbpi11_Headers()
        Try

            'Writes the pipe header

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass
            If ASMEClassIndex = 1 Then
                c = 3
            End If
            If ASMEClassIndex = 2 Then
                c = 5
            End If
            If ASMEClassIndex = 4 Then
                c = 7
            End If
            If ASMEClassIndex = 5 Then
                c = 9
            End If
            If ASMEClassIndex = 6 Then
                c = 11
            End If
            If ASMEClassIndex = 7 Then
                c = 13
            End If
            TempString = System.Math.Round(Val(ActiveDba(2, SmallSize, (c + 1))) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            AnyInt = Val(ActiveDba(1, MainSize, 3)) / 2
            ' Same root as Wbpi5, but ActiveDba(3, MainSize, 5) is subtracted again at the end;
            ' with that value 3, a half of 4 and a column c of 2, the result is 2 + 6.32 - 3 =
            ' 5.32.
            ActiveDba(1, MainSize, 10) = Val(ActiveDba(2, SmallSize, c)) + ((((Val(ActiveDba(3, MainSize, 5)) + AnyInt) ^ 2) - ((Val(ActiveDba(3, MainSize, 5))) ^ 2)) ^ 0.5) - Val(ActiveDba(3, MainSize, 5))

            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch ex As Exception

            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

#End Region

#End Region

End Module
