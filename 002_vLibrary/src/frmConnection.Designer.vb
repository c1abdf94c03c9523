Partial Public Class frmConnection
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblServer As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtServer As System.Windows.Forms.TextBox
    Friend WithEvents lblDatabase As System.Windows.Forms.Label
    Friend WithEvents txtDBQ As System.Windows.Forms.TextBox
    Friend WithEvents lblLogin As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtUID As System.Windows.Forms.TextBox
    Friend WithEvents txtPwd As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblServer = New System.Windows.Forms.Label
        Me.txtServer = New System.Windows.Forms.TextBox
        Me.txtDBQ = New System.Windows.Forms.TextBox
        Me.lblDatabase = New System.Windows.Forms.Label
        Me.txtUID = New System.Windows.Forms.TextBox
        Me.lblLogin = New System.Windows.Forms.Label
        Me.txtPwd = New System.Windows.Forms.TextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.btnConnect = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(4, 10)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(356, 32)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "KHAI BÁO THÔNG TIN VỀ CSDL"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblServer
        '
        Me.lblServer.Location = New System.Drawing.Point(16, 58)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.TabIndex = 1
        Me.lblServer.Text = "Tên máy chủ"
        '
        'txtServer
        '
        Me.txtServer.Location = New System.Drawing.Point(144, 58)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Size = New System.Drawing.Size(152, 22)
        Me.txtServer.TabIndex = 2
        Me.txtServer.Text = ""
        '
        'txtDBQ
        '
        Me.txtDBQ.Location = New System.Drawing.Point(144, 91)
        Me.txtDBQ.Name = "txtDBQ"
        Me.txtDBQ.Size = New System.Drawing.Size(152, 22)
        Me.txtDBQ.TabIndex = 4
        Me.txtDBQ.Text = ""
        '
        'lblDatabase
        '
        Me.lblDatabase.AutoSize = True
        Me.lblDatabase.Location = New System.Drawing.Point(16, 93)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.Size = New System.Drawing.Size(106, 18)
        Me.lblDatabase.TabIndex = 3
        Me.lblDatabase.Text = "Tên cơ sở dữ liệu"
        '
        'txtUID
        '
        Me.txtUID.Location = New System.Drawing.Point(144, 127)
        Me.txtUID.Name = "txtUID"
        Me.txtUID.Size = New System.Drawing.Size(152, 22)
        Me.txtUID.TabIndex = 6
        Me.txtUID.Text = ""
        '
        'lblLogin
        '
        Me.lblLogin.AutoSize = True
        Me.lblLogin.Location = New System.Drawing.Point(16, 129)
        Me.lblLogin.Name = "lblLogin"
        Me.lblLogin.Size = New System.Drawing.Size(95, 18)
        Me.lblLogin.TabIndex = 5
        Me.lblLogin.Text = "Tên đăng nhập"
        '
        'txtPwd
        '
        Me.txtPwd.Location = New System.Drawing.Point(144, 163)
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPwd.Size = New System.Drawing.Size(152, 22)
        Me.txtPwd.TabIndex = 8
        Me.txtPwd.Text = ""
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(16, 165)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(95, 18)
        Me.lblPassword.TabIndex = 7
        Me.lblPassword.Text = "Mật khẩu"
        '
        'btnConnect
        '
        Me.btnConnect.Location = New System.Drawing.Point(61, 204)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(88, 23)
        Me.btnConnect.TabIndex = 9
        Me.btnConnect.Text = "Kết nối"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(219, 204)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 23)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Bỏ qua"
        '
        'frmConnection
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(360, 246)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnConnect)
        Me.Controls.Add(Me.txtPwd)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.txtUID)
        Me.Controls.Add(Me.lblLogin)
        Me.Controls.Add(Me.txtDBQ)
        Me.Controls.Add(Me.lblDatabase)
        Me.Controls.Add(Me.txtServer)
        Me.Controls.Add(Me.lblServer)
        Me.Controls.Add(Me.lblTitle)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConnection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "Khai báo thông tin về cơ sở dữ liệu"
        Me.ResumeLayout(False)

    End Sub
End Class
