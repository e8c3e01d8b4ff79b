Option Strict Off

''' <summary>
''' Maintenance checker: the Scroll routines start its timers, and each tick steps the current
''' page through one of its options.
''' </summary>
Public Class frmChecker
    Private Sub TimerSize_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerSize.Tick
        CheckFlan1()
    End Sub
End Class
