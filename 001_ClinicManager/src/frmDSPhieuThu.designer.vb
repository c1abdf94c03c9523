<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDSPhieuThu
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
        Me.btnFilter = New System.Windows.Forms.Button
        Me.txtValue = New System.Windows.Forms.TextBox
        Me.lblKey = New System.Windows.Forms.Label
        Me.txtField = New System.Windows.Forms.ComboBox
        Me.lblTimKiem = New System.Windows.Forms.Label
        Me.txtNgayKT = New vLibrary.DateTextBox
        Me.lblNgayKT = New System.Windows.Forms.Label
        Me.txtNgayBD = New vLibrary.DateTextBox
        Me.lblNgayBD = New System.Windows.Forms.Label
        Me.btnView = New System.Windows.Forms.Button
        Me.lblLoaiDV = New System.Windows.Forms.Label
        Me.lstPhieuKham = New System.Windows.Forms.ListView
        Me.clSoCT = New System.Windows.Forms.ColumnHeader
        Me.clNgayPS = New System.Windows.Forms.ColumnHeader
        Me.clNoiDung = New System.Windows.Forms.ColumnHeader
        Me.clTenKH = New System.Windows.Forms.ColumnHeader
        Me.clSoTien = New System.Windows.Forms.ColumnHeader
        Me.clMaPhieu = New System.Windows.Forms.ColumnHeader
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
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(5, 6)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(313, 66)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Danh sách các phiếu thu chi"
        '
        'grpSelect
        '
        Me.grpSelect.Controls.Add(Me.btnFilter)
        Me.grpSelect.Controls.Add(Me.txtValue)
        Me.grpSelect.Controls.Add(Me.lblKey)
        Me.grpSelect.Controls.Add(Me.txtField)
        Me.grpSelect.Controls.Add(Me.lblTimKiem)
        Me.grpSelect.Controls.Add(Me.txtNgayKT)
        Me.grpSelect.Controls.Add(Me.lblNgayKT)
        Me.grpSelect.Controls.Add(Me.txtNgayBD)
        Me.grpSelect.Controls.Add(Me.lblNgayBD)
        Me.grpSelect.Controls.Add(Me.btnView)
        Me.grpSelect.Controls.Add(Me.lblLoaiDV)
        Me.grpSelect.Location = New System.Drawing.Point(323, -1)
        Me.grpSelect.Name = "grpSelect"
        Me.grpSelect.Size = New System.Drawing.Size(611, 71)
        Me.grpSelect.TabIndex = 1
        Me.grpSelect.TabStop = False
        '
        'btnFilter
        '
        Me.btnFilter.Location = New System.Drawing.Point(530, 38)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(75, 23)
        Me.btnFilter.TabIndex = 6
        Me.btnFilter.Text = "&Tìm(F2)"
        Me.btnFilter.UseVisualStyleBackColor = True
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(247, 39)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(278, 22)
        Me.txtValue.TabIndex = 5
        '
        'lblKey
        '
        Me.lblKey.AutoSize = True
        Me.lblKey.Location = New System.Drawing.Point(199, 42)
        Me.lblKey.Name = "lblKey"
        Me.lblKey.Size = New System.Drawing.Size(42, 16)
        Me.lblKey.TabIndex = 10
        Me.lblKey.Text = "Giá trị"
        '
        'txtField
        '
        Me.txtField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtField.FormattingEnabled = True
        Me.txtField.Location = New System.Drawing.Point(80, 38)
        Me.txtField.Name = "txtField"
        Me.txtField.Size = New System.Drawing.Size(113, 24)
        Me.txtField.TabIndex = 4
        '
        'lblTimKiem
        '
        Me.lblTimKiem.AutoSize = True
        Me.lblTimKiem.Location = New System.Drawing.Point(8, 42)
        Me.lblTimKiem.Name = "lblTimKiem"
        Me.lblTimKiem.Size = New System.Drawing.Size(60, 16)
        Me.lblTimKiem.TabIndex = 8
        Me.lblTimKiem.Text = "Tìm theo"
        '
        'txtNgayKT
        '
        Me.txtNgayKT.Location = New System.Drawing.Point(239, 9)
        Me.txtNgayKT.Name = "txtNgayKT"
        Me.txtNgayKT.Size = New System.Drawing.Size(83, 22)
        Me.txtNgayKT.TabIndex = 1
        Me.txtNgayKT.Text = "  /  /    "
        '
        'lblNgayKT
        '
        Me.lblNgayKT.AutoSize = True
        Me.lblNgayKT.Location = New System.Drawing.Point(169, 12)
        Me.lblNgayKT.Name = "lblNgayKT"
        Me.lblNgayKT.Size = New System.Drawing.Size(65, 16)
        Me.lblNgayKT.TabIndex = 5
        Me.lblNgayKT.Text = "Đến ngày"
        '
        'txtNgayBD
        '
        Me.txtNgayBD.Location = New System.Drawing.Point(80, 9)
        Me.txtNgayBD.Name = "txtNgayBD"
        Me.txtNgayBD.Size = New System.Drawing.Size(83, 22)
        Me.txtNgayBD.TabIndex = 0
        Me.txtNgayBD.Text = "  /  /    "
        '
        'lblNgayBD
        '
        Me.lblNgayBD.AutoSize = True
        Me.lblNgayBD.Location = New System.Drawing.Point(8, 12)
        Me.lblNgayBD.Name = "lblNgayBD"
        Me.lblNgayBD.Size = New System.Drawing.Size(57, 16)
        Me.lblNgayBD.TabIndex = 3
        Me.lblNgayBD.Text = "Từ ngày"
        '
        'btnView
        '
        Me.btnView.Location = New System.Drawing.Point(530, 7)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(75, 23)
        Me.btnView.TabIndex = 3
        Me.btnView.Text = "&Xem(F5)"
        Me.btnView.UseVisualStyleBackColor = True
        '
        'lblLoaiDV
        '
        Me.lblLoaiDV.AutoSize = True
        Me.lblLoaiDV.Location = New System.Drawing.Point(3, 13)
        Me.lblLoaiDV.Name = "lblLoaiDV"
        Me.lblLoaiDV.Size = New System.Drawing.Size(0, 16)
        Me.lblLoaiDV.TabIndex = 0
        '
        'lstPhieuKham
        '
        Me.lstPhieuKham.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clSoCT, Me.clNgayPS, Me.clNoiDung, Me.clTenKH, Me.clSoTien, Me.clMaPhieu})
        Me.lstPhieuKham.ContextMenuStrip = Me.ctxMenu
        Me.lstPhieuKham.FullRowSelect = True
        Me.lstPhieuKham.GridLines = True
        Me.lstPhieuKham.HideSelection = False
        Me.lstPhieuKham.Location = New System.Drawing.Point(3, 79)
        Me.lstPhieuKham.MultiSelect = False
        Me.lstPhieuKham.Name = "lstPhieuKham"
        Me.lstPhieuKham.Size = New System.Drawing.Size(931, 485)
        Me.lstPhieuKham.TabIndex = 3
        Me.lstPhieuKham.UseCompatibleStateImageBehavior = False
        Me.lstPhieuKham.View = System.Windows.Forms.View.Details
        '
        'clSoCT
        '
        Me.clSoCT.Text = "Số CT"
        Me.clSoCT.Width = 97
        '
        'clNgayPS
        '
        Me.clNgayPS.Text = "Ngày"
        Me.clNgayPS.Width = 108
        '
        'clNoiDung
        '
        Me.clNoiDung.Text = "Nội Dung"
        Me.clNoiDung.Width = 292
        '
        'clTenKH
        '
        Me.clTenKH.Text = "Tên KH"
        Me.clTenKH.Width = 303
        '
        'clSoTien
        '
        Me.clSoTien.Text = "Số tiền"
        Me.clSoTien.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clSoTien.Width = 123
        '
        'clMaPhieu
        '
        Me.clMaPhieu.Text = ""
        Me.clMaPhieu.Width = 0
        '
        'ctxMenu
        '
        Me.ctxMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuEdit, Me.mnuDelete})
        Me.ctxMenu.Name = "ctxMenu"
        Me.ctxMenu.Size = New System.Drawing.Size(112, 70)
        '
        'mnuNew
        '
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Size = New System.Drawing.Size(111, 22)
        Me.mnuNew.Text = "Thêm"
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(111, 22)
        Me.mnuEdit.Text = "Sửa"
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(111, 22)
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
        Me.grpCommand.Location = New System.Drawing.Point(383, 588)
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
        'frmDSPhieuThu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(938, 632)
        Me.Controls.Add(Me.lstPhieuKham)
        Me.Controls.Add(Me.grpSelect)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.grpCommand)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmDSPhieuThu"
        Me.Text = "Danh sách các phiếu khám"
        Me.grpSelect.ResumeLayout(False)
        Me.grpSelect.PerformLayout()
        Me.ctxMenu.ResumeLayout(False)
        Me.grpCommand.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents grpSelect As System.Windows.Forms.GroupBox
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents lblLoaiDV As System.Windows.Forms.Label
    Friend WithEvents lstPhieuKham As System.Windows.Forms.ListView
    Friend WithEvents clSoCT As System.Windows.Forms.ColumnHeader
    Friend WithEvents clNgayPS As System.Windows.Forms.ColumnHeader
    Friend WithEvents clNoiDung As System.Windows.Forms.ColumnHeader
    Friend WithEvents clTenKH As System.Windows.Forms.ColumnHeader
    Friend WithEvents clSoTien As System.Windows.Forms.ColumnHeader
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
    Friend WithEvents clMaPhieu As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtNgayKT As vLibrary.DateTextBox
    Friend WithEvents lblNgayKT As System.Windows.Forms.Label
    Friend WithEvents txtNgayBD As vLibrary.DateTextBox
    Friend WithEvents lblNgayBD As System.Windows.Forms.Label
    Friend WithEvents txtField As System.Windows.Forms.ComboBox
    Friend WithEvents lblTimKiem As System.Windows.Forms.Label
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents lblKey As System.Windows.Forms.Label
End Class
