' Builds the small-size swage display. The first routine fills header cells of the selected row in
' database 1, then writes the title and weight to frmCyvibex, clears the other labels and places
' Label7. The second gathers the reduced sizes listed against PipeNominalBore2 and makes sure
' PipeReducedSize is one of them. Both routines record ActiveTab in ActiveSub and call ErrorCatch
' on any exception.
Option Explicit On

Imports System.Math
Partial Module Module1

    Public Sub Fswa3_Headers()
        Try
            ActiveDba(1, MainSize, 11) = "37.5*"
            ActiveDba(1, MainSize, 12) = ActiveDba(1, MainSize, 5) & Inchsign & " ~ " & ActiveDba(1, MainSize, 6) & Inchsign
            ActiveDba(1, MainSize, 13) = "Long Nipple"
            ActiveDba(1, MainSize, 14) = "Close Nipple"
            ActiveDba(1, MainSize, 15) = "Short Nipple"
            ActiveDba(1, MainSize, 16) = "Plain End"
            ActiveDba(1, MainSize, 17) = "Bevel End"
            ' Column 18 takes its weight from column 7, 8, 9 or 10, depending on the schedule. For
            ' any other Sch it keeps whatever it already held.
            If Sch = "40" Or Sch = "STD" Then ActiveDba(1, MainSize, 18) = ActiveDba(1, MainSize, 7)
            If Sch = "80" Or Sch = "XS" Then ActiveDba(1, MainSize, 18) = ActiveDba(1, MainSize, 8)
            If Sch = "160" Then ActiveDba(1, MainSize, 18) = ActiveDba(1, MainSize, 9)
            If Sch = "XXS" Then ActiveDba(1, MainSize, 18) = ActiveDba(1, MainSize, 10)
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " Sch-" & Sch
            If Units = "Imperial" Then
                AnyString = "/ft"
            Else
                AnyString = "/m"
            End If
            ' Val reads the weight text, so "12.345" becomes 12.35. Text with no leading number
            ' gives 0, which is shown as N/A.
            TempString = Round(Val(ActiveDba(1, MainSize, 18)), 2)
            If TempString = "0" Then TempString = "N/A"

            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign & AnyString

            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ""

            ' Label7 sits 8 pixels above the status strip, spans half its width and ends 8 pixels
            ' from its right edge. A strip at left 0 with width 800 gives width 400 and left 392.
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - frmCyvibex.Label7.Height - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Public Sub DesigSwageSmallSizeList()
        Dim crb As Object
        Dim i As Integer
        Try
            LoadDataBase1()
            ssc = 0
            For crb = 1 To LineQtyDbase1 Step 1
                ' Every matching row advances the count, but a value is stored at that count only
                ' when the reduced-size column is non-empty.
                If ActiveDba(1, crb, ListCol) = PipeNominalBore2 Then
                    ssc = ssc + 1
                    If ActiveDba(1, crb, ListCol + 2) <> "" Then
                        ReducedSize(ssc) = ActiveDba(1, crb, ListCol + 2)
                        AnyString = ActiveDba(1, crb, ListCol + 2)
                        AnyString2 = ReducedSize(ssc)
                    End If
                End If
            Next
            ReducedSizeQty = ssc
            WT_Found = "No"
            For i = 1 To ReducedSizeQty Step 1
                AnyString = ReducedSize(i)
                If ReducedSize(i) = PipeReducedSize Then WT_Found = "Yes"
            Next
            ' If the current reduced size is not among the collected ones, the last collected
            ' entry replaces it.
            If WT_Found = "No" Then PipeReducedSize = ReducedSize(ReducedSizeQty)
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
End Module
