Option Strict Off

''' <summary>
''' Shows the text file named by TextFilePath in TextBox5, through LoadTextFile.
''' </summary>
Public Class frmAbout
    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        LoadTextFile()
    End Sub

    Private Sub frmAbout_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        AboutFormOpen = False
    End Sub
End Class
