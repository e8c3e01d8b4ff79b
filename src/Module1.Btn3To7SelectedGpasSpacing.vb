' Turns a pick from a shared list box into a pipe or valve setting, and computes the spacing
' between two pipes for a gap callout. The pick arrives as the 1-based position in ItemSelected.
' Btn3Selected to Btn6Selected read their button's ToolTipText to decide which shared variable
' that position fills, while Btn7Selected always sets SafeGap. Every handler then calls
' SaveSettings and Clicker in that order. The two spacing routines read half of the ActiveDba
' values for MainSize and SmallSize, add a fixed gap chosen by Units, and leave the result in
' Ans3; the second routine also adds each pipe's insulation allowance. Errors in every routine go
' to ErrorCatch after ActiveTab is copied into ActiveSub.
Partial Module Module1

    Public Sub Btn3Selected()
        'User clicks a selection in the list box
        Try

            ' The text turns white before any matching, so it changes even when the tooltip or
            ' position matches nothing.
            frmCyvibex.Btn3.ForeColor = Color.White

            ' Tooltips are compared exactly, so a label that matches none of these blocks changes
            ' no setting but still saves and refreshes.
            If frmCyvibex.Btn3.ToolTipText = "Actuator" Then
                If ItemSelected = 1 Then Actuator = "Lever"
                If ItemSelected = 2 Then Actuator = "Handwheel"
            End If
            If frmCyvibex.Btn3.ToolTipText = "Material" Then
                If ItemSelected = 1 Then Material = "Carbon Steel"
                If ItemSelected = 2 Then Material = "Stainless Steel"
            End If
            If frmCyvibex.Btn3.ToolTipText = "ASME Class" Then
                ' Positions run from 1, so 1 gives "150#" and 7 gives "2500#"; any other value
                ' leaves ASMEClass as it was.
                If ItemSelected = 1 Then ASMEClass = "150#"
                If ItemSelected = 2 Then ASMEClass = "300#"
                If ItemSelected = 3 Then ASMEClass = "400#"
                If ItemSelected = 4 Then ASMEClass = "600#"
                If ItemSelected = 5 Then ASMEClass = "900#"
                If ItemSelected = 6 Then ASMEClass = "1500#"
                If ItemSelected = 7 Then ASMEClass = "2500#"
            End If
            If frmCyvibex.Btn3.ToolTipText = "Pipe 2 Size" Then
                ' Sizes form a contiguous run starting at LowerLimit, so position 1 maps to
                ' LowerLimit itself; with LowerLimit 3, the fourth entry gives 3 + 4 - 1 = 6.
                ' SmallSize later selects the second pipe's row in ActiveDba for both spacing
                ' routines.
                SmallSize = LowerLimit + ItemSelected - 1
            End If
            If frmCyvibex.Btn3.ToolTipText = "Face Type" Then
                If ItemSelected = 1 Then Face = "RF"
                If ItemSelected = 2 Then Face = "RTJ"
            End If
            If frmCyvibex.Btn3.ToolTipText = "Pipe 1 Insulation Thickness" Then
                ' The index equals the position for 1 through 9, and any other position keeps the
                ' previous InsThkIndex; Gpas2_CalcSpacing uses this index into InsThkForCalc.
                If ItemSelected = 1 Then InsThkIndex = 1
                If ItemSelected = 2 Then InsThkIndex = 2
                If ItemSelected = 3 Then InsThkIndex = 3
                If ItemSelected = 4 Then InsThkIndex = 4
                If ItemSelected = 5 Then InsThkIndex = 5
                If ItemSelected = 6 Then InsThkIndex = 6
                If ItemSelected = 7 Then InsThkIndex = 7
                If ItemSelected = 8 Then InsThkIndex = 8
                If ItemSelected = 9 Then InsThkIndex = 9
            End If
            If frmCyvibex.Btn3.ToolTipText = "Schedule" Then
                ' Eighteen schedule labels follow list order, so position 8 gives "STD";
                ' Btn4Selected holds the same table, so any edit must be made in both.
                If ItemSelected = 1 Then Sch = "5s"
                If ItemSelected = 2 Then Sch = "5"
                If ItemSelected = 3 Then Sch = "10s"
                If ItemSelected = 4 Then Sch = "10"
                If ItemSelected = 5 Then Sch = "20"
                If ItemSelected = 6 Then Sch = "30"
                If ItemSelected = 7 Then Sch = "40s"
                If ItemSelected = 8 Then Sch = "STD"
                If ItemSelected = 9 Then Sch = "40"
                If ItemSelected = 10 Then Sch = "60"
                If ItemSelected = 11 Then Sch = "80s"
                If ItemSelected = 12 Then Sch = "XS"
                If ItemSelected = 13 Then Sch = "80"
                If ItemSelected = 14 Then Sch = "100"
                If ItemSelected = 15 Then Sch = "120"
                If ItemSelected = 16 Then Sch = "140"
                If ItemSelected = 17 Then Sch = "160"
                If ItemSelected = 18 Then Sch = "XXS"
            End If
            If frmCyvibex.Btn3.ToolTipText = "Rating" Then
                If ItemSelected = 1 Then Rating = "2000#"
                If ItemSelected = 2 Then Rating = "3000#"
                If ItemSelected = 3 Then Rating = "6000#"
                If ItemSelected = 4 Then Rating = "9000#"
            End If
            ' SaveSettings runs before Clicker, so the new value is already stored if Clicker
            ' throws into the handler below.
            SaveSettings()
            Clicker()

        Catch ex As Exception
            ' Values assigned above before a failure are not rolled back; the handler only records
            ' ActiveTab in ActiveSub and calls ErrorCatch.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Public Sub Btn4Selected()
        'User clicks a selection in the list box
        Try
            frmCyvibex.Btn4.ForeColor = Color.White

            ' Face, Pipe 2 Size and Schedule use the same mappings as Btn3Selected, so whichever
            ' button carries one of those labels applies it identically.
            If frmCyvibex.Btn4.ToolTipText = "Face Type" Then
                If ItemSelected = 1 Then Face = "RF"
                If ItemSelected = 2 Then Face = "RTJ"
            End If
            If frmCyvibex.Btn4.ToolTipText = "Full or Empty" Then
                If ItemSelected = 1 Then FullorEmpty = "Full"
                If ItemSelected = 2 Then FullorEmpty = "Empty"
            End If
            If frmCyvibex.Btn4.ToolTipText = "Pipe 2 ASME Class" Then
                ' The second pipe's class goes to ASMEClass2, which leaves the ASMEClass set
                ' through Btn3Selected untouched.
                If ItemSelected = 1 Then ASMEClass2 = "150#"
                If ItemSelected = 2 Then ASMEClass2 = "300#"
                If ItemSelected = 3 Then ASMEClass2 = "400#"
                If ItemSelected = 4 Then ASMEClass2 = "600#"
                If ItemSelected = 5 Then ASMEClass2 = "900#"
                If ItemSelected = 6 Then ASMEClass2 = "1500#"
                If ItemSelected = 7 Then ASMEClass2 = "2500#"
            End If
            If frmCyvibex.Btn4.ToolTipText = "Pipe 2 Size" Then
                SmallSize = LowerLimit + ItemSelected - 1
            End If
            If frmCyvibex.Btn4.ToolTipText = "Schedule" Then
                If ItemSelected = 1 Then Sch = "5s"
                If ItemSelected = 2 Then Sch = "5"
                If ItemSelected = 3 Then Sch = "10s"
                If ItemSelected = 4 Then Sch = "10"
                If ItemSelected = 5 Then Sch = "20"
                If ItemSelected = 6 Then Sch = "30"
                If ItemSelected = 7 Then Sch = "40s"
                If ItemSelected = 8 Then Sch = "STD"
                If ItemSelected = 9 Then Sch = "40"
                If ItemSelected = 10 Then Sch = "60"
                If ItemSelected = 11 Then Sch = "80s"
                If ItemSelected = 12 Then Sch = "XS"
                If ItemSelected = 13 Then Sch = "80"
                If ItemSelected = 14 Then Sch = "100"
                If ItemSelected = 15 Then Sch = "120"
                If ItemSelected = 16 Then Sch = "140"
                If ItemSelected = 17 Then Sch = "160"
                If ItemSelected = 18 Then Sch = "XXS"
            End If
            If frmCyvibex.Btn4.ToolTipText = "Pipe 2 Insulation Thickness" Then
                ' Pipe 2 insulation fills InsThk2Index, the second index that Gpas2_CalcSpacing
                ' passes to InsThkForCalc.
                If ItemSelected = 1 Then InsThk2Index = 1
                If ItemSelected = 2 Then InsThk2Index = 2
                If ItemSelected = 3 Then InsThk2Index = 3
                If ItemSelected = 4 Then InsThk2Index = 4
                If ItemSelected = 5 Then InsThk2Index = 5
                If ItemSelected = 6 Then InsThk2Index = 6
                If ItemSelected = 7 Then InsThk2Index = 7
                If ItemSelected = 8 Then InsThk2Index = 8
                If ItemSelected = 9 Then InsThk2Index = 9
            End If
            SaveSettings()
            Clicker()

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Public Sub Btn5Selected()
        'User clicks a selection in the list box
        Try
            frmCyvibex.Btn5.ForeColor = Color.White

            If frmCyvibex.Btn5.ToolTipText = "Insulation Thickness" Then
                ' This label writes the same InsThkIndex as Btn3's "Pipe 1 Insulation Thickness",
                ' so both feed the first pipe's allowance.
                If ItemSelected = 1 Then InsThkIndex = 1
                If ItemSelected = 2 Then InsThkIndex = 2
                If ItemSelected = 3 Then InsThkIndex = 3
                If ItemSelected = 4 Then InsThkIndex = 4
                If ItemSelected = 5 Then InsThkIndex = 5
                If ItemSelected = 6 Then InsThkIndex = 6
                If ItemSelected = 7 Then InsThkIndex = 7
                If ItemSelected = 8 Then InsThkIndex = 8
                If ItemSelected = 9 Then InsThkIndex = 9
            End If
            If frmCyvibex.Btn5.ToolTipText = "Pipe 2 ASME Class" Then
                If ItemSelected = 1 Then ASMEClass2 = "150#"
                If ItemSelected = 2 Then ASMEClass2 = "300#"
                If ItemSelected = 3 Then ASMEClass2 = "400#"
                If ItemSelected = 4 Then ASMEClass2 = "600#"
                If ItemSelected = 5 Then ASMEClass2 = "900#"
                If ItemSelected = 6 Then ASMEClass2 = "1500#"
                If ItemSelected = 7 Then ASMEClass2 = "2500#"
            End If

            SaveSettings()
            Clicker()

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Public Sub Btn6Selected()
        'User clicks a selection in the list box
        Try
            frmCyvibex.Btn6.ForeColor = Color.White

            ' The identity mapping matches Btn4Selected's "Pipe 2 Insulation Thickness" block.
            If frmCyvibex.Btn6.ToolTipText = "Pipe 2 Insulation Thickness" Then
                If ItemSelected = 1 Then InsThk2Index = 1
                If ItemSelected = 2 Then InsThk2Index = 2
                If ItemSelected = 3 Then InsThk2Index = 3
                If ItemSelected = 4 Then InsThk2Index = 4
                If ItemSelected = 5 Then InsThk2Index = 5
                If ItemSelected = 6 Then InsThk2Index = 6
                If ItemSelected = 7 Then InsThk2Index = 7
                If ItemSelected = 8 Then InsThk2Index = 8
                If ItemSelected = 9 Then InsThk2Index = 9
            End If

            SaveSettings()
            Clicker()

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    Public Sub Btn7Selected()
        'User clicks a selection in the list box
        Try
            frmCyvibex.Btn6.ForeColor = Color.White

            ' Positions 1 to 8 set SafeGap as text, so position 4 gives "65"; any other position
            ' leaves it unchanged.
            If ItemSelected = 1 Then SafeGap = "25"
            If ItemSelected = 2 Then SafeGap = "40"
            If ItemSelected = 3 Then SafeGap = "50"
            If ItemSelected = 4 Then SafeGap = "65"
            If ItemSelected = 5 Then SafeGap = "75"
            If ItemSelected = 6 Then SafeGap = "100"
            If ItemSelected = 7 Then SafeGap = "150"
            If ItemSelected = 8 Then SafeGap = "200"

            SaveSettings()
            Clicker()

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Gives Ans3 the bare pipe-to-pipe spacing; MainSize and SmallSize must already select valid
    ''' rows of ActiveDba.
    ''' </summary>
    Public Sub Gpas1_CalcSpacing()
        'Calculate the distance between 2 pipes for the Gap Callout
        Try

            'Retrieve pipe sizes
            Pipe1_Radius = Val(ActiveDba(1, MainSize, 3)) / 2
            ' Val returns 0 for text it cannot read as a number, which would drop that pipe's half
            ' from the total without raising an error.
            Pipe2_Radius = Val(ActiveDba(1, SmallSize, 3)) / 2

            ' The gap between the pipes depends on Units: 25 for Metric and 25.4 for anything
            ' else, including an unset value.
            If Units = "Metric" Then
                AnyInt = 25
            Else
                AnyInt = 25.4
            End If

            ' The numeric sum is stored in the string TempString; for example, radii 50 and 30
            ' with the metric gap give 50 + 25 + 30 = 105.
            TempString = Pipe1_Radius + AnyInt + Pipe2_Radius

            'Convert to proper selected units
            FormatDim()

            'Copy to answer
            Ans3 = TempString

            'special stuff for metric dimensions
            If Units = "Metric" Then
                ' For Metric, Ans3 is replaced with TempString rounded to a whole number,
                ' discarding the copy made just above. Math.Round rounds halves to even by
                ' default, so 112.5 becomes 112 and 113.5 becomes 114.
                Ans3 = Math.Round(Val(TempString), 0)
            End If

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Works like Gpas1_CalcSpacing but adds both pipes' insulation, so InsThkIndex and
    ''' InsThk2Index must be set through the Btn handlers first.
    ''' </summary>
    Public Sub Gpas2_CalcSpacing()
        'Calculate the distance between 2 pipes for the Gap Callout
        Try

            'Retrieve pipe sizes
            Pipe1_Radius = Val(ActiveDba(1, MainSize, 3)) / 2
            Pipe2_Radius = Val(ActiveDba(1, SmallSize, 3)) / 2

            If Units = "Metric" Then
                AnyInt = 25
            Else
                AnyInt = 25.4
            End If

            ' Each pipe's allowance comes from InsThkForCalc at its own index; for example, radii
            ' 50 and 30, allowances 40 and 25 and the metric gap 25 give 170.
            TempString = Pipe1_Radius + InsThkForCalc(InsThkIndex) + AnyInt + Pipe2_Radius + InsThkForCalc(InsThk2Index)


            'Convert to proper selected units
            FormatDim()

            'Copy to answer
            Ans3 = TempString

            'special stuff for metric dimensions
            If Units = "Metric" Then
                ' Metric results are rounded the same way as in Gpas1_CalcSpacing, with halves
                ' going to the even whole number.
                Ans3 = Math.Round(Val(TempString), 0)
            End If

        Catch ex As Exception
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
