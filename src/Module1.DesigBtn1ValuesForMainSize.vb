' Fills the numbered Btn1_n buttons on frmCyvibex with consecutive rows of the active table, then
' shows the row at MainSize on Btn1 and sets its status-strip label. Each label is column ListCol
' of ActiveDba with the unit suffix ListUnitsSign appended. For some tabs the suffix is blanked
' for the duration of the call. The original suffix is put back both on success and in the Catch
' block. The method relies on module-level state shared with other code: c, ListUnitsSign,
' TempListUnitsSign, A and ActiveSub.
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic

Partial Module Module1

    Public Sub DesigBtn1ValuesForMainSize()
        Dim i As Object
        Try
            ' c is the button counter; starting at 1 sends the first row to Btn1_1.
            c = 1

            ' Keeps the caller's suffix so it can be restored later; otherwise the blanking below
            ' would carry over to later labels.
            TempListUnitsSign = ListUnitsSign
            ' Tabs whose name starts with "Grtj" or "Stus", or is exactly "Nuts1", get labels with
            ' no units.
            If Mid(ActiveTab, 1, 4) = "Grtj" Or Mid(ActiveTab, 1, 4) = "Stus" Or ActiveTab = "Nuts1" Then
                ListUnitsSign = ""
            End If

            ' Example: with MinMainSize = 5 and LineQtyDbase1 = 8, rows 5 to 8 fill Btn1_1 to
            ' Btn1_4, and Btn1_5 onward keep their old text. Rows beyond the 44th match no button
            ' and are skipped. If LineQtyDbase1 is below MinMainSize, no button changes.
            For i = MinMainSize To LineQtyDbase1
                ' The first index of ActiveDba is fixed at 1 for every button.
                If c = 1 Then frmCyvibex.Btn1_1.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 2 Then frmCyvibex.Btn1_2.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 3 Then frmCyvibex.Btn1_3.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 4 Then frmCyvibex.Btn1_4.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 5 Then frmCyvibex.Btn1_5.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 6 Then frmCyvibex.Btn1_6.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 7 Then frmCyvibex.Btn1_7.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 8 Then frmCyvibex.Btn1_8.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 9 Then frmCyvibex.Btn1_9.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 10 Then frmCyvibex.Btn1_10.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 11 Then frmCyvibex.Btn1_11.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 12 Then frmCyvibex.Btn1_12.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 13 Then frmCyvibex.Btn1_13.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 14 Then frmCyvibex.Btn1_14.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 15 Then frmCyvibex.Btn1_15.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 16 Then frmCyvibex.Btn1_16.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 17 Then frmCyvibex.Btn1_17.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 18 Then frmCyvibex.Btn1_18.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 19 Then frmCyvibex.Btn1_19.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 20 Then frmCyvibex.Btn1_20.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 21 Then frmCyvibex.Btn1_21.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 22 Then frmCyvibex.Btn1_22.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 23 Then frmCyvibex.Btn1_23.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 24 Then frmCyvibex.Btn1_24.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 25 Then frmCyvibex.Btn1_25.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 26 Then frmCyvibex.Btn1_26.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 27 Then frmCyvibex.Btn1_27.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 28 Then frmCyvibex.Btn1_28.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 29 Then frmCyvibex.Btn1_29.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 30 Then frmCyvibex.Btn1_30.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 31 Then frmCyvibex.Btn1_31.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 32 Then frmCyvibex.Btn1_32.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 33 Then frmCyvibex.Btn1_33.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 34 Then frmCyvibex.Btn1_34.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 35 Then frmCyvibex.Btn1_35.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 36 Then frmCyvibex.Btn1_36.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 37 Then frmCyvibex.Btn1_37.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 38 Then frmCyvibex.Btn1_38.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 39 Then frmCyvibex.Btn1_39.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 40 Then frmCyvibex.Btn1_40.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 41 Then frmCyvibex.Btn1_41.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 42 Then frmCyvibex.Btn1_42.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 43 Then frmCyvibex.Btn1_43.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                If c = 44 Then frmCyvibex.Btn1_44.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                ' Advances once per row, so the button number is always i - MinMainSize + 1.
                c = c + 1
            Next i
            ' Both branches put the same text on Btn1; only tabs other than "Piwt" and "Fswa" also
            ' copy it into A.
            If ActiveTab <> "Piwt" And ActiveTab <> "Fswa" Then
                A = ActiveDba(1, MainSize, ListCol) & ListUnitsSign
                frmCyvibex.Btn1.Text = ActiveDba(1, MainSize, ListCol) & ListUnitsSign
            End If
            If ActiveTab = "Piwt" Or ActiveTab = "Fswa" Then
                frmCyvibex.Btn1.Text = ActiveDba(1, MainSize, ListCol) & ListUnitsSign
            End If
            ' Restores the suffix that was saved before the optional blanking.
            ListUnitsSign = TempListUnitsSign
            ' Defaults to "Size" and switches to "Size 1" only when the tooltip text matches "Pipe
            ' 1 Size" exactly.
            frmCyvibex.StatusStrip_Btn1_Label.Text = "Size"
            If frmCyvibex.Btn1.ToolTipText = "Pipe 1 Size" Then
                frmCyvibex.StatusStrip_Btn1_Label.Text = "Size 1"
            End If
        Catch ex As Exception
            ' Records the active tab in ActiveSub before ErrorCatch runs. The suffix is restored
            ' here too, so an exception mid-loop cannot leave it blank.
            ActiveSub = ActiveTab
            ListUnitsSign = TempListUnitsSign
            ErrorCatch()
        End Try
    End Sub


End Module
