' Fills the main form's header labels for several kinds of component from the row of the shared
' ActiveDba table picked by MainSize, with one Sub for each kind. Each Sub builds a title line
' from the size, units sign, NPS and title, plus either the schedule or the ASME class and face.
' It shows one or two weights, clears the labels it does not use, and docks Label7 with
' ActivitySpecLong at the lower right above StatusStrip1. Several Subs also write copied or
' computed values back into ActiveDba row 1, so MainSize, SmallSize and the table must be loaded
' before they run. Errors inside a Try store ActiveTab in ActiveSub and then call ErrorCatch.
Partial Module Module1

    '***************************************************************************

    Sub Ftbw8_Headers()
        'Labels
        Try

            'Ftbw8_Headers

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & "  Sch-" & Sch
            ' Val reads the leading number of the cell text, so a non-numeric cell such as "N/A"
            ' gives 0. The value is then scaled by WeightFactor and rounded to two decimals; for
            ' example, 12.345 with a factor of 1 shows as 12.35.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 9)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            'Moving all size = Long values down to short size box
            ActiveDba(1, MainSize, 4) = ActiveDba(1, MainSize, 5)
            'except if long length connections are to change based on size
            'the standard change of mm from odd sizes 1/2  3/4 1-1/2 4 5 9 to   
            If ActiveDba(1, MainSize, 7) <> "N/A" And ActiveDba(2, MainSize, 4) <> "N/A" Then
                ' The outer check keeps "N/A" away from Val, which would read it as 0. If column 7
                ' is numerically smaller, column 8 replaces the column 5 value just copied into
                ' column 4. For example, 10 against 12 picks column 8.
                If Val(ActiveDba(1, MainSize, 7)) < Val(ActiveDba(2, MainSize, 4)) Then
                    ActiveDba(1, MainSize, 4) = ActiveDba(1, MainSize, 8)
                End If
            End If
            ' Labels 3 to 6 are shared with the other header routines, so they are emptied here to
            ' keep their earlier text from lingering.
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            ' Width is set before Left because Left uses the new width. With a strip at Left 0 and
            ' Width 800, the label gets Width 400 and Left 392, leaving an 8 pixel margin on the
            ' right and 8 pixels above the strip.
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - (frmCyvibex.Label7.Height) - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ' An exception stops the block at the failing line, so labels set before it show new
            ' text and labels after it keep their old text.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    '***************************************************************************

    Sub Ftbw9_Headers()
        Try
            'Labels

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & "  Sch-" & Sch
            ' For a reducing size, the weight column moves with SmallSize. For example, SmallSize
            ' 2 reads column 43.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, SmallSize + 41)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            'Moving all size = Long values down to short size box
            ActiveDba(1, MainSize, 5) = ActiveDba(1, MainSize, SmallSize + 2)
            ActiveDba(1, MainSize, 39) = ActiveDba(2, MainSize, 4)
            ActiveDba(1, MainSize, 44) = ActiveDba(2, SmallSize, 4)
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - (frmCyvibex.Label7.Height) - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Sub Ftbw10_Headers()
        'Labels
        Try

            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & " x " & ActiveDba(1, SmallSize, ListCol) & ListUnitsSign & NPS & " " & Title & "  Sch-" & Sch
            ' The weight is taken from the same SmallSize-shifted column as in Ftbw9_Headers.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, SmallSize + 41)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
            'Moving all size = Long values down to short size box
            ActiveDba(1, MainSize, 39) = ActiveDba(1, MainSize, SmallSize + 2)
            ' This is half the difference of the column 3 values for the two sizes; values of 10
            ' and 6 give 2. FormatDim runs before the store, so column 5 receives TempString as it
            ' stands after that call.
            TempString = (Val(ActiveDba(2, MainSize, 3)) - Val(ActiveDba(2, SmallSize, 3))) / 2
            FormatDim()
            ActiveDba(1, MainSize, 5) = TempString
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - (frmCyvibex.Label7.Height) - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Sub Ftbw11_Headers()
        'Labels
        Try
            ' The title uses the schedule and shows no second size.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & "  Sch-" & Sch
            ' Two weights are shown, long pattern from column 12 and short pattern from column 11,
            ' and only Labels 4 to 6 are cleared.
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 12)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight Long Pattern = " & TempString & WeightSign
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 11)) * WeightFactor, 2)
            frmCyvibex.Label3.Text = "Weight Short Pattern = " & TempString & WeightSign
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - (frmCyvibex.Label7.Height) - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    '***************************************************************************
    '***************************************************************************
    Sub Pipe1_Headers()
        'Labels

        frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & "  Sch-" & Sch & " " & Title
        ' These weights are not scaled by WeightFactor; each one passes through TempString and
        ' FormatDim before display. This Sub has no Try, so an exception goes to its caller.
        TempString = ActiveDba(1, MainSize, 7)
        FormatDim()
        frmCyvibex.Label2.Text = "Weight =  " & TempString & " " & WeightSign
        TempString = ActiveDba(1, MainSize, 8)
        FormatDim()
        frmCyvibex.Label3.Text = "Weight full with water =  " & TempString & " " & WeightSign

        ' Imperial rounds column 5 to four decimals, for example 0.37512 to 0.3751, and Metric
        ' rounds it to two, for example 6.356 to 6.36. Any other Units value leaves the cell as
        ' stored.
        If Units = "Imperial" Then ActiveDba(1, MainSize, 5) = Math.Round(Val(ActiveDba(1, MainSize, 5)) * 10000) / 10000
        If Units = "Metric" Then ActiveDba(1, MainSize, 5) = Math.Round(Val(ActiveDba(1, MainSize, 5)) * 100) / 100
        frmCyvibex.Label4.Text = ""
        frmCyvibex.Label5.Text = ""
        frmCyvibex.Label6.Text = ""
        frmCyvibex.Label7.Text = ActivitySpecLong
        frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - (frmCyvibex.Label7.Height) - 8
        frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
        frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8

    End Sub

    Sub Vlfl1Headers()
        Try
            ' For valves, the title line carries ASMEClass and Face in place of a schedule.
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 11)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Valve Weight = " & TempString & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            ' Label6 is docked 8 pixels above the status strip with a note about the weight
            ' source. Label5 is then stacked above it, so Label6 must be placed first.
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - (frmCyvibex.Label6.Height) - 8
            frmCyvibex.Label6.Text = "Weight based on 'Schlumberger/Cameron' valves"
            frmCyvibex.Label5.Top = frmCyvibex.Label6.Top - (frmCyvibex.Label5.Height) - 8
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - (frmCyvibex.Label7.Height) - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    ''' <summary>
    ''' Same as Vlfl1Headers except that Label5 keeps its current position and is only cleared.
    ''' </summary>
    Sub Vlfl2Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 11)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Valve Weight = " & TempString & WeightSign
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - (frmCyvibex.Label6.Height) - 8
            frmCyvibex.Label6.Text = "Weight based on 'Schlumberger/Cameron' valves"
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - (frmCyvibex.Label7.Height) - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub
    Sub Vlfl3Headers()
        Try
            frmCyvibex.Label1.Text = DN & ActiveDba(1, MainSize, ListCol) & ListUnitsSign & NPS & " " & Title & " " & ASMEClass & " " & Face
            ' A cell of exactly "N/A" displays as text instead of becoming 0 through Val; any
            ' other value is scaled and rounded as a weight.
            If ActiveDba(1, MainSize, 12) = "N/A" Then TempString = "N/A " Else TempString = Math.Round(Val(ActiveDba(1, MainSize, 12)) * WeightFactor, 2)
            frmCyvibex.Label2.Text = "Weight = " & TempString & WeightSign
            TempString = Math.Round(Val(ActiveDba(1, MainSize, 12)) * 0.8 * WeightFactor, 2)
            frmCyvibex.Label3.Text = ""
            frmCyvibex.Label4.Text = ""
            frmCyvibex.Label5.Text = ""
            frmCyvibex.Label6.Top = frmCyvibex.StatusStrip1.Top - (frmCyvibex.Label6.Height) - 8
            ' Label6 is moved to its docked spot but left empty, so no note appears for this
            ' component.
            frmCyvibex.Label6.Text = ""
            frmCyvibex.Label7.Text = ActivitySpecLong
            frmCyvibex.Label7.Top = frmCyvibex.StatusStrip1.Top - (frmCyvibex.Label7.Height) - 8
            frmCyvibex.Label7.Width = frmCyvibex.StatusStrip1.Width / 2
            frmCyvibex.Label7.Left = frmCyvibex.StatusStrip1.Left + frmCyvibex.StatusStrip1.Width - frmCyvibex.Label7.Width - 8
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
