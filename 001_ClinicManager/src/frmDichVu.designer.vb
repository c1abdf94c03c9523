<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDichVu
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
        Me.gpCommand = New System.Windows.Forms.GroupBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.grpDetail = New System.Windows.Forms.GroupBox()
        Me.lblChiSoBT = New System.Windows.Forms.Label()
        Me.txtTDVT = New System.Windows.Forms.TextBox()
        Me.lblTDVT = New System.Windows.Forms.Label()
        Me.txtMaKhoa = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkInPYC = New System.Windows.Forms.CheckBox()
        Me.txtNgayTD = New vLibrary.DateTextBox()
        Me.lblNgayTD = New System.Windows.Forms.Label()
        Me.txtBaoHiem = New System.Windows.Forms.ComboBox()
        Me.lblBaoHiem = New System.Windows.Forms.Label()
        Me.txtTiLeLuongSP = New vLibrary.NumberTextBox()
        Me.lblTileLuongSP = New System.Windows.Forms.Label()
        Me.txtDonGiaBH = New vLibrary.NumberTextBox()
        Me.lblDonGiaBH = New System.Windows.Forms.Label()
        Me.txtDonGia = New vLibrary.NumberTextBox()
        Me.lblDonGia = New System.Windows.Forms.Label()
        Me.txtMaLoaiDV = New System.Windows.Forms.ComboBox()
        Me.lblMaLoaiDV = New System.Windows.Forms.Label()
        Me.txtGhiChu = New System.Windows.Forms.TextBox()
        Me.lblGhiChu = New System.Windows.Forms.Label()
        Me.txtTenDV = New System.Windows.Forms.TextBox()
        Me.txtMaDV = New System.Windows.Forms.TextBox()
        Me.lblTenNV = New System.Windows.Forms.Label()
        Me.lblMaDV = New System.Windows.Forms.Label()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.txtChiSoBT = New System.Windows.Forms.TextBox()
        Me.gpCommand.SuspendLayout()
        Me.grpDetail.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpCommand
        '
        Me.gpCommand.Controls.Add(Me.btnExit)
        Me.gpCommand.Controls.Add(Me.btnHelp)
        Me.gpCommand.Controls.Add(Me.btnSave)
        Me.gpCommand.Controls.Add(Me.btnNew)
        Me.gpCommand.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.gpCommand.Location = New System.Drawing.Point(6, 342)
        Me.gpCommand.Margin = New System.Windows.Forms.Padding(4)
        Me.gpCommand.Name = "gpCommand"
        Me.gpCommand.Padding = New System.Windows.Forms.Padding(4)
        Me.gpCommand.Size = New System.Drawing.Size(533, 40)
        Me.gpCommand.TabIndex = 1
        Me.gpCommand.TabStop = False
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(342, 13)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "&Thoát"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(265, 13)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(75, 23)
        Me.btnHelp.TabIndex = 2
        Me.btnHelp.Text = "&Giúp"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(188, 13)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "&Ghi (F6)"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(111, 13)
        Me.btnNew.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(75, 23)
        Me.btnNew.TabIndex = 1
        Me.btnNew.Text = "&Mới (F4)"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(235, 9)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(98, 29)
        Me.lblTitle.TabIndex = 5
        Me.lblTitle.Text = "Dịch vụ"
        '
        'grpDetail
        '
        Me.grpDetail.Controls.Add(Me.txtChiSoBT)
        Me.grpDetail.Controls.Add(Me.lblChiSoBT)
        Me.grpDetail.Controls.Add(Me.txtTDVT)
        Me.grpDetail.Controls.Add(Me.lblTDVT)
        Me.grpDetail.Controls.Add(Me.txtMaKhoa)
        Me.grpDetail.Controls.Add(Me.Label1)
        Me.grpDetail.Controls.Add(Me.chkInPYC)
        Me.grpDetail.Controls.Add(Me.txtNgayTD)
        Me.grpDetail.Controls.Add(Me.lblNgayTD)
        Me.grpDetail.Controls.Add(Me.txtBaoHiem)
        Me.grpDetail.Controls.Add(Me.lblBaoHiem)
        Me.grpDetail.Controls.Add(Me.txtTiLeLuongSP)
        Me.grpDetail.Controls.Add(Me.lblTileLuongSP)
        Me.grpDetail.Controls.Add(Me.txtDonGiaBH)
        Me.grpDetail.Controls.Add(Me.lblDonGiaBH)
        Me.grpDetail.Controls.Add(Me.txtDonGia)
        Me.grpDetail.Controls.Add(Me.lblDonGia)
        Me.grpDetail.Controls.Add(Me.txtMaLoaiDV)
        Me.grpDetail.Controls.Add(Me.lblMaLoaiDV)
        Me.grpDetail.Controls.Add(Me.txtGhiChu)
        Me.grpDetail.Controls.Add(Me.lblGhiChu)
        Me.grpDetail.Controls.Add(Me.txtTenDV)
        Me.grpDetail.Controls.Add(Me.txtMaDV)
        Me.grpDetail.Controls.Add(Me.lblTenNV)
        Me.grpDetail.Controls.Add(Me.lblMaDV)
        Me.grpDetail.Location = New System.Drawing.Point(6, 41)
        Me.grpDetail.Name = "grpDetail"
        Me.grpDetail.Size = New System.Drawing.Size(533, 292)
        Me.grpDetail.TabIndex = 0
        Me.grpDetail.TabStop = False
        '
        'lblChiSoBT
        '
        Me.lblChiSoBT.AutoSize = True
        Me.lblChiSoBT.Location = New System.Drawing.Point(278, 112)
        Me.lblChiSoBT.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblChiSoBT.Name = "lblChiSoBT"
        Me.lblChiSoBT.Size = New System.Drawing.Size(116, 16)
        Me.lblChiSoBT.TabIndex = 25
        Me.lblChiSoBT.Text = "Chỉ số bình thường"
        '
        'txtTDVT
        '
        Me.txtTDVT.Location = New System.Drawing.Point(137, 109)
        Me.txtTDVT.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTDVT.Name = "txtTDVT"
        Me.txtTDVT.Size = New System.Drawing.Size(134, 22)
        Me.txtTDVT.TabIndex = 3
        '
        'lblTDVT
        '
        Me.lblTDVT.AutoSize = True
        Me.lblTDVT.Location = New System.Drawing.Point(20, 112)
        Me.lblTDVT.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTDVT.Name = "lblTDVT"
        Me.lblTDVT.Size = New System.Drawing.Size(68, 16)
        Me.lblTDVT.TabIndex = 23
        Me.lblTDVT.Text = "Đơn vị tính"
        '
        'txtMaKhoa
        '
        Me.txtMaKhoa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtMaKhoa.FormattingEnabled = True
        Me.txtMaKhoa.Location = New System.Drawing.Point(137, 192)
        Me.txtMaKhoa.Name = "txtMaKhoa"
        Me.txtMaKhoa.Size = New System.Drawing.Size(388, 24)
        Me.txtMaKhoa.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 196)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 16)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Phòng ban"
        '
        'chkInPYC
        '
        Me.chkInPYC.AutoSize = True
        Me.chkInPYC.Location = New System.Drawing.Point(248, 252)
        Me.chkInPYC.Name = "chkInPYC"
        Me.chkInPYC.Size = New System.Drawing.Size(166, 20)
        Me.chkInPYC.TabIndex = 12
        Me.chkInPYC.Text = "Không in phiếu Yêu cầu"
        Me.chkInPYC.UseVisualStyleBackColor = True
        '
        'txtNgayTD
        '
        Me.txtNgayTD.Enabled = False
        Me.txtNgayTD.Location = New System.Drawing.Point(137, 251)
        Me.txtNgayTD.Name = "txtNgayTD"
        Me.txtNgayTD.Size = New System.Drawing.Size(100, 22)
        Me.txtNgayTD.TabIndex = 11
        Me.txtNgayTD.Text = "  /  /    "
        '
        'lblNgayTD
        '
        Me.lblNgayTD.AutoSize = True
        Me.lblNgayTD.Location = New System.Drawing.Point(20, 254)
        Me.lblNgayTD.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNgayTD.Name = "lblNgayTD"
        Me.lblNgayTD.Size = New System.Drawing.Size(66, 16)
        Me.lblNgayTD.TabIndex = 19
        Me.lblNgayTD.Text = "Ngày sửa"
        '
        'txtBaoHiem
        '
        Me.txtBaoHiem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtBaoHiem.FormattingEnabled = True
        Me.txtBaoHiem.Items.AddRange(New Object() {"Không", "Có"})
        Me.txtBaoHiem.Location = New System.Drawing.Point(391, 163)
        Me.txtBaoHiem.Name = "txtBaoHiem"
        Me.txtBaoHiem.Size = New System.Drawing.Size(133, 24)
        Me.txtBaoHiem.TabIndex = 8
        '
        'lblBaoHiem
        '
        Me.lblBaoHiem.AutoSize = True
        Me.lblBaoHiem.Location = New System.Drawing.Point(278, 167)
        Me.lblBaoHiem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBaoHiem.Name = "lblBaoHiem"
        Me.lblBaoHiem.Size = New System.Drawing.Size(65, 16)
        Me.lblBaoHiem.TabIndex = 17
        Me.lblBaoHiem.Text = "Bảo hiểm"
        '
        'txtTiLeLuongSP
        '
        Me.txtTiLeLuongSP.Location = New System.Drawing.Point(137, 164)
        Me.txtTiLeLuongSP.Name = "txtTiLeLuongSP"
        Me.txtTiLeLuongSP.Separator = "."
        Me.txtTiLeLuongSP.Size = New System.Drawing.Size(134, 22)
        Me.txtTiLeLuongSP.TabIndex = 7
        '
        'lblTileLuongSP
        '
        Me.lblTileLuongSP.AutoSize = True
        Me.lblTileLuongSP.Location = New System.Drawing.Point(20, 167)
        Me.lblTileLuongSP.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTileLuongSP.Name = "lblTileLuongSP"
        Me.lblTileLuongSP.Size = New System.Drawing.Size(91, 16)
        Me.lblTileLuongSP.TabIndex = 15
        Me.lblTileLuongSP.Text = "Tỉ lệ lương SP"
        '
        'txtDonGiaBH
        '
        Me.txtDonGiaBH.Location = New System.Drawing.Point(391, 136)
        Me.txtDonGiaBH.Name = "txtDonGiaBH"
        Me.txtDonGiaBH.Separator = "."
        Me.txtDonGiaBH.Size = New System.Drawing.Size(134, 22)
        Me.txtDonGiaBH.TabIndex = 6
        '
        'lblDonGiaBH
        '
        Me.lblDonGiaBH.AutoSize = True
        Me.lblDonGiaBH.Location = New System.Drawing.Point(278, 139)
        Me.lblDonGiaBH.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDonGiaBH.Name = "lblDonGiaBH"
        Me.lblDonGiaBH.Size = New System.Drawing.Size(113, 16)
        Me.lblDonGiaBH.TabIndex = 13
        Me.lblDonGiaBH.Text = "Đơn giá bảo hiểm"
        '
        'txtDonGia
        '
        Me.txtDonGia.Location = New System.Drawing.Point(137, 136)
        Me.txtDonGia.Name = "txtDonGia"
        Me.txtDonGia.Separator = "."
        Me.txtDonGia.Size = New System.Drawing.Size(134, 22)
        Me.txtDonGia.TabIndex = 5
        '
        'lblDonGia
        '
        Me.lblDonGia.AutoSize = True
        Me.lblDonGia.Location = New System.Drawing.Point(20, 139)
        Me.lblDonGia.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDonGia.Name = "lblDonGia"
        Me.lblDonGia.Size = New System.Drawing.Size(54, 16)
        Me.lblDonGia.TabIndex = 11
        Me.lblDonGia.Text = "Đơn giá"
        '
        'txtMaLoaiDV
        '
        Me.txtMaLoaiDV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtMaLoaiDV.FormattingEnabled = True
        Me.txtMaLoaiDV.Location = New System.Drawing.Point(137, 78)
        Me.txtMaLoaiDV.Name = "txtMaLoaiDV"
        Me.txtMaLoaiDV.Size = New System.Drawing.Size(388, 24)
        Me.txtMaLoaiDV.TabIndex = 2
        '
        'lblMaLoaiDV
        '
        Me.lblMaLoaiDV.AutoSize = True
        Me.lblMaLoaiDV.Location = New System.Drawing.Point(20, 84)
        Me.lblMaLoaiDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaLoaiDV.Name = "lblMaLoaiDV"
        Me.lblMaLoaiDV.Size = New System.Drawing.Size(79, 16)
        Me.lblMaLoaiDV.TabIndex = 9
        Me.lblMaLoaiDV.Text = "Loại dịch vụ"
        '
        'txtGhiChu
        '
        Me.txtGhiChu.Location = New System.Drawing.Point(137, 222)
        Me.txtGhiChu.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGhiChu.Name = "txtGhiChu"
        Me.txtGhiChu.Size = New System.Drawing.Size(388, 22)
        Me.txtGhiChu.TabIndex = 10
        '
        'lblGhiChu
        '
        Me.lblGhiChu.AutoSize = True
        Me.lblGhiChu.Location = New System.Drawing.Point(20, 225)
        Me.lblGhiChu.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGhiChu.Name = "lblGhiChu"
        Me.lblGhiChu.Size = New System.Drawing.Size(52, 16)
        Me.lblGhiChu.TabIndex = 8
        Me.lblGhiChu.Text = "Ghi chú"
        '
        'txtTenDV
        '
        Me.txtTenDV.Location = New System.Drawing.Point(137, 50)
        Me.txtTenDV.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTenDV.Name = "txtTenDV"
        Me.txtTenDV.Size = New System.Drawing.Size(388, 22)
        Me.txtTenDV.TabIndex = 1
        '
        'txtMaDV
        '
        Me.txtMaDV.Location = New System.Drawing.Point(137, 22)
        Me.txtMaDV.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaDV.Name = "txtMaDV"
        Me.txtMaDV.Size = New System.Drawing.Size(177, 22)
        Me.txtMaDV.TabIndex = 0
        '
        'lblTenNV
        '
        Me.lblTenNV.AutoSize = True
        Me.lblTenNV.Location = New System.Drawing.Point(20, 54)
        Me.lblTenNV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTenNV.Name = "lblTenNV"
        Me.lblTenNV.Size = New System.Drawing.Size(77, 16)
        Me.lblTenNV.TabIndex = 5
        Me.lblTenNV.Text = "Tên dịch vụ"
        '
        'lblMaDV
        '
        Me.lblMaDV.AutoSize = True
        Me.lblMaDV.Location = New System.Drawing.Point(20, 25)
        Me.lblMaDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaDV.Name = "lblMaDV"
        Me.lblMaDV.Size = New System.Drawing.Size(45, 16)
        Me.lblMaDV.TabIndex = 4
        Me.lblMaDV.Text = "Mã số"
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(12, 393)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(37, 16)
        Me.lblMsg.TabIndex = 7
        Me.lblMsg.Text = "Msg"
        '
        'txtChiSoBT
        '
        Me.txtChiSoBT.Location = New System.Drawing.Point(391, 109)
        Me.txtChiSoBT.Margin = New System.Windows.Forms.Padding(4)
        Me.txtChiSoBT.Name = "txtChiSoBT"
        Me.txtChiSoBT.Size = New System.Drawing.Size(134, 22)
        Me.txtChiSoBT.TabIndex = 4
        '
        'frmDichVu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(545, 416)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.grpDetail)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.gpCommand)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "frmDichVu"
        Me.Text = "Dịch vụ"
        Me.gpCommand.ResumeLayout(False)
        Me.grpDetail.ResumeLayout(False)
        Me.grpDetail.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gpCommand As System.Windows.Forms.GroupBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents grpDetail As System.Windows.Forms.GroupBox
    Friend WithEvents txtGhiChu As System.Windows.Forms.TextBox
    Friend WithEvents lblGhiChu As System.Windows.Forms.Label
    Friend WithEvents txtTenDV As System.Windows.Forms.TextBox
    Friend WithEvents txtMaDV As System.Windows.Forms.TextBox
    Friend WithEvents lblTenNV As System.Windows.Forms.Label
    Friend WithEvents lblMaDV As System.Windows.Forms.Label
    Friend WithEvents txtDonGia As vLibrary.NumberTextBox
    Friend WithEvents lblDonGia As System.Windows.Forms.Label
    Friend WithEvents txtMaLoaiDV As System.Windows.Forms.ComboBox
    Friend WithEvents lblMaLoaiDV As System.Windows.Forms.Label
    Friend WithEvents txtDonGiaBH As vLibrary.NumberTextBox
    Friend WithEvents lblDonGiaBH As System.Windows.Forms.Label
    Friend WithEvents txtBaoHiem As System.Windows.Forms.ComboBox
    Friend WithEvents lblBaoHiem As System.Windows.Forms.Label
    Friend WithEvents txtTiLeLuongSP As vLibrary.NumberTextBox
    Friend WithEvents lblTileLuongSP As System.Windows.Forms.Label
    Friend WithEvents lblNgayTD As System.Windows.Forms.Label
    Friend WithEvents txtNgayTD As vLibrary.DateTextBox
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents chkInPYC As System.Windows.Forms.CheckBox
    Friend WithEvents txtMaKhoa As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTDVT As System.Windows.Forms.TextBox
    Friend WithEvents lblTDVT As System.Windows.Forms.Label
    Friend WithEvents lblChiSoBT As System.Windows.Forms.Label
    Friend WithEvents txtChiSoBT As System.Windows.Forms.TextBox
End Class
