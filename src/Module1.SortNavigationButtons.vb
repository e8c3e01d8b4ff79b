' Fits the main form's tab navigation strip to the current tab and tab position. Five toolbar
' buttons are first made visible, then Combo1's width and image are set from the prefix of
' ActiveTab, and the status label is sized from that width. The first/back and forward/last images
' change with TabbCount relative to TabbQty, and a single tab hides the whole navigation group. On
' any error, ActiveTab is stored in ActiveSub before ErrorCatch runs.
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.PowerPacks

Partial Module Module1

#Region "Declarations"

#End Region

#Region "Navigation"

    Public Sub SortNavigationButtons()
        Try
            frmCyvibex.ToolStripButton9.Visible = True
            frmCyvibex.ToolStripButton15.Visible = True
            frmCyvibex.ToolStripButton17.Visible = True
            frmCyvibex.ToolStripButton18.Visible = True
            frmCyvibex.ToolStripButton19.Visible = True

            ' Width 220 is the default, which the prefix checks below replace. For example, a tab
            ' starting "Gflt" ends at width 400 with the 420 image.
            frmCyvibex.Combo1.Width = 220
            frmCyvibex.Combo1.Image = Combo1_Blank_220_BMP

            If Mid(ActiveTab, 1, 4) = "Gflt" Or Mid(ActiveTab, 1, 4) = "Gspr" Then
                frmCyvibex.Combo1.Width = 400
                frmCyvibex.Combo1.Image = Combo1_Blank_420_BMP
            End If

            If Mid(ActiveTab, 1, 4) = "Gpas" Or Mid(ActiveTab, 1, 4) = "Ftsw" Or Mid(ActiveTab, 1, 4) = "Ftsc" Then
                frmCyvibex.Combo1.Width = 275
                frmCyvibex.Combo1.Image = Combo1_Blank_275_BMP
            End If

            If Mid(ActiveTab, 1, 4) = "Blnu" Then
                frmCyvibex.Combo1.Width = 275
                frmCyvibex.Combo1.Image = Combo1_Blank_275_BMP
            End If

            If Mid(ActiveTab, 1, 4) = "Vlbw" Then
                frmCyvibex.Combo1.Width = 275
                frmCyvibex.Combo1.Image = Combo1_Blank_275_BMP
            End If

            If Mid(ActiveTab, 1, 4) = "Flbx" Then
                frmCyvibex.Combo1.Width = 275
                frmCyvibex.Combo1.Image = Combo1_Blank_275_BMP
            End If

            If Mid(ActiveTab, 1, 3) = "Srr" Then
                frmCyvibex.Combo1.Width = 270
                frmCyvibex.Combo1.Image = Combo1_Blank_270_BMP
            End If

            ' Only the exact name "Gpas4" hides these buttons. Every other tab keeps them visible
            ' because of the reset at the top.
            If ActiveTab = "Gpas4" Then
                frmCyvibex.ToolStripButton9.Visible = False
                frmCyvibex.ToolStripButton15.Visible = False
                frmCyvibex.ToolStripButton17.Visible = False
                frmCyvibex.ToolStripButton18.Visible = False
                frmCyvibex.ToolStripButton19.Visible = False
            End If

            ' For example, a combo width of 220 gives a label width of 347, and 400 gives 527.
            frmCyvibex.StatusStrip_Tab_Label.Width = frmCyvibex.Combo1.Width + 127

            ' The "b" images mark an end that has been reached. With TabbCount 1 of 5, first/back
            ' get "b" and forward/last get "a".
            If TabbCount = 1 Then
                frmCyvibex.ToolStripButton1.Image = First_b_BMP
                frmCyvibex.ToolStripButton2.Image = Back_b_BMP
            Else
                frmCyvibex.ToolStripButton1.Image = First_a_BMP
                frmCyvibex.ToolStripButton2.Image = Back_a_BMP
            End If

            If TabbCount = TabbQty Then
                frmCyvibex.ToolStripButton3.Image = Forward_b_BMP
                frmCyvibex.ToolStripButton4.Image = Last_b_BMP
            Else
                frmCyvibex.ToolStripButton3.Image = Forward_a_BMP
                frmCyvibex.ToolStripButton4.Image = Last_a_BMP
            End If

            ' Exiting early skips the re-show below.
            If TabbQty = 1 Then
                frmCyvibex.ToolStripButton1.Visible = False
                frmCyvibex.ToolStripButton2.Visible = False
                frmCyvibex.ToolStripButton3.Visible = False
                frmCyvibex.ToolStripButton4.Visible = False
                frmCyvibex.Combo1.Visible = False
                frmCyvibex.StatusStrip_Tab_Label.Visible = False

                Exit Sub
            End If

            ' These lines undo the hiding left by an earlier call that had a single tab.
            frmCyvibex.ToolStripButton1.Visible = True
            frmCyvibex.ToolStripButton2.Visible = True
            frmCyvibex.ToolStripButton3.Visible = True
            frmCyvibex.ToolStripButton4.Visible = True
            frmCyvibex.Combo1.Visible = True
            frmCyvibex.StatusStrip_Tab_Label.Visible = True

        Catch
            ActiveSub = ActiveTab
            ErrorCatch()
        End Try
    End Sub

#End Region

End Module
