Imports Microsoft.Win32

''' <summary>
''' The start: the trial gate and the main window's first page.
''' </summary>
Public Class StartTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    <Fact>
    Public Sub FreshInstallShowsTheGateAtDayOne()
        FreshInstall()
        ' RunMain returns what the timer read while Main's loop ran: the gate's Visible flag and
        ' its label text, joined by one space.
        Dim Seen = RunMain(Function() Forms.frmStartup.Visible & " " & Forms.frmStartup.Label1.Text)
        Assert.Equal(1, DaysInstalled)
        Assert.Equal("No", TrialExpired)
        Assert.Equal("True Trial day 1 of 30.", Seen)
    End Sub

    <Fact>
    Public Sub InstallDatesThatDisagreeCountAsExpired()
        ' The registry's date is gone but the trial-date file from an earlier install stays.
        FreshInstall()
        ' Only the trial-date file is written, so it has no matching registry date. The start then
        ' counts 100 days, marks the trial expired and disables Continue.
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(TrialFile))
        IO.File.WriteAllText(TrialFile, "2026-01-04" & vbCrLf)
        Dim Seen = RunMain(Function() Forms.frmStartup.Button1.Enabled.ToString())
        Assert.Equal(100, DaysInstalled)
        Assert.Equal("Yes", TrialExpired)
        Assert.Equal("False", Seen)
    End Sub

    <Fact>
    Public Sub ContinueOpensTheMainWindowUntilItClosesAndClosingStoresItsPlaceAndPage()
        FreshInstall()
        Dim Ticks As Integer = 0
        ' One timer drives the run. Tick 1 presses Continue, tick 3 moves the main window, changes
        ' page and closes it, and tick 20 is a fallback exit.
        Dim Stepper As New Timer With {.Interval = 300}
        AddHandler Stepper.Tick, Sub()
                                     Ticks += 1
                                     If Ticks = 1 Then Forms.frmStartup.Button1.PerformClick()
                                     If Ticks = 3 Then
                                         Forms.frmCyvibex.Left = 420
                                         Forms.frmCyvibex.Combo1_Tab3.PerformClick()
                                         Forms.frmCyvibex.Close()
                                     End If
                                     If Ticks = 20 Then Application.Exit()
                                 End Sub
        Stepper.Start()
        Main()
        Stepper.Dispose()
        ' A count from 3 to 19 means closing the main window ended Main's loop by itself, before
        ' the fallback fired.
        Assert.InRange(Ticks, 3, 19)
        ' Reading the stored place and page back shows that the close saved Left as 420 and Flan3.
        ' ActiveTab is cleared first, so only LoadActiveTab can set it.
        LoadSizeAndLocation()
        Assert.Equal(420, CInt(frmCyvibexLeft))
        ActiveTab = "" : LoadActiveTab()
        Assert.Equal("Flan3", ActiveTab)
    End Sub

    <Fact>
    Public Sub KeysThatFailTheFormatOrTheCheckAreRefusedAndNotStored()
        FreshInstall()
        Dim Gate As New NorraNix.frmStartup
        Gate.Show()
        ' One key fails the format and the other has the right shape but fails the check. Each
        ' must leave StartUpCheckGood false, put a message in Label3 and store no LicenseKey
        ' value.
        For Each Key As String In {"12-34", "1234-5678-9012-3456"}
            StartUpCheckGood = False
            Gate.TextBox1.Text = Key
            Gate.Button2.PerformClick()
            Assert.False(StartUpCheckGood)
            Assert.NotEqual("", Gate.Label3.Text)
            Assert.Null(Registry.GetValue("HKEY_CURRENT_USER\Software\Belmenex\Cyvibex-Pro 14.1\Credentials", "LicenseKey", Nothing))
        Next
        ' A refused key must not open the main window.
        Assert.False(Forms.frmCyvibex.Visible)
        Gate.Dispose()
    End Sub

    <Fact>
    Public Sub FreshStartOpensFlan1WithItsHeaderAndComputedWeight()
        Dim Main = StartMainWindow()
        Assert.Equal("Flan1", ActiveTab)
        Assert.Equal("6""NPS Weld Neck Flange 300# RF Sch-STD", Main.Label1.Text)
        ' Flan1_Headers' weight from row 16 of Flg300 (OD, thickness, hub) and PipeSTD (bore).
        Dim Flg = IO.File.ReadAllLines("DataBase/Flan/Flg300.csv")(15).Split(","c)
        Dim Bore = Val(IO.File.ReadAllLines("DataBase/Pipe/PipeSTD.csv")(15).Split(","c)(5))
        Dim OD = Val(Flg(2)), Thk = Val(Flg(3)), HubLen = Val(Flg(8)) - Thk, HubMax = Val(Flg(4)), Stub = Val(Flg(5))
        Dim Hole = Val(Flg(29)), Holes = Val(Flg(19))
        ' The weight is steel at 7850 kg per cubic metre with pi taken as 3.14. It adds the plate
        ' ring, the stub ring and half of the ring between HubMax and Stub, less the bolt holes.
        ' Dividing by 1e9 turns cubic millimetres into cubic metres.
        Dim Wt = ((3.14 * OD ^ 2 / 4 * Thk) - (3.14 * Bore ^ 2 / 4 * Thk)) / 1000000000.0 * 7850 +
                 ((3.14 * Stub ^ 2 / 4 * HubLen) - (3.14 * Bore ^ 2 / 4 * HubLen)) / 1000000000.0 * 7850 +
                 ((3.14 * HubMax ^ 2 / 4 * HubLen) - (3.14 * Stub ^ 2 / 4 * HubLen)) / 1000000000.0 * 7850 / 2 -
                 (3.14 * Hole ^ 2 / 4 * Thk * Holes) / 1000000000.0 * 7850
        Assert.Equal("Flange Wt =  " & Math.Round(Wt, 2) & " kg", Main.Label2.Text)
        Assert.StartsWith("NorraNix", Main.Text)
    End Sub
End Class
