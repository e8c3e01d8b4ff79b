' Each routine rewrites the header labels on frmCyvibex from module-level state: the ActiveDba
' cell at row 1, row MainSize, column ListCol, together with DN, ListUnitsSign, NPS, Title and
' Rating. Most routines also show a weight taken from one ActiveDba column and scaled by
' WeightFactor. Every routine blanks Label3 to Label6 and docks Label7 above the right half of
' StatusStrip1. Any exception copies ActiveTab into ActiveSub and then calls ErrorCatch. Option
' Strict Off is required because Double results are assigned implicitly to TempString and to the
' Integer Width.
Option Strict Off
Option Explicit On

Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks

Partial Module Module1


    ''' <summary>
    ''' The weight comes from column 7 of the MainSize entry. Ftsc20 through Ftsc23 follow the same
    ''' steps.
    ''' </summary>
    Public Sub Ftsc19_Headers()
        'change headers to correct values
        Try
            ' The pieces are joined with no separators except the spaces before Title and Rating,
            ' so DN and NPS must carry their own spacing.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            ' Val reads the leading number in the cell and gives 0 for blank or non-numeric text.
            ' For example, "1.234" with WeightFactor 1 rounds to 1.23, and an empty cell shows
            ' "Weight =  0". TempString is shared module state and keeps this text after the call.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 7)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = "ASME Unadopted"
            ' The label's bottom edge ends up 8 pixels above the top of the status strip, so its
            ' Height must already be final.
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            ' The division gives a Double, which is converted to Integer with round-to-even. A
            ' strip 801 wide gives 400.5, which becomes 400.
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            ' This needs the Width set on the line above. With the strip at Left 0 and Width 800
            ' and the label 400 wide, Left is 0 + 800 − 400 − 8 = 392, so the right edge sits 8
            ' pixels inside the strip.
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ' Labels assigned before the failing statement keep their new text, because nothing is
            ' rolled back. ActiveSub is set first so that it holds ActiveTab when ErrorCatch runs.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try

    End Sub
    ''' <summary>
    ''' Same as Ftsc19_Headers, with the weight from column 7.
    ''' </summary>
    Public Sub Ftsc20_Headers()
        'change headers to correct values
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 7)) * WeightFactor, 2)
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
    ''' <summary>
    ''' Same as Ftsc19_Headers, with the weight from column 7.
    ''' </summary>
    Public Sub Ftsc21_Headers()
        'change headers to correct values
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 7)) * WeightFactor, 2)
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
    ''' <summary>
    ''' Same as Ftsc19_Headers, with the weight from column 7.
    ''' </summary>
    Public Sub Ftsc22_Headers()
        'change headers to correct values
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 7)) * WeightFactor, 2)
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
    ''' <summary>
    ''' Same as Ftsc19_Headers, with the weight from column 7.
    ''' </summary>
    Public Sub Ftsc23_Headers()
        'change headers to correct values
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 7)) * WeightFactor, 2)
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
    ''' <summary>
    ''' Unlike Ftsc19 to Ftsc23, the weight is read from column 5 of the MainSize entry.
    ''' </summary>
    Public Sub Ftsc24_Headers()
        'change headers to correct values
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 5)) * WeightFactor, 2)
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
    ''' <summary>
    ''' Matches Ftsc24_Headers step for step, with the weight from column 5 and Label7 fixed to
    ''' "ASME Unadopted".
    ''' </summary>
    Public Sub Ftsc25_Headersx()
        'change headers to correct values
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 5)) * WeightFactor, 2)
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
    ''' <summary>
    ''' No weight is shown. Instead, this routine writes caption text into columns 7 to 9 of the
    ''' MainSize entry, and Label7 takes ActivitySpecLong.
    ''' </summary>
    Public Sub Ftsc25_Headers()
        'change headers to correct values
        Try
            ' This title is built before the cells are overwritten, but ListCol could itself be 7,
            ' 8 or 9. In that case, a later call would show the caption text in the title instead
            ' of the original value.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            'ftsc engaged
            ActiveDba(1, MainSize, 7) = "Thread Engagement"
            ' These assignments replace whatever values those ActiveDba cells held. Any later
            ' reader of row 1, entry MainSize, columns 7 to 9 gets these strings, so Val on them
            ' would return 0.
            ActiveDba(1, MainSize, 8) = "Internal Thread"
            ActiveDba(1, MainSize, 9) = "External Thread"
            ' Label2 is cleared rather than given a weight, so it does not keep text from the
            ' previously shown routine.
            frmCyvibex.Label2.Text = ""
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            ' Label7 takes ActivitySpecLong instead of fixed text. It is positioned by the same
            ' Top, Width and Left steps used elsewhere.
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
    ''' The weight comes from column 13 of the MainSize entry, and Label7 shows ActivitySpecLong.
    ''' </summary>
    Public Sub Ftsw1_Headers()
        'change headers to correct values


        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            ' With Val, a non-numeric column 13 shows a weight of 0 instead of raising an error.
            ' For example, "25.678" with WeightFactor 2 gives 51.36.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 13)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            ' ActivitySpecLong must be set before this call, because Label7 shows whatever text it
            ' currently holds.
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
    ''' Matches Ftsw1_Headers step for step: the weight comes from column 13 and Label7 shows
    ''' ActivitySpecLong.
    ''' </summary>
    Public Sub Ftsw2_Headers()
        'change headers to correct values


        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & Rating
            ' Column 13 is scaled and rounded to two decimals, the same as in Ftsw1_Headers.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 13)) * WeightFactor, 2)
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
            ' As in the other routines, a failure partway through leaves any labels already
            ' updated in place before ErrorCatch runs.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
End Module
