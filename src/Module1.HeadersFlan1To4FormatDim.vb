' Fills the caption labels of frmCyvibex for the selected flange size, reading the MainSize entry
' of the ActiveDba tables and showing weights multiplied by WeightFactor, rounded to two places
' and followed by WeightSign. Flan1_Headers works out the flange weight from its dimensions, while
' the other three header routines read a stored weight column. Every header routine also rewrites
' columns 48 and 49 of table 1, stacks Label6, Label5 and Label4 upward from the status strip, and
' places Label7 on the strip's right half. TempString is shared scratch text that the FormatDim
' routines round in place, and every Catch sets ActiveSub to ActiveTab before calling ErrorCatch.
Partial Module Module1

    ''' <summary>
    ''' Restores ActiveTab from TempTab, so TempTab must already hold the tab to return to.
    ''' </summary>
    Public Sub DropSubTab()
        Try
            ActiveTab = TempTab
        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

    Public Sub Flan1_Headers()
        Try
            ' Only this variant appends the schedule (" Sch-" & Sch) to the header.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face & " Sch-" & Sch

            ' Dimensions come from table 3 except the bore, which comes from table 4; Val turns
            ' blank or non-numeric cells into 0, so missing data shrinks the weight instead of
            ' raising an error.
            Flg_OD = Val(ActiveDba(3, MainSize, 3))
            Flg_Thk = Val(ActiveDba(3, MainSize, 4))
            Flg_Bore = Val(ActiveDba(4, MainSize, 6))
            ' Hub length is column 9 minus the thickness in column 4, e.g. 100 - 30 = 70.
            Flg_hub_len = Val(ActiveDba(3, MainSize, 9)) - Val(ActiveDba(3, MainSize, 4))
            Flg_hub_max_dia = Val(ActiveDba(3, MainSize, 5))
            Flg_Stub_OD = Val(ActiveDba(3, MainSize, 6))
            Flg_hole_dia = Val(ActiveDba(3, MainSize, 30))
            Flg_hole_qty = Val(ActiveDba(3, MainSize, 20))

            ' Disc volume minus bore volume over the flange thickness, using 3.14 for pi; e.g. OD
            ' 200, Thk 20, bore 100 gives 628000 - 157000 = 471000, then / 1e9 * 7850 = 3.697.
            Flange_wt = (((((3.14 * (Flg_OD ^ 2) / 4) * Flg_Thk) - ((3.14 * (Flg_Bore ^ 2) / 4) * Flg_Thk)) / 1000000000) * 7850)
            ' Cylindrical hub part: the annulus between the bore and Flg_Stub_OD, extended over
            ' the hub length.
            Flange_Parell = (((((3.14 * (Flg_Stub_OD ^ 2) / 4) * Flg_hub_len) - ((3.14 * (Flg_Bore ^ 2) / 4) * Flg_hub_len)) / 1000000000) * 7850)
            ' Tapered hub part: the annulus between Flg_Stub_OD and Flg_hub_max_dia over the hub
            ' length, halved to count only a triangular cross-section.
            Flange_Triangle = ((((3.14 * (Flg_hub_max_dia ^ 2) / 4) * Flg_hub_len) - ((3.14 * (Flg_Stub_OD ^ 2) / 4) * Flg_hub_len)) / 1000000000) * 7850 / 2
            ' Volume of all bolt holes through the full thickness; it is subtracted from the total
            ' on the next step.
            Flange_Holes_wt = (((((3.14 * (Flg_hole_dia ^ 2)) / 4) * Flg_Thk * Flg_hole_qty) / 1000000000) * 7850)

            Flange_wt = Flange_wt + Flange_Parell + Flange_Triangle - Flange_Holes_wt
            ' Components are summed unrounded and only the scaled total is rounded, using .NET's
            ' default round-half-to-even.
            Flange_wt = Math.Round(Flange_wt * WeightFactor, 2)

            ' Rebuilt from columns 20 and 25 on every call, so repeated calls write the same text.
            ActiveDba(1, MainSize, 48) = ActiveDba(1, MainSize, 20) & " Holes"
            ActiveDba(1, MainSize, 49) = ActiveDba(1, MainSize, 25) & Chr(34) & " Dia"
            frmCyvibex.Label2.Text = "Flange Wt =  " & Flange_wt & " " & WeightSign

            ' FaceIndex offsets from column 39 to pick the bolt-and-nut weight for the current
            ' face; the rounded number is stored in TempString as text.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, (39 + FaceIndex))) * WeightFactor, 2)
            frmCyvibex.Label3.Text = "S/Bolts and Nuts =  " & TempString & " " & WeightSign


            ' Each label's Top depends on the label set before it: Label6 sits 8 px above the
            ' status strip, Label5 above Label6, and Label4 above Label5.
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            ' Stud length is likewise picked by FaceIndex, offset from column 22.
            frmCyvibex.Label6.Text = "StudBolt Size : " & ActiveDba(1, MainSize, 21) & Chr(34) & " UNC  (or M" & ActiveDba(1, MainSize, 26) & ")  x " & ActiveDba(1, MainSize, (22 + FaceIndex)) & Inchsign & " Long"
            ' For faces other than RTJ, Label5 and Label4 are blanked but still repositioned.
            If Face <> "RTJ" Then frmCyvibex.Label5.Text = ""
            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            If Face = "RTJ" Then
                frmCyvibex.Label5.Text = "RTJ Distance Between Flgs : " & ActiveDba(1, MainSize, 16) & Inchsign
            End If
            If Face <> "RTJ" Then frmCyvibex.Label4.Text = ""
            frmCyvibex.Label4.Top = frmCyvibex.Label5.Top - frmCyvibex.Label4.Height - 8
            If Face = "RTJ" Then
                frmCyvibex.Label4.Text = "RTJ Ring No : " & ActiveDba(1, MainSize, 15)
            End If

            ' Label7 takes half the strip width and is right-aligned 8 px in; e.g. strip Left 0,
            ' Width 800 gives Width 400 and Left 0 + 800 - 400 - 8 = 392.
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = (frmCyvibex.StatusStrip1.Width / 2)
            frmCyvibex.Label7.Left = (frmCyvibex.StatusStrip1.Left) + (frmCyvibex.StatusStrip1.Width) - (frmCyvibex.Label7.Width) - 8

        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

    Public Sub Flan2_Headers()
        Try
            ' Same as Flan1_Headers except that the schedule is left off and the weight is read
            ' rather than computed.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face

            ActiveDba(1, MainSize, 48) = ActiveDba(1, MainSize, 20) & " Holes"
            ActiveDba(1, MainSize, 49) = ActiveDba(1, MainSize, 25) & Chr(34) & " Dia"

            ' Flange weight is taken directly from column 28 of table 1.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 28)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Flange Wt =  " & TempString & " " & WeightSign
            TempString = Math.Round(Val(ActiveDba(1, MainSize, (39 + FaceIndex))) * WeightFactor, 2)
            frmCyvibex.Label3.Text = "S/Bolts and Nuts =  " & TempString & " " & WeightSign


            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "StudBolt Size : " & ActiveDba(1, MainSize, 21) & Chr(34) & " UNC  (or M" & ActiveDba(1, MainSize, 26) & ")  x " & ActiveDba(1, MainSize, (22 + FaceIndex)) & Inchsign & " Long"
            If Face <> "RTJ" Then frmCyvibex.Label5.Text = ""
            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            If Face = "RTJ" Then
                frmCyvibex.Label5.Text = "RTJ Distance Between Flgs : " & ActiveDba(1, MainSize, 16) & Inchsign
            End If
            If Face <> "RTJ" Then frmCyvibex.Label4.Text = ""
            frmCyvibex.Label4.Top = frmCyvibex.Label5.Top - frmCyvibex.Label4.Height - 8
            If Face = "RTJ" Then
                frmCyvibex.Label4.Text = "RTJ Ring No : " & ActiveDba(1, MainSize, 15)
            End If

            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = (frmCyvibex.StatusStrip1.Width / 2)
            frmCyvibex.Label7.Left = (frmCyvibex.StatusStrip1.Left) + (frmCyvibex.StatusStrip1.Width) - (frmCyvibex.Label7.Width) - 8

        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

    Public Sub Flan3_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face

            ActiveDba(1, MainSize, 48) = ActiveDba(1, MainSize, 20) & " Holes"
            ActiveDba(1, MainSize, 49) = ActiveDba(1, MainSize, 25) & Chr(34) & " Dia"

            ' This variant reads its flange weight from column 29 rather than 28.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, (29))) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Flange Wt =  " & TempString & " " & WeightSign
            TempString = Math.Round(Val(ActiveDba(1, MainSize, (39 + FaceIndex))) * WeightFactor, 2)
            frmCyvibex.Label3.Text = "S/Bolts and Nuts =  " & TempString & " " & WeightSign


            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "StudBolt Size : " & ActiveDba(1, MainSize, 21) & Chr(34) & " UNC  (or M" & ActiveDba(1, MainSize, 26) & ")  x " & ActiveDba(1, MainSize, (22 + FaceIndex)) & Inchsign & " Long"
            If Face <> "RTJ" Then frmCyvibex.Label5.Text = ""
            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            If Face = "RTJ" Then
                frmCyvibex.Label5.Text = "RTJ Distance Between Flgs : " & ActiveDba(1, MainSize, 16) & Inchsign
            End If
            If Face <> "RTJ" Then frmCyvibex.Label4.Text = ""
            frmCyvibex.Label4.Top = frmCyvibex.Label5.Top - frmCyvibex.Label4.Height - 8
            If Face = "RTJ" Then
                frmCyvibex.Label4.Text = "RTJ Ring No : " & ActiveDba(1, MainSize, 15)
            End If

            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = (frmCyvibex.StatusStrip1.Width / 2)
            frmCyvibex.Label7.Left = (frmCyvibex.StatusStrip1.Left) + (frmCyvibex.StatusStrip1.Width) - (frmCyvibex.Label7.Width) - 8

        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Callers must put the value into TempString first; the rounded result replaces it.
    ''' </summary>
    Public Sub FormatDim()
        Try
            ' Val reads the leading number, so "3.14159" becomes "3.14" and non-numeric text
            ' becomes "0".
            TempString = Math.Round(Val(TempString), 2)

        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

    Public Sub FormatDim_Zero_Dec_Places()
        Try
            ' Math.Round rounds midpoints to even here, so "2.5" becomes "2" and "3.5" becomes
            ' "4".
            TempString = Math.Round(Val(TempString), 0)

        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub

    Public Sub Flan4_Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face

            ActiveDba(1, MainSize, 48) = ActiveDba(1, MainSize, 20) & " Holes"
            ActiveDba(1, MainSize, 49) = ActiveDba(1, MainSize, 25) & Chr(34) & " Dia"

            ' Reads the flange weight from column 28, the same column as Flan2_Headers.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, (28))) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Flange Wt =  " & TempString & " " & WeightSign
            TempString = Math.Round(Val(ActiveDba(1, MainSize, (39 + FaceIndex))) * WeightFactor, 2)
            frmCyvibex.Label3.Text = "S/Bolts and Nuts =  " & TempString & " " & WeightSign


            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = "StudBolt Size : " & ActiveDba(1, MainSize, 21) & Chr(34) & " UNC  (or M" & ActiveDba(1, MainSize, 26) & ")  x " & ActiveDba(1, MainSize, (22 + FaceIndex)) & Inchsign & " Long"
            If Face <> "RTJ" Then frmCyvibex.Label5.Text = ""
            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            If Face = "RTJ" Then
                frmCyvibex.Label5.Text = "RTJ Distance Between Flgs : " & ActiveDba(1, MainSize, 16) & Inchsign
            End If
            If Face <> "RTJ" Then frmCyvibex.Label4.Text = ""
            frmCyvibex.Label4.Top = frmCyvibex.Label5.Top - frmCyvibex.Label4.Height - 8
            If Face = "RTJ" Then
                frmCyvibex.Label4.Text = "RTJ Ring No : " & ActiveDba(1, MainSize, 15)
            End If

            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = (frmCyvibex.StatusStrip1.Width / 2)
            frmCyvibex.Label7.Left = (frmCyvibex.StatusStrip1.Left) + (frmCyvibex.StatusStrip1.Width) - (frmCyvibex.Label7.Width) - 8

        Catch : ActiveSub = ActiveTab : ErrorCatch()
        End Try
    End Sub


End Module
