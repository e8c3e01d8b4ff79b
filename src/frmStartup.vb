Option Strict Off

''' <summary>
''' The gate Main shows when no licence passes: it shows the trial days used, lets the user go on
''' to the main window while the trial runs, takes a licence key, and exits.
''' </summary>
Public Class frmStartup
    Private Sub frmStartup_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Label1.Text = "Trial day " & DaysInstalled & " of 30."
        If TrialExpired <> "No" Then
            Label1.Text = "The 30-day trial has expired. Please enter a licence key."
            Button1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Continue Trial: only while TrialExpired is "No".
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        If TrialExpired <> "No" Then Exit Sub
        Hide()
        frmCyvibex.Show()
    End Sub

    ''' <summary>
    ''' Register: runs the entered key through the program's own checks, in the order Main uses,
    ''' and stores it only when it passes.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        InputKeyCode = Trim(TextBox1.Text)
        FormatValid = True
        CheckFormat()
        If FormatValid = False Then
            Label3.Text = "The licence key is not in the form 1234-5678-9012-3456."
            Exit Sub
        End If
        ' Both are sticky, so they are cleared before this check.
        StartUpCheckGood = False
        IsBadReg = False
        MakeKeyCodeCyvibexPlus()
        Check()
        AdjudicateNormalLicense()
        If StartUpCheckGood = False Then
            Label3.Text = "The licence key was not accepted."
            Exit Sub
        End If
        SaveNormalLicense()
        Hide()
        frmCyvibex.Show()
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        Application.Exit()
    End Sub

    ' Closing the gate without going on to the main window ends the program.
    Private Sub frmStartup_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Not frmCyvibex.Visible Then Application.Exit()
    End Sub
End Class
