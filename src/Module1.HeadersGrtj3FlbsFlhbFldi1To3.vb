' Fills the header labels of frmCyvibex for one data sheet, using the selected row MainSize of
' ActiveDba. There is a cylinder sheet, a BS 10 flange sheet, a hub connector sheet and three DIN
' flange types. Each routine puts a title in Label1 and weights in Label2 and Label3, scaled by
' WeightFactor and rounded to two places. It then writes caption text back into ActiveDba columns
' and places the lower labels relative to StatusStrip1. Any exception sets ActiveSub and calls
' ErrorCatch, so a bad cell stops the rest of the header.
Partial Module Module1


    ''' <summary>
    ''' Reads from layer 2 of ActiveDba for dimensions and layer 1 for text, and gets net weight as
    ''' a solid cylinder minus its bore.
    ''' </summary>
    Sub Grtj3_Headers()
        Try
            'Sheet Title
            frmCyvibex.Label1.Text = Title & " " & ActiveDba(1, MainSize, 1)

            'Weight and CG of full length cylinder for the Date Sheet calculation
            dia = Val(ActiveDba(2, MainSize, 3))
            Length = Val(ActiveDba(2, MainSize, 5))
            ' CalcCylWeight is fed through the shared dia and Length, and its result is read back
            ' from Weight, so both must be set before each call.
            CalcCylWeight()
            Cyl1Wt = Weight

            'Weight and CG of hole length cylinder for the Date Sheet calculation
            dia = Val(ActiveDba(2, MainSize, 4))
            Length = Val(ActiveDba(2, MainSize, 5))
            ' The bore uses the same length column as the outer cylinder, so the subtraction
            ' removes a hole running the whole length.
            CalcCylWeight()
            Hole1Wt = Weight

            'Total Wt of Pipe minus pipe Holes
            Weight = Cyl1Wt - Hole1Wt
            ' Str puts a leading space before positive numbers, which Trim removes. Math.Round
            ' rounds halves to even, so 12.345 becomes 1234.5, then 1234, then 12.34.
            Weightt = Trim(Str((Math.Round(Weight * 100)) / 100))
            ' The weight is rounded once in base units and again after WeightFactor is applied.
            TempString = Math.Round(Val(Weightt) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign

            'Rad1 title to ActiveDba
            ActiveDba(1, MainSize, 12) = ActiveDba(1, MainSize, 9) & Inchsign & " Rad"
            ' Columns 12 to 14 are captions stored in the table row itself, and they are rebuilt
            ' each time the header is drawn.
            ActiveDba(1, MainSize, 13) = "23*"

            'Rad1 check for angles
            A = ActiveDba(1, MainSize, 9)

            'Rad2 title to ActiveDba
            ActiveDba(1, MainSize, 14) = ActiveDba(1, MainSize, 8) & Inchsign & " Dia hole"

            ' This sheet has no extra notes, so text left over from a previously shown sheet is
            ' cleared.
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""

            frmCyvibex.Label7.Text = ActivitySpecLong
            ' Label7 sits 8 pixels above the status strip and is half the strip's width, with its
            ' right edge 8 pixels inside the strip's. With a strip at Left 0 and Width 800, it
            ' gets Width 400 and Left 392.
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ' The active tab name is recorded before ErrorCatch runs.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Column 12 holds the flange weight, 13 the bolt and nut weight, 22 the stud length, and 10
    ''' and 11 the inch and metric bolt sizes.
    ''' </summary>
    Sub Flbs1_Headers()
1:
        Try
            'Sheet Title
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " BS 10 Flange Table " & Table

            'Flange Weight
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 12)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Flange Wt =  " & TempString & " " & WeightSign

            'Flange Bolts and Nuts Weight
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 13)) * WeightFactor, 2)
            frmCyvibex.Label3.Text = "S/Bolts and Nuts =  " & TempString & " " & WeightSign

            'changed text for Imperial Hole number and drill size                   
            ActiveDba(1, MainSize, 60) = ActiveDba(1, MainSize, 9) & " Holes"
            ' The tripled quote writes one literal inch mark after the value in column 15.
            ActiveDba(1, MainSize, 61) = ActiveDba(1, MainSize, 15) & """ Dia"

            'BS 10 Flange specific
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            ' The stud length is divided by DimFactor, then scaled to hundredths and rounded. With
            ' DimFactor 1, a value of 4.567 gives 456.7, then 457, then 4.57. FormatDim runs right
            ' after TempString is set.
            TempString = Math.Round((Val(ActiveDba(1, MainSize, 22)) / DimFactor * 100)) / 100
            FormatDim()
            frmCyvibex.Label6.Text = "StudBolt Size : " & ActiveDba(1, MainSize, 10) & """ UNC  (or M" & ActiveDba(1, MainSize, 11) & ")  x " & TempString & Inchsign & " Long"

            ' The labels stack upward from Label6, and each Top uses the one set before it, so
            ' Label6 must be placed first, then Label5, then Label4.
            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
            frmCyvibex.Label5.Text = "metric and inch conversions are rounded to two decimal places."
            frmCyvibex.Label4.Top = frmCyvibex.Label5.Top - frmCyvibex.Label4.Height - 8
            frmCyvibex.Label4.Text = "BS 10 primary units are inch fractions"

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
    ''' The hub connector header has one weight and a fixed set of part captions.
    ''' </summary>
    Sub Flhb1_Headers()
        Try
            'Sheet Title
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & "  Sch-" & Sch

            'Connection Weight 
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 11)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Connection Weight =  " & TempString & " " & WeightSign
            ' Columns 30 to 34 receive constant captions on every call, overwriting whatever the
            ' row held there.
            ActiveDba(1, MainSize, 30) = "Seal Ring"
            ActiveDba(1, MainSize, 31) = "Butt Welded Hub"
            ActiveDba(1, MainSize, 32) = "37.5*"
            ActiveDba(1, MainSize, 33) = "Blind Hub"
            ActiveDba(1, MainSize, 34) = "Nozzle"

            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""

            ' Only Label6 is moved here, and Label3 to Label5 are left blank.
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            frmCyvibex.Label6.Text = ActiveDba(1, MainSize, 10) & " Studbolts Supplied with Connector"

            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ' Unlike the other routines, this one adds "Headers" to the tab name in ActiveSub.
            ActiveSub = ActiveTab & "Headers"
            ErrorCatch()
        End Try
    End Sub


    ''' <summary>
    ''' Type 01 reads column 35 for weight, 45 for bolts and 40 for stud length. Types 05 and 11
    ''' below use the same steps with those column numbers shifted by one and two.
    ''' </summary>
    Sub Fldi1_Headers()
        Try
            'Sheet Title
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " PN " & DinClass & " (Type 01)"

            'Flange Weight
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 35)) * WeightFactor, 2)
            ' A zero or non-numeric weight cell rounds to 0 and is shown as N/A. The bolt weight
            ' below has no such check and shows 0.
            If TempString = "0" Then TempString = "N/A"
            frmCyvibex.Label2.Text = "Flange Wt =  " & TempString & " " & WeightSign

            'Flange Bolts and Nuts Weight
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 45)) * WeightFactor, 2)
            frmCyvibex.Label3.Text = "S/Bolts and Nuts =  " & TempString & " " & WeightSign

            TempString = ActiveDba(1, MainSize, 5)
            ' Column 5 holds the hole size in millimetres and is divided by 25.4 for imperial
            ' units, so 18 becomes 0.71. CDbl, unlike Val, throws on text that is not a number,
            ' and that ends in the Catch.
            If Units = "Imperial" Then
                TempString = Math.Round((CDbl(ActiveDba(1, MainSize, 5)) / 25.4), 2)
            End If

            'changed text for Imperial Hole number and drill size                   
            ActiveDba(1, MainSize, 60) = ActiveDba(1, MainSize, 6) & " Holes"
            ' Columns 60 and 61 hold the hole count and drill size captions. These are rebuilt
            ' from columns 6 and 5 on every call.
            ActiveDba(1, MainSize, 61) = TempString & Inchsign & " Dia"

            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            TempString = Math.Round((Val(ActiveDba(1, MainSize, 40)) / DimFactor * 100)) / 100
            FormatDim()
            frmCyvibex.Label6.Text = "StudBolt Size : M" & ActiveDba(1, MainSize, 7) & " x " & TempString & Inchsign & " Long"

            ' Label4 and Label5 are blanked but not moved, so they keep any position an earlier
            ' sheet gave them.
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label4.Text = ""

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
    ''' Type 05 reads column 36 for weight, 46 for bolts and 41 for stud length.
    ''' </summary>
    Sub Fldi2_Headers()
        Try
            'Sheet Title
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " PN " & DinClass & " (Type 05)"


            'Flange Weight
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 36)) * WeightFactor, 2)
            If TempString = "0" Then TempString = "N/A"
            frmCyvibex.Label2.Text = "Flange Wt =  " & TempString & " " & WeightSign

            'Flange Bolts and Nuts Weight
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 46)) * WeightFactor, 2)
            frmCyvibex.Label3.Text = "S/Bolts and Nuts =  " & TempString & " " & WeightSign

            TempString = ActiveDba(1, MainSize, 5)
            If Units = "Imperial" Then
                TempString = Math.Round((CDbl(ActiveDba(1, MainSize, 5)) / 25.4), 2)
            End If

            'changed text for Imperial Hole number and drill size               
            ActiveDba(1, MainSize, 60) = ActiveDba(1, MainSize, 6) & " Holes"
            ActiveDba(1, MainSize, 61) = TempString & Inchsign & " Dia"

            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            TempString = Math.Round((Val(ActiveDba(1, MainSize, 41)) / DimFactor * 100)) / 100
            FormatDim()
            frmCyvibex.Label6.Text = "StudBolt Size : M" & ActiveDba(1, MainSize, 7) & " x " & TempString & Inchsign & " Long"

            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label4.Text = ""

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
    ''' Type 11 reads column 37 for weight, 47 for bolts and 42 for stud length.
    ''' </summary>
    Sub Fldi3_Headers()
        Try
            'Sheet Title
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " PN " & DinClass & " (Type 11)"


            'Flange Weight
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 37)) * WeightFactor, 2)
            If TempString = "0" Then TempString = "N/A"
            frmCyvibex.Label2.Text = "Flange Wt =  " & TempString & " " & WeightSign

            'Flange Bolts and Nuts Weight
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 47)) * WeightFactor, 2)
            frmCyvibex.Label3.Text = "S/Bolts and Nuts =  " & TempString & " " & WeightSign

            TempString = ActiveDba(1, MainSize, 5)
            If Units = "Imperial" Then
                TempString = Math.Round((CDbl(ActiveDba(1, MainSize, 5)) / 25.4), 2)
            End If

            'changed text for Imperial Hole number and drill size                   
            ActiveDba(1, MainSize, 60) = ActiveDba(1, MainSize, 6) & " Holes"
            ActiveDba(1, MainSize, 61) = TempString & Inchsign & " Dia"

            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
            TempString = Math.Round((Val(ActiveDba(1, MainSize, 42)) / DimFactor * 100)) / 100
            FormatDim()
            frmCyvibex.Label6.Text = "StudBolt Size : M" & ActiveDba(1, MainSize, 7) & " x " & TempString & Inchsign & " Long"

            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label4.Text = ""

            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    'End of Module 1
End Module
