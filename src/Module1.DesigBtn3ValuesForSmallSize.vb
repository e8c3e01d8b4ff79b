' Fills the numbered third column of form buttons, Btn3_1 through Btn3_44, with list values read
' from ActiveDba, then sets the main Btn3 caption from the SmallSize row. It runs entirely on
' shared module state that must be set before the call: ActiveTab, ListCol, ListUnitsSign,
' MinMainSize, LineQtyDbase1, SmallSize and the counter c. Row i of the table goes to button
' number c, and c starts at 1 and climbs with i. On some tabs the units suffix is blanked for the
' whole fill and put back afterward, both on success and on error.
Option Strict Off
Option Explicit On
Imports NorraNix.frmCyvibex
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports System
Partial Module Module1

    Public Sub DesigBtn3ValuesForSmallSize()
        'this sub is called to assign values to the third column
        'of buttons if the pipe size does not meet certain criteria
        'Used for FlatSheet Tab and Nuts and Bolts tab
        'in NutsBoltsTab tab it is used for Nuts, Bolts, and Washers (not studs, or threaded rod)
        Try

            ' With Option Strict Off and no type given, i is an Object that holds the row index
            ' for the loop below.
            Dim i
            ' c is not declared here, so it is shared module state; resetting it makes the first
            ' row, MinMainSize, land on Btn3_1. Example: MinMainSize = 3 and LineQtyDbase1 = 6
            ' give rows 3, 4, 5 and 6 on Btn3_1 through Btn3_4, while Btn3_5 through Btn3_44 keep
            ' whatever text they already had.
            c = 1

            'temprarily change ListunitsSign to "" for flatsheet tab
            'when assigning values for Btn3_x.text 

            TempListUnitsSign = ListUnitsSign
            ' Mid(ActiveTab, 1, 4) compares only the first four characters, so any tab name
            ' starting with "Grtj" or "Stus" matches, while "Nuts1" must match exactly; every
            ' other tab keeps its units sign in the captions.
            If Mid(ActiveTab, 1, 4) = "Grtj" Or _
            Mid(ActiveTab, 1, 4) = "Stus" Or _
            ActiveTab = "Nuts1" Then
                ' The original sign was saved into TempListUnitsSign just above, so this blank
                ' must come after that save or the sign would be lost.
                ListUnitsSign = ""
            End If

            ' If LineQtyDbase1 is below MinMainSize the loop body never runs and no numbered
            ' button changes. If the range holds more than 44 rows, c passes 44, no branch
            ' matches, and the extra rows are read by no branch and shown on no button.
            For i = MinMainSize To LineQtyDbase1 Step 1

                If c = 1 Then
                    ' Every branch reads the same cell shape: the first index is fixed at 1, i
                    ' picks the row and ListCol the column; the & concatenation turns the cell
                    ' into text before the sign is appended.
                    frmCyvibex.Btn3_1.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 2 Then
                    frmCyvibex.Btn3_2.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 3 Then
                    frmCyvibex.Btn3_3.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 4 Then
                    frmCyvibex.Btn3_4.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 5 Then
                    frmCyvibex.Btn3_5.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 6 Then
                    frmCyvibex.Btn3_6.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 7 Then
                    frmCyvibex.Btn3_7.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 8 Then
                    frmCyvibex.Btn3_8.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 9 Then
                    frmCyvibex.Btn3_9.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 10 Then
                    frmCyvibex.Btn3_10.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 11 Then
                    frmCyvibex.Btn3_11.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 12 Then
                    frmCyvibex.Btn3_12.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 13 Then
                    frmCyvibex.Btn3_13.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 14 Then
                    frmCyvibex.Btn3_14.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 15 Then
                    frmCyvibex.Btn3_15.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 16 Then
                    frmCyvibex.Btn3_16.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 17 Then
                    frmCyvibex.Btn3_17.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 18 Then
                    frmCyvibex.Btn3_18.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 19 Then
                    frmCyvibex.Btn3_19.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 20 Then
                    frmCyvibex.Btn3_20.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 21 Then
                    frmCyvibex.Btn3_21.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 22 Then
                    frmCyvibex.Btn3_22.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 23 Then
                    frmCyvibex.Btn3_23.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 24 Then
                    frmCyvibex.Btn3_24.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 25 Then
                    frmCyvibex.Btn3_25.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 26 Then
                    frmCyvibex.Btn3_26.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 27 Then
                    frmCyvibex.Btn3_27.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 28 Then
                    frmCyvibex.Btn3_28.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 29 Then
                    frmCyvibex.Btn3_29.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 30 Then
                    frmCyvibex.Btn3_30.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 31 Then
                    frmCyvibex.Btn3_31.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 32 Then
                    frmCyvibex.Btn3_32.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 33 Then
                    frmCyvibex.Btn3_33.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 34 Then
                    frmCyvibex.Btn3_34.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 35 Then
                    frmCyvibex.Btn3_35.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 36 Then
                    frmCyvibex.Btn3_36.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 37 Then
                    frmCyvibex.Btn3_37.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 38 Then
                    frmCyvibex.Btn3_38.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 39 Then
                    frmCyvibex.Btn3_39.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 40 Then
                    frmCyvibex.Btn3_40.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 41 Then
                    frmCyvibex.Btn3_41.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 42 Then
                    frmCyvibex.Btn3_42.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 43 Then
                    frmCyvibex.Btn3_43.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 44 Then
                    frmCyvibex.Btn3_44.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If

                ' The counter moves on after every row whether or not a button matched, which
                ' keeps c equal to i - MinMainSize + 1 throughout the loop.
                c = c + 1

            Next

            ' The two tests on ActiveTab are exclusive, so Btn3 is set exactly once; the
            ' non-"Piwt" branch also checks the tooltip.
            If ActiveTab <> "Piwt" Then
                ' SmallSize is used as a row index independent of the loop range, so Btn3 can show
                ' a row that none of the numbered buttons show.
                frmCyvibex.Btn3.Text = ActiveDba(1, SmallSize, ListCol) & ListUnitsSign
                ' The status label changes only when the tooltip is exactly "Pipe 2 Size";
                ' otherwise the label keeps its previous text.
                If frmCyvibex.Btn3.ToolTipText = "Pipe 2 Size" Then
                    frmCyvibex.StatusStrip_Btn3_Label.Text = "Size 2"
                End If
            End If
            If ActiveTab = "Piwt" Then
                frmCyvibex.Btn3.Text = ActiveDba(1, SmallSize, ListCol) & ListUnitsSign
            End If
            ' This restore runs only after both Btn3 assignments, so Btn3 also gets the blanked
            ' sign. The Catch path restores ListUnitsSign as well if anything in the Try fails.
            ListUnitsSign = TempListUnitsSign

        Catch ex As Exception
            ' ActiveSub receives the tab name before ErrorCatch runs, and the sign is restored
            ' before that call, so code reached from ErrorCatch sees the original ListUnitsSign
            ' rather than the blanked one.
            ActiveSub = ActiveTab
            ListUnitsSign = TempListUnitsSign
            ErrorCatch()
            Exit Sub
        End Try


    End Sub
End Module
