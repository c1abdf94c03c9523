Partial Friend Class frmUser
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
    Private WithEvents treeView1 As System.Windows.Forms.TreeView
    Private WithEvents listView1 As System.Windows.Forms.ListView
    Private WithEvents splitter1 As System.Windows.Forms.Splitter

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents grpInfo As System.Windows.Forms.GroupBox
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdWrite As System.Windows.Forms.Button
    Friend WithEvents lblUserID As System.Windows.Forms.Label
    Friend WithEvents lblGroupID As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtConfirm As System.Windows.Forms.TextBox
    Friend WithEvents lblConfirm As System.Windows.Forms.Label
    Friend WithEvents txtGroupIDIP As System.Windows.Forms.ComboBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.grpInfo = New System.Windows.Forms.GroupBox()
        Me.txtConfirm = New System.Windows.Forms.TextBox()
        Me.lblConfirm = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.txtGroupIDIP = New System.Windows.Forms.ComboBox()
        Me.lblGroupID = New System.Windows.Forms.Label()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdWrite = New System.Windows.Forms.Button()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.lblUserID = New System.Windows.Forms.Label()
        Me.grpInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(432, 32)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "THÔNG TIN VỀ NGƯỜI SỬ DỤNG"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpInfo
        '
        Me.grpInfo.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtConfirm, Me.lblConfirm, Me.txtPassword, Me.lblPassword, Me.txtDescription, Me.lblDescription, Me.txtGroupIDIP, Me.lblGroupID, Me.cmdExit, Me.cmdWrite, Me.txtUserName, Me.lblUserName, Me.txtUserID, Me.lblUserID})
        Me.grpInfo.Location = New System.Drawing.Point(5, 39)
        Me.grpInfo.Name = "grpInfo"
        Me.grpInfo.Size = New System.Drawing.Size(424, 225)
        Me.grpInfo.TabIndex = 1
        Me.grpInfo.TabStop = False
        Me.grpInfo.Text = "Nội dung"
        '
        'txtConfirm
        '
        Me.txtConfirm.Location = New System.Drawing.Point(93, 154)
        Me.txtConfirm.MaxLength = 31
        Me.txtConfirm.Name = "txtConfirm"
        Me.txtConfirm.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirm.Size = New System.Drawing.Size(147, 20)
        Me.txtConfirm.TabIndex = 5
        Me.txtConfirm.Text = ""
        '
        'lblConfirm
        '
        Me.lblConfirm.AutoSize = True
        Me.lblConfirm.Location = New System.Drawing.Point(8, 158)
        Me.lblConfirm.Name = "lblConfirm"
        Me.lblConfirm.Size = New System.Drawing.Size(76, 13)
        Me.lblConfirm.TabIndex = 15
        Me.lblConfirm.Text = "Khẳng định lại"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(93, 128)
        Me.txtPassword.MaxLength = 31
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(147, 20)
        Me.txtPassword.TabIndex = 4
        Me.txtPassword.Text = ""
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(8, 132)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(51, 13)
        Me.lblPassword.TabIndex = 13
        Me.lblPassword.Text = "Mật khẩu"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(93, 75)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(320, 20)
        Me.txtDescription.TabIndex = 2
        Me.txtDescription.Text = ""
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(8, 79)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(48, 13)
        Me.lblDescription.TabIndex = 11
        Me.lblDescription.Text = "Diễn giải"
        '
        'txtGroupIDIP
        '
        Me.txtGroupIDIP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtGroupIDIP.Location = New System.Drawing.Point(93, 101)
        Me.txtGroupIDIP.Name = "txtGroupIDIP"
        Me.txtGroupIDIP.Size = New System.Drawing.Size(320, 21)
        Me.txtGroupIDIP.TabIndex = 3
        '
        'lblGroupID
        '
        Me.lblGroupID.AutoSize = True
        Me.lblGroupID.Location = New System.Drawing.Point(8, 105)
        Me.lblGroupID.Name = "lblGroupID"
        Me.lblGroupID.Size = New System.Drawing.Size(67, 13)
        Me.lblGroupID.TabIndex = 8
        Me.lblGroupID.Text = "Thuộc nhóm"
        '
        'cmdExit
        '
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(344, 192)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(72, 24)
        Me.cmdExit.TabIndex = 7
        Me.cmdExit.Text = "&Thoát"
        '
        'cmdWrite
        '
        Me.cmdWrite.Location = New System.Drawing.Point(264, 192)
        Me.cmdWrite.Name = "cmdWrite"
        Me.cmdWrite.Size = New System.Drawing.Size(72, 24)
        Me.cmdWrite.TabIndex = 6
        Me.cmdWrite.Text = "&Ghi"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(93, 49)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(320, 20)
        Me.txtUserName.TabIndex = 1
        Me.txtUserName.Text = ""
        '
        'lblUserName
        '
        Me.lblUserName.AutoSize = True
        Me.lblUserName.Location = New System.Drawing.Point(8, 53)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(61, 13)
        Me.lblUserName.TabIndex = 5
        Me.lblUserName.Text = "Tên đầy đủ"
        '
        'txtUserID
        '
        Me.txtUserID.Location = New System.Drawing.Point(93, 24)
        Me.txtUserID.MaxLength = 31
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(147, 20)
        Me.txtUserID.TabIndex = 0
        Me.txtUserID.Text = ""
        '
        'lblUserID
        '
        Me.lblUserID.AutoSize = True
        Me.lblUserID.Location = New System.Drawing.Point(8, 28)
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.Size = New System.Drawing.Size(51, 13)
        Me.lblUserID.TabIndex = 3
        Me.lblUserID.Text = "Tên NSD"
        '
        'frmUser
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(434, 271)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.grpInfo, Me.lblTitle})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmUser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Thành viên"
        Me.grpInfo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
