''' <summary>
''' Splash window that shows the caller's Message text when it loads.
''' </summary>
Public Class frmSplash
    Public Message As String

    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        lblMsg.Text = Message
    End Sub
End Class
