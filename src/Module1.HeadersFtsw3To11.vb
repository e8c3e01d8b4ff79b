' Fills the header area of frmCyvibex for the Ftsw3 to Ftsw11 tables from values already loaded in
' ActiveDba. Each sub builds a title line in Label1 and a weight line in Label2, blanks Label3 to
' Label6, and pins Label7 above the right half of StatusStrip1. Callers must set the shared module
' state first: ActiveDba, MainSize, SmallSize, ListCol, the unit signs and WeightFactor. Ftsw8,
' Ftsw10 and Ftsw11 also copy small-size values into fixed columns of ActiveDba, where later code
' can read them. In every sub an exception sets ActiveSub to ActiveTab and calls ErrorCatch, so no
' exception leaves these subs.
Imports System.Data.OleDb
Imports System.Data.DataTable
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Partial Module Module1
    ''' <summary>
    ''' Ftsw3 through Ftsw7 have identical bodies: a single-size title, weight from column 13 of the
    ''' MainSize row in table 1, and ActivitySpecLong in Label7.
    ''' </summary>
    Public Sub Ftsw3_Headers()
        Try
            ' The title joins DN, the size text from column ListCol of the MainSize row,
            ' ListUnitsSign, NPS, Title and Rating in that order.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            ' Val gives 0 for empty or non-numeric text, so a blank cell shows "Weight = 0". With
            ' a WeightFactor of 2, the text "3.456" becomes 6.912 and rounds to 6.91.
            TempString = Round(Val(ActiveDba(1, MainSize, 13)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            ' Label3 to Label6 are cleared so that text left by a previously shown table does not
            ' remain.
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            ' Label7 sits 8 pixels above the status strip. It is half the strip's width, and its
            ' right edge is 8 pixels in from the strip's right edge. For a strip at Left 0 with
            ' Width 800, Width becomes 400 and Left becomes 392; an odd width such as 801 gives
            ' 400.5, which becomes 400 when it is converted to an integer.
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ' ActiveSub is set from ActiveTab before ErrorCatch runs, so the failing context is
            ' recorded in shared state.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as Ftsw3_Headers.
    ''' </summary>
    Public Sub Ftsw4_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = Round(Val(ActiveDba(1, MainSize, 13)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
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
    End Sub
    ''' <summary>
    ''' Same steps as Ftsw3_Headers.
    ''' </summary>
    Public Sub Ftsw5_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = Round(Val(ActiveDba(1, MainSize, 13)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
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
    End Sub
    ''' <summary>
    ''' Same steps as Ftsw3_Headers.
    ''' </summary>
    Public Sub Ftsw6_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = Round(Val(ActiveDba(1, MainSize, 13)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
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
    End Sub
    ''' <summary>
    ''' Same steps as Ftsw3_Headers.
    ''' </summary>
    Public Sub Ftsw7_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = Round(Val(ActiveDba(1, MainSize, 13)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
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
    End Sub
    ''' <summary>
    ''' Ftsw8 shows two sizes, main x small, both read from column ListCol, and takes the weight
    ''' from column 19 of the MainSize row.
    ''' </summary>
    Public Sub Ftsw8_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = Round(Val(ActiveDba(1, MainSize, 19)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            ' Copies into columns 10 to 12 of the MainSize row. Here the rows are fixed at 4, 5
            ' and 6, and the column comes from SmallSize + 8; with SmallSize 3 the source is
            ' column 11 of rows 4 to 6. These writes change shared ActiveDba, so each call
            ' overwrites the values left by the previous one.
            ActiveDba(1, MainSize, 10) = ActiveDba(1, 4, SmallSize + 8)
            ActiveDba(1, MainSize, 11) = ActiveDba(1, 5, SmallSize + 8)
            ActiveDba(1, MainSize, 12) = ActiveDba(1, 6, SmallSize + 8)
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            ' Ftsw8 to Ftsw11 show this fixed text instead of ActivitySpecLong.
            frmCyvibex.Label7.Text = "ASME Unadopted"
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Ftsw9 is single-size like Ftsw3 but reads the weight from column 7.
    ''' </summary>
    Public Sub Ftsw9_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = Round(Val(ActiveDba(1, MainSize, 7)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = "ASME Unadopted"
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub Ftsw10_Headers()
        Try
            ' The small-size label comes from row 2 at column SmallSize + 4. Listed
            ' whole-plus-fraction texts are replaced by decimal text, for example "0+3/8" becomes
            ' "0.375". Any other text passes through unchanged.
            A = ActiveDba(1, 2, SmallSize + 4)
            If A = "0+1/8" Then A = "0.125"
            If A = "0+1/4" Then A = "0.25"
            If A = "0+3/8" Then A = "0.375"
            If A = "0+1/2" Then A = "0.5"
            If A = "0+3/4" Then A = "0.75"
            If A = "1+1/2" Then A = "1.5"
            If A = "2+1/2" Then A = "2.5"
            ' The title uses the converted A and not the raw cell, so the small size prints as a
            ' decimal.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & A & ListUnitsSign & NPS & " " & Title & " " & Rating
            ' Ftsw10 reads the weight from column 4.
            TempString = Round(Val(ActiveDba(1, MainSize, 4)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            ' Three values spaced 8 columns apart, at offsets 4, 12 and 20 from SmallSize, are
            ' copied into columns 7, 8 and 9. With SmallSize 2 the sources are columns 6, 14 and
            ' 22.
            ActiveDba(1, MainSize, 7) = ActiveDba(1, MainSize, SmallSize + 4)
            ActiveDba(1, MainSize, 8) = ActiveDba(1, MainSize, SmallSize + 12)
            ActiveDba(1, MainSize, 9) = ActiveDba(1, MainSize, SmallSize + 20)
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = "ASME Unadopted"
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub Ftsw11_Headers()
        Try
            ' This conversion list is the one in Ftsw10_Headers without "2+1/2", so that text
            ' stays as written here.
            A = ActiveDba(1, 2, SmallSize + 4)
            If A = "0+1/8" Then A = "0.125"
            If A = "0+1/4" Then A = "0.25"
            If A = "0+3/8" Then A = "0.375"
            If A = "0+1/2" Then A = "0.5"
            If A = "0+3/4" Then A = "0.75"
            If A = "1+1/2" Then A = "1.5"
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & A & ListUnitsSign & NPS & " " & Title & " " & Rating
            ' Ftsw11 reads the weight from column 6.
            TempString = Round(Val(ActiveDba(1, MainSize, 6)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            ' Columns SmallSize + 4 and SmallSize + 14 of the MainSize row go into columns 15 and
            ' 16. With SmallSize 3 these are columns 7 and 17.
            ActiveDba(1, MainSize, 15) = ActiveDba(1, MainSize, SmallSize + 4)
            ActiveDba(1, MainSize, 16) = ActiveDba(1, MainSize, SmallSize + 14)
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = "ASME Unadopted"
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
End Module
