Partial Friend Class frmGroup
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

    Private WithEvents treeView1 As System.Windows.Forms.TreeView = New System.Windows.Forms.TreeView
    Private WithEvents listView1 As System.Windows.Forms.ListView = New System.Windows.Forms.ListView
    Private WithEvents splitter1 As System.Windows.Forms.Splitter = New System.Windows.Forms.Splitter
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents grpInfo As System.Windows.Forms.GroupBox
    Friend WithEvents txtGroupID As System.Windows.Forms.TextBox
    Friend WithEvents lblGroupID As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents grpMembers As System.Windows.Forms.GroupBox
    Friend WithEvents lstUsers As System.Windows.Forms.ListView
    Friend WithEvents cName As System.Windows.Forms.ColumnHeader
    Friend WithEvents cDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdWrite As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label
        Me.grpInfo = New System.Windows.Forms.GroupBox
        Me.cmdExit = New System.Windows.Forms.Button
        Me.cmdWrite = New System.Windows.Forms.Button
        Me.txtGroupName = New System.Windows.Forms.TextBox
        Me.lblDescription = New System.Windows.Forms.Label
        Me.txtGroupID = New System.Windows.Forms.TextBox
        Me.lblGroupID = New System.Windows.Forms.Label
        Me.grpMembers = New System.Windows.Forms.GroupBox
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.lstUsers = New System.Windows.Forms.ListView
        Me.cName = New System.Windows.Forms.ColumnHeader
        Me.cDescription = New System.Windows.Forms.ColumnHeader
        Me.grpInfo.SuspendLayout()
        Me.grpMembers.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(432, 32)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "THÔNG TIN VỀ NHÓM"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpInfo
        '
        Me.grpInfo.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdExit, Me.cmdWrite, Me.txtGroupName, Me.lblDescription, Me.txtGroupID, Me.lblGroupID})
        Me.grpInfo.Location = New System.Drawing.Point(5, 39)
        Me.grpInfo.Name = "grpInfo"
        Me.grpInfo.Size = New System.Drawing.Size(424, 113)
        Me.grpInfo.TabIndex = 1
        Me.grpInfo.TabStop = False
        Me.grpInfo.Text = "Nội dung"
        '
        'cmdExit
        '
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(340, 79)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(72, 24)
        Me.cmdExit.TabIndex = 7
        Me.cmdExit.Text = "&Thoát"
        '
        'cmdWrite
        '
        Me.cmdWrite.Location = New System.Drawing.Point(264, 79)
        Me.cmdWrite.Name = "cmdWrite"
        Me.cmdWrite.Size = New System.Drawing.Size(72, 24)
        Me.cmdWrite.TabIndex = 6
        Me.cmdWrite.Text = "&Ghi"
        '
        'txtGroupName
        '
        Me.txtGroupName.Location = New System.Drawing.Point(80, 48)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(336, 20)
        Me.txtGroupName.TabIndex = 1
        Me.txtGroupName.Text = ""
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(8, 52)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(48, 13)
        Me.lblDescription.TabIndex = 5
        Me.lblDescription.Text = "Diễn giải"
        '
        'txtGroupID
        '
        Me.txtGroupID.Location = New System.Drawing.Point(80, 22)
        Me.txtGroupID.MaxLength = 31
        Me.txtGroupID.Name = "txtGroupID"
        Me.txtGroupID.Size = New System.Drawing.Size(152, 20)
        Me.txtGroupID.TabIndex = 0
        Me.txtGroupID.Text = ""
        '
        'lblGroupID
        '
        Me.lblGroupID.AutoSize = True
        Me.lblGroupID.Location = New System.Drawing.Point(8, 26)
        Me.lblGroupID.Name = "lblGroupID"
        Me.lblGroupID.Size = New System.Drawing.Size(55, 13)
        Me.lblGroupID.TabIndex = 3
        Me.lblGroupID.Text = "Tên nhóm"
        '
        'grpMembers
        '
        Me.grpMembers.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdAdd, Me.lstUsers})
        Me.grpMembers.Location = New System.Drawing.Point(5, 155)
        Me.grpMembers.Name = "grpMembers"
        Me.grpMembers.Size = New System.Drawing.Size(424, 173)
        Me.grpMembers.TabIndex = 4
        Me.grpMembers.TabStop = False
        Me.grpMembers.Text = "Các thành viên"
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(344, 144)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(72, 24)
        Me.cmdAdd.TabIndex = 7
        Me.cmdAdd.Text = "&Bổ sung"
        '
        'lstUsers
        '
        Me.lstUsers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.cName, Me.cDescription})
        Me.lstUsers.Location = New System.Drawing.Point(8, 19)
        Me.lstUsers.Name = "lstUsers"
        Me.lstUsers.Size = New System.Drawing.Size(409, 120)
        Me.lstUsers.TabIndex = 0
        Me.lstUsers.View = System.Windows.Forms.View.Details
        '
        'cName
        '
        Me.cName.Text = "Tên"
        Me.cName.Width = 130
        '
        'cDescription
        '
        Me.cDescription.Text = "Diễn giải"
        Me.cDescription.Width = 270
        '
        'frmGroup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(434, 335)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.grpMembers, Me.grpInfo, Me.lblTitle})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmGroup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nhóm người dùng"
        Me.grpInfo.ResumeLayout(False)
        Me.grpMembers.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
