' Writes size labels onto the buttons of frmCyvibex, each label being an ActiveDba value from
' column ListCol with ListUnitsSign appended. A run of rows fills the numbered buttons Btn1_1 to
' Btn1_20 in order, and the main Btn1 gets the row at MainSize. The module-level counter c is
' reset here and advanced once per row to choose the button.
Partial Module Module1

    Public Sub DesigBtn1ForAPISize()
        Try

            Dim i
            ' Resetting the shared counter makes the first row in range always land on Btn1_1,
            ' whatever an earlier call left in c.
            c = 1
            ' The units sign is copied here and written back after the buttons are filled.
            TempListUnitsSign = ListUnitsSign

            ' Rows map to buttons by position. With MinMainSize 3 and LineQtyDbase1 7, rows 3 to 7
            ' go to Btn1_1 to Btn1_5, and Btn1_6 to Btn1_20 keep their old text. If MinMainSize is
            ' greater than LineQtyDbase1, no numbered button changes.
            For i = MinMainSize To LineQtyDbase1 Step 1

                ' At most one branch matches on each pass. Once c passes 20, no branch matches, so
                ' any row after the twentieth in the range changes no button.
                If c = 1 Then
                    frmCyvibex.Btn1_1.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 2 Then
                    frmCyvibex.Btn1_2.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 3 Then
                    frmCyvibex.Btn1_3.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 4 Then
                    frmCyvibex.Btn1_4.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 5 Then
                    frmCyvibex.Btn1_5.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 6 Then
                    frmCyvibex.Btn1_6.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 7 Then
                    frmCyvibex.Btn1_7.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 8 Then
                    frmCyvibex.Btn1_8.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 9 Then
                    frmCyvibex.Btn1_9.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 10 Then
                    frmCyvibex.Btn1_10.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 11 Then
                    frmCyvibex.Btn1_11.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 12 Then
                    frmCyvibex.Btn1_12.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 13 Then
                    frmCyvibex.Btn1_13.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 14 Then
                    frmCyvibex.Btn1_14.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 15 Then
                    frmCyvibex.Btn1_15.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 16 Then
                    frmCyvibex.Btn1_16.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 17 Then
                    frmCyvibex.Btn1_17.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 18 Then
                    frmCyvibex.Btn1_18.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 19 Then
                    frmCyvibex.Btn1_19.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If
                If c = 20 Then
                    frmCyvibex.Btn1_20.Text = ActiveDba(1, i, ListCol) & ListUnitsSign
                End If

                c = c + 1
            Next

            ' The main button reads row MainSize directly, so it is set even when the loop does
            ' not run.
            frmCyvibex.Btn1.Text = ActiveDba(1, MainSize, ListCol) & ListUnitsSign

            ListUnitsSign = TempListUnitsSign
            frmCyvibex.StatusStrip_Btn1_Label.Text = "API Size"

        Catch
            ' ActiveSub is set to the current tab before ErrorCatch is called.
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub


End Module
