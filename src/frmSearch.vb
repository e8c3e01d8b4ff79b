Option Strict Off

''' <summary>
''' Lists the pages whose title or search words hold the typed text, and opens the one chosen.
''' </summary>
Public Class frmSearch
    Private Sub frmSearch_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        LoadSearchFile()
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox1.TextChanged
        SearchString = TextBox1.Text
        Find()
    End Sub

    ' List item i belongs to SearchTab(i + 1), as Find stores them.
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        ActiveTab = SearchTab(ListBox1.SelectedIndex + 1)
        SaveActiveTab()
        Clicker()
    End Sub

    Private Sub frmSearch_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        SearchFormOpen = False
    End Sub
End Class
