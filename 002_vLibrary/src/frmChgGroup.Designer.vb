Partial Friend Class frmChgGroup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grpMembers As System.Windows.Forms.GroupBox
    Friend WithEvents lstUsers As System.Windows.Forms.ListView
    Friend WithEvents cName As System.Windows.Forms.ColumnHeader
    Friend WithEvents cDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblGroupName As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdAddMember As System.Windows.Forms.Button
    Friend WithEvents cmdReMember As System.Windows.Forms.Button
    Friend WithEvents lstMembers As System.Windows.Forms.ListView
    Friend WithEvents cGroupID As System.Windows.Forms.ColumnHeader
    Friend WithEvents clName As System.Windows.Forms.ColumnHeader
    Friend WithEvents clDesription As System.Windows.Forms.ColumnHeader
    Friend WithEvents clGroupID As System.Windows.Forms.ColumnHeader
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmChgGroup))
        Me.grpMembers = New System.Windows.Forms.GroupBox
        Me.lstUsers = New System.Windows.Forms.ListView
        Me.cName = New System.Windows.Forms.ColumnHeader
        Me.cDescription = New System.Windows.Forms.ColumnHeader
        Me.cGroupID = New System.Windows.Forms.ColumnHeader
        Me.lblTitle = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblGroupName = New System.Windows.Forms.Label
        Me.lstMembers = New System.Windows.Forms.ListView
        Me.clName = New System.Windows.Forms.ColumnHeader
        Me.clDesription = New System.Windows.Forms.ColumnHeader
        Me.clGroupID = New System.Windows.Forms.ColumnHeader
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdAddMember = New System.Windows.Forms.Button
        Me.cmdReMember = New System.Windows.Forms.Button
        Me.grpMembers.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpMembers
        '
        Me.grpMembers.Controls.Add(Me.lstUsers)
        Me.grpMembers.Location = New System.Drawing.Point(5, 33)
        Me.grpMembers.Name = "grpMembers"
        Me.grpMembers.Size = New System.Drawing.Size(424, 151)
        Me.grpMembers.TabIndex = 5
        Me.grpMembers.TabStop = False
        Me.grpMembers.Text = "Danh sách người sử dụng"
        '
        'lstUsers
        '
        Me.lstUsers.CheckBoxes = True
        Me.lstUsers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.cName, Me.cDescription, Me.cGroupID})
        Me.lstUsers.Location = New System.Drawing.Point(8, 19)
        Me.lstUsers.Name = "lstUsers"
        Me.lstUsers.Size = New System.Drawing.Size(409, 125)
        Me.lstUsers.TabIndex = 0
        Me.lstUsers.View = System.Windows.Forms.View.Details
        '
        'cName
        '
        Me.cName.Text = "Tên"
        Me.cName.Width = 100
        '
        'cDescription
        '
        Me.cDescription.Text = "Diễn giải"
        Me.cDescription.Width = 210
        '
        'cGroupID
        '
        Me.cGroupID.Text = "Thuộc nhóm"
        Me.cGroupID.Width = 90
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(1, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(432, 32)
        Me.lblTitle.TabIndex = 6
        Me.lblTitle.Text = "LỰA CHỌN CÁC THÀNH VIÊN"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblGroupName)
        Me.GroupBox1.Controls.Add(Me.lstMembers)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 212)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(424, 155)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Danh sách các thành viên"
        '
        'lblGroupName
        '
        Me.lblGroupName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroupName.Location = New System.Drawing.Point(12, 18)
        Me.lblGroupName.Name = "lblGroupName"
        Me.lblGroupName.Size = New System.Drawing.Size(400, 16)
        Me.lblGroupName.TabIndex = 8
        Me.lblGroupName.Text = "lblGroupID"
        '
        'lstMembers
        '
        Me.lstMembers.CheckBoxes = True
        Me.lstMembers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clName, Me.clDesription, Me.clGroupID})
        Me.lstMembers.Location = New System.Drawing.Point(8, 37)
        Me.lstMembers.Name = "lstMembers"
        Me.lstMembers.Size = New System.Drawing.Size(409, 112)
        Me.lstMembers.TabIndex = 0
        Me.lstMembers.View = System.Windows.Forms.View.Details
        '
        'clName
        '
        Me.clName.Text = "Tên"
        Me.clName.Width = 130
        '
        'clDesription
        '
        Me.clDesription.Text = "Diễn giải"
        Me.clDesription.Width = 270
        '
        'clGroupID
        '
        Me.clGroupID.Text = ""
        Me.clGroupID.Width = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(352, 372)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(72, 24)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "&Bỏ qua"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(272, 372)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(72, 24)
        Me.cmdOK.TabIndex = 9
        Me.cmdOK.Text = "Đồng ý"
        '
        'cmdAddMember
        '
        Me.cmdAddMember.Image = CType(resources.GetObject("cmdAddMember.Image"), System.Drawing.Image)
        Me.cmdAddMember.Location = New System.Drawing.Point(371, 188)
        Me.cmdAddMember.Name = "cmdAddMember"
        Me.cmdAddMember.Size = New System.Drawing.Size(24, 24)
        Me.cmdAddMember.TabIndex = 11
        '
        'cmdReMember
        '
        Me.cmdReMember.Image = CType(resources.GetObject("cmdReMember.Image"), System.Drawing.Image)
        Me.cmdReMember.Location = New System.Drawing.Point(401, 188)
        Me.cmdReMember.Name = "cmdReMember"
        Me.cmdReMember.Size = New System.Drawing.Size(24, 24)
        Me.cmdReMember.TabIndex = 12
        '
        'frmChgGroup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(434, 399)
        Me.Controls.Add(Me.cmdReMember)
        Me.Controls.Add(Me.cmdAddMember)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.grpMembers)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmChgGroup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lựa chọn các thành viên"
        Me.grpMembers.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
