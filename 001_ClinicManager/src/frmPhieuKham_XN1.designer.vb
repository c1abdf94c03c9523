Partial Class frmPhieuKham_XN1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.grpDichVu = New System.Windows.Forms.GroupBox
        Me.lblMsg = New System.Windows.Forms.Label
        Me.tblDichVu = New System.Windows.Forms.TabControl
        Me.pDichVu = New System.Windows.Forms.TabPage
        Me.lstDichVu = New System.Windows.Forms.ListView
        Me.clSoTT = New System.Windows.Forms.ColumnHeader
        Me.clMaDV = New System.Windows.Forms.ColumnHeader
        Me.clTenDV = New System.Windows.Forms.ColumnHeader
        Me.clSoLuong = New System.Windows.Forms.ColumnHeader
        Me.clDonGia = New System.Windows.Forms.ColumnHeader
        Me.clSoTien = New System.Windows.Forms.ColumnHeader
        Me.clMaBSTH = New System.Windows.Forms.ColumnHeader
        Me.clKetQua = New System.Windows.Forms.ColumnHeader
        Me.clMaPKCTID = New System.Windows.Forms.ColumnHeader
        Me.clGiamTru = New System.Windows.Forms.ColumnHeader
        Me.pDetail = New System.Windows.Forms.TabPage
        Me.txtKetQua = New System.Windows.Forms.TextBox
        Me.lblKetQua = New System.Windows.Forms.Label
        Me.txtTDVT = New System.Windows.Forms.TextBox
        Me.lblTDVT = New System.Windows.Forms.Label
        Me.txtTienSP = New vLibrary.NumberTextBox
        Me.txtTienCD = New vLibrary.NumberTextBox
        Me.txtGhiChuDV = New System.Windows.Forms.TextBox
        Me.lblGhiChuDV = New System.Windows.Forms.Label
        Me.lblTiTleLuongSP = New System.Windows.Forms.Label
        Me.lblTiLeLuongCD = New System.Windows.Forms.Label
        Me.txtMaBSTH = New System.Windows.Forms.ComboBox
        Me.lblMaBSTH = New System.Windows.Forms.Label
        Me.txtMaBSCD = New System.Windows.Forms.ComboBox
        Me.lblMaBSCD = New System.Windows.Forms.Label
        Me.lblThanhTien = New System.Windows.Forms.Label
        Me.lblGiamTru = New System.Windows.Forms.Label
        Me.lblTitleDV = New System.Windows.Forms.Label
        Me.lblDonGia = New System.Windows.Forms.Label
        Me.lblSoLuong = New System.Windows.Forms.Label
        Me.txtTenDV = New System.Windows.Forms.TextBox
        Me.txtMaDV = New System.Windows.Forms.TextBox
        Me.lblTenDV = New System.Windows.Forms.Label
        Me.lblMaDV = New System.Windows.Forms.Label
        Me.lblGiamTruPT = New System.Windows.Forms.Label
        Me.txtTiLeLuongSP = New vLibrary.NumberTextBox
        Me.txtTiLeLuongCD = New vLibrary.NumberTextBox
        Me.txtThanhTien = New vLibrary.NumberTextBox
        Me.txtKhauTru = New vLibrary.NumberTextBox
        Me.txtKhauTruTL = New vLibrary.NumberTextBox
        Me.txtDonGia = New vLibrary.NumberTextBox
        Me.txtSoLuong = New vLibrary.NumberTextBox
        Me.grpCommand1 = New System.Windows.Forms.Panel
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.lblTitle = New System.Windows.Forms.Label
        Me.grpDetail = New System.Windows.Forms.GroupBox
        Me.txtMABN = New System.Windows.Forms.TextBox
        Me.txtTienCTV = New vLibrary.NumberTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtMaCTV = New System.Windows.Forms.ComboBox
        Me.lblMaCTV = New System.Windows.Forms.Label
        Me.grpCommand = New System.Windows.Forms.Panel
        Me.btnPrintRQ = New System.Windows.Forms.Button
        Me.btnLock = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.txtNgayTD = New vLibrary.DateTextBox
        Me.lblNgayTD = New System.Windows.Forms.Label
        Me.txtNgayKT = New vLibrary.DateTextBox
        Me.lblNgayKT = New System.Windows.Forms.Label
        Me.txtTrangThai = New System.Windows.Forms.ComboBox
        Me.lblTrangThai = New System.Windows.Forms.Label
        Me.txtHinhThucDT = New System.Windows.Forms.ComboBox
        Me.lblHinhThucDT = New System.Windows.Forms.Label
        Me.txtNoiDung = New System.Windows.Forms.TextBox
        Me.lblNoiDung = New System.Windows.Forms.Label
        Me.txtGioiTinh = New System.Windows.Forms.ComboBox
        Me.lblGioiTinh = New System.Windows.Forms.Label
        Me.txtDiaChi = New System.Windows.Forms.TextBox
        Me.lblDiaChi = New System.Windows.Forms.Label
        Me.txtNgayKham = New vLibrary.DateTextBox
        Me.lblNgayKham = New System.Windows.Forms.Label
        Me.txtTuoi = New vLibrary.NumberTextBox
        Me.lblTuoi = New System.Windows.Forms.Label
        Me.txtGhiChu = New System.Windows.Forms.TextBox
        Me.lblGhiChu = New System.Windows.Forms.Label
        Me.txtHoTen = New System.Windows.Forms.TextBox
        Me.txtSoPhieu = New System.Windows.Forms.TextBox
        Me.lblHoTen = New System.Windows.Forms.Label
        Me.lblMaBN = New System.Windows.Forms.Label
        Me.grpSummary = New System.Windows.Forms.GroupBox
        Me.txtTongTien = New vLibrary.NumberTextBox
        Me.lblTongTien = New System.Windows.Forms.Label
        Me.txtTongTienDV = New vLibrary.NumberTextBox
        Me.lblTongTienDV = New System.Windows.Forms.Label
        Me.txtTongKhauTru = New vLibrary.NumberTextBox
        Me.lblTongGiamTru = New System.Windows.Forms.Label
        Me.txtChietKhau = New vLibrary.NumberTextBox
        Me.lblChietKhauPT = New System.Windows.Forms.Label
        Me.txtChietKhauTL = New vLibrary.NumberTextBox
        Me.lblChietKhau = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grpDichVu.SuspendLayout()
        Me.tblDichVu.SuspendLayout()
        Me.pDichVu.SuspendLayout()
        Me.pDetail.SuspendLayout()
        Me.grpCommand1.SuspendLayout()
        Me.grpDetail.SuspendLayout()
        Me.grpCommand.SuspendLayout()
        Me.grpSummary.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpDichVu
        '
        Me.grpDichVu.Controls.Add(Me.lblMsg)
        Me.grpDichVu.Controls.Add(Me.tblDichVu)
        Me.grpDichVu.Controls.Add(Me.grpCommand1)
        Me.grpDichVu.Location = New System.Drawing.Point(6, 242)
        Me.grpDichVu.Margin = New System.Windows.Forms.Padding(4)
        Me.grpDichVu.Name = "grpDichVu"
        Me.grpDichVu.Padding = New System.Windows.Forms.Padding(4)
        Me.grpDichVu.Size = New System.Drawing.Size(916, 321)
        Me.grpDichVu.TabIndex = 1
        Me.grpDichVu.TabStop = False
        Me.grpDichVu.Text = "Các dịch vụ"
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(7, 294)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(41, 16)
        Me.lblMsg.TabIndex = 33
        Me.lblMsg.Text = "Msg:"
        '
        'tblDichVu
        '
        Me.tblDichVu.Controls.Add(Me.pDichVu)
        Me.tblDichVu.Controls.Add(Me.pDetail)
        Me.tblDichVu.Location = New System.Drawing.Point(4, 19)
        Me.tblDichVu.Name = "tblDichVu"
        Me.tblDichVu.SelectedIndex = 0
        Me.tblDichVu.Size = New System.Drawing.Size(912, 269)
        Me.tblDichVu.TabIndex = 0
        '
        'pDichVu
        '
        Me.pDichVu.Controls.Add(Me.lstDichVu)
        Me.pDichVu.Location = New System.Drawing.Point(4, 25)
        Me.pDichVu.Name = "pDichVu"
        Me.pDichVu.Padding = New System.Windows.Forms.Padding(3)
        Me.pDichVu.Size = New System.Drawing.Size(904, 240)
        Me.pDichVu.TabIndex = 0
        Me.pDichVu.Text = "Danh sách các dịch vụ"
        Me.pDichVu.UseVisualStyleBackColor = True
        '
        'lstDichVu
        '
        Me.lstDichVu.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clSoTT, Me.clMaDV, Me.clTenDV, Me.clSoLuong, Me.clDonGia, Me.clSoTien, Me.clMaBSTH, Me.clKetQua, Me.clMaPKCTID, Me.clGiamTru})
        Me.lstDichVu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDichVu.FullRowSelect = True
        Me.lstDichVu.GridLines = True
        Me.lstDichVu.HideSelection = False
        Me.lstDichVu.Location = New System.Drawing.Point(3, 3)
        Me.lstDichVu.Name = "lstDichVu"
        Me.lstDichVu.Size = New System.Drawing.Size(898, 234)
        Me.lstDichVu.TabIndex = 0
        Me.lstDichVu.UseCompatibleStateImageBehavior = False
        Me.lstDichVu.View = System.Windows.Forms.View.Details
        '
        'clSoTT
        '
        Me.clSoTT.Text = "TT"
        Me.clSoTT.Width = 44
        '
        'clMaDV
        '
        Me.clMaDV.Text = "Mã DV"
        Me.clMaDV.Width = 89
        '
        'clTenDV
        '
        Me.clTenDV.Text = "Tên dịch vụ"
        Me.clTenDV.Width = 239
        '
        'clSoLuong
        '
        Me.clSoLuong.Text = "Số lượng"
        Me.clSoLuong.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clSoLuong.Width = 74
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
        Me.clSoTien.Width = 105
        '
        'clMaBSTH
        '
        Me.clMaBSTH.Text = "BS Thực hiện"
        Me.clMaBSTH.Width = 124
        '
        'clKetQua
        '
        Me.clKetQua.Text = "Kết quả"
        Me.clKetQua.Width = 112
        '
        'clMaPKCTID
        '
        Me.clMaPKCTID.Text = ""
        Me.clMaPKCTID.Width = 0
        '
        'clGiamTru
        '
        Me.clGiamTru.Text = ""
        Me.clGiamTru.Width = 0
        '
        'pDetail
        '
        Me.pDetail.Controls.Add(Me.txtKetQua)
        Me.pDetail.Controls.Add(Me.lblKetQua)
        Me.pDetail.Controls.Add(Me.txtTDVT)
        Me.pDetail.Controls.Add(Me.lblTDVT)
        Me.pDetail.Controls.Add(Me.txtTienSP)
        Me.pDetail.Controls.Add(Me.txtTienCD)
        Me.pDetail.Controls.Add(Me.txtGhiChuDV)
        Me.pDetail.Controls.Add(Me.lblGhiChuDV)
        Me.pDetail.Controls.Add(Me.lblTiTleLuongSP)
        Me.pDetail.Controls.Add(Me.lblTiLeLuongCD)
        Me.pDetail.Controls.Add(Me.txtMaBSTH)
        Me.pDetail.Controls.Add(Me.lblMaBSTH)
        Me.pDetail.Controls.Add(Me.txtMaBSCD)
        Me.pDetail.Controls.Add(Me.lblMaBSCD)
        Me.pDetail.Controls.Add(Me.lblThanhTien)
        Me.pDetail.Controls.Add(Me.lblGiamTru)
        Me.pDetail.Controls.Add(Me.lblTitleDV)
        Me.pDetail.Controls.Add(Me.lblDonGia)
        Me.pDetail.Controls.Add(Me.lblSoLuong)
        Me.pDetail.Controls.Add(Me.txtTenDV)
        Me.pDetail.Controls.Add(Me.txtMaDV)
        Me.pDetail.Controls.Add(Me.lblTenDV)
        Me.pDetail.Controls.Add(Me.lblMaDV)
        Me.pDetail.Controls.Add(Me.lblGiamTruPT)
        Me.pDetail.Controls.Add(Me.txtTiLeLuongSP)
        Me.pDetail.Controls.Add(Me.txtTiLeLuongCD)
        Me.pDetail.Controls.Add(Me.txtThanhTien)
        Me.pDetail.Controls.Add(Me.txtKhauTru)
        Me.pDetail.Controls.Add(Me.txtKhauTruTL)
        Me.pDetail.Controls.Add(Me.txtDonGia)
        Me.pDetail.Controls.Add(Me.txtSoLuong)
        Me.pDetail.Location = New System.Drawing.Point(4, 25)
        Me.pDetail.Name = "pDetail"
        Me.pDetail.Padding = New System.Windows.Forms.Padding(3)
        Me.pDetail.Size = New System.Drawing.Size(904, 240)
        Me.pDetail.TabIndex = 1
        Me.pDetail.Text = "                Chi tiết                "
        Me.pDetail.UseVisualStyleBackColor = True
        '
        'txtKetQua
        '
        Me.txtKetQua.Location = New System.Drawing.Point(321, 110)
        Me.txtKetQua.Margin = New System.Windows.Forms.Padding(4)
        Me.txtKetQua.Name = "txtKetQua"
        Me.txtKetQua.Size = New System.Drawing.Size(116, 22)
        Me.txtKetQua.TabIndex = 3
        '
        'lblKetQua
        '
        Me.lblKetQua.AutoSize = True
        Me.lblKetQua.Location = New System.Drawing.Point(243, 113)
        Me.lblKetQua.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblKetQua.Name = "lblKetQua"
        Me.lblKetQua.Size = New System.Drawing.Size(53, 16)
        Me.lblKetQua.TabIndex = 36
        Me.lblKetQua.Text = "Kết quả"
        '
        'txtTDVT
        '
        Me.txtTDVT.Enabled = False
        Me.txtTDVT.Location = New System.Drawing.Point(105, 110)
        Me.txtTDVT.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTDVT.Name = "txtTDVT"
        Me.txtTDVT.Size = New System.Drawing.Size(133, 22)
        Me.txtTDVT.TabIndex = 2
        '
        'lblTDVT
        '
        Me.lblTDVT.AutoSize = True
        Me.lblTDVT.Location = New System.Drawing.Point(12, 113)
        Me.lblTDVT.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTDVT.Name = "lblTDVT"
        Me.lblTDVT.Size = New System.Drawing.Size(45, 16)
        Me.lblTDVT.TabIndex = 34
        Me.lblTDVT.Text = "Đơn vị"
        '
        'txtTienSP
        '
        Me.txtTienSP.Location = New System.Drawing.Point(814, 110)
        Me.txtTienSP.Name = "txtTienSP"
        Me.txtTienSP.Separator = "."
        Me.txtTienSP.Size = New System.Drawing.Size(87, 22)
        Me.txtTienSP.TabIndex = 11
        Me.txtTienSP.TabStop = False
        '
        'txtTienCD
        '
        Me.txtTienCD.Location = New System.Drawing.Point(598, 110)
        Me.txtTienCD.Name = "txtTienCD"
        Me.txtTienCD.Separator = "."
        Me.txtTienCD.Size = New System.Drawing.Size(87, 22)
        Me.txtTienCD.TabIndex = 10
        Me.txtTienCD.TabStop = False
        '
        'txtGhiChuDV
        '
        Me.txtGhiChuDV.Location = New System.Drawing.Point(562, 138)
        Me.txtGhiChuDV.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGhiChuDV.Name = "txtGhiChuDV"
        Me.txtGhiChuDV.Size = New System.Drawing.Size(334, 22)
        Me.txtGhiChuDV.TabIndex = 12
        '
        'lblGhiChuDV
        '
        Me.lblGhiChuDV.AutoSize = True
        Me.lblGhiChuDV.Location = New System.Drawing.Point(460, 141)
        Me.lblGhiChuDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGhiChuDV.Name = "lblGhiChuDV"
        Me.lblGhiChuDV.Size = New System.Drawing.Size(52, 16)
        Me.lblGhiChuDV.TabIndex = 32
        Me.lblGhiChuDV.Text = "Ghi chú"
        '
        'lblTiTleLuongSP
        '
        Me.lblTiTleLuongSP.AutoSize = True
        Me.lblTiTleLuongSP.Location = New System.Drawing.Point(685, 113)
        Me.lblTiTleLuongSP.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTiTleLuongSP.Name = "lblTiTleLuongSP"
        Me.lblTiTleLuongSP.Size = New System.Drawing.Size(91, 16)
        Me.lblTiTleLuongSP.TabIndex = 30
        Me.lblTiTleLuongSP.Text = "Tỉ lệ lương SP"
        '
        'lblTiLeLuongCD
        '
        Me.lblTiLeLuongCD.AutoSize = True
        Me.lblTiLeLuongCD.Location = New System.Drawing.Point(460, 113)
        Me.lblTiLeLuongCD.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTiLeLuongCD.Name = "lblTiLeLuongCD"
        Me.lblTiLeLuongCD.Size = New System.Drawing.Size(92, 16)
        Me.lblTiLeLuongCD.TabIndex = 28
        Me.lblTiLeLuongCD.Text = "Tỉ lệ lương CD"
        '
        'txtMaBSTH
        '
        Me.txtMaBSTH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtMaBSTH.FormattingEnabled = True
        Me.txtMaBSTH.Items.AddRange(New Object() {"Không", "Có"})
        Me.txtMaBSTH.Location = New System.Drawing.Point(563, 81)
        Me.txtMaBSTH.Name = "txtMaBSTH"
        Me.txtMaBSTH.Size = New System.Drawing.Size(334, 24)
        Me.txtMaBSTH.TabIndex = 9
        '
        'lblMaBSTH
        '
        Me.lblMaBSTH.AutoSize = True
        Me.lblMaBSTH.Location = New System.Drawing.Point(460, 85)
        Me.lblMaBSTH.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaBSTH.Name = "lblMaBSTH"
        Me.lblMaBSTH.Size = New System.Drawing.Size(102, 16)
        Me.lblMaBSTH.TabIndex = 26
        Me.lblMaBSTH.Text = "Bác sĩ thực hiện"
        '
        'txtMaBSCD
        '
        Me.txtMaBSCD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtMaBSCD.Enabled = False
        Me.txtMaBSCD.FormattingEnabled = True
        Me.txtMaBSCD.Items.AddRange(New Object() {"Không", "Có"})
        Me.txtMaBSCD.Location = New System.Drawing.Point(563, 54)
        Me.txtMaBSCD.Name = "txtMaBSCD"
        Me.txtMaBSCD.Size = New System.Drawing.Size(334, 24)
        Me.txtMaBSCD.TabIndex = 8
        '
        'lblMaBSCD
        '
        Me.lblMaBSCD.AutoSize = True
        Me.lblMaBSCD.Enabled = False
        Me.lblMaBSCD.Location = New System.Drawing.Point(460, 58)
        Me.lblMaBSCD.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaBSCD.Name = "lblMaBSCD"
        Me.lblMaBSCD.Size = New System.Drawing.Size(95, 16)
        Me.lblMaBSCD.TabIndex = 24
        Me.lblMaBSCD.Text = "Bác sĩ chỉ định"
        '
        'lblThanhTien
        '
        Me.lblThanhTien.AutoSize = True
        Me.lblThanhTien.Location = New System.Drawing.Point(243, 169)
        Me.lblThanhTien.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblThanhTien.Name = "lblThanhTien"
        Me.lblThanhTien.Size = New System.Drawing.Size(70, 16)
        Me.lblThanhTien.TabIndex = 22
        Me.lblThanhTien.Text = "Thành tiền"
        '
        'lblGiamTru
        '
        Me.lblGiamTru.AutoSize = True
        Me.lblGiamTru.Location = New System.Drawing.Point(11, 169)
        Me.lblGiamTru.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGiamTru.Name = "lblGiamTru"
        Me.lblGiamTru.Size = New System.Drawing.Size(57, 16)
        Me.lblGiamTru.TabIndex = 18
        Me.lblGiamTru.Text = "Giảm trừ"
        '
        'lblTitleDV
        '
        Me.lblTitleDV.AutoSize = True
        Me.lblTitleDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleDV.Location = New System.Drawing.Point(354, 12)
        Me.lblTitleDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitleDV.Name = "lblTitleDV"
        Me.lblTitleDV.Size = New System.Drawing.Size(232, 29)
        Me.lblTitleDV.TabIndex = 16
        Me.lblTitleDV.Text = "Dịch vụ khám bệnh"
        '
        'lblDonGia
        '
        Me.lblDonGia.AutoSize = True
        Me.lblDonGia.Location = New System.Drawing.Point(243, 141)
        Me.lblDonGia.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDonGia.Name = "lblDonGia"
        Me.lblDonGia.Size = New System.Drawing.Size(54, 16)
        Me.lblDonGia.TabIndex = 15
        Me.lblDonGia.Text = "Đơn giá"
        '
        'lblSoLuong
        '
        Me.lblSoLuong.AutoSize = True
        Me.lblSoLuong.Location = New System.Drawing.Point(11, 141)
        Me.lblSoLuong.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSoLuong.Name = "lblSoLuong"
        Me.lblSoLuong.Size = New System.Drawing.Size(61, 16)
        Me.lblSoLuong.TabIndex = 13
        Me.lblSoLuong.Text = "Số lượng"
        '
        'txtTenDV
        '
        Me.txtTenDV.Location = New System.Drawing.Point(104, 82)
        Me.txtTenDV.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTenDV.Name = "txtTenDV"
        Me.txtTenDV.Size = New System.Drawing.Size(334, 22)
        Me.txtTenDV.TabIndex = 1
        '
        'txtMaDV
        '
        Me.txtMaDV.Location = New System.Drawing.Point(104, 55)
        Me.txtMaDV.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaDV.Name = "txtMaDV"
        Me.txtMaDV.Size = New System.Drawing.Size(110, 22)
        Me.txtMaDV.TabIndex = 0
        '
        'lblTenDV
        '
        Me.lblTenDV.AutoSize = True
        Me.lblTenDV.Location = New System.Drawing.Point(11, 85)
        Me.lblTenDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTenDV.Name = "lblTenDV"
        Me.lblTenDV.Size = New System.Drawing.Size(77, 16)
        Me.lblTenDV.TabIndex = 9
        Me.lblTenDV.Text = "Tên dịch vụ"
        '
        'lblMaDV
        '
        Me.lblMaDV.AutoSize = True
        Me.lblMaDV.Location = New System.Drawing.Point(11, 58)
        Me.lblMaDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaDV.Name = "lblMaDV"
        Me.lblMaDV.Size = New System.Drawing.Size(49, 16)
        Me.lblMaDV.TabIndex = 8
        Me.lblMaDV.Text = "Mã DV"
        '
        'lblGiamTruPT
        '
        Me.lblGiamTruPT.AutoSize = True
        Me.lblGiamTruPT.Location = New System.Drawing.Point(133, 169)
        Me.lblGiamTruPT.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGiamTruPT.Name = "lblGiamTruPT"
        Me.lblGiamTruPT.Size = New System.Drawing.Size(20, 16)
        Me.lblGiamTruPT.TabIndex = 19
        Me.lblGiamTruPT.Text = "%"
        '
        'txtTiLeLuongSP
        '
        Me.txtTiLeLuongSP.Location = New System.Drawing.Point(780, 110)
        Me.txtTiLeLuongSP.Name = "txtTiLeLuongSP"
        Me.txtTiLeLuongSP.Separator = "."
        Me.txtTiLeLuongSP.Size = New System.Drawing.Size(30, 22)
        Me.txtTiLeLuongSP.TabIndex = 11
        Me.txtTiLeLuongSP.TabStop = False
        '
        'txtTiLeLuongCD
        '
        Me.txtTiLeLuongCD.Location = New System.Drawing.Point(563, 110)
        Me.txtTiLeLuongCD.Name = "txtTiLeLuongCD"
        Me.txtTiLeLuongCD.Separator = "."
        Me.txtTiLeLuongCD.Size = New System.Drawing.Size(30, 22)
        Me.txtTiLeLuongCD.TabIndex = 9
        Me.txtTiLeLuongCD.TabStop = False
        '
        'txtThanhTien
        '
        Me.txtThanhTien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtThanhTien.Location = New System.Drawing.Point(321, 166)
        Me.txtThanhTien.Name = "txtThanhTien"
        Me.txtThanhTien.Separator = "."
        Me.txtThanhTien.Size = New System.Drawing.Size(116, 22)
        Me.txtThanhTien.TabIndex = 7
        Me.txtThanhTien.TabStop = False
        Me.txtThanhTien.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtKhauTru
        '
        Me.txtKhauTru.Location = New System.Drawing.Point(156, 166)
        Me.txtKhauTru.Name = "txtKhauTru"
        Me.txtKhauTru.Separator = "."
        Me.txtKhauTru.Size = New System.Drawing.Size(80, 22)
        Me.txtKhauTru.TabIndex = 6
        '
        'txtKhauTruTL
        '
        Me.txtKhauTruTL.Location = New System.Drawing.Point(105, 166)
        Me.txtKhauTruTL.Name = "txtKhauTruTL"
        Me.txtKhauTruTL.Separator = "."
        Me.txtKhauTruTL.Size = New System.Drawing.Size(24, 22)
        Me.txtKhauTruTL.TabIndex = 4
        '
        'txtDonGia
        '
        Me.txtDonGia.Location = New System.Drawing.Point(321, 138)
        Me.txtDonGia.Name = "txtDonGia"
        Me.txtDonGia.Separator = "."
        Me.txtDonGia.Size = New System.Drawing.Size(116, 22)
        Me.txtDonGia.TabIndex = 5
        '
        'txtSoLuong
        '
        Me.txtSoLuong.Location = New System.Drawing.Point(104, 138)
        Me.txtSoLuong.Name = "txtSoLuong"
        Me.txtSoLuong.Separator = "."
        Me.txtSoLuong.Size = New System.Drawing.Size(133, 22)
        Me.txtSoLuong.TabIndex = 4
        '
        'grpCommand1
        '
        Me.grpCommand1.Controls.Add(Me.btnDelete)
        Me.grpCommand1.Controls.Add(Me.btnEdit)
        Me.grpCommand1.Controls.Add(Me.btnAdd)
        Me.grpCommand1.Location = New System.Drawing.Point(679, 286)
        Me.grpCommand1.Name = "grpCommand1"
        Me.grpCommand1.Size = New System.Drawing.Size(235, 31)
        Me.grpCommand1.TabIndex = 43
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(158, 4)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "Xoá(Del)"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(81, 4)
        Me.btnEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(75, 23)
        Me.btnEdit.TabIndex = 0
        Me.btnEdit.Text = "Sửa(F8)"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(4, 4)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "Thêm(F7)"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(356, 9)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(214, 29)
        Me.lblTitle.TabIndex = 5
        Me.lblTitle.Text = "Phiếu xét nghiệm"
        '
        'grpDetail
        '
        Me.grpDetail.Controls.Add(Me.txtMABN)
        Me.grpDetail.Controls.Add(Me.txtTienCTV)
        Me.grpDetail.Controls.Add(Me.Label1)
        Me.grpDetail.Controls.Add(Me.txtMaCTV)
        Me.grpDetail.Controls.Add(Me.lblMaCTV)
        Me.grpDetail.Controls.Add(Me.grpCommand)
        Me.grpDetail.Controls.Add(Me.txtNgayTD)
        Me.grpDetail.Controls.Add(Me.lblNgayTD)
        Me.grpDetail.Controls.Add(Me.txtNgayKT)
        Me.grpDetail.Controls.Add(Me.lblNgayKT)
        Me.grpDetail.Controls.Add(Me.txtTrangThai)
        Me.grpDetail.Controls.Add(Me.lblTrangThai)
        Me.grpDetail.Controls.Add(Me.txtHinhThucDT)
        Me.grpDetail.Controls.Add(Me.lblHinhThucDT)
        Me.grpDetail.Controls.Add(Me.txtNoiDung)
        Me.grpDetail.Controls.Add(Me.lblNoiDung)
        Me.grpDetail.Controls.Add(Me.txtGioiTinh)
        Me.grpDetail.Controls.Add(Me.lblGioiTinh)
        Me.grpDetail.Controls.Add(Me.txtDiaChi)
        Me.grpDetail.Controls.Add(Me.lblDiaChi)
        Me.grpDetail.Controls.Add(Me.txtNgayKham)
        Me.grpDetail.Controls.Add(Me.lblNgayKham)
        Me.grpDetail.Controls.Add(Me.txtTuoi)
        Me.grpDetail.Controls.Add(Me.lblTuoi)
        Me.grpDetail.Controls.Add(Me.txtGhiChu)
        Me.grpDetail.Controls.Add(Me.lblGhiChu)
        Me.grpDetail.Controls.Add(Me.txtHoTen)
        Me.grpDetail.Controls.Add(Me.txtSoPhieu)
        Me.grpDetail.Controls.Add(Me.lblHoTen)
        Me.grpDetail.Controls.Add(Me.lblMaBN)
        Me.grpDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDetail.Location = New System.Drawing.Point(6, 44)
        Me.grpDetail.Name = "grpDetail"
        Me.grpDetail.Size = New System.Drawing.Size(916, 197)
        Me.grpDetail.TabIndex = 0
        Me.grpDetail.TabStop = False
        Me.grpDetail.Text = "Thông tin bệnh nhân"
        '
        'txtMABN
        '
        Me.txtMABN.Location = New System.Drawing.Point(341, 49)
        Me.txtMABN.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMABN.Name = "txtMABN"
        Me.txtMABN.Size = New System.Drawing.Size(96, 22)
        Me.txtMABN.TabIndex = 3
        Me.txtMABN.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtMABN, "Gõ mã bệnh nhân sau đó nhấn phím F5 để tìm")
        '
        'txtTienCTV
        '
        Me.txtTienCTV.BackColor = System.Drawing.SystemColors.Window
        Me.txtTienCTV.Location = New System.Drawing.Point(772, 104)
        Me.txtTienCTV.Name = "txtTienCTV"
        Me.txtTienCTV.ReadOnly = True
        Me.txtTienCTV.Separator = "."
        Me.txtTienCTV.Size = New System.Drawing.Size(100, 22)
        Me.txtTienCTV.TabIndex = 13
        Me.txtTienCTV.TabStop = False
        Me.txtTienCTV.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(680, 107)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 16)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "Tiền CTV"
        Me.Label1.Visible = False
        '
        'txtMaCTV
        '
        Me.txtMaCTV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtMaCTV.FormattingEnabled = True
        Me.txtMaCTV.Items.AddRange(New Object() {"Không", "Có"})
        Me.txtMaCTV.Location = New System.Drawing.Point(103, 163)
        Me.txtMaCTV.Name = "txtMaCTV"
        Me.txtMaCTV.Size = New System.Drawing.Size(334, 24)
        Me.txtMaCTV.TabIndex = 7
        '
        'lblMaCTV
        '
        Me.lblMaCTV.AutoSize = True
        Me.lblMaCTV.Location = New System.Drawing.Point(5, 167)
        Me.lblMaCTV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaCTV.Name = "lblMaCTV"
        Me.lblMaCTV.Size = New System.Drawing.Size(95, 16)
        Me.lblMaCTV.TabIndex = 43
        Me.lblMaCTV.Text = "Bác sĩ chỉ định"
        '
        'grpCommand
        '
        Me.grpCommand.Controls.Add(Me.btnPrintRQ)
        Me.grpCommand.Controls.Add(Me.btnLock)
        Me.grpCommand.Controls.Add(Me.btnPrint)
        Me.grpCommand.Controls.Add(Me.btnExit)
        Me.grpCommand.Controls.Add(Me.btnHelp)
        Me.grpCommand.Controls.Add(Me.btnSave)
        Me.grpCommand.Controls.Add(Me.btnNew)
        Me.grpCommand.Location = New System.Drawing.Point(440, 159)
        Me.grpCommand.Name = "grpCommand"
        Me.grpCommand.Size = New System.Drawing.Size(475, 35)
        Me.grpCommand.TabIndex = 17
        '
        'btnPrintRQ
        '
        Me.btnPrintRQ.Location = New System.Drawing.Point(207, 4)
        Me.btnPrintRQ.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPrintRQ.Name = "btnPrintRQ"
        Me.btnPrintRQ.Size = New System.Drawing.Size(66, 23)
        Me.btnPrintRQ.TabIndex = 3
        Me.btnPrintRQ.Text = "&In PYC"
        Me.ToolTip1.SetToolTip(Me.btnPrintRQ, "F10")
        Me.btnPrintRQ.UseVisualStyleBackColor = True
        '
        'btnLock
        '
        Me.btnLock.Location = New System.Drawing.Point(274, 4)
        Me.btnLock.Margin = New System.Windows.Forms.Padding(4)
        Me.btnLock.Name = "btnLock"
        Me.btnLock.Size = New System.Drawing.Size(66, 23)
        Me.btnLock.TabIndex = 3
        Me.btnLock.Text = "Khoá CT"
        Me.btnLock.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(140, 4)
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(66, 23)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "&In PK"
        Me.ToolTip1.SetToolTip(Me.btnPrint, "F9")
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(402, 4)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(66, 23)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "&Thoát"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(340, 4)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(61, 23)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.Text = "&Giúp"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(72, 4)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(66, 23)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "&Ghi (F6)"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(4, 4)
        Me.btnNew.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(66, 23)
        Me.btnNew.TabIndex = 1
        Me.btnNew.Text = "&Mới (F4)"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'txtNgayTD
        '
        Me.txtNgayTD.Enabled = False
        Me.txtNgayTD.Location = New System.Drawing.Point(772, 77)
        Me.txtNgayTD.Name = "txtNgayTD"
        Me.txtNgayTD.Size = New System.Drawing.Size(100, 22)
        Me.txtNgayTD.TabIndex = 12
        Me.txtNgayTD.TabStop = False
        Me.txtNgayTD.Text = "  /  /    "
        '
        'lblNgayTD
        '
        Me.lblNgayTD.AutoSize = True
        Me.lblNgayTD.Location = New System.Drawing.Point(680, 80)
        Me.lblNgayTD.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNgayTD.Name = "lblNgayTD"
        Me.lblNgayTD.Size = New System.Drawing.Size(91, 16)
        Me.lblNgayTD.TabIndex = 41
        Me.lblNgayTD.Text = "Ngày thay đổi"
        '
        'txtNgayKT
        '
        Me.txtNgayKT.Enabled = False
        Me.txtNgayKT.Location = New System.Drawing.Point(772, 49)
        Me.txtNgayKT.Name = "txtNgayKT"
        Me.txtNgayKT.Size = New System.Drawing.Size(100, 22)
        Me.txtNgayKT.TabIndex = 10
        Me.txtNgayKT.Text = "  /  /    "
        '
        'lblNgayKT
        '
        Me.lblNgayKT.AutoSize = True
        Me.lblNgayKT.Location = New System.Drawing.Point(680, 52)
        Me.lblNgayKT.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNgayKT.Name = "lblNgayKT"
        Me.lblNgayKT.Size = New System.Drawing.Size(84, 16)
        Me.lblNgayKT.TabIndex = 39
        Me.lblNgayKT.Text = "Ngày ra viện"
        '
        'txtTrangThai
        '
        Me.txtTrangThai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtTrangThai.Enabled = False
        Me.txtTrangThai.FormattingEnabled = True
        Me.txtTrangThai.Items.AddRange(New Object() {"Đang khám", "Đã xong", "Huỷ"})
        Me.txtTrangThai.Location = New System.Drawing.Point(554, 76)
        Me.txtTrangThai.Name = "txtTrangThai"
        Me.txtTrangThai.Size = New System.Drawing.Size(100, 24)
        Me.txtTrangThai.TabIndex = 11
        '
        'lblTrangThai
        '
        Me.lblTrangThai.AutoSize = True
        Me.lblTrangThai.Location = New System.Drawing.Point(451, 80)
        Me.lblTrangThai.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTrangThai.Name = "lblTrangThai"
        Me.lblTrangThai.Size = New System.Drawing.Size(68, 16)
        Me.lblTrangThai.TabIndex = 37
        Me.lblTrangThai.Text = "Trạng thái"
        '
        'txtHinhThucDT
        '
        Me.txtHinhThucDT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtHinhThucDT.Enabled = False
        Me.txtHinhThucDT.FormattingEnabled = True
        Me.txtHinhThucDT.Items.AddRange(New Object() {"Ngoại trú", "Nội trú"})
        Me.txtHinhThucDT.Location = New System.Drawing.Point(554, 48)
        Me.txtHinhThucDT.Name = "txtHinhThucDT"
        Me.txtHinhThucDT.Size = New System.Drawing.Size(100, 24)
        Me.txtHinhThucDT.TabIndex = 9
        '
        'lblHinhThucDT
        '
        Me.lblHinhThucDT.AutoSize = True
        Me.lblHinhThucDT.Location = New System.Drawing.Point(451, 52)
        Me.lblHinhThucDT.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHinhThucDT.Name = "lblHinhThucDT"
        Me.lblHinhThucDT.Size = New System.Drawing.Size(104, 16)
        Me.lblHinhThucDT.TabIndex = 35
        Me.lblHinhThucDT.Text = "Hình thức điều trị"
        '
        'txtNoiDung
        '
        Me.txtNoiDung.Location = New System.Drawing.Point(103, 134)
        Me.txtNoiDung.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNoiDung.Name = "txtNoiDung"
        Me.txtNoiDung.Size = New System.Drawing.Size(334, 22)
        Me.txtNoiDung.TabIndex = 6
        '
        'lblNoiDung
        '
        Me.lblNoiDung.AutoSize = True
        Me.lblNoiDung.Location = New System.Drawing.Point(5, 137)
        Me.lblNoiDung.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNoiDung.Name = "lblNoiDung"
        Me.lblNoiDung.Size = New System.Drawing.Size(77, 16)
        Me.lblNoiDung.TabIndex = 27
        Me.lblNoiDung.Text = "Lý do khám"
        '
        'txtGioiTinh
        '
        Me.txtGioiTinh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtGioiTinh.FormattingEnabled = True
        Me.txtGioiTinh.Items.AddRange(New Object() {"Nam", "Nữ"})
        Me.txtGioiTinh.Location = New System.Drawing.Point(103, 104)
        Me.txtGioiTinh.Name = "txtGioiTinh"
        Me.txtGioiTinh.Size = New System.Drawing.Size(110, 24)
        Me.txtGioiTinh.TabIndex = 4
        '
        'lblGioiTinh
        '
        Me.lblGioiTinh.AutoSize = True
        Me.lblGioiTinh.Location = New System.Drawing.Point(6, 108)
        Me.lblGioiTinh.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGioiTinh.Name = "lblGioiTinh"
        Me.lblGioiTinh.Size = New System.Drawing.Size(55, 16)
        Me.lblGioiTinh.TabIndex = 24
        Me.lblGioiTinh.Text = "Giới tính"
        '
        'txtDiaChi
        '
        Me.txtDiaChi.Location = New System.Drawing.Point(103, 77)
        Me.txtDiaChi.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDiaChi.Name = "txtDiaChi"
        Me.txtDiaChi.Size = New System.Drawing.Size(334, 22)
        Me.txtDiaChi.TabIndex = 3
        '
        'lblDiaChi
        '
        Me.lblDiaChi.AutoSize = True
        Me.lblDiaChi.Location = New System.Drawing.Point(6, 80)
        Me.lblDiaChi.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDiaChi.Name = "lblDiaChi"
        Me.lblDiaChi.Size = New System.Drawing.Size(48, 16)
        Me.lblDiaChi.TabIndex = 23
        Me.lblDiaChi.Text = "Địa chỉ"
        '
        'txtNgayKham
        '
        Me.txtNgayKham.Location = New System.Drawing.Point(304, 22)
        Me.txtNgayKham.Name = "txtNgayKham"
        Me.txtNgayKham.Size = New System.Drawing.Size(100, 22)
        Me.txtNgayKham.TabIndex = 1
        Me.txtNgayKham.Text = "  /  /    "
        '
        'lblNgayKham
        '
        Me.lblNgayKham.AutoSize = True
        Me.lblNgayKham.Location = New System.Drawing.Point(224, 25)
        Me.lblNgayKham.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNgayKham.Name = "lblNgayKham"
        Me.lblNgayKham.Size = New System.Drawing.Size(77, 16)
        Me.lblNgayKham.TabIndex = 20
        Me.lblNgayKham.Text = "Ngày khám"
        '
        'txtTuoi
        '
        Me.txtTuoi.Location = New System.Drawing.Point(305, 105)
        Me.txtTuoi.Name = "txtTuoi"
        Me.txtTuoi.Separator = "."
        Me.txtTuoi.Size = New System.Drawing.Size(134, 22)
        Me.txtTuoi.TabIndex = 5
        '
        'lblTuoi
        '
        Me.lblTuoi.AutoSize = True
        Me.lblTuoi.Location = New System.Drawing.Point(224, 108)
        Me.lblTuoi.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTuoi.Name = "lblTuoi"
        Me.lblTuoi.Size = New System.Drawing.Size(35, 16)
        Me.lblTuoi.TabIndex = 11
        Me.lblTuoi.Text = "Tuổi"
        '
        'txtGhiChu
        '
        Me.txtGhiChu.Location = New System.Drawing.Point(554, 22)
        Me.txtGhiChu.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGhiChu.Name = "txtGhiChu"
        Me.txtGhiChu.Size = New System.Drawing.Size(334, 22)
        Me.txtGhiChu.TabIndex = 8
        '
        'lblGhiChu
        '
        Me.lblGhiChu.AutoSize = True
        Me.lblGhiChu.Location = New System.Drawing.Point(451, 25)
        Me.lblGhiChu.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGhiChu.Name = "lblGhiChu"
        Me.lblGhiChu.Size = New System.Drawing.Size(52, 16)
        Me.lblGhiChu.TabIndex = 8
        Me.lblGhiChu.Text = "Ghi chú"
        '
        'txtHoTen
        '
        Me.txtHoTen.Location = New System.Drawing.Point(104, 49)
        Me.txtHoTen.Margin = New System.Windows.Forms.Padding(4)
        Me.txtHoTen.Name = "txtHoTen"
        Me.txtHoTen.Size = New System.Drawing.Size(238, 22)
        Me.txtHoTen.TabIndex = 2
        '
        'txtSoPhieu
        '
        Me.txtSoPhieu.Location = New System.Drawing.Point(104, 22)
        Me.txtSoPhieu.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSoPhieu.Name = "txtSoPhieu"
        Me.txtSoPhieu.Size = New System.Drawing.Size(110, 22)
        Me.txtSoPhieu.TabIndex = 0
        Me.txtSoPhieu.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtSoPhieu, "Gõ mã bệnh nhân sau đó nhấn phím F5 để tìm")
        '
        'lblHoTen
        '
        Me.lblHoTen.AutoSize = True
        Me.lblHoTen.Location = New System.Drawing.Point(6, 52)
        Me.lblHoTen.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHoTen.Name = "lblHoTen"
        Me.lblHoTen.Size = New System.Drawing.Size(47, 16)
        Me.lblHoTen.TabIndex = 5
        Me.lblHoTen.Text = "Họ tên"
        '
        'lblMaBN
        '
        Me.lblMaBN.AutoSize = True
        Me.lblMaBN.Location = New System.Drawing.Point(6, 25)
        Me.lblMaBN.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaBN.Name = "lblMaBN"
        Me.lblMaBN.Size = New System.Drawing.Size(97, 16)
        Me.lblMaBN.TabIndex = 4
        Me.lblMaBN.Text = "Số phiếu khám"
        '
        'grpSummary
        '
        Me.grpSummary.Controls.Add(Me.txtTongTien)
        Me.grpSummary.Controls.Add(Me.lblTongTien)
        Me.grpSummary.Controls.Add(Me.txtTongTienDV)
        Me.grpSummary.Controls.Add(Me.lblTongTienDV)
        Me.grpSummary.Controls.Add(Me.txtTongKhauTru)
        Me.grpSummary.Controls.Add(Me.lblTongGiamTru)
        Me.grpSummary.Controls.Add(Me.txtChietKhau)
        Me.grpSummary.Controls.Add(Me.lblChietKhauPT)
        Me.grpSummary.Controls.Add(Me.txtChietKhauTL)
        Me.grpSummary.Controls.Add(Me.lblChietKhau)
        Me.grpSummary.Location = New System.Drawing.Point(6, 563)
        Me.grpSummary.Name = "grpSummary"
        Me.grpSummary.Size = New System.Drawing.Size(916, 40)
        Me.grpSummary.TabIndex = 8
        Me.grpSummary.TabStop = False
        '
        'txtTongTien
        '
        Me.txtTongTien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTongTien.ForeColor = System.Drawing.Color.Blue
        Me.txtTongTien.Location = New System.Drawing.Point(795, 12)
        Me.txtTongTien.Name = "txtTongTien"
        Me.txtTongTien.Separator = "."
        Me.txtTongTien.Size = New System.Drawing.Size(116, 22)
        Me.txtTongTien.TabIndex = 28
        Me.txtTongTien.TabStop = False
        Me.txtTongTien.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTongTien
        '
        Me.lblTongTien.AutoSize = True
        Me.lblTongTien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTongTien.Location = New System.Drawing.Point(700, 15)
        Me.lblTongTien.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTongTien.Name = "lblTongTien"
        Me.lblTongTien.Size = New System.Drawing.Size(80, 16)
        Me.lblTongTien.TabIndex = 29
        Me.lblTongTien.Text = "Thành tiền"
        '
        'txtTongTienDV
        '
        Me.txtTongTienDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTongTienDV.ForeColor = System.Drawing.Color.Blue
        Me.txtTongTienDV.Location = New System.Drawing.Point(582, 12)
        Me.txtTongTienDV.Name = "txtTongTienDV"
        Me.txtTongTienDV.Separator = "."
        Me.txtTongTienDV.Size = New System.Drawing.Size(116, 22)
        Me.txtTongTienDV.TabIndex = 26
        Me.txtTongTienDV.TabStop = False
        Me.txtTongTienDV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTongTienDV
        '
        Me.lblTongTienDV.AutoSize = True
        Me.lblTongTienDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTongTienDV.Location = New System.Drawing.Point(453, 15)
        Me.lblTongTienDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTongTienDV.Name = "lblTongTienDV"
        Me.lblTongTienDV.Size = New System.Drawing.Size(126, 16)
        Me.lblTongTienDV.TabIndex = 27
        Me.lblTongTienDV.Text = "Tổng tiền dịch vụ"
        '
        'txtTongKhauTru
        '
        Me.txtTongKhauTru.Location = New System.Drawing.Point(333, 12)
        Me.txtTongKhauTru.Name = "txtTongKhauTru"
        Me.txtTongKhauTru.Separator = "."
        Me.txtTongKhauTru.Size = New System.Drawing.Size(116, 22)
        Me.txtTongKhauTru.TabIndex = 24
        Me.txtTongKhauTru.TabStop = False
        '
        'lblTongGiamTru
        '
        Me.lblTongGiamTru.AutoSize = True
        Me.lblTongGiamTru.Location = New System.Drawing.Point(238, 15)
        Me.lblTongGiamTru.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTongGiamTru.Name = "lblTongGiamTru"
        Me.lblTongGiamTru.Size = New System.Drawing.Size(90, 16)
        Me.lblTongGiamTru.TabIndex = 25
        Me.lblTongGiamTru.Text = "Tổng giảm trừ"
        '
        'txtChietKhau
        '
        Me.txtChietKhau.Location = New System.Drawing.Point(143, 12)
        Me.txtChietKhau.Name = "txtChietKhau"
        Me.txtChietKhau.Separator = "."
        Me.txtChietKhau.Size = New System.Drawing.Size(89, 22)
        Me.txtChietKhau.TabIndex = 21
        '
        'lblChietKhauPT
        '
        Me.lblChietKhauPT.AutoSize = True
        Me.lblChietKhauPT.Location = New System.Drawing.Point(127, 15)
        Me.lblChietKhauPT.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblChietKhauPT.Name = "lblChietKhauPT"
        Me.lblChietKhauPT.Size = New System.Drawing.Size(20, 16)
        Me.lblChietKhauPT.TabIndex = 23
        Me.lblChietKhauPT.Text = "%"
        '
        'txtChietKhauTL
        '
        Me.txtChietKhauTL.Location = New System.Drawing.Point(99, 12)
        Me.txtChietKhauTL.Name = "txtChietKhauTL"
        Me.txtChietKhauTL.Separator = "."
        Me.txtChietKhauTL.Size = New System.Drawing.Size(24, 22)
        Me.txtChietKhauTL.TabIndex = 20
        '
        'lblChietKhau
        '
        Me.lblChietKhau.AutoSize = True
        Me.lblChietKhau.Location = New System.Drawing.Point(5, 15)
        Me.lblChietKhau.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblChietKhau.Name = "lblChietKhau"
        Me.lblChietKhau.Size = New System.Drawing.Size(70, 16)
        Me.lblChietKhau.TabIndex = 22
        Me.lblChietKhau.Text = "Chiết khấu"
        '
        'frmPhieuKham_XN1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(927, 607)
        Me.Controls.Add(Me.grpSummary)
        Me.Controls.Add(Me.grpDetail)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.grpDichVu)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "frmPhieuKham_XN2"
        Me.Text = "Dịch vụ"
        Me.grpDichVu.ResumeLayout(False)
        Me.grpDichVu.PerformLayout()
        Me.tblDichVu.ResumeLayout(False)
        Me.pDichVu.ResumeLayout(False)
        Me.pDetail.ResumeLayout(False)
        Me.pDetail.PerformLayout()
        Me.grpCommand1.ResumeLayout(False)
        Me.grpDetail.ResumeLayout(False)
        Me.grpDetail.PerformLayout()
        Me.grpCommand.ResumeLayout(False)
        Me.grpSummary.ResumeLayout(False)
        Me.grpSummary.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
