Partial Module Module1

    ''' <summary>
    ''' Sets Title, ActivityTitle and ActivitySpecLong for ActiveTab, and gathers the sector's pages
    ''' into TabArray and TitleArray for the page picker, all from Database\Gensets\SearchFile.csv:
    ''' column 1 the page, 2 the title shown, 3 the short title of the header lines, 6 the
    ''' standard.
    ''' </summary>
    Public Sub GetTitle()
        Try
            If SearchFileQty = 0 Then LoadSearchFile()
            Title = "" : ActivityTitle = "" : ActivitySpecLong = ""
            TitleArrayQty = 0
            For row As Integer = 1 To SearchFileQty
                If SearchRef(row, 1) = ActiveTab Then
                    ActivityTitle = SearchRef(row, 2)
                    Title = SearchRef(row, 3)
                    ActivitySpecLong = SearchRef(row, 6)
                End If
                If Mid(SearchRef(row, 1), 1, 4) = Mid(ActiveTab, 1, 4) Then
                    TitleArrayQty = TitleArrayQty + 1
                    TabArray(TitleArrayQty) = SearchRef(row, 1)
                    TitleArray(TitleArrayQty) = SearchRef(row, 2)
                End If
            Next row
            frmCyvibex.Combo1.Text = ActivityTitle
            For k As Integer = 1 To 25
                Dim Item As ToolStripItem = frmCyvibex.Combo1.DropDownItems("Combo1_Tab" & k)
                Item.Visible = k <= TitleArrayQty
                Item.Text = TitleArray(k)
            Next k
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

    ''' <summary>
    ''' Ticks the current sector's menu item and page, and puts back what the page routines change
    ''' one way only: the Btn tooltips (a button still named by its tooltip is hidden), the drop-down
    ''' arrows, the widths and images, and the picker's caption.
    ''' </summary>
    Public Sub AddChecks()
        Try
            For Each Menu As ToolStripMenuItem In frmCyvibex.MenuStrip1.Items.OfType(Of ToolStripMenuItem)()
                Menu.Checked = Menu.Tag = Mid(ActiveTab, 1, 4)
                For Each Item As ToolStripMenuItem In Menu.DropDownItems.OfType(Of ToolStripMenuItem)()
                    Item.Checked = Item.Tag = Mid(ActiveTab, 1, 4)
                Next
            Next
            For k As Integer = 1 To 25
                CType(frmCyvibex.Combo1.DropDownItems("Combo1_Tab" & k), ToolStripMenuItem).Checked = TabArray(k) = ActiveTab
            Next k
            For Each Btn As ToolStripDropDownButton In {frmCyvibex.Btn1, frmCyvibex.Btn2, frmCyvibex.Btn3, frmCyvibex.Btn4, frmCyvibex.Btn5, frmCyvibex.Btn6}
                Btn.ToolTipText = Btn.Name
                Btn.ShowDropDownArrow = True
                Btn.Width = 110
                Btn.Image = Nothing
            Next
            frmCyvibex.StatusStrip_Tab_Label.Visible = True
        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

End Module
