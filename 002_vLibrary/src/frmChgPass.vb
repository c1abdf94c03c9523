' Đổi mật khẩu của NSD UserID
Partial Friend Class frmChgPass
    Public UserID As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim sError As String = "", sMsg As String = ""
        ' The old password is checked by counting sys_Users rows where both the UserID and the
        ' encoded password match, so it is hashed with EncodePassword first. If the query fails,
        ' ExcuteScalar returns Nothing and fills sError, and CInt(Nothing) gives 0.
        Dim nCount As Integer = CInt(vADO.ExcuteScalar("Select Count(*) from sys_Users Where UserID=" & vStrings.vSQL(UserID, "") & " And Password=" & vStrings.vSQL(mUsers.EncodePassword(txtOldPassword.Text), ""), sError, ""))
        ' The checks run in this order: query error, wrong old password, then mismatched
        ' confirmation. Only the first failure is reported, and the dialog stays open.
        If sError <> "" Then
            sMsg = "Không thể mở được bảng sys_Users. Lỗi " & sError
        ElseIf nCount = 0 Then
            sMsg = "Mật khẩu cũ không đúng, hãy nhập lại."
            txtOldPassword.Focus()
        ElseIf txtNewPassword.Text <> txtConfirm.Text Then
            sMsg = "Mật khẩu và khẳng định lại mật khẩu chưa khớp"
            txtNewPassword.Focus()
        Else
            ' ChangePassword receives the new password already encoded, the same form the count
            ' query above compares against.
            sError = New clsUsers().ChangePassword(UserID, mUsers.EncodePassword(txtNewPassword.Text))
            If sError <> "" Then sMsg = "Không thể thay đổi được mật khẩu. Lỗi là:" & sError
        End If
        If sMsg <> "" Then
            msg.MgBox(sMsg, Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
            Exit Sub
        End If
        msg.MgBox("Mật khẩu đã được thay đổi.", Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
        ' DialogResult is set to OK only after a successful change, so a caller can tell it apart
        ' from closing with cmdExit.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
End Class
