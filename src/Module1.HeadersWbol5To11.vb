' Each Wbol*_Headers sub fills frmCyvibex's header labels for one fitting and stores one derived
' dimension into row 1 of ActiveDba at MainSize. Each reads ActiveDba rows 1 to 3 at MainSize and
' SmallSize, plus module-level state such as WeightFactor, ScheduleIndex and the unit signs, so
' those must be set before the sub runs. A derived number is placed in TempString, passed through
' FormatDim_Zero_Dec_Places, and the rewritten TempString is stored back into the table. Each sub
' then blanks Label3 to Label6 and pins Label7 above the status strip. Any exception sets
' ActiveSub to ActiveTab and calls ErrorCatch.
Imports System.Drawing.Printing
Imports System.Math
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.Win32

Partial Module Module1


    Sub Wbol5_Headers()

        Try

            ' The heading joins the list column of row 1 for both the main and small size, each
            ' followed by the unit sign. The weight is column 8 of row 2 at the small size, scaled
            ' by WeightFactor and rounded to 2 places.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = Math.Round(Val(ActiveDba(2, SmallSize, 8)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign

            'Formula RHC5-11 ?
            AnyInt = Val(ActiveDba(1, MainSize, 3)) / 2
            ' Adds row 2 column 3 at the small size to the root of ((e + h)^2 - e^2), where h is
            ' half of row 1 column 3 and e is row 3 column 5. For example, column 3 = 10 gives h =
            ' 5; with e = 12 that is (289 - 144)^0.5 ≈ 12.04, and a small-size value of 2 gives
            ' about 14.04.
            ActiveDba(1, MainSize, 9) = Val(ActiveDba(2, SmallSize, 3)) + ((((Val(ActiveDba(3, MainSize, 5)) + AnyInt) ^ 2 - (Val(ActiveDba(3, MainSize, 5)) ^ 2)) ^ 0.5))
            TempString = ActiveDba(1, MainSize, 9)
            ' FormatDim_Zero_Dec_Places works on TempString, so the raw value is copied in first
            ' and the rewritten text is copied back to column 9 afterwards.
            FormatDim_Zero_Dec_Places()
            ActiveDba(1, MainSize, 9) = TempString

            ' Blanking these labels keeps text from a previously shown fitting from staying on
            ' screen.
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            ' Label7 sits 8 pixels above the status strip and takes half its width, with its right
            ' edge 8 pixels in from the strip's right edge. For a strip at Left 0 and 800 wide,
            ' Width is 400 and Left is 392.
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch
            ' An exception at any earlier step skips the remaining steps, so labels after that
            ' point keep their previous text.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub 'Wbol5_Headers
    Sub Wbol6_Headers()

        Try

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = Math.Round(Val(ActiveDba(2, SmallSize, 8)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign


            'Formula RHC5-17 ?
            AnyInt = Val(ActiveDba(1, MainSize, 3)) / 2
            ' Half of main column 3 times the square root of 2. For example, 10 gives 5, then (25
            ' * 2)^0.5 ≈ 7.07. Adding a small-size column 3 value of 3 gives about 10.07 before
            ' formatting.
            AnyInt = (AnyInt ^ 2 * 2) ^ 0.5
            TempString = AnyInt + Val(ActiveDba(2, SmallSize, 3))
            FormatDim_Zero_Dec_Places()
            ActiveDba(1, MainSize, 10) = TempString

            'THE ANGLE BELOW CAN BE CHANGED
            ActiveDba(1, MainSize, 20) = "45*"
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub 'Wbol6_Headers
    Sub Wbol7_Headers()

        Try

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            ' The weight here comes from column 12 of row 2, not column 8.
            TempString = Math.Round(Val(ActiveDba(2, SmallSize, 12)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign

            ' Stored through Str without FormatDim_Zero_Dec_Places, so the value is not rounded
            ' and, being non-negative, carries Str's leading space. For example, 10 / 2 + 3 is
            ' stored as " 8".
            ActiveDba(1, MainSize, 7) = Str(Val(ActiveDba(1, MainSize, 3)) / 2 + Val(ActiveDba(2, SmallSize, 3)))
            ' Columns 10 and 11 are copied unchanged from row 2 columns 4 and 5 at the small size.
            ActiveDba(1, MainSize, 10) = ActiveDba(2, SmallSize, 4)
            ActiveDba(1, MainSize, 11) = ActiveDba(2, SmallSize, 5)
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub 'Wbol7_Headers
    Sub Wbol8_Headers()

        Try

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = Math.Round(Val(ActiveDba(2, SmallSize, 8)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign

            'Formula (RHCC-12) R = r + (((D + a)  ^ 2 - d ^ 2) ^ .5)
            'Formula HC - 34 - r + (((a + D / 2)  ^ 2 - d ^ 2) ^ .5)
            'R= outlet ntozzle radius
            'r= throat radirus
            'd = pipe (round) inside radius
            'a = height of weld
            'D = outlet nozzle diameter (services)

            'NEW METHOD 10/11/2011
            AnyInt = (Val(ActiveDba(1, MainSize, 3)) / 2)
            ' Same computation as Wbol5_Headers, so equal inputs give the same column 9 value.
            ActiveDba(1, MainSize, 9) = Val(ActiveDba(2, SmallSize, 3)) + ((((Val(ActiveDba(3, MainSize, 5)) + AnyInt) ^ 2 - (Val(ActiveDba(3, MainSize, 5)) ^ 2)) ^ 0.5))
            TempString = ActiveDba(1, MainSize, 9)
            FormatDim_Zero_Dec_Places()
            ActiveDba(1, MainSize, 9) = TempString

            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub 'Wbol8_Headers
    Sub Wbol9_Headers()

        Try

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = Math.Round(Val(ActiveDba(2, SmallSize, 8)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign

            'Formula RHC6-18 r = d / 2 * 2 ^.5
            AnyInt = Val(ActiveDba(1, MainSize, 3)) / 2
            ' Same computation as Wbol6_Headers, with the result written to column 10.
            AnyInt = (AnyInt ^ 2 * 2) ^ 0.5
            TempString = AnyInt + Val(ActiveDba(2, SmallSize, 3))
            FormatDim_Zero_Dec_Places()
            ActiveDba(1, MainSize, 10) = TempString

            'THE ANGLE BELOW CAN BE CHANGED
            ActiveDba(1, MainSize, 20) = "45*"
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub 'Wbol9_Headers
    Sub Wbol10_Headers()

        Try

            ' The small size is read from row 2 instead of row 1, and ASMEClass with the schedule
            ' replaces Rating.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(2, SmallSize, ListCol) & ListUnitsSign _
                & NPS & " " & Title & " " & ASMEClass & " Sch-" & Sch
            A = ActiveDba(2, MainSize, 6)
            ' The weight uses column 6 of row 2.
            TempString = Math.Round(Val(ActiveDba(2, SmallSize, 6)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign

            'Dimension for small end added
            If ScheduleIndex >= 4 And ScheduleIndex <= 9 Then c = 0
            ' c shifts which small-size column is read: schedule indexes 4 to 9 use column 3, 12
            ' to 13 use column 4, and 17 to 18 use column 5. Any other index leaves c at whatever
            ' value it held before.
            If ScheduleIndex >= 12 And ScheduleIndex <= 13 Then c = 1
            If ScheduleIndex >= 17 And ScheduleIndex <= 18 Then c = 2
            ' A column marked "N/A" for this schedule carries through as "N/A" instead of being
            ' computed.
            If ActiveDba(2, SmallSize, 3 + c) <> "N/A" Then
                ' For example, main column 3 = 8 and a selected small-size value of 1.5 give 4 +
                ' 1.5 = 5.5, which is then formatted.
                ActiveDba(1, MainSize, 10) = Str(Val(ActiveDba(1, MainSize, 3)) / 2 + Val(ActiveDba(2, SmallSize, 3 + c)))
                TempString = ActiveDba(1, MainSize, 10)
                FormatDim_Zero_Dec_Places()
                ActiveDba(1, MainSize, 10) = TempString
            Else : ActiveDba(1, MainSize, 10) = "N/A"
            End If

            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub 'Wbol10_Headers
    Sub Wbol11_Headers()

        Try

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(2, SmallSize, ListCol) & ListUnitsSign _
                & NPS & " " & Title & " " & ASMEClass & " Sch-" & Sch
            ' The weight uses column 5 of row 2.
            TempString = Math.Round(Val(ActiveDba(2, SmallSize, 5)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign

            'FOR Curved Tapered End (60-4)
            'c is used to compensate for SIZE difference columns based on schedule
            'Schedule  5   6 is not in any list as of 12/21/10
            If ScheduleIndex >= 4 And ScheduleIndex <= 13 Then c = 0
            ' Only two column offsets exist here: indexes 4 to 13 read column 3 and 17 to 18 read
            ' column 4.
            If ScheduleIndex >= 17 And ScheduleIndex <= 18 Then c = 1
            If ActiveDba(2, SmallSize, 3 + c) <> "N/A" Then
                'Formula 18-3
                'r1= (( D / 2 + s1) ^2 - (r2 + s2) ^ 2) ^ .5) - s2
                'r1= large end radius
                'r2 = small end radius
                'D= pipe diameter
                'S1 = large end wall thickness
                's2 = small end wall thickness

                'Formula RHC5-11 ?
                AnyInt = Val(ActiveDba(1, MainSize, 3)) / 2
                ' This follows the Wbol5 root form but uses the schedule-selected small-size
                ' column and then subtracts e. With h = 5, e = 12 and a selected value of 2, the
                ' result is 2 + 12.04 - 12 ≈ 2.04.
                ActiveDba(1, MainSize, 10) = Val(ActiveDba(2, SmallSize, 3 + c)) + ((((Val(ActiveDba(3, MainSize, 5)) + AnyInt) ^ 2 - (Val(ActiveDba(3, MainSize, 5)) ^ 2)) ^ 0.5)) - Val(ActiveDba(3, MainSize, 5))
                TempString = ActiveDba(1, MainSize, 10)
                FormatDim_Zero_Dec_Places()
                ActiveDba(1, MainSize, 10) = TempString
            Else : ActiveDba(1, MainSize, 10) = "N/A"
            End If

            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub 'Wbol11_Headers
End Module
