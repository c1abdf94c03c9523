Partial Friend Class frmChgPass
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblOld As System.Windows.Forms.Label
    Friend WithEvents lblNew As System.Windows.Forms.Label
    Friend WithEvents lblConfirm As System.Windows.Forms.Label
    Friend WithEvents txtOldPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtNewPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtConfirm As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblOld = New System.Windows.Forms.Label
        Me.lblNew = New System.Windows.Forms.Label
        Me.lblConfirm = New System.Windows.Forms.Label
        Me.txtOldPassword = New System.Windows.Forms.TextBox
        Me.txtNewPassword = New System.Windows.Forms.TextBox
        Me.txtConfirm = New System.Windows.Forms.TextBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblOld.Location = New System.Drawing.Point(13, 24)
        Me.lblOld.Size = New System.Drawing.Size(110, 16)
        Me.lblOld.Text = "Mật khẩu cũ"
        Me.lblNew.Location = New System.Drawing.Point(13, 52)
        Me.lblNew.Size = New System.Drawing.Size(110, 16)
        Me.lblNew.Text = "Mật khẩu mới"
        Me.lblConfirm.Location = New System.Drawing.Point(13, 80)
        Me.lblConfirm.Size = New System.Drawing.Size(110, 16)
        Me.lblConfirm.Text = "Nhập lại mật khẩu"
        Me.txtOldPassword.Location = New System.Drawing.Point(130, 22)
        Me.txtOldPassword.Name = "txtOldPassword"
        Me.txtOldPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtOldPassword.Size = New System.Drawing.Size(160, 20)
        Me.txtOldPassword.TabIndex = 0
        Me.txtNewPassword.Location = New System.Drawing.Point(130, 50)
        Me.txtNewPassword.Name = "txtNewPassword"
        Me.txtNewPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPassword.Size = New System.Drawing.Size(160, 20)
        Me.txtNewPassword.TabIndex = 1
        Me.txtConfirm.Location = New System.Drawing.Point(130, 78)
        Me.txtConfirm.Name = "txtConfirm"
        Me.txtConfirm.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirm.Size = New System.Drawing.Size(160, 20)
        Me.txtConfirm.TabIndex = 2
        Me.cmdOK.Location = New System.Drawing.Point(130, 112)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "Đồng ý"
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(215, 112)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(75, 23)
        Me.cmdExit.TabIndex = 4
        Me.cmdExit.Text = "Thoát"
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(306, 150)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblOld, Me.lblNew, Me.lblConfirm, Me.txtOldPassword, Me.txtNewPassword, Me.txtConfirm, Me.cmdOK, Me.cmdExit})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChgPass"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Thay đổi mật khẩu"
        Me.ResumeLayout(False)
    End Sub
End Class
