''' <summary>
''' The search, About and checker windows, and the typed values of the calculator buttons.
''' </summary>
Public Class SearchAboutCheckerTests
    Implements IDisposable

    ''' <summary>
    ''' The search form is closed only when the flag says it is open, since reading Forms.frmSearch
    ''' otherwise creates a new default instance.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If SearchFormOpen Then Forms.frmSearch.Close()
        CloseMainWindow()
    End Sub

    <Fact>
    Public Sub SearchListsMatchingPagesAndOpensTheOneChosen()
        Dim Main = StartMainWindow()
        Main.ToolStripButton15.PerformClick()
        Dim Search = Forms.frmSearch
        ' Setting the text filters the list at once and ignores case: "lap joint" matches only
        ' "Lap Joint Flange", and selecting it opens Flan6.
        Search.TextBox1.Text = "lap joint"
        Assert.Equal(New Object() {"Lap Joint Flange"}, Search.ListBox1.Items.Cast(Of Object)().ToArray())
        Search.ListBox1.SelectedIndex = 0
        Assert.Equal("Flan6", ActiveTab)
        Search.TextBox1.Text = "no such page"
        Assert.Empty(Search.ListBox1.Items)
    End Sub

    <Fact>
    Public Sub SpanParametersLinkShowsThePagesTextInAbout()
        Dim Main = StartMainWindow()
        ActiveTab = "Span2" : Clicker()
        Assert.True(Main.LinkLabel1.Visible)
        ' OnLinkClicked is protected, so it is called through reflection to raise LinkClicked as a
        ' real click would. About must then show Span2.txt, compared after trimming.
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(Main.LinkLabel1, {New LinkLabelLinkClickedEventArgs(Main.LinkLabel1.Links(0))})
        Assert.True(AboutFormOpen)
        Assert.Equal(IO.File.ReadAllText("DataBase/Span/Span2.txt").Trim(), Forms.frmAbout.TextBox5.Text.Trim())
        Forms.frmAbout.Close()
        Assert.False(AboutFormOpen)
    End Sub

    <Fact>
    Public Sub CheckerSizeStepWalksTheSizesAndStopsAtTheLast()
        Dim Main = StartMainWindow()
        ScrollThroughSize()
        Dim Seen As New List(Of Integer)
        Dim Checker = Forms.frmChecker
        Dim Limit = Now.AddSeconds(30)
        ' Each pass records MainSize and steps the checker by one size until TimerSize turns off.
        ' The 30-second limit ends a run that never stops. Every row from MinMainSize to
        ' LineQtyDbase1 must appear once, in order; for example rows 3 to 20 give 18 entries.
        While Checker.TimerSize.Enabled And Now < Limit
            Seen.Add(MainSize)
            CheckFlan1()
        End While
        Assert.False(Checker.TimerSize.Enabled)
        Assert.Equal(Enumerable.Range(MinMainSize, LineQtyDbase1 - MinMainSize + 1), Seen)
    End Sub

    <Fact>
    Public Sub ResetForDistributionReadsTheSectorsAndClearsTheirBackups()
        StartMainWindow()
        Assert.True(IO.File.Exists("Database/Gensets/Sectors.set"))
        ' The first and the last sector listed: every sector's backups go.
        Dim Baks = {"Database/Blnu/Test.bak", "Database/Wbpi/Test.bak"}
        ' Empty backups go into the first and last listed sectors. Finally removes any that
        ' KillBaks left, even when an assertion fails.
        For Each Bak In Baks : IO.File.WriteAllText(Bak, "") : Next
        Try
            KillBaks()
            For Each Bak In Baks : Assert.False(IO.File.Exists(Bak), Bak) : Next
            ' SectorQty, read from Sectors.set, must be one less than the number of folders under
            ' DataBase.
            Assert.Equal(IO.Directory.GetDirectories("DataBase").Length - 1, SectorQty)
        Finally
            For Each Bak In Baks : IO.File.Delete(Bak) : Next
        End Try
    End Sub

    <Fact>
    Public Sub TypedValueIsStoredInThePagesUnitsAndAnEmptyAnswerKeepsIt()
        Dim Main = StartMainWindow()
        Units = "Metric"
        CorrosionAllowance = 0.125
        ' An empty answer leaves the value as it was. With Metric units, 6.35 is stored as 0.25,
        ' that is 6.35 / 25.4, compared to six places. Design pressure is stored as typed.
        Main.ApplyTypedValue("Corrosion Allowance", "")
        Assert.Equal(0.125, CorrosionAllowance)
        Main.ApplyTypedValue("Corrosion Allowance", "6.35")
        Assert.Equal(0.25, CorrosionAllowance, 6)
        Main.ApplyTypedValue("Design Pressure", "12.5")
        Assert.Equal(12.5, DesignPressure)
    End Sub
End Class
