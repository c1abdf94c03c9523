Partial Friend Class frmUserList
    Inherits System.Windows.Forms.Form

    Friend WithEvents lstUser As System.Windows.Forms.ListView
    Friend WithEvents cName As System.Windows.Forms.ColumnHeader
    Friend WithEvents cFullName As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdNewUser As System.Windows.Forms.Button
    Friend WithEvents cmdNewGroup As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdPermission As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lstUser = New System.Windows.Forms.ListView
        Me.cName = New System.Windows.Forms.ColumnHeader
        Me.cFullName = New System.Windows.Forms.ColumnHeader
        Me.cmdNewUser = New System.Windows.Forms.Button
        Me.cmdNewGroup = New System.Windows.Forms.Button
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdPermission = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.cName.Text = "Tên"
        Me.cName.Width = 150
        Me.cFullName.Text = "Họ tên / Tên nhóm"
        Me.cFullName.Width = 250
        Me.lstUser.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.cName, Me.cFullName})
        Me.lstUser.FullRowSelect = True
        Me.lstUser.HideSelection = False
        Me.lstUser.MultiSelect = False
        Me.lstUser.Location = New System.Drawing.Point(8, 8)
        Me.lstUser.Name = "lstUser"
        Me.lstUser.Size = New System.Drawing.Size(420, 300)
        Me.lstUser.TabIndex = 0
        Me.lstUser.View = System.Windows.Forms.View.Details
        Me.cmdNewUser.Location = New System.Drawing.Point(436, 8)
        Me.cmdNewUser.Name = "cmdNewUser"
        Me.cmdNewUser.Size = New System.Drawing.Size(100, 23)
        Me.cmdNewUser.Text = "NSD mới"
        Me.cmdNewGroup.Location = New System.Drawing.Point(436, 37)
        Me.cmdNewGroup.Name = "cmdNewGroup"
        Me.cmdNewGroup.Size = New System.Drawing.Size(100, 23)
        Me.cmdNewGroup.Text = "Nhóm mới"
        Me.cmdEdit.Location = New System.Drawing.Point(436, 66)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(100, 23)
        Me.cmdEdit.Text = "Sửa"
        Me.cmdDelete.Location = New System.Drawing.Point(436, 95)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(100, 23)
        Me.cmdDelete.Text = "Xoá"
        Me.cmdPermission.Location = New System.Drawing.Point(436, 124)
        Me.cmdPermission.Name = "cmdPermission"
        Me.cmdPermission.Size = New System.Drawing.Size(100, 23)
        Me.cmdPermission.Text = "Phân quyền"
        Me.cmdExit.Location = New System.Drawing.Point(436, 285)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(100, 23)
        Me.cmdExit.Text = "Thoát"
        Me.ClientSize = New System.Drawing.Size(545, 316)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstUser, Me.cmdNewUser, Me.cmdNewGroup, Me.cmdEdit, Me.cmdDelete, Me.cmdPermission, Me.cmdExit})
        Me.Name = "frmUserList"
        Me.Text = "Quản lý người sử dụng"
        Me.ResumeLayout(False)
    End Sub
End Class
