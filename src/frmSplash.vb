''' <summary>
''' Splash window. LoadInsDat3 is its only user and nothing calls it, so it is never shown.
''' </summary>
Public Class frmSplash
End Class
