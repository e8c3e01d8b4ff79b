''' <summary>
''' The trial rules the start rests on.
''' </summary>
Public Class TrialTests
    <Fact>
    Public Sub CheckTrialPeriodAllows30DaysAndRefusesLaterOrNegativeCounts()
        DaysInstalled = 30 : CheckTrialPeriod()
        Assert.Equal("No", TrialExpired)
        DaysInstalled = 31 : CheckTrialPeriod()
        Assert.Equal("Yes", TrialExpired)
        DaysInstalled = -1 : CheckTrialPeriod()
        Assert.Equal("Yes", TrialExpired)
    End Sub
End Class
