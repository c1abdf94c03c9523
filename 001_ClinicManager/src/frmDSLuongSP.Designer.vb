<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDSLuongSP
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
        Me.txtLoaiDV = New System.Windows.Forms.ComboBox
        Me.lblLoaiDV = New System.Windows.Forms.Label
        Me.lstDichVu = New System.Windows.Forms.ListView
        Me.clMaDV = New System.Windows.Forms.ColumnHeader
        Me.clTenDV = New System.Windows.Forms.ColumnHeader
        Me.clTiLe = New System.Windows.Forms.ColumnHeader
        Me.clNgayTD = New System.Windows.Forms.ColumnHeader
        Me.clGhiChu = New System.Windows.Forms.ColumnHeader
        Me.clId = New System.Windows.Forms.ColumnHeader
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
        Me.lblTitle.Size = New System.Drawing.Size(311, 33)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Danh sách các dịch vụ"
        '
        'grpSelect
        '
        Me.grpSelect.Controls.Add(Me.btnView)
        Me.grpSelect.Controls.Add(Me.txtLoaiDV)
        Me.grpSelect.Controls.Add(Me.lblLoaiDV)
        Me.grpSelect.Location = New System.Drawing.Point(463, 3)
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
        'txtLoaiDV
        '
        Me.txtLoaiDV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtLoaiDV.FormattingEnabled = True
        Me.txtLoaiDV.Location = New System.Drawing.Point(100, 9)
        Me.txtLoaiDV.Name = "txtLoaiDV"
        Me.txtLoaiDV.Size = New System.Drawing.Size(284, 24)
        Me.txtLoaiDV.TabIndex = 1
        '
        'lblLoaiDV
        '
        Me.lblLoaiDV.AutoSize = True
        Me.lblLoaiDV.Location = New System.Drawing.Point(3, 13)
        Me.lblLoaiDV.Name = "lblLoaiDV"
        Me.lblLoaiDV.Size = New System.Drawing.Size(79, 16)
        Me.lblLoaiDV.TabIndex = 0
        Me.lblLoaiDV.Text = "Loại dịch vụ"
        '
        'lstDichVu
        '
        Me.lstDichVu.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clMaDV, Me.clTenDV, Me.clTiLe, Me.clNgayTD, Me.clGhiChu, Me.clId})
        Me.lstDichVu.ContextMenuStrip = Me.ctxMenu
        Me.lstDichVu.FullRowSelect = True
        Me.lstDichVu.GridLines = True
        Me.lstDichVu.HideSelection = False
        Me.lstDichVu.Location = New System.Drawing.Point(3, 54)
        Me.lstDichVu.Name = "lstDichVu"
        Me.lstDichVu.Size = New System.Drawing.Size(931, 485)
        Me.lstDichVu.TabIndex = 3
        Me.lstDichVu.UseCompatibleStateImageBehavior = False
        Me.lstDichVu.View = System.Windows.Forms.View.Details
        '
        'clMaDV
        '
        Me.clMaDV.Text = "Mã dịch vụ"
        Me.clMaDV.Width = 97
        '
        'clTenDV
        '
        Me.clTenDV.Text = "Tên dịch vụ"
        Me.clTenDV.Width = 320
        '
        'clTiLe
        '
        Me.clTiLe.Text = "Tỉ lệ lương"
        Me.clTiLe.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clTiLe.Width = 124
        '
        'clNgayTD
        '
        Me.clNgayTD.Text = "Ngày Áp dụng"
        Me.clNgayTD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clNgayTD.Width = 121
        '
        'clGhiChu
        '
        Me.clGhiChu.Text = "Ghi chú"
        Me.clGhiChu.Width = 263
        '
        'clId
        '
        Me.clId.Text = ""
        Me.clId.Width = 0
        '
        'ctxMenu
        '
        Me.ctxMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuEdit, Me.mnuDelete})
        Me.ctxMenu.Name = "ctxMenu"
        Me.ctxMenu.Size = New System.Drawing.Size(105, 70)
        '
        'mnuNew
        '
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Size = New System.Drawing.Size(104, 22)
        Me.mnuNew.Text = "Thêm"
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(104, 22)
        Me.mnuEdit.Text = "Sửa"
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(104, 22)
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
        Me.grpCommand.Location = New System.Drawing.Point(383, 534)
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
        'frmDSLuongSP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(938, 575)
        Me.Controls.Add(Me.lstDichVu)
        Me.Controls.Add(Me.grpSelect)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.grpCommand)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmDSLuongSP"
        Me.Text = "Danh sách các dịch vụ và lương theo sản phẩm"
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
    Friend WithEvents txtLoaiDV As System.Windows.Forms.ComboBox
    Friend WithEvents lblLoaiDV As System.Windows.Forms.Label
    Friend WithEvents lstDichVu As System.Windows.Forms.ListView
    Friend WithEvents clMaDV As System.Windows.Forms.ColumnHeader
    Friend WithEvents clTenDV As System.Windows.Forms.ColumnHeader
    Friend WithEvents clTiLe As System.Windows.Forms.ColumnHeader
    Friend WithEvents clNgayTD As System.Windows.Forms.ColumnHeader
    Friend WithEvents clGhiChu As System.Windows.Forms.ColumnHeader
    Friend WithEvents clId As System.Windows.Forms.ColumnHeader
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
End Class
