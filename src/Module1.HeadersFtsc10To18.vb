' Fills the header labels of frmCyvibex for one selected table row, ActiveDba(1, MainSize, …),
' with one routine per table from Ftsc10 to Ftsc18. Every routine builds Label1 from DN, the main
' size cell in column ListCol, ListUnitsSign, NPS, Title and Rating, and puts a weight in Label2
' scaled by WeightFactor and rounded to two places. Every routine then clears Label3 to Label6 and
' places Label7 above the right half of StatusStrip1. Ftsc14, Ftsc15 and Ftsc17 also write derived
' cells back into the same ActiveDba row. They share module-level state (A, TempString, Any_x,
' Any_y, Any_z), so the last header call decides what those hold.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32

Partial Module Module1

    '  --------------------------------------------- Code 

    Sub Ftsc10_Headers()
        Try
            ' ListCol goes through CInt, so a non-numeric value or a MainSize outside the array
            ' throws here and lands in the Catch before any label changes.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, CInt(ListCol)) & ListUnitsSign & NPS & " " & Title & " " & Rating
            ' Val turns an empty or non-numeric cell into 0 without throwing, so a blank weight
            ' shows as "0". For example, "3.456" with a WeightFactor of 2.2 gives 7.6032, which
            ' displays as 7.6.
            TempString = CStr(Math.Round(Val(ActiveDba(1, MainSize, 6)) * WeightFactor, 2))
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            ' Top uses the label's current Height, so the label ends 8 pixels above the status
            ' strip. For example, a strip Top of 500 and a Height of 20 give a Top of 472.
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            ' The width is half the strip width. An odd width such as 801 gives 400.5, and
            ' assigning that to the Integer property rounds it.
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            ' Width must be set before this line, because Left is computed from the new Width. A
            ' strip at Left 0 with Width 800 gives 0 + 800 - 400 - 8 = 392, which right-aligns the
            ' label with an 8-pixel margin.
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch ex As Exception
            ' Labels set before the failing line keep their new text and later ones are left
            ' unchanged. ActiveTab is copied into ActiveSub before control passes to ErrorCatch.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Sub Ftsc11_Headers()
        Try
            ' Same header and layout as Ftsc10_Headers, with the weight taken from column 6.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, CInt(ListCol)) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = CStr(Math.Round(Val(ActiveDba(1, MainSize, 6)) * WeightFactor, 2))
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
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

    Sub Ftsc12_Headers()
        Try
            ' Same header and layout as Ftsc10_Headers, with the weight taken from column 6.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, CInt(ListCol)) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = CStr(Math.Round(Val(ActiveDba(1, MainSize, 6)) * WeightFactor, 2))
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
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

    Sub Ftsc13_Headers()
        Try
            ' Same header and layout as Ftsc10_Headers, with the weight taken from column 6.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, CInt(ListCol)) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = CStr(Math.Round(Val(ActiveDba(1, MainSize, 6)) * WeightFactor, 2))
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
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

    Sub Ftsc14_Headers()
        Try
            ' The second size comes from row 2 at column 1 + SmallSize, so a SmallSize of 3 reads
            ' column 4.
            A = ActiveDba(1, 2, 1 + SmallSize)
            ' Only these six exact fraction strings become decimals, and any other text passes
            ' into Label1 unchanged. For example, "0+3/8" prints as "0.375".
            If A = "0+1/8" Then A = "0.125"
            If A = "0+1/4" Then A = "0.25"
            If A = "0+3/8" Then A = "0.375"
            If A = "0+1/2" Then A = "0.5"
            If A = "0+3/4" Then A = "0.75"
            If A = "1+1/2" Then A = "1.5"
            ' The main size and the converted second size are joined with " x ", and each is
            ' followed by ListUnitsSign.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, CInt(ListCol)) & ListUnitsSign & " x " & A & ListUnitsSign _
                     & NPS & " " & Title & " " & Rating
            ' This table keeps its weight in column 4 of the main row.
            TempString = CStr(Math.Round(Val(ActiveDba(1, MainSize, 4)) * WeightFactor, 2))
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            ' Column 15 of the main row receives that row's column SmallSize + 1, which is the
            ' same column offset used for the lookup above but read from MainSize instead of row
            ' 2.
            ActiveDba(1, MainSize, 15) = ActiveDba(1, MainSize, SmallSize + 1)
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = "ASME Unadopted"
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Sub Ftsc15_Headers()
        Try
            ' The offset here is 2 + SmallSize rather than the 1 + SmallSize that Ftsc14 uses.
            A = ActiveDba(1, 2, 2 + SmallSize)
            If A = "0+1/8" Then A = "0.125"
            If A = "0+1/4" Then A = "0.25"
            If A = "0+3/8" Then A = "0.375"
            If A = "0+1/2" Then A = "0.5"
            If A = "0+3/4" Then A = "0.75"
            If A = "1+1/2" Then A = "1.5"
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, CInt(ListCol)) & ListUnitsSign & " x " & A & ListUnitsSign _
                    & NPS & " " & Title & " " & Rating
            ' This table keeps its weight in column 13.
            TempString = CStr(Math.Round(Val(ActiveDba(1, MainSize, 13)) * WeightFactor, 2))
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign

            Any_x = Val(ActiveDba(1, MainSize, 4))
            Any_y = Val(ActiveDba(1, MainSize, 12))
            ' Any_z is the sum of columns 4 and 12 of the main row, and it feeds column 16 below.
            Any_z = Any_x + Any_y
            ' Column 14 is copied from row 3, and column 15 is copied from the main row, both at
            ' column 2 + SmallSize.
            ActiveDba(1, MainSize, 14) = ActiveDba(1, 3, 2 + SmallSize)
            ActiveDba(1, MainSize, 15) = ActiveDba(1, MainSize, 2 + SmallSize)
            ' Str puts a leading space before a non-negative number. For example, columns 4, 12
            ' and 2 + SmallSize holding "10", "5" and "2.5" store " 17.5" in column 16.
            ActiveDba(1, MainSize, 16) = Str(Any_z + Val(ActiveDba(1, MainSize, 2 + SmallSize)))
            ActiveDba(1, MainSize, 17) = "Across Flats"
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = "ASME Unadopted"
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Sub Ftsc16_Headers()
        Try
            ' The second size is taken from the row indexed by SmallSize in the same ListCol
            ' column as the main size, and no fraction conversion is applied here.
            A = ActiveDba(1, SmallSize, CInt(ListCol))
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, CInt(ListCol)) & ListUnitsSign & " x " & A & ListUnitsSign _
                     & NPS & " " & Title & " " & Rating
            ' This table keeps its weight in column 5.
            TempString = CStr(Math.Round(Val(ActiveDba(1, MainSize, 5)) * WeightFactor, 2))
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = "ASME Unadopted"
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Sub Ftsc17_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, CInt(ListCol)) & ListUnitsSign & NPS & " " & Title & " " & Rating
            ' The weight is read from column 8 before column 9 is overwritten with the fixed
            ' "Across Flats" text.
            TempString = CStr(Math.Round(Val(ActiveDba(1, MainSize, 8)) * WeightFactor, 2))
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            ActiveDba(1, MainSize, 9) = "Across Flats"
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = "ASME Unadopted"
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Sub Ftsc18_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, CInt(ListCol)) & ListUnitsSign & NPS & " " & Title & " " & Rating
            ' This routine matches Ftsc10_Headers except that Label7 gets a fixed text instead of
            ' ActivitySpecLong.
            TempString = CStr(Math.Round(Val(ActiveDba(1, MainSize, 6)) * WeightFactor, 2))
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = "ASME Unadopted"
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub


End Module
