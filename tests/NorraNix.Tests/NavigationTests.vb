''' <summary>
''' The main window's sector menus, page picker, arrows, history, option buttons and Settings.
''' </summary>
Public Class NavigationTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    <Fact>
    Public Sub SectorItemOpensItsFirstPageThenThePageLastUsedThere()
        Dim Main = StartMainWindow()
        ' A sector item first opens the sector's first page. After Combo1_Tab2 moves to Flaa2,
        ' leaving for Flan1 and coming back reopens Flaa2, and the check marks follow the active
        ' sector.
        Main.FlangeTab2.PerformClick()
        Assert.Equal("Flaa1", ActiveTab)
        Main.Combo1_Tab2.PerformClick()
        Assert.Equal("Flaa2", ActiveTab)
        Main.FlangeTab1.PerformClick()
        Assert.Equal("Flan1", ActiveTab)
        Assert.True(Main.FlangeTab1.Checked)
        Main.FlangeTab2.PerformClick()
        Assert.Equal("Flaa2", ActiveTab)
        Assert.False(Main.FlangeTab1.Checked)
    End Sub

    <Fact>
    Public Sub PickerListsTheSectorsPagesAndArrowsStepThroughThem()
        Dim Main = StartMainWindow()
        Assert.Equal("Slip-On Flange", Main.Combo1_Tab2.Text)
        ' The picker shows one item per page of the sector. Flan's arrows reach Flan7, so Tab7 is
        ' available and Tab8 is hidden.
        Assert.True(Main.Combo1_Tab7.Available)
        Assert.False(Main.Combo1_Tab8.Available)
        ' Buttons 3 and 4 step forward and jump to the last page, and buttons 2 and 1 step back
        ' and jump to the first: Flan1, Flan2, Flan7, Flan6, Flan1.
        Main.ToolStripButton3.PerformClick()
        Assert.Equal("Flan2", ActiveTab)
        Main.ToolStripButton4.PerformClick()
        Assert.Equal("Flan7", ActiveTab)
        Main.ToolStripButton2.PerformClick()
        Assert.Equal("Flan6", ActiveTab)
        Main.ToolStripButton1.PerformClick()
        Assert.Equal("Flan1", ActiveTab)
    End Sub

    <Fact>
    Public Sub LastPageArrowReachesTheLastPageOfEverySectorItCounts()
        Dim Main = StartMainWindow()
        For Each Sector As String In {"Nuts", "Srrb"}
            ActiveTab = Sector & "1" : Clicker()
            Main.ToolStripButton4.PerformClick()
            ' TitleArrayQty is the page count Clicker loaded for the sector, so the last-page
            ' arrow must land on the sector name followed by that count.
            Assert.Equal(Sector & TitleArrayQty, ActiveTab)
        Next
    End Sub

    <Fact>
    Public Sub StripIsLaidOutAgainAfterThePageWidensThePickerOrAButton()
        Dim Main = StartMainWindow()
        Main.GasketTab1.PerformClick()
        ' Gasket pages widen the picker to 400. The arrows and Btn1 must then start right of it,
        ' which shows the strip was laid out again instead of left overlapping.
        Assert.Equal(400, Main.Combo1.Width)
        Assert.True(Main.ToolStripButton3.Bounds.Left >= Main.Combo1.Bounds.Right)
        Assert.True(Main.Btn1.Bounds.Left >= Main.ToolStripButton4.Bounds.Right)
        ActiveTab = "Fxly1" : Clicker()
        Assert.Equal(150, Main.Btn2.Bounds.Width)
        Assert.True(Main.Btn3.Bounds.Left >= Main.Btn2.Bounds.Right)
    End Sub

    <Fact>
    Public Sub OptionItemChangesTheSettingAndThePage()
        Dim Main = StartMainWindow()
        ' The item is found by its text, not its position. Clicking it sets ASMEClass, names
        ' Flg600 and rewrites the header.
        Dim Item = Main.Btn2.DropDownItems.Cast(Of ToolStripItem)().First(Function(i) i.Text = "600#")
        Item.PerformClick()
        Assert.Equal("600#", ASMEClass)
        Assert.Equal("Flg600", DataBaseName1)
        Assert.Contains(" 600# RF", Main.Label1.Text)
    End Sub

    <Fact>
    Public Sub HistoryStepsBackAndForwardAndItsEndsDisableItsItems()
        Dim Main = StartMainWindow()
        ' Back (item 2) is disabled at the start. After one page change the counter reads 2 and
        ' forward (item 1) is disabled, since that entry is the newest.
        Assert.False(Main.ToolStripMenuItem2.Enabled)
        Main.Combo1_Tab3.PerformClick()
        Assert.Equal("2", Main.ToolStripTextBox3.Text)
        Assert.False(Main.ToolStripMenuItem1.Enabled)
        Main.ToolStripMenuItem2.PerformClick()
        Assert.Equal("Flan1", ActiveTab)
        Assert.False(Main.ToolStripMenuItem2.Enabled)
        Assert.True(Main.ToolStripMenuItem1.Enabled)
        Main.ToolStripMenuItem1.PerformClick()
        Assert.Equal("Flan3", ActiveTab)
    End Sub

    <Fact>
    Public Sub ResizingRedrawsThePageAtTheNewSize()
        Dim Main = StartMainWindow()
        Main.Width = Main.Width + 200
        Application.DoEvents()
        ' DoEvents lets the resize be handled first; b1's width must then match the window's new
        ' width.
        Assert.Equal(Main.Width, b1.Width)
    End Sub

    <Fact>
    Public Sub SettingsAppliesUsCustomaryUnitsToThePage()
        Dim Main = StartMainWindow()
        ActiveTab = "Fswa1" : Clicker()
        Dim SwageSize = MainSize
        ActiveTab = "Flan1" : Clicker()
        ItemSelected = 1 : Btn1Selected()
        ' This proves the swage size and the flange size differ before Apply, so the equality
        ' checked at the end is not met by chance.
        Assert.NotEqual(SwageSize, MainSize)
        Main.ToolStripButton9.PerformClick()
        Assert.True(SettingsFormOpen)
        ' RadioButton2 chooses US customary units. Button4 applies them and closes Settings, which
        ' clears SettingsFormOpen and redraws the weight in pounds.
        Forms.frmConfigs.RadioButton2.Checked = True
        Forms.frmConfigs.Button4.PerformClick()
        Assert.Equal("Imperial", Units)
        Assert.False(SettingsFormOpen)
        Assert.EndsWith(" lb", Main.Label2.Text)
        ' Apply resets the swage pages' reducer sizes, and nothing else of theirs.
        ActiveTab = "Fswa1" : Clicker()
        Assert.Equal(SwageSize, MainSize)
    End Sub
End Class
