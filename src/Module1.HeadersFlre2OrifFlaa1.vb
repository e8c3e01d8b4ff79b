' Fills the header labels of frmCyvibex for five flange layouts and writes display strings back
' into the MainSize row of ActiveDba. Each routine builds Label1 from globals and size columns,
' scales weights by WeightFactor, and writes fixed or suffixed text into higher-numbered columns.
' Routines that show stud bolts place Label6 8 pixels above the status strip; Orif1_Headers and
' Flaa1_Headers then stack Label5 and Label4 upward from it, so the Top values must be set in that
' order. Label7 always shows ActivitySpecLong in the right half of the strip.
Imports NorraNix.Module1
Partial Module Module1
    ''' <summary>
    ''' Unit suffix appended after each size value in Label1; every routine here reads it, so it
    ''' should hold the current unit text before they run.
    ''' </summary>
    Public ListUnitsSign As String
#Region " Flange Headers "


    Public Sub Flre2_Headers()
        Try


            ' Shows two sizes: column ListCol of the MainSize row, then the same column of the
            ' SmallSize row, each followed by ListUnitsSign.
            frmCyvibex.Label1.Text = DN + ActiveDba(1, MainSize, ListCol) + ListUnitsSign + " x " + ActiveDba(1, SmallSize, ListCol) + ListUnitsSign + NPS + " " + Title + " " + ASMEClass + " " + Face

            ' Val yields 0 for an empty or non-numeric column 27, so the weight then reads 0;
            ' otherwise it is scaled and rounded to two places, e.g. 10 × 2.20462 gives 22.05.
            TempString = CStr(Math.Round((Val(ActiveDba(1, MainSize, 27)) * WeightFactor), 2))
            frmCyvibex.Label2.Text = "Flange Wt =  " + TempString + " " + WeightSign


            ' Columns 48 and 49 get copies of columns 20 and 25 with " Holes" and an inch mark
            ' plus " Dia" appended, leaving 20 and 25 unchanged.
            ActiveDba(1, MainSize, 48) = ActiveDba(1, MainSize, 20) + " Holes"
            ActiveDba(1, MainSize, 49) = ActiveDba(1, MainSize, 25) + Chr(34) + " Dia"

            ' Columns 60 and 61 take numbers from SmallSize columns 6 and 5, and 64 from MainSize
            ' column 4; Trim then Val turns blank text into 0.
            ActiveDba(1, MainSize, 60) = Val(Trim(ActiveDba(1, SmallSize, 6)))
            ActiveDba(1, MainSize, 61) = Val(Trim(ActiveDba(1, SmallSize, 5)))
            ActiveDba(1, MainSize, 62) = "Threaded reducing flange"
            ActiveDba(1, MainSize, 63) = "Drilled blind flange"
            ActiveDba(1, MainSize, 64) = Val(Trim(ActiveDba(1, MainSize, 4)))

            ' Fixed annotation texts, overwritten on every call.
            ActiveDba(1, MainSize, 30) = "2 x 0.5in NPT"
            ActiveDba(1, MainSize, 31) = "PCD"
            ActiveDba(1, MainSize, 32) = "Holes"
            ActiveDba(1, MainSize, 33) = "Dia"
            ActiveDba(1, MainSize, 34) = "23*"

            'Common for all
            frmCyvibex.Label2.Text = ""
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""

            ' Label7 sits 8 pixels above the status strip, half its width, right-aligned with an 8
            ' pixel margin: a strip at Left 0 and Width 800 gives Width 400 and Left 392.
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch ex As Exception
            ' Label and ActiveDba writes made before the failure stay in place; ActiveTab is
            ' copied into ActiveSub before ErrorCatch runs.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub Orif1_Headers()
        Try
            ' Single-size title: unlike Flre2_Headers, no SmallSize value is shown.
            frmCyvibex.Label1.Text = DN + ActiveDba(1, MainSize, ListCol) + ListUnitsSign + NPS + " " + Title + " " + ASMEClass + " " + Face

            TempString = CStr(Math.Round((Val(ActiveDba(1, MainSize, 27)) * WeightFactor), 2))
            frmCyvibex.Label2.Text = "Flange Wt =  " + TempString + " " + WeightSign


            ActiveDba(1, MainSize, 30) = "1/2" + Chr(34) + " NPT (TYP)"
            ActiveDba(1, MainSize, 31) = "PCD"
            ActiveDba(1, MainSize, 34) = "23*"
            ' Columns 20 and 25 are rewritten in place rather than copied, so each further call on
            ' the same row appends another suffix; Orif2_Headers and Orif3_Headers put the
            ' suffixed text in columns 35 and 36 instead.
            ActiveDba(1, MainSize, 20) = ActiveDba(1, MainSize, 20) + " Holes"
            ActiveDba(1, MainSize, 25) = ActiveDba(1, MainSize, 25) + Chr(34) + " Dia"


            ' Bolt weight and stud length come from columns offset by FaceIndex: FaceIndex 0 reads
            ' columns 39 and 22, FaceIndex 1 reads 40 and 23.
            TempString = CStr(Math.Round((Val(ActiveDba(1, MainSize, 39 + FaceIndex)) * WeightFactor), 2))
            frmCyvibex.Label3.Text = "S/Bolts and Nuts =  " + TempString + " " + WeightSign
            ' Label6 must be positioned first, because the Top values of Label5 and Label4 are
            ' computed from it.
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "StudBolt Size : " + ActiveDba(1, MainSize, 21) + Chr(34) + " UNC  (or M" + ActiveDba(1, MainSize, 26) + ")  x " + ActiveDba(1, MainSize, 22 + FaceIndex) + Inchsign + " Long, plus orifice plate thickness"

            'Common for all
            If Face <> "RTJ" Then frmCyvibex.Label5.Text = ""
            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            ' For RTJ the gap shown is twice column 16, so 0.25 displays as 0.5; for other faces
            ' Label5 stays empty but is still repositioned.
            If Face = "RTJ" Then frmCyvibex.Label5.Text = "RTJ Distance Between Flgs : " + CStr(Val(ActiveDba(1, MainSize, 16)) * 2) + Inchsign + ", plus orifice plate thickness"

            If Face <> "RTJ" Then frmCyvibex.Label4.Text = ""
            ' Label4 goes 8 pixels above Label5 and shows the ring number from column 15 only for
            ' RTJ.
            frmCyvibex.Label4.Top = frmCyvibex.Label5.Top - frmCyvibex.Label4.Height - 8
            If Face = "RTJ" Then frmCyvibex.Label4.Text = "RTJ Ring No : " + ActiveDba(1, MainSize, 15)

            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub Orif2_Headers()
        Try
            frmCyvibex.Label1.Text = DN + ActiveDba(1, MainSize, ListCol) + ListUnitsSign + NPS + " " + Title + " " + ASMEClass + " " + Face

            TempString = CStr(Math.Round((Val(ActiveDba(1, MainSize, 27)) * WeightFactor), 2))
            frmCyvibex.Label2.Text = "Flange Wt =  " + TempString + " " + WeightSign


            ActiveDba(1, MainSize, 30) = "1/2" + Chr(34) + " NPT (TYP)"
            ActiveDba(1, MainSize, 31) = "PCD"
            ActiveDba(1, MainSize, 32) = "Holes"
            ActiveDba(1, MainSize, 33) = "Dia"
            ActiveDba(1, MainSize, 34) = "23*"
            ' Suffixed hole texts go to columns 35 and 36, leaving columns 20 and 25 as read.
            ActiveDba(1, MainSize, 35) = ActiveDba(1, MainSize, 20) + " Holes"
            ActiveDba(1, MainSize, 36) = ActiveDba(1, MainSize, 25) + Chr(34) + " Dia"

            TempString = CStr(Math.Round((Val(ActiveDba(1, MainSize, 39 + FaceIndex)) * WeightFactor), 2))
            frmCyvibex.Label3.Text = "S/Bolts and Nuts =  " + TempString + " " + WeightSign
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "StudBolt Size : " + ActiveDba(1, MainSize, 21) + Chr(34) + " UNC  (or M" + ActiveDba(1, MainSize, 26) + ")  x " + ActiveDba(1, MainSize, 22 + FaceIndex) + Inchsign + " Long, plus orifice plate thickness"

            'Common for all
            frmCyvibex.Label5.Text = ""
            ' Label4 and Label5 are emptied for every face without being moved, so no RTJ data
            ' appears here.
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub Orif3_Headers()
        Try
            ' Produces the same labels and column values as Orif2_Headers.
            frmCyvibex.Label1.Text = DN + ActiveDba(1, MainSize, ListCol) + ListUnitsSign + NPS + " " + Title + " " + ASMEClass + " " + Face

            TempString = CStr(Math.Round((Val(ActiveDba(1, MainSize, 27)) * WeightFactor), 2))
            frmCyvibex.Label2.Text = "Flange Wt =  " + TempString + " " + WeightSign


            ActiveDba(1, MainSize, 30) = "1/2" + Chr(34) + " NPT (TYP)"
            ActiveDba(1, MainSize, 31) = "PCD"
            ActiveDba(1, MainSize, 32) = "Holes"
            ActiveDba(1, MainSize, 33) = "Dia"
            ActiveDba(1, MainSize, 34) = "23*"
            ActiveDba(1, MainSize, 35) = ActiveDba(1, MainSize, 20) + " Holes"
            ActiveDba(1, MainSize, 36) = ActiveDba(1, MainSize, 25) + Chr(34) + " Dia"

            TempString = CStr(Math.Round((Val(ActiveDba(1, MainSize, 39 + FaceIndex)) * WeightFactor), 2))
            frmCyvibex.Label3.Text = "S/Bolts and Nuts =  " + TempString + " " + WeightSign
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "StudBolt Size : " + ActiveDba(1, MainSize, 21) + Chr(34) + " UNC  (or M" + ActiveDba(1, MainSize, 26) + ")  x " + ActiveDba(1, MainSize, 22 + FaceIndex) + Inchsign + " Long, plus orifice plate thickness"

            'Common for all
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label4.Text = ""

            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Public Sub Flaa1_Headers()
        Try
            frmCyvibex.Label1.Text = DN + ActiveDba(1, MainSize, ListCol) + ListUnitsSign + NPS + " " + Title + " " + ASMEClass + " " + Face


            ' AnyString and AnyString2 receive the raw weight text and WeightFactor; FormatDim is
            ' called after each TempString is set and before it is shown, so whatever it does to
            ' TempString appears in the label.
            AnyString = ActiveDba(1, MainSize, 27)
            AnyString2 = WeightFactor

            ' Weights are rounded to the nearest 5, not to two decimals: 27 gives 27/5 = 5.4,
            ' rounded to 5, times 5 = 25; Math.Round rounds halves to even, so 12.5 gives 2.5,
            ' then 2, shown as 10.
            TempString = CStr(Math.Round((Val(ActiveDba(1, MainSize, 27)) * WeightFactor) / 5) * 5)
            FormatDim()
            frmCyvibex.Label2.Text = "Flange Wt = " + TempString + " " + WeightSign
            ' Bolt weight uses the same nearest-5 rounding, read from the FaceIndex-offset column.
            TempString = CStr(Math.Round((Val(ActiveDba(1, MainSize, 39 + FaceIndex)) * WeightFactor) / 5) * 5)
            FormatDim()
            frmCyvibex.Label3.Text = "S/Bolts and Nuts = " + TempString + " " + WeightSign

            ' Columns 42 and 43 hold the suffixed hole texts here.
            ActiveDba(1, MainSize, 42) = ActiveDba(1, MainSize, 20) + " Holes"
            ActiveDba(1, MainSize, 43) = ActiveDba(1, MainSize, 25) + Chr(34) + " Dia"


            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            ' The stud length text has no orifice plate allowance, unlike the orifice routines.
            frmCyvibex.Label6.Text = "StudBolt Size : " + ActiveDba(1, MainSize, 21) + Chr(34) + " UNC  (or M" + ActiveDba(1, MainSize, 26) + ")  x " + ActiveDba(1, MainSize, 22 + FaceIndex) + Inchsign + " Long"
            If Face <> "RTJ" Then frmCyvibex.Label5.Text = ""
            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            ' The RTJ gap is column 16 as stored, not doubled as in Orif1_Headers.
            If Face = "RTJ" Then frmCyvibex.Label5.Text = "RTJ Distance Between Flgs : " + ActiveDba(1, MainSize, 16) + Inchsign
            If Face <> "RTJ" Then frmCyvibex.Label4.Text = ""
            frmCyvibex.Label4.Top = frmCyvibex.Label5.Top - frmCyvibex.Label4.Height - 8
            If Face = "RTJ" Then frmCyvibex.Label4.Text = "RTJ Ring No : " + ActiveDba(1, MainSize, 15)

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

End Module
