Imports Microsoft.Win32

''' <summary>
''' Puts the program back to a fresh install before a test: its registry keys and the trial-date
''' file are removed, and the module's page state is cleared.
''' </summary>
Friend Module Helpers
    Public ReadOnly Property Forms As NorraNix.My.MyProject.MyForms
        Get
            Return NorraNix.My.MyProject.Forms
        End Get
    End Property

    Public Const TrialFile As String = "C:/Users/AppData/LocalGate/RegValue.set"

    Public Sub FreshInstall()
        ' The runner starts in the test assembly's folder; the program's files are found from the
        ' working folder that tests/run.sh prepares.
        IO.Directory.SetCurrentDirectory(Environment.GetEnvironmentVariable("NORRANIX_WORK"))
        For Each Key As String In {"Software\Belmenex", "Software\VB and VBA Program Settings\WinStat14", "Software\VB and VBA Program Settings\WinStat14\"}
            ClearValues(Registry.CurrentUser.OpenSubKey(Key, True))
        Next
        If IO.File.Exists(TrialFile) Then IO.File.Delete(TrialFile)
        SearchFileQty = 0
    End Sub

    ' Mono keeps deleted keys in a cache that later writes still go to, so values are removed
    ' instead of keys; a name with a trailing backslash is a second cached view of a key.
    Private Sub ClearValues(ByVal Key As RegistryKey)
        If Key Is Nothing Then Exit Sub
        For Each Name As String In Key.GetValueNames() : Key.DeleteValue(Name) : Next
        For Each Name As String In Key.GetSubKeyNames() : ClearValues(Key.OpenSubKey(Name, True)) : Next
        Key.Close()
    End Sub

    ''' <summary>
    ''' Runs Main, whose message loop ends when the timer fires; what the timer saw is returned.
    ''' </summary>
    Public Function RunMain(ByVal Look As Func(Of String)) As String
        Dim Seen As String = ""
        Dim Stopper As New Timer With {.Interval = 300}
        AddHandler Stopper.Tick, Sub()
                                     Stopper.Stop()
                                     Seen = Look()
                                     Application.Exit()
                                 End Sub
        Stopper.Start()
        Main()
        Stopper.Dispose()
        Return Seen
    End Function

    ''' <summary>
    ''' Shows the main window as a fresh start does, with its first page drawn.
    ''' </summary>
    Public Function StartMainWindow() As NorraNix.frmCyvibex
        FreshInstall()
        Dim Main As NorraNix.frmCyvibex = Forms.frmCyvibex
        Main.Show()
        Application.DoEvents()
        Return Main
    End Function

    ' Disposed rather than closed, so that the next test's window loads afresh.
    Public Sub CloseMainWindow()
        Forms.frmCyvibex.Dispose()
    End Sub
End Module
