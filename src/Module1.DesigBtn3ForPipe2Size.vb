' Works out which rows of the size table may be offered as a second pipe size for the current main
' size, clamps the chosen second size into that range, and writes the matching labels onto the
' Btn3 buttons of frmCyvibex. It reads shared module state set elsewhere. ActiveTab picks the
' table and any fixed limit columns, Units picks the marker value for the limit search, and
' MainSize and SmallSize give the current rows. The computed LowerLimit and HigherLimit stay in
' shared fields, and SmallSize is changed in place, so later code sees the clamped value.
Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Module Module1



    Public Sub DesigBtn3ForPipe2Size()
        Try
            'Finds the High and Low Limits
            Dim i As Integer
            ' Scans columns 4 to 38 of the MainSize row for the first non-zero entry whose left
            ' neighbour is "0" or the unit marker, and sets the lower row limit to that column
            ' minus 2. For example, a first non-zero value in column 7 with column 6 holding "0"
            ' gives LowerLimit 5. If no column matches, the loop runs out and LowerLimit keeps
            ' whatever value it already held.
            For i = 4 To 38
                ' Comp1 reads table 3 for this search, and every other tab reads table 1.
                If ActiveTab = "Comp1" Then
                    A = ActiveDba(3, MainSize, i)
                    AnyString = ActiveDba(3, MainSize, i - 1)
                Else
                    A = ActiveDba(1, MainSize, i)
                    AnyString = ActiveDba(1, MainSize, i - 1)
                End If
                ' The marker is "1" for Imperial and "25" for Metric. With any other Units value,
                ' AnyString2 keeps its earlier contents.
                If Units = "Imperial" Then AnyString2 = "1"
                If Units = "Metric" Then AnyString2 = "25"
                ' And binds tighter than Or, so this reads as (A non-zero and previous "0") or (A
                ' non-zero and previous equal to the marker).
                If A <> "0" And AnyString = "0" Or A <> "0" And
                    AnyString = AnyString2 Then LowerLimit = i - 2 : GoTo RowFound
            Next

RowFound:

            ' By default the second size may go up to the main size row itself.
            HigherLimit = MainSize

            ' The tabs below replace the searched limits with row numbers stored in fixed columns
            ' of the MainSize row of table 1. Val turns the text into a number and gives 0 for
            ' text that does not start with a number. Ftsc15, Flre1 and Flre2 set only the lower
            ' limit, so HigherLimit stays at MainSize.
            If ActiveTab = "Ftsc14" Then
                LowerLimit = Val(ActiveDba(1, MainSize, 16))
                HigherLimit = Val(ActiveDba(1, MainSize, 17))
            End If

            If ActiveTab = "Ftsc15" Then
                LowerLimit = Val(ActiveDba(1, MainSize, 19))
            End If

            If ActiveTab = "Ftsc16" Then
                LowerLimit = Val(ActiveDba(1, MainSize, 6))
                HigherLimit = Val(ActiveDba(1, MainSize, 7))
            End If

            If ActiveTab = "Ftsc25" Then
                LowerLimit = Val(ActiveDba(1, MainSize, 6))
                HigherLimit = Val(ActiveDba(1, MainSize, 7))
            End If

            If ActiveTab = "Ftsw8" Then
                LowerLimit = Val(ActiveDba(1, MainSize, 7))
                HigherLimit = Val(ActiveDba(1, MainSize, 8))
            End If

            If ActiveTab = "Ftsw10" Then
                LowerLimit = Val(ActiveDba(1, MainSize, 5))
                HigherLimit = Val(ActiveDba(1, MainSize, 6))
            End If

            If ActiveTab = "Ftsw11" Then
                LowerLimit = Val(ActiveDba(1, MainSize, 4))
                HigherLimit = Val(ActiveDba(1, MainSize, 5))
            End If

            If ActiveTab = "Ftsw12" Then
                LowerLimit = Val(ActiveDba(1, MainSize, 35))
                HigherLimit = Val(ActiveDba(1, MainSize, 36))
            End If

            If ActiveTab = "Flre1" Then
                LowerLimit = 4
            End If

            If ActiveTab = "Flre2" Then
                LowerLimit = 4
            End If

            ' Clamps SmallSize into the range. If LowerLimit exceeds HigherLimit, the second test
            ' wins and SmallSize ends at LowerLimit.
            If SmallSize > HigherLimit Then SmallSize = HigherLimit
            If SmallSize < LowerLimit Then SmallSize = LowerLimit

            ' c counts buttons from 1 while i walks the allowed rows, so LowerLimit 5 and
            ' HigherLimit 12 label Btn3_1 to Btn3_8 with rows 5 to 12. Only 40 buttons are
            ' handled, so rows past the 40th get no button, and buttons past the last row keep
            ' their previous text. Labels come from table 1 even on Comp1.
            c = 1
            For i = LowerLimit To HigherLimit
                If c = 1 Then frmCyvibex.Btn3_1.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 2 Then frmCyvibex.Btn3_2.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 3 Then frmCyvibex.Btn3_3.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 4 Then frmCyvibex.Btn3_4.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 5 Then frmCyvibex.Btn3_5.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 6 Then frmCyvibex.Btn3_6.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 7 Then frmCyvibex.Btn3_7.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 8 Then frmCyvibex.Btn3_8.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 9 Then frmCyvibex.Btn3_9.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 10 Then frmCyvibex.Btn3_10.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 11 Then frmCyvibex.Btn3_11.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 12 Then frmCyvibex.Btn3_12.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 13 Then frmCyvibex.Btn3_13.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 14 Then frmCyvibex.Btn3_14.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 15 Then frmCyvibex.Btn3_15.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 16 Then frmCyvibex.Btn3_16.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 17 Then frmCyvibex.Btn3_17.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 18 Then frmCyvibex.Btn3_18.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 19 Then frmCyvibex.Btn3_19.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 20 Then frmCyvibex.Btn3_20.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 21 Then frmCyvibex.Btn3_21.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 22 Then frmCyvibex.Btn3_22.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 23 Then frmCyvibex.Btn3_23.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 24 Then frmCyvibex.Btn3_24.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 25 Then frmCyvibex.Btn3_25.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 26 Then frmCyvibex.Btn3_26.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 27 Then frmCyvibex.Btn3_27.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 28 Then frmCyvibex.Btn3_28.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 29 Then frmCyvibex.Btn3_29.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 30 Then frmCyvibex.Btn3_30.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 31 Then frmCyvibex.Btn3_31.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 32 Then frmCyvibex.Btn3_32.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 33 Then frmCyvibex.Btn3_33.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 34 Then frmCyvibex.Btn3_34.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 35 Then frmCyvibex.Btn3_35.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 36 Then frmCyvibex.Btn3_36.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 37 Then frmCyvibex.Btn3_37.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 38 Then frmCyvibex.Btn3_38.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 39 Then frmCyvibex.Btn3_39.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                If c = 40 Then frmCyvibex.Btn3_40.Text = ActiveDba(1, i, ListCol) &
                    ListUnitsSign
                c = c + 1
            Next
            ' The main button shows the clamped SmallSize row, in the same text format as the list
            ' buttons.
            frmCyvibex.Btn3.Text = ActiveDba(1, SmallSize, ListCol) & ListUnitsSign
            frmCyvibex.StatusStrip_Btn3_Label.Text = "Size 2"

        Catch
            ' Any exception in the block lands here. ActiveSub records the current tab before
            ' ErrorCatch runs, and buttons labelled before the failure keep their new text.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
