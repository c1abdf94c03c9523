' Checks a user ID and password against sys_Users and returns the result through public fields.
' The caller shows the form and then reads UserID and PWD, which stay empty unless at least one
' matching row was counted. The password is encoded with mUsers.EncodePassword before the
' comparison, and PWD keeps that encoded form.
Partial Friend Class frmLogin
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public UserID As String
    Public PWD As String
    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        vForms.InitForm(Me)
        UserID = ""
        PWD = ""
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim sSQL As String, sError As String, nCount As Integer
        sSQL = "Select Count(*) from sys_Users "
        sError = ""
        nCount = 0
        ' The password is compared in encoded form, so the plain text never goes into the query.
        sSQL = sSQL & "Where UserID=" & vStrings.vSQL(txtUserID.Text, "") & " And Password=" & vStrings.vSQL(mUsers.EncodePassword(txtPassword.Text), "")
        nCount = CInt(vADO.ExcuteScalar(sSQL, sError, ""))

        If sError = "" Then
            If nCount > 0 Then
                ' The fields are filled only on a successful match; the stored user ID is trimmed.
                UserID = txtUserID.Text.Trim
                PWD = mUsers.EncodePassword(txtPassword.Text)
                Me.Close()
            Else
                msg.MgBox("Tên NSD hoặc mật khẩu không hợp lệ, hãy nhập lại.", Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
                txtUserID.Focus()
            End If
        Else
            msg.MgBox("Không thể mở được bảng sys_Users. Lỗi " & sError, Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
        End If
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' Clearing both fields tells the caller that the login was cancelled.
        UserID = ""
        PWD = ""
        Me.Close()
    End Sub
End Class
