<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBCChiTietDV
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
        Me.txtLoaiBN = New System.Windows.Forms.ComboBox
        Me.lblLoaiBN = New System.Windows.Forms.Label
        Me.txtMaBSTH = New System.Windows.Forms.ComboBox
        Me.lblBacSiTH = New System.Windows.Forms.Label
        Me.txtTenDV = New System.Windows.Forms.TextBox
        Me.lblTenDV = New System.Windows.Forms.Label
        Me.txtNgayKT = New vLibrary.DateTextBox
        Me.lblNgayKT = New System.Windows.Forms.Label
        Me.txtNgayBD = New vLibrary.DateTextBox
        Me.lblNgayBD = New System.Windows.Forms.Label
        Me.btnView = New System.Windows.Forms.Button
        Me.txtMaBSCD = New System.Windows.Forms.ComboBox
        Me.lblBacSiCD = New System.Windows.Forms.Label
        Me.lstDichVu = New System.Windows.Forms.ListView
        Me.clMaBN = New System.Windows.Forms.ColumnHeader
        Me.clNgayKham = New System.Windows.Forms.ColumnHeader
        Me.clTenDV = New System.Windows.Forms.ColumnHeader
        Me.clSoLuong = New System.Windows.Forms.ColumnHeader
        Me.clDonGia = New System.Windows.Forms.ColumnHeader
        Me.clSoTien = New System.Windows.Forms.ColumnHeader
        Me.clMaBSCD = New System.Windows.Forms.ColumnHeader
        Me.clTileLuongCD = New System.Windows.Forms.ColumnHeader
        Me.clMaBSTH = New System.Windows.Forms.ColumnHeader
        Me.clTiLeLuongSP = New System.Windows.Forms.ColumnHeader
        Me.ctxMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.grpCommand = New System.Windows.Forms.GroupBox
        Me.btnExcel = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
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
        Me.lblTitle.Size = New System.Drawing.Size(307, 33)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Sổ chi tiết các dịch vụ"
        '
        'grpSelect
        '
        Me.grpSelect.Controls.Add(Me.txtLoaiBN)
        Me.grpSelect.Controls.Add(Me.lblLoaiBN)
        Me.grpSelect.Controls.Add(Me.txtMaBSTH)
        Me.grpSelect.Controls.Add(Me.lblBacSiTH)
        Me.grpSelect.Controls.Add(Me.txtTenDV)
        Me.grpSelect.Controls.Add(Me.lblTenDV)
        Me.grpSelect.Controls.Add(Me.txtNgayKT)
        Me.grpSelect.Controls.Add(Me.lblNgayKT)
        Me.grpSelect.Controls.Add(Me.txtNgayBD)
        Me.grpSelect.Controls.Add(Me.lblNgayBD)
        Me.grpSelect.Controls.Add(Me.btnView)
        Me.grpSelect.Controls.Add(Me.txtMaBSCD)
        Me.grpSelect.Controls.Add(Me.lblBacSiCD)
        Me.grpSelect.Location = New System.Drawing.Point(363, -1)
        Me.grpSelect.Name = "grpSelect"
        Me.grpSelect.Size = New System.Drawing.Size(643, 95)
        Me.grpSelect.TabIndex = 0
        Me.grpSelect.TabStop = False
        '
        'txtLoaiBN
        '
        Me.txtLoaiBN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtLoaiBN.FormattingEnabled = True
        Me.txtLoaiBN.Location = New System.Drawing.Point(83, 66)
        Me.txtLoaiBN.Name = "txtLoaiBN"
        Me.txtLoaiBN.Size = New System.Drawing.Size(201, 24)
        Me.txtLoaiBN.TabIndex = 14
        '
        'lblLoaiBN
        '
        Me.lblLoaiBN.AutoSize = True
        Me.lblLoaiBN.Location = New System.Drawing.Point(6, 70)
        Me.lblLoaiBN.Name = "lblLoaiBN"
        Me.lblLoaiBN.Size = New System.Drawing.Size(56, 16)
        Me.lblLoaiBN.TabIndex = 13
        Me.lblLoaiBN.Text = "Loại BN"
        '
        'txtMaBSTH
        '
        Me.txtMaBSTH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtMaBSTH.FormattingEnabled = True
        Me.txtMaBSTH.Location = New System.Drawing.Point(370, 38)
        Me.txtMaBSTH.Name = "txtMaBSTH"
        Me.txtMaBSTH.Size = New System.Drawing.Size(201, 24)
        Me.txtMaBSTH.TabIndex = 4
        '
        'lblBacSiTH
        '
        Me.lblBacSiTH.AutoSize = True
        Me.lblBacSiTH.Location = New System.Drawing.Point(287, 42)
        Me.lblBacSiTH.Name = "lblBacSiTH"
        Me.lblBacSiTH.Size = New System.Drawing.Size(81, 16)
        Me.lblBacSiTH.TabIndex = 12
        Me.lblBacSiTH.Text = "BS thực hiện"
        '
        'txtTenDV
        '
        Me.txtTenDV.Location = New System.Drawing.Point(394, 10)
        Me.txtTenDV.Name = "txtTenDV"
        Me.txtTenDV.Size = New System.Drawing.Size(242, 22)
        Me.txtTenDV.TabIndex = 2
        '
        'lblTenDV
        '
        Me.lblTenDV.AutoSize = True
        Me.lblTenDV.Location = New System.Drawing.Point(339, 13)
        Me.lblTenDV.Name = "lblTenDV"
        Me.lblTenDV.Size = New System.Drawing.Size(52, 16)
        Me.lblTenDV.TabIndex = 10
        Me.lblTenDV.Text = "Dịch vụ"
        '
        'txtNgayKT
        '
        Me.txtNgayKT.Location = New System.Drawing.Point(249, 10)
        Me.txtNgayKT.Name = "txtNgayKT"
        Me.txtNgayKT.Size = New System.Drawing.Size(83, 22)
        Me.txtNgayKT.TabIndex = 1
        Me.txtNgayKT.Text = "  /  /    "
        '
        'lblNgayKT
        '
        Me.lblNgayKT.AutoSize = True
        Me.lblNgayKT.Location = New System.Drawing.Point(179, 13)
        Me.lblNgayKT.Name = "lblNgayKT"
        Me.lblNgayKT.Size = New System.Drawing.Size(65, 16)
        Me.lblNgayKT.TabIndex = 9
        Me.lblNgayKT.Text = "Đến ngày"
        '
        'txtNgayBD
        '
        Me.txtNgayBD.Location = New System.Drawing.Point(83, 10)
        Me.txtNgayBD.Name = "txtNgayBD"
        Me.txtNgayBD.Size = New System.Drawing.Size(87, 22)
        Me.txtNgayBD.TabIndex = 0
        Me.txtNgayBD.Text = "  /  /    "
        '
        'lblNgayBD
        '
        Me.lblNgayBD.AutoSize = True
        Me.lblNgayBD.Location = New System.Drawing.Point(6, 13)
        Me.lblNgayBD.Name = "lblNgayBD"
        Me.lblNgayBD.Size = New System.Drawing.Size(57, 16)
        Me.lblNgayBD.TabIndex = 8
        Me.lblNgayBD.Text = "Từ ngày"
        '
        'btnView
        '
        Me.btnView.Location = New System.Drawing.Point(575, 37)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(64, 25)
        Me.btnView.TabIndex = 5
        Me.btnView.Text = "&Xem"
        Me.btnView.UseVisualStyleBackColor = True
        '
        'txtMaBSCD
        '
        Me.txtMaBSCD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtMaBSCD.FormattingEnabled = True
        Me.txtMaBSCD.Location = New System.Drawing.Point(83, 38)
        Me.txtMaBSCD.Name = "txtMaBSCD"
        Me.txtMaBSCD.Size = New System.Drawing.Size(201, 24)
        Me.txtMaBSCD.TabIndex = 3
        '
        'lblBacSiCD
        '
        Me.lblBacSiCD.AutoSize = True
        Me.lblBacSiCD.Location = New System.Drawing.Point(6, 42)
        Me.lblBacSiCD.Name = "lblBacSiCD"
        Me.lblBacSiCD.Size = New System.Drawing.Size(74, 16)
        Me.lblBacSiCD.TabIndex = 0
        Me.lblBacSiCD.Text = "BS chỉ định"
        '
        'lstDichVu
        '
        Me.lstDichVu.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clMaBN, Me.clNgayKham, Me.clTenDV, Me.clSoLuong, Me.clDonGia, Me.clSoTien, Me.clMaBSCD, Me.clTileLuongCD, Me.clMaBSTH, Me.clTiLeLuongSP})
        Me.lstDichVu.ContextMenuStrip = Me.ctxMenu
        Me.lstDichVu.FullRowSelect = True
        Me.lstDichVu.GridLines = True
        Me.lstDichVu.HideSelection = False
        Me.lstDichVu.Location = New System.Drawing.Point(4, 100)
        Me.lstDichVu.Name = "lstDichVu"
        Me.lstDichVu.Size = New System.Drawing.Size(1003, 491)
        Me.lstDichVu.TabIndex = 1
        Me.lstDichVu.UseCompatibleStateImageBehavior = False
        Me.lstDichVu.View = System.Windows.Forms.View.Details
        '
        'clMaBN
        '
        Me.clMaBN.Text = "Mã BN"
        Me.clMaBN.Width = 80
        '
        'clNgayKham
        '
        Me.clNgayKham.Text = "Ngày khám"
        Me.clNgayKham.Width = 93
        '
        'clTenDV
        '
        Me.clTenDV.Text = "Tên dịch vụ"
        Me.clTenDV.Width = 210
        '
        'clSoLuong
        '
        Me.clSoLuong.Text = "S.Lượng"
        Me.clSoLuong.Width = 70
        '
        'clDonGia
        '
        Me.clDonGia.Text = "Đơn giá"
        Me.clDonGia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clDonGia.Width = 104
        '
        'clSoTien
        '
        Me.clSoTien.Text = "Thành tiền"
        Me.clSoTien.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clSoTien.Width = 117
        '
        'clMaBSCD
        '
        Me.clMaBSCD.Text = "BS chỉ định"
        Me.clMaBSCD.Width = 110
        '
        'clTileLuongCD
        '
        Me.clTileLuongCD.Text = "Tỉ lệ"
        Me.clTileLuongCD.Width = 50
        '
        'clMaBSTH
        '
        Me.clMaBSTH.Text = "BS thực hiện"
        Me.clMaBSTH.Width = 109
        '
        'clTiLeLuongSP
        '
        Me.clTiLeLuongSP.Text = "Tỉ lệ"
        Me.clTiLeLuongSP.Width = 50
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
        Me.grpCommand.Controls.Add(Me.btnExcel)
        Me.grpCommand.Controls.Add(Me.btnExit)
        Me.grpCommand.Controls.Add(Me.btnHelp)
        Me.grpCommand.Controls.Add(Me.btnPrint)
        Me.grpCommand.Location = New System.Drawing.Point(693, 588)
        Me.grpCommand.Name = "grpCommand"
        Me.grpCommand.Size = New System.Drawing.Size(318, 38)
        Me.grpCommand.TabIndex = 2
        Me.grpCommand.TabStop = False
        '
        'btnExcel
        '
        Me.btnExcel.Location = New System.Drawing.Point(83, 9)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(75, 23)
        Me.btnExcel.TabIndex = 1
        Me.btnExcel.Text = "&Excel"
        Me.btnExcel.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(240, 9)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 2
        Me.btnExit.Text = "&Thoát"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(161, 9)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(75, 23)
        Me.btnHelp.TabIndex = 1
        Me.btnHelp.Text = "&Giúp"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(6, 9)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 0
        Me.btnPrint.Text = "&In"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'frmBCChiTietDV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(1012, 629)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.grpSelect)
        Me.Controls.Add(Me.lstDichVu)
        Me.Controls.Add(Me.grpCommand)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmBCChiTietDV"
        Me.Text = "Sổ chi tiết các dịch vụ"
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
    Friend WithEvents txtMaBSCD As System.Windows.Forms.ComboBox
    Friend WithEvents lblBacSiCD As System.Windows.Forms.Label
    Friend WithEvents lstDichVu As System.Windows.Forms.ListView
    Friend WithEvents clMaBN As System.Windows.Forms.ColumnHeader
    Friend WithEvents clTenDV As System.Windows.Forms.ColumnHeader
    Friend WithEvents clDonGia As System.Windows.Forms.ColumnHeader
    Friend WithEvents clSoTien As System.Windows.Forms.ColumnHeader
    Friend WithEvents clMaBSCD As System.Windows.Forms.ColumnHeader
    Friend WithEvents clMaBSTH As System.Windows.Forms.ColumnHeader
    Friend WithEvents clTiLeLuongSP As System.Windows.Forms.ColumnHeader
    Friend WithEvents grpCommand As System.Windows.Forms.GroupBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents ctxMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtNgayKT As vLibrary.DateTextBox
    Friend WithEvents lblNgayKT As System.Windows.Forms.Label
    Friend WithEvents txtNgayBD As vLibrary.DateTextBox
    Friend WithEvents lblNgayBD As System.Windows.Forms.Label
    Friend WithEvents lblTenDV As System.Windows.Forms.Label
    Friend WithEvents txtTenDV As System.Windows.Forms.TextBox
    Friend WithEvents txtMaBSTH As System.Windows.Forms.ComboBox
    Friend WithEvents lblBacSiTH As System.Windows.Forms.Label
    Friend WithEvents clNgayKham As System.Windows.Forms.ColumnHeader
    Friend WithEvents clSoLuong As System.Windows.Forms.ColumnHeader
    Friend WithEvents clTileLuongCD As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnExcel As System.Windows.Forms.Button
    Friend WithEvents txtLoaiBN As System.Windows.Forms.ComboBox
    Friend WithEvents lblLoaiBN As System.Windows.Forms.Label
End Class
