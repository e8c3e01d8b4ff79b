' Fills the small-size button captions on frmCyvibex from the active table. It walks rows
' MinMainSize through LineQtyDbase1 and writes column ListCol of each row, plus the units sign,
' into Btn4_1 onward in order. It then sets the main Btn4 caption from row SmallSize. It relies on
' shared module state: ListUnitsSign is blanked on some tabs and put back on both the normal and
' the error path, so later screens see the sign unchanged.
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.FileIO

Partial Module Module1

    Public Sub DesigBtn4ValuesForSmallSize()
        Try
            ' Rev 13.10
            ' This is mainly meant for the design screens.
            c = 1
            ' The sign is saved so that blanking it below affects only this fill.
            TempListUnitsSign = ListUnitsSign
            ' Tabs whose first four characters are Grtj or Stus, or which are exactly Nuts1, show
            ' bare values with no units sign appended.
            If Mid(ActiveTab, 1, 4) = "Grtj" Or Mid(ActiveTab, 1, 4) = "Stus" _
            Or ActiveTab = "Nuts1" Then ListUnitsSign = ""
            ' Only 44 slots exist. Once c passes 44 no branch matches, so further rows are read
            ' but not shown. If LineQtyDbase1 is below MinMainSize the loop does not run, and the
            ' buttons keep whatever text they had.
            For i = MinMainSize To LineQtyDbase1
                ' The & operator turns the table value into text before the sign is appended. With
                ' an empty sign, only the value is shown.
                If c = 1 Then frmCyvibex.Btn4_1.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 2 Then frmCyvibex.Btn4_2.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 3 Then frmCyvibex.Btn4_3.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 4 Then frmCyvibex.Btn4_4.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 5 Then frmCyvibex.Btn4_5.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 6 Then frmCyvibex.Btn4_6.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 7 Then frmCyvibex.Btn4_7.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 8 Then frmCyvibex.Btn4_8.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 9 Then frmCyvibex.Btn4_9.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 10 Then frmCyvibex.Btn4_10.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                If c = 11 Then frmCyvibex.Btn4_11.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 12 Then frmCyvibex.Btn4_12.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 13 Then frmCyvibex.Btn4_13.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 14 Then frmCyvibex.Btn4_14.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 15 Then frmCyvibex.Btn4_15.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 16 Then frmCyvibex.Btn4_16.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 17 Then frmCyvibex.Btn4_17.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 18 Then frmCyvibex.Btn4_18.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 19 Then frmCyvibex.Btn4_19.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 20 Then frmCyvibex.Btn4_20.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                If c = 21 Then frmCyvibex.Btn4_21.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 22 Then frmCyvibex.Btn4_22.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 23 Then frmCyvibex.Btn4_23.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 24 Then frmCyvibex.Btn4_24.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 25 Then frmCyvibex.Btn4_25.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 26 Then frmCyvibex.Btn4_26.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 27 Then frmCyvibex.Btn4_27.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 28 Then frmCyvibex.Btn4_28.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 29 Then frmCyvibex.Btn4_29.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 30 Then frmCyvibex.Btn4_30.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                If c = 31 Then frmCyvibex.Btn4_31.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 32 Then frmCyvibex.Btn4_32.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 33 Then frmCyvibex.Btn4_33.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 34 Then frmCyvibex.Btn4_34.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 35 Then frmCyvibex.Btn4_35.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 36 Then frmCyvibex.Btn4_36.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 37 Then frmCyvibex.Btn4_37.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 38 Then frmCyvibex.Btn4_38.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 39 Then frmCyvibex.Btn4_39.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 40 Then frmCyvibex.Btn4_40.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                If c = 41 Then frmCyvibex.Btn4_41.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 42 Then frmCyvibex.Btn4_42.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 43 Then frmCyvibex.Btn4_43.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 44 Then frmCyvibex.Btn4_44.Text = ActiveDba(1, i, ListCol) & ListUnitsSign

                ' The slot advances on every row, so rows and buttons stay paired one to one.
                c = c + 1
            Next i
            ' Outside Piwt, Btn4 shows the selected small size. The status label changes only when
            ' the tooltip reads exactly "Pipe 2 Size"; otherwise it is left as it was.
            If ActiveTab <> "Piwt" Then
                frmCyvibex.Btn4.Text = ActiveDba(1, SmallSize, ListCol) & ListUnitsSign
                If frmCyvibex.Btn4.ToolTipText = "Pipe 2 Size" Then
                    frmCyvibex.StatusStrip_Btn4_Label.Text = "Size 2"
                End If
            End If

            ' Piwt gets the same caption as the other tabs, but never touches the status strip
            ' label.
            If ActiveTab = "Piwt" Then
                frmCyvibex.Btn4.Text = ActiveDba(1, SmallSize, ListCol) & ListUnitsSign
            End If

            ' The Catch path restores the sign as well, before ErrorCatch redraws the page.
            ListUnitsSign = TempListUnitsSign  ' Rev 13.10.5
        Catch
            ' The tab is recorded as ActiveSub so ErrorCatch knows which screen failed.
            ActiveSub = ActiveTab
            ListUnitsSign = TempListUnitsSign
            ErrorCatch()
        End Try
    End Sub
End Module
