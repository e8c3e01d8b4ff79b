' Fills the status labels of frmCyvibex for the row MainSize of the first table in ActiveDba, with
' one routine per table layout, each reading its own weight and bolting columns. Weights are
' scaled by WeightFactor and stud lengths by DimFactor, then written as text into Label1 to
' Label7. Label6 (and, in Flbx1, Label5 and Label4) is stacked upward from the top of
' StatusStrip1. Label7 is right-aligned over half the strip's width. Fldi4, Fldi5 and Flbx1 also
' write display text back into ActiveDba cells, overwriting them on each call.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Partial Module Module1
	
	''' <summary>
	''' Type 12 layout: flange weight from column 38, stud bolt and nut weight from column 48, stud
	''' length from column 43, metric size from column 7.
	''' </summary>
	Public Sub Fldi4_Headers()
		
		Try
			
			'Sets the pipe size label
			frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " PN " & DinClass & " (Type 12)"
			
			' Val turns an empty or non-numeric cell into 0, so the rounded text is "0", which the
			' next test replaces with "N/A". With WeightFactor 2, a cell of 10.126 gives 20.25.
			TempString = CStr(System.Math.Round(Val(ActiveDba(1, MainSize, 38)) * WeightFactor, 2))
			
			If TempString = "0" Then
				TempString = "N/A"
			End If
			
			frmCyvibex.Label2.Text = "Flange Wt =  " & TempString & " " & WeightSign
			
			' This weight gets no "N/A" substitution, so an empty cell shows as 0.
			TempString = CStr(System.Math.Round(Val(ActiveDba(1, MainSize, 48)) * WeightFactor, 2))
			
			frmCyvibex.Label3.Text = "S/Bolts and Nuts =  " & TempString & " " & WeightSign
			
			
			' The hole diameter is converted in TempString, so the stored value keeps its
			' millimetres and a second call while Units is "Imperial" gives the same text. For
			' example, 22 gives 0.87 each time.
			TempString = ActiveDba(1, MainSize, 5)
			If Units = "Imperial" Then
				' The cell is divided without Val, so under Option Strict Off a non-numeric cell
				' throws and control goes to the Catch block.
				TempString = CStr(System.Math.Round(ActiveDba(1, MainSize, 5) / 25.4, 2))
			End If
			' Columns 60 and 61 are rebuilt from columns 6 and 5 on every call, so their old
			' contents are always replaced.
			ActiveDba(1, MainSize, 60) = ActiveDba(1, MainSize, 6) & " Holes"
			ActiveDba(1, MainSize, 61) = TempString & Inchsign & " Dia"
			
			' Places Label6 8 pixels above the status strip, where Label4 and Label5 are stacked
			' in the Flbx1 layout.
			frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
			' Math.Round with no digit count rounds to a whole number, so multiplying by 100 first
			' keeps two decimals. With DimFactor 25.4, a cell of 180 gives 708.66, rounded to 709,
			' shown as 7.09.
			TempString = CStr(System.Math.Round(Val(ActiveDba(1, MainSize, 43)) / DimFactor * 100) / 100)
			
			' FormatDim runs after TempString holds the length and before Label6 reads it, so any
			' change it makes to shared values reaches the label.
			FormatDim()

			frmCyvibex.Label6.Text = "StudBolt Size : M" & ActiveDba(1, MainSize, 7) & " x " & TempString & Inchsign & " Long"

			' Clearing Label5 and Label4 stops RTJ lines left by Flbx1_Headers from showing under
			' this table.
			frmCyvibex.Label5.Text = "" 'clears
			
			frmCyvibex.Label4.Text = "" 'clears
			
			frmCyvibex.Label7.Text = ActivitySpecLong
			frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
			' With a strip at Left 0 and Width 800, Label7 is 400 wide with Left 392, so its right
			' edge sits 8 pixels in from the strip's right edge.
			frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
			frmCyvibex.Label7.Left = (frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width) - frmCyvibex.Label7.Width - 8
			
		Catch ex As Exception
			' Nothing set before the failing statement is rolled back, so labels can show a mix of
			' old and new text when ErrorCatch runs.
			ActiveSub = ActiveTab
			ErrorCatch()
		End Try
	End Sub
	
	''' <summary>
	''' Same steps as Fldi4_Headers, but for Type 13: weights from columns 39 and 49 and stud length
	''' from column 44.
	''' </summary>
	Public Sub Fldi5_Headers()
		
		Try
			
			'Sets the pipe size label
			frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " PN " & DinClass & " (Type 13)"
			
			TempString = CStr(System.Math.Round(Val(ActiveDba(1, MainSize, 39)) * WeightFactor, 2))
			
			' An empty or non-numeric weight cell rounds to "0" and is shown as "N/A".
			If TempString = "0" Then
				TempString = "N/A"
			End If
			
			frmCyvibex.Label2.Text = "Flange Wt =  " & TempString & " " & WeightSign
			
			TempString = CStr(System.Math.Round(Val(ActiveDba(1, MainSize, 49)) * WeightFactor, 2))
			
			frmCyvibex.Label3.Text = "S/Bolts and Nuts =  " & TempString & " " & WeightSign
			
			
			' As in Type 12, the stored hole diameter is left in millimetres.
			TempString = ActiveDba(1, MainSize, 5)
			If Units = "Imperial" Then
				TempString = CStr(System.Math.Round(ActiveDba(1, MainSize, 5) / 25.4, 2))
			End If
			ActiveDba(1, MainSize, 60) = ActiveDba(1, MainSize, 6) & " Holes" 'StudBolts Qty:
			ActiveDba(1, MainSize, 61) = TempString & Inchsign & " Dia"
			
			frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
			TempString = CStr(System.Math.Round(Val(ActiveDba(1, MainSize, 44)) / DimFactor * 100) / 100)

			FormatDim()
			
			frmCyvibex.Label6.Text = "StudBolt Size : M" & ActiveDba(1, MainSize, 7) & " x " & TempString & Inchsign & " Long"
			
			frmCyvibex.Label5.Text = "" 'clears
			
			frmCyvibex.Label4.Text = "" 'clears
			
			frmCyvibex.Label7.Text = ActivitySpecLong
			frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
			frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
			frmCyvibex.Label7.Left = (frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width) - frmCyvibex.Label7.Width - 8

		Catch ex As Exception
			ActiveSub = ActiveTab
			ErrorCatch()
		End Try
	End Sub
	''' <summary>
	''' ASME layout: the header uses ASMEClass, and Label3 holds a fixed sentence instead of a bolt
	''' weight. No "N/A" test is made, so a missing weight shows 0.
	''' </summary>
	Public Sub Flco1_Headers()
		
		Try
			
			'Sets the pipe size label
			frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass
			
			TempString = CStr(System.Math.Round(Val(ActiveDba(1, MainSize, 4)) * WeightFactor, 2))
			
			frmCyvibex.Label2.Text = "Flange Wt =  " & TempString & " " & WeightSign
			frmCyvibex.Label3.Text = "Weight is for a pair of flanges with bolting and joints."
			frmCyvibex.Label4.Text = "" 'clears
			frmCyvibex.Label5.Text = "" 'clears
			
			frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
			
			TempString = CStr(System.Math.Round(Val(ActiveDba(1, MainSize, 15)) / DimFactor * 100) / 100)
			
			FormatDim()

			' The doubled quote inside the literal prints one inch mark after the UNC size from
			' column 14. The quantity comes from column 13 and the metric size from column 17.
			frmCyvibex.Label6.Text = "StudBolts :  Qty " & ActiveDba(1, MainSize, 13) & " - " & ActiveDba(1, MainSize, 14) & """ UNC  (or M" & ActiveDba(1, MainSize, 17) & ")  x " & TempString & Inchsign & " Long"

			frmCyvibex.Label7.Text = "DESTEC" 'Vendor credit

			frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
			frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
			frmCyvibex.Label7.Left = (frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width) - frmCyvibex.Label7.Width - 8
			
		Catch ex As Exception
			ActiveSub = ActiveTab
			ErrorCatch()
		End Try
	End Sub
	
	''' <summary>
	''' Every statement matches Flco1_Headers, including the weight read from column 4.
	''' </summary>
	Public Sub Flco2_Headers()
		
		Try
			
			'Sets the pipe size label
			frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass
			
			TempString = CStr(System.Math.Round(Val(ActiveDba(1, MainSize, 4)) * WeightFactor, 2))
			
			frmCyvibex.Label2.Text = "Flange Wt =  " & TempString & " " & WeightSign
			frmCyvibex.Label3.Text = "Weight is for a pair of flanges with bolting and joints."
			frmCyvibex.Label4.Text = "" 'clears
			frmCyvibex.Label5.Text = "" 'clears
			
			frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
			
			TempString = CStr(System.Math.Round(Val(ActiveDba(1, MainSize, 15)) / DimFactor * 100) / 100)
			
			FormatDim()

			frmCyvibex.Label6.Text = "StudBolts :  Qty " & ActiveDba(1, MainSize, 13) & " - " & ActiveDba(1, MainSize, 14) & """ UNC  (or M" & ActiveDba(1, MainSize, 17) & ")  x " & TempString & Inchsign & " Long"

			frmCyvibex.Label7.Text = "DESTEC" 'Vendor credit

			frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
			frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
			frmCyvibex.Label7.Left = (frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width) - frmCyvibex.Label7.Width - 8
			
		Catch ex As Exception
			ActiveSub = ActiveTab
			ErrorCatch()
		End Try
	End Sub
	
	''' <summary>
	''' Differs from Flco1_Headers only in reading the weight from column 5.
	''' </summary>
	Public Sub Flco3_Headers()
		
		Try
			
			'Sets the pipe size label
			frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass
			
			TempString = CStr(System.Math.Round(Val(ActiveDba(1, MainSize, 5)) * WeightFactor, 2))
			
			frmCyvibex.Label2.Text = "Flange Wt =  " & TempString & " " & WeightSign
			frmCyvibex.Label3.Text = "Weight is for a pair of flanges with bolting and joints."
			frmCyvibex.Label4.Text = "" 'clears
			frmCyvibex.Label5.Text = "" 'clears
			
			frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
			
			TempString = CStr(System.Math.Round(Val(ActiveDba(1, MainSize, 15)) / DimFactor * 100) / 100)
			
			FormatDim()

			frmCyvibex.Label6.Text = "StudBolts :  Qty " & ActiveDba(1, MainSize, 13) & " - " & ActiveDba(1, MainSize, 14) & """ UNC  (or M" & ActiveDba(1, MainSize, 17) & ")  x " & TempString & Inchsign & " Long"

			frmCyvibex.Label7.Text = "DESTEC" 'Vendor credit

			frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
			frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
			frmCyvibex.Label7.Left = (frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width) - frmCyvibex.Label7.Width - 8
			
		Catch ex As Exception
			ActiveSub = ActiveTab
			ErrorCatch()
		End Try
	End Sub
	
	''' <summary>
	''' API layout: the header shows APIRatingMenuItem(APIRatingIndex), and weights come from
	''' columns 20 and 22. The stud length in column 14 is shown as stored, without DimFactor
	''' scaling or FormatDim.
	''' </summary>
	Public Sub Flbx1_Headers()
		
		Try
			
			'Sets the pipe size label
			frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & APIRatingMenuItem(APIRatingIndex)
			
			'Flange Wt =
			TempString = CStr(System.Math.Round(Val(ActiveDba(1, MainSize, 20)) * WeightFactor, 2))
			
			frmCyvibex.Label2.Text = "Flange Wt =  " & TempString & " " & WeightSign
			
			'Studbolts and Nuts Wt =
			TempString = CStr(System.Math.Round(Val(ActiveDba(1, MainSize, 22)) * WeightFactor, 2))
			
			frmCyvibex.Label3.Text = "Studbolts and Nuts Wt =  " & TempString & " " & WeightSign
			
			' Columns 48 to 50 and 53 are overwritten with display text built from columns 11, 13
			' and 9.
			ActiveDba(1, MainSize, 48) = ActiveDba(1, MainSize, 11) & " Holes" 'StudBolts Qty:
			ActiveDba(1, MainSize, 49) = ActiveDba(1, MainSize, 13) & Inchsign & " Dia"
			ActiveDba(1, MainSize, 50) = ActiveDba(1, MainSize, 9) & Inchsign & " Min" 'Bolt Circle:
			ActiveDba(1, MainSize, 53) = "23*"
			
			frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label6.Height - 8
			
			frmCyvibex.Label6.Text = "StudBolt Size : " & ActiveDba(1, MainSize, 12) & """ UNC x " & ActiveDba(1, MainSize, 14) & Inchsign & " Long"
			
			' Label5 is placed from Label6.Top and Label4 from Label5.Top, so Label6 must be
			' positioned first. Each gap is 8 pixels.
			frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - frmCyvibex.Label5.Height - 8
			frmCyvibex.Label5.Text = "RTJ Distance Between Flgs : 0"
			
			frmCyvibex.Label4.Top = frmCyvibex.Label5.Top - frmCyvibex.Label4.Height - 8
			frmCyvibex.Label4.Text = "RTJ Ring No : " & ActiveDba(1, MainSize, 15)
			
			frmCyvibex.Label7.Text = ActivitySpecLong
			frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
			frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
			frmCyvibex.Label7.Left = (frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width) - frmCyvibex.Label7.Width - 8
			
		Catch ex As Exception
			ActiveSub = ActiveTab
			ErrorCatch()
		End Try
	End Sub
	
End Module
