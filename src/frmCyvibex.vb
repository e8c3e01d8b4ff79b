Option Strict Off

''' <summary>
''' The main window. Module1 does the work; this class starts it up, keeps the drawing on screen,
''' and hands each menu, picker, arrow and option click to the module routine that serves it.
''' </summary>
Public Class frmCyvibex
    ' Set once the first page has been drawn, so that the resize events raised while the window
    ' is being laid out do not run Clicker before Load has prepared the settings.
    Private PageShown As Boolean

    Private Sub frmCyvibex_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        CreateSettingsFolder()
        GetAppPath()
        AppName = "NorraNix"
        VersionNumber = "14.1"
        ShortVersionNumber = "14.1"
        Rev = "07"
        ' The artwork is not shipped, so each bitmap is a blank of the width the code expects.
        Combo1_Blank_150_BMP = New Bitmap(150, 16)
        Combo1_Blank_220_BMP = New Bitmap(220, 16)
        Combo1_Blank_420_BMP = New Bitmap(420, 16)
        Combo1_Blank_275_BMP = New Bitmap(275, 16)
        Combo1_Blank_270_BMP = New Bitmap(270, 16)
        First_a_BMP = New Bitmap(16, 16) : First_b_BMP = New Bitmap(16, 16)
        Back_a_BMP = New Bitmap(16, 16) : Back_b_BMP = New Bitmap(16, 16)
        Forward_a_BMP = New Bitmap(16, 16) : Forward_b_BMP = New Bitmap(16, 16)
        Last_a_BMP = New Bitmap(16, 16) : Last_b_BMP = New Bitmap(16, 16)
        ' The registry keys name the Pro edition, so its menu and colour routine applies.
        DesigMenusForCyvibexPro()
        DesigCombos()
        LoadConfigs()
        LoadSizeAndLocation()
        ' LoadSizeAndLocation puts back the defaults for values it finds unusable; a Top of 0 is
        ' left only when reading fails, and this run then keeps the defaults.
        If frmCyvibexTop <> 0 Then
            Top = frmCyvibexTop
            Left = frmCyvibexLeft
            Width = frmCyvibexWidth
            Height = frmCyvibexHeight
        End If
        LoadActiveTab()
        LoadTabListIndex()
    End Sub

    Private Sub frmCyvibex_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Clicker()
        PageShown = True
    End Sub

    ''' <summary>
    ''' DoDrawing paints through CreateGraphics, which the window does not keep, so every repaint
    ''' shows the last drawn bitmap again.
    ''' </summary>
    Private Sub frmCyvibex_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        If b1 IsNot Nothing Then e.Graphics.DrawImage(b1, 0, 0)
    End Sub

    ' The drawing's scale and the labels' places follow the window size, so the page is drawn
    ' again whenever the size changes (a drag, maximise or restore).
    Private Sub frmCyvibex_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged
        If PageShown And WindowState <> FormWindowState.Minimized Then Clicker()
    End Sub

    Private Sub frmCyvibex_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Dim Place As Rectangle = Bounds
        If WindowState <> FormWindowState.Normal Then Place = RestoreBounds
        frmCyvibexTop = Place.Top
        frmCyvibexLeft = Place.Left
        frmCyvibexWidth = Place.Width
        frmCyvibexHeight = Place.Height
        SaveSizeAndLocation()
        SaveActiveTab()
    End Sub

    Private Sub frmCyvibex_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Application.Exit()
    End Sub

    ''' <summary>
    ''' A sector item carries its four-letter sector in Tag and opens that sector at the page last
    ''' used there.
    ''' </summary>
    Private Sub Sector_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
            FlangeTab1.Click, FlangeTab2.Click, FlangeTab3.Click, FlangeTab4.Click, FlangeTab5.Click, _
            FlangeTab6.Click, FlangeTab7.Click, FlangeTab8.Click, FlangeTab9.Click, FlangeTab10.Click, _
            FlangeTab11.Click, FittingTab1.Click, FittingTab2.Click, FittingTab3.Click, FittingTab4.Click, _
            GasketTab1.Click, GasketTab2.Click, GasketTab3.Click, ValveTab1.Click, ValveTab2.Click, _
            ValveTab3.Click, ValveTab4.Click, WeldedBranchesTab1.Click, WeldedBranchesTab2.Click, StrainersTab1.Click, _
            StrainersTab2.Click, StrainersTab3.Click, StrainersTab4.Click, StrainersTab5.Click, PipeTab1.Click, _
            PipeTab2.Click, mnuLineBlanks.Click, mnuNuts.Click, mnuSpacing.Click, mnuASMEComposite.Click, _
            mnuSafeSpans.Click, mnuPipeFlexibility.Click, mnuWallThicknesCalculator.Click, mnuFlangeSafePressure.Click, mnuPipeSize.Click
        ActiveSubSector = sender.Tag
        LoadActiveSubSector()
        SaveActiveTab()
        Clicker()
    End Sub

    ''' <summary>
    ''' Opens a page of the current sector by its number and records it.
    ''' </summary>
    Private Sub OpenPage(ByVal Number As Integer)
        If Number < 1 Or Number > TabbQty Then Exit Sub
        ActiveTab = Mid(ActiveTab, 1, 4) & Number
        SaveActiveTab()
        Clicker()
    End Sub

    Private Sub Combo1_Tab_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
            Combo1_Tab1.Click, Combo1_Tab2.Click, Combo1_Tab3.Click, Combo1_Tab4.Click, Combo1_Tab5.Click, _
            Combo1_Tab6.Click, Combo1_Tab7.Click, Combo1_Tab8.Click, Combo1_Tab9.Click, Combo1_Tab10.Click, _
            Combo1_Tab11.Click, Combo1_Tab12.Click, Combo1_Tab13.Click, Combo1_Tab14.Click, Combo1_Tab15.Click, _
            Combo1_Tab16.Click, Combo1_Tab17.Click, Combo1_Tab18.Click, Combo1_Tab19.Click, Combo1_Tab20.Click, _
            Combo1_Tab21.Click, Combo1_Tab22.Click, Combo1_Tab23.Click, Combo1_Tab24.Click, Combo1_Tab25.Click
        OpenPage(CInt(Mid(sender.Name, 11)))
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton1.Click
        OpenPage(1)
    End Sub
    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton2.Click
        OpenPage(TabbCount - 1)
    End Sub
    Private Sub ToolStripButton3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton3.Click
        OpenPage(TabbCount + 1)
    End Sub
    Private Sub ToolStripButton4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton4.Click
        OpenPage(TabbQty)
    End Sub

    ''' <summary>
    ''' Steps through the page history that Clicker keeps: item 2 goes back, item 1 forward.
    ''' </summary>
    Private Sub GoToHistory(ByVal Index As Integer)
        If Index < 1 Or Index > TabListQty Then Exit Sub
        TablistIndex = Index
        SaveTabListIndex()
        ActiveTab = TabListTab(TablistIndex)
        SaveActiveTab()
        Clicker()
    End Sub
    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem2.Click
        GoToHistory(TablistIndex - 1)
    End Sub
    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem1.Click
        GoToHistory(TablistIndex + 1)
    End Sub

    Private Sub Btn1_Item_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
            Btn1_1.Click, Btn1_2.Click, Btn1_3.Click, Btn1_4.Click, Btn1_5.Click, Btn1_6.Click, _
            Btn1_7.Click, Btn1_8.Click, Btn1_9.Click, Btn1_10.Click, Btn1_11.Click, Btn1_12.Click, _
            Btn1_13.Click, Btn1_14.Click, Btn1_15.Click, Btn1_16.Click, Btn1_17.Click, Btn1_18.Click, _
            Btn1_19.Click, Btn1_20.Click, Btn1_21.Click, Btn1_22.Click, Btn1_23.Click, Btn1_24.Click, _
            Btn1_25.Click, Btn1_26.Click, Btn1_27.Click, Btn1_28.Click, Btn1_29.Click, Btn1_30.Click, _
            Btn1_31.Click, Btn1_32.Click, Btn1_33.Click, Btn1_34.Click, Btn1_35.Click, Btn1_36.Click, _
            Btn1_37.Click, Btn1_38.Click, Btn1_39.Click, Btn1_40.Click, Btn1_41.Click, Btn1_42.Click, _
            Btn1_43.Click, Btn1_44.Click
        ItemSelected = CInt(Mid(sender.Name, 6))
        Btn1Selected()
    End Sub

    Private Sub Btn2_Item_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
            Btn2_1.Click, Btn2_2.Click, Btn2_3.Click, Btn2_4.Click, Btn2_5.Click, Btn2_6.Click, _
            Btn2_7.Click, Btn2_8.Click, Btn2_9.Click, Btn2_10.Click, Btn2_11.Click, Btn2_12.Click, _
            Btn2_13.Click, Btn2_14.Click, Btn2_15.Click, Btn2_16.Click, Btn2_17.Click, Btn2_18.Click, _
            Btn2_19.Click, Btn2_20.Click, Btn2_21.Click, Btn2_22.Click, Btn2_23.Click, Btn2_24.Click, _
            Btn2_25.Click, Btn2_26.Click, Btn2_27.Click, Btn2_28.Click, Btn2_29.Click, Btn2_30.Click, _
            Btn2_31.Click, Btn2_32.Click, Btn2_33.Click, Btn2_34.Click, Btn2_35.Click, Btn2_36.Click, _
            Btn2_37.Click, Btn2_38.Click, Btn2_39.Click, Btn2_40.Click, Btn2_41.Click, Btn2_42.Click, _
            Btn2_43.Click, Btn2_44.Click
        ItemSelected = CInt(Mid(sender.Name, 6))
        Btn2Selected()
    End Sub

    Private Sub Btn3_Item_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
            Btn3_1.Click, Btn3_2.Click, Btn3_3.Click, Btn3_4.Click, Btn3_5.Click, Btn3_6.Click, _
            Btn3_7.Click, Btn3_8.Click, Btn3_9.Click, Btn3_10.Click, Btn3_11.Click, Btn3_12.Click, _
            Btn3_13.Click, Btn3_14.Click, Btn3_15.Click, Btn3_16.Click, Btn3_17.Click, Btn3_18.Click, _
            Btn3_19.Click, Btn3_20.Click, Btn3_21.Click, Btn3_22.Click, Btn3_23.Click, Btn3_24.Click, _
            Btn3_25.Click, Btn3_26.Click, Btn3_27.Click, Btn3_28.Click, Btn3_29.Click, Btn3_30.Click, _
            Btn3_31.Click, Btn3_32.Click, Btn3_33.Click, Btn3_34.Click, Btn3_35.Click, Btn3_36.Click, _
            Btn3_37.Click, Btn3_38.Click, Btn3_39.Click, Btn3_40.Click, Btn3_41.Click, Btn3_42.Click, _
            Btn3_43.Click, Btn3_44.Click
        ItemSelected = CInt(Mid(sender.Name, 6))
        Btn3Selected()
    End Sub

    Private Sub Btn4_Item_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
            Btn4_1.Click, Btn4_2.Click, Btn4_3.Click, Btn4_4.Click, Btn4_5.Click, Btn4_6.Click, _
            Btn4_7.Click, Btn4_8.Click, Btn4_9.Click, Btn4_10.Click, Btn4_11.Click, Btn4_12.Click, _
            Btn4_13.Click, Btn4_14.Click, Btn4_15.Click, Btn4_16.Click, Btn4_17.Click, Btn4_18.Click, _
            Btn4_19.Click, Btn4_20.Click, Btn4_21.Click, Btn4_22.Click, Btn4_23.Click, Btn4_24.Click, _
            Btn4_25.Click, Btn4_26.Click, Btn4_27.Click, Btn4_28.Click, Btn4_29.Click, Btn4_30.Click, _
            Btn4_31.Click, Btn4_32.Click, Btn4_33.Click, Btn4_34.Click, Btn4_35.Click, Btn4_36.Click, _
            Btn4_37.Click, Btn4_38.Click, Btn4_39.Click, Btn4_40.Click, Btn4_41.Click, Btn4_42.Click, _
            Btn4_43.Click, Btn4_44.Click
        ItemSelected = CInt(Mid(sender.Name, 6))
        Btn4Selected()
    End Sub

    Private Sub Btn5_Item_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
            Btn5_1.Click, Btn5_2.Click, Btn5_3.Click, Btn5_4.Click, Btn5_5.Click, Btn5_6.Click, _
            Btn5_7.Click, Btn5_8.Click, Btn5_9.Click
        ItemSelected = CInt(Mid(sender.Name, 6))
        Btn5Selected()
    End Sub

    Private Sub Btn6_Item_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
            Btn6_1.Click, Btn6_2.Click, Btn6_3.Click, Btn6_4.Click, Btn6_5.Click, Btn6_6.Click, _
            Btn6_7.Click, Btn6_8.Click, Btn6_9.Click
        ItemSelected = CInt(Mid(sender.Name, 6))
        Btn6Selected()
    End Sub

    ''' <summary>
    ''' A button without a drop-down shows a typed value (flow rate, pressure, temperatures, corrosion
    ''' allowance, distances, mill tolerance); a click asks for the new value in the page's units.
    ''' </summary>
    Private Sub ValueButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn2.Click, Btn3.Click, Btn4.Click, Btn5.Click, Btn6.Click
        If sender.ShowDropDownArrow Then Exit Sub
        ApplyTypedValue(sender.ToolTipText, InputBox(sender.ToolTipText & " (now " & sender.Text & ")", sender.ToolTipText, Val(sender.Text)))
    End Sub

    ''' <summary>
    ''' Stores a typed value in the variable the page reads, converted from the units the button
    ''' shows to the units it is kept in, then saves and redraws. An empty answer (or Cancel) keeps the
    ''' value as it was.
    ''' </summary>
    Friend Sub ApplyTypedValue(ByVal Setting As String, ByVal Answer As String)
        If Trim(Answer) = "" Then Exit Sub
        Dim Value As Double = Val(Answer)
        Select Case Setting
            Case "Flow Rate" : Flowrate = If(Units = "Metric", Value / FlowrateConverter, Value)
            Case "Design Pressure" : DesignPressure = Value
            Case "Ambient Temperature" : AmbTemp = Value
            Case "Design Temperature" : DesTemp = Value
            Case "Corrosion Allowance" : CorrosionAllowance = If(Units = "Metric", Value / 25.4, Value)
            Case "Distance To Anchor", "Distance Between Anchors" : Length = Value
            Case "Mill Tolerance" : MillTolerance = Value
            Case Else : Exit Sub
        End Select
        SaveSettings()
        Clicker()
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton9.Click
        If SettingsFormOpen Then Exit Sub
        SettingsFormOpen = True
        frmConfigs.Show()
    End Sub

    Private Sub ToolStripButton15_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton15.Click
        If SearchFormOpen Then Exit Sub
        SearchFormOpen = True
        frmSearch.Show()
    End Sub

    ''' <summary>
    ''' The Span pages' link to their parameters text, shown in the About window.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        TextFilePath = IO.Path.Combine("DataBase", "Span", ActiveTab & ".txt")
        If AboutFormOpen Then
            LoadTextFile()
            Exit Sub
        End If
        AboutFormOpen = True
        frmAbout.Show()
    End Sub

    ''' <summary>
    ''' The Maint combo runs the chosen routine and then shows "Maint" again.
    ''' </summary>
    Private Sub ToolStripComboBox6_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripComboBox6.SelectedIndexChanged
        Select Case ToolStripComboBox6.Text
            Case "ExportForAPPS" : ExportForAPPS()
            Case "ExportForSAAS" : ExportForSAAS()
            Case "LoadIcon" : LoadIcon()
            Case "Load Dxf" : LoadDxf()
            Case "View Database 1" : ViewDataBase1()
            Case "View Database 2" : ViewDataBase2()
            Case "View Database 3" : ViewDataBase3()
            Case "Check Current Tab" : frmChecker.Show()
            Case "Initialize for distribution" : InitializeforDistribution()
            Case "Save Default Tabs" : AddDefaultSettings_Old()
            Case "UploadUserFilePerl" : UploadUserFilePerl()
            Case Else : Exit Sub
        End Select
        ToolStripComboBox6.Text = "Maint"
    End Sub
End Class
