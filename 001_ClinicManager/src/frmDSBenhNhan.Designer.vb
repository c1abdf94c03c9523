<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDSBenhNhan
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblTitle = New System.Windows.Forms.Label
        Me.grpSelect = New System.Windows.Forms.GroupBox
        Me.btnView = New System.Windows.Forms.Button
        Me.lblLoaiDV = New System.Windows.Forms.Label
        Me.lstBenhNhan = New System.Windows.Forms.ListView
        Me.clMaBN = New System.Windows.Forms.ColumnHeader
        Me.clTenBN = New System.Windows.Forms.ColumnHeader
        Me.clTuoi = New System.Windows.Forms.ColumnHeader
        Me.clDiaChi = New System.Windows.Forms.ColumnHeader
        Me.clDienThoai = New System.Windows.Forms.ColumnHeader
        Me.clNgayBD = New System.Windows.Forms.ColumnHeader
        Me.ctxMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.grpCommand = New System.Windows.Forms.GroupBox
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnFind = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.grpSelect.SuspendLayout()
        Me.ctxMenu.SuspendLayout()
        Me.grpCommand.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(12, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(356, 33)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Danh sách các bệnh nhân"
        '
        'grpSelect
        '
        Me.grpSelect.Controls.Add(Me.TextBox1)
        Me.grpSelect.Controls.Add(Me.btnView)
        Me.grpSelect.Controls.Add(Me.lblLoaiDV)
        Me.grpSelect.Location = New System.Drawing.Point(501, 3)
        Me.grpSelect.Name = "grpSelect"
        Me.grpSelect.Size = New System.Drawing.Size(471, 39)
        Me.grpSelect.TabIndex = 1
        Me.grpSelect.TabStop = False
        '
        'btnView
        '
        Me.btnView.Location = New System.Drawing.Point(390, 9)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(75, 23)
        Me.btnView.TabIndex = 2
        Me.btnView.Text = "&Xem"
        Me.btnView.UseVisualStyleBackColor = True
        '
        'lblLoaiDV
        '
        Me.lblLoaiDV.AutoSize = True
        Me.lblLoaiDV.Location = New System.Drawing.Point(3, 13)
        Me.lblLoaiDV.Name = "lblLoaiDV"
        Me.lblLoaiDV.Size = New System.Drawing.Size(31, 16)
        Me.lblLoaiDV.TabIndex = 0
        Me.lblLoaiDV.Text = "Tìm"
        '
        'lstBenhNhan
        '
        Me.lstBenhNhan.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clMaBN, Me.clTenBN, Me.clTuoi, Me.clDiaChi, Me.clDienThoai, Me.clNgayBD})
        Me.lstBenhNhan.ContextMenuStrip = Me.ctxMenu
        Me.lstBenhNhan.FullRowSelect = True
        Me.lstBenhNhan.GridLines = True
        Me.lstBenhNhan.HideSelection = False
        Me.lstBenhNhan.Location = New System.Drawing.Point(3, 54)
        Me.lstBenhNhan.Name = "lstBenhNhan"
        Me.lstBenhNhan.Size = New System.Drawing.Size(972, 485)
        Me.lstBenhNhan.TabIndex = 3
        Me.lstBenhNhan.UseCompatibleStateImageBehavior = False
        Me.lstBenhNhan.View = System.Windows.Forms.View.Details
        '
        'clMaBN
        '
        Me.clMaBN.Text = "Mã BN"
        Me.clMaBN.Width = 97
        '
        'clTenBN
        '
        Me.clTenBN.Text = "Tên bệnh nhân"
        Me.clTenBN.Width = 285
        '
        'clTuoi
        '
        Me.clTuoi.Text = "Tuổi"
        Me.clTuoi.Width = 92
        '
        'clDiaChi
        '
        Me.clDiaChi.Text = "Địa chỉ"
        Me.clDiaChi.Width = 303
        '
        'clDienThoai
        '
        Me.clDienThoai.Text = "Điện thoại"
        Me.clDienThoai.Width = 100
        '
        'clNgayBD
        '
        Me.clNgayBD.Text = "Ngày BĐ"
        Me.clNgayBD.Width = 89
        '
        'ctxMenu
        '
        Me.ctxMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuEdit, Me.mnuDelete})
        Me.ctxMenu.Name = "ctxMenu"
        Me.ctxMenu.Size = New System.Drawing.Size(102, 70)
        '
        'mnuNew
        '
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Size = New System.Drawing.Size(101, 22)
        Me.mnuNew.Text = "Thêm"
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(101, 22)
        Me.mnuEdit.Text = "Sửa"
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(101, 22)
        Me.mnuDelete.Text = "Xoá"
        '
        'grpCommand
        '
        Me.grpCommand.Controls.Add(Me.btnExit)
        Me.grpCommand.Controls.Add(Me.btnHelp)
        Me.grpCommand.Controls.Add(Me.btnPrint)
        Me.grpCommand.Controls.Add(Me.btnFind)
        Me.grpCommand.Controls.Add(Me.btnDelete)
        Me.grpCommand.Controls.Add(Me.btnEdit)
        Me.grpCommand.Controls.Add(Me.btnNew)
        Me.grpCommand.Location = New System.Drawing.Point(425, 534)
        Me.grpCommand.Name = "grpCommand"
        Me.grpCommand.Size = New System.Drawing.Size(550, 38)
        Me.grpCommand.TabIndex = 4
        Me.grpCommand.TabStop = False
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(472, 11)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 6
        Me.btnExit.Text = "&Thoát"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(393, 11)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(75, 23)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "&Giúp"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(315, 11)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 4
        Me.btnPrint.Text = "&In"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnFind
        '
        Me.btnFind.Location = New System.Drawing.Point(237, 11)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(75, 23)
        Me.btnFind.TabIndex = 3
        Me.btnFind.Text = "Tì&m"
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(159, 11)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "Xoá(Del)"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(81, 11)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(75, 23)
        Me.btnEdit.TabIndex = 1
        Me.btnEdit.Text = "Sửa(F6)"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(3, 11)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(75, 23)
        Me.btnNew.TabIndex = 0
        Me.btnNew.Text = "Mới(F4)"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(78, 9)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(306, 22)
        Me.TextBox1.TabIndex = 3
        '
        'frmDSBenhNhan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(977, 575)
        Me.Controls.Add(Me.lstBenhNhan)
        Me.Controls.Add(Me.grpSelect)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.grpCommand)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmDSBenhNhan"
        Me.Text = "Danh sách các bệnh nhân"
        Me.grpSelect.ResumeLayout(False)
        Me.grpSelect.PerformLayout()
        Me.ctxMenu.ResumeLayout(False)
        Me.grpCommand.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents grpSelect As System.Windows.Forms.GroupBox
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents lblLoaiDV As System.Windows.Forms.Label
    Friend WithEvents lstBenhNhan As System.Windows.Forms.ListView
    Friend WithEvents clMaBN As System.Windows.Forms.ColumnHeader
    Friend WithEvents clTenBN As System.Windows.Forms.ColumnHeader
    Friend WithEvents clTuoi As System.Windows.Forms.ColumnHeader
    Friend WithEvents clDiaChi As System.Windows.Forms.ColumnHeader
    Friend WithEvents clDienThoai As System.Windows.Forms.ColumnHeader
    Friend WithEvents clNgayBD As System.Windows.Forms.ColumnHeader
    Friend WithEvents grpCommand As System.Windows.Forms.GroupBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents ctxMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
End Class
