<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBenhNhan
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
        Me.grDetail = New System.Windows.Forms.GroupBox
        Me.tbcDetail = New System.Windows.Forms.TabControl
        Me.tblLichKham = New System.Windows.Forms.TabPage
        Me.lstBenhNhanCT = New System.Windows.Forms.ListView
        Me.clSOTT = New System.Windows.Forms.ColumnHeader
        Me.clNgayKhamKT = New System.Windows.Forms.ColumnHeader
        Me.clNgayKham = New System.Windows.Forms.ColumnHeader
        Me.clLyDo = New System.Windows.Forms.ColumnHeader
        Me.tblChiTiet = New System.Windows.Forms.TabPage
        Me.txtGhiChu1 = New System.Windows.Forms.TextBox
        Me.lblGhiChu1 = New System.Windows.Forms.Label
        Me.txtKetQua = New System.Windows.Forms.TextBox
        Me.lblKetQua = New System.Windows.Forms.Label
        Me.txtChanDoan = New System.Windows.Forms.TextBox
        Me.lblChanDoan = New System.Windows.Forms.Label
        Me.txtLyDoKham = New System.Windows.Forms.TextBox
        Me.lblLyDoKham = New System.Windows.Forms.Label
        Me.txtNgayKham = New vLibrary.DateTextBox
        Me.lblNgayKham = New System.Windows.Forms.Label
        Me.txtNgayKhamKT = New vLibrary.DateTextBox
        Me.lblNgayKhamKT = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblMsg = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.grpBenhNhan = New System.Windows.Forms.GroupBox
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.txtGioiTinh = New System.Windows.Forms.ComboBox
        Me.lblGioiTinh = New System.Windows.Forms.Label
        Me.txtDienThoai = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDiaChi = New System.Windows.Forms.TextBox
        Me.lblDiaChi = New System.Windows.Forms.Label
        Me.txtNgayBD = New vLibrary.DateTextBox
        Me.lblNgayTD = New System.Windows.Forms.Label
        Me.txtTuoi = New vLibrary.NumberTextBox
        Me.lblTuoi = New System.Windows.Forms.Label
        Me.txtGhiChu = New System.Windows.Forms.TextBox
        Me.lblGhiChu = New System.Windows.Forms.Label
        Me.txtTenBN = New System.Windows.Forms.TextBox
        Me.txtMaBN = New System.Windows.Forms.TextBox
        Me.lblTenBN = New System.Windows.Forms.Label
        Me.lblMaDV = New System.Windows.Forms.Label
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.txtID = New vLibrary.NumberTextBox
        Me.grDetail.SuspendLayout()
        Me.tbcDetail.SuspendLayout()
        Me.tblLichKham.SuspendLayout()
        Me.tblChiTiet.SuspendLayout()
        Me.grpBenhNhan.SuspendLayout()
        Me.SuspendLayout()
        '
        'grDetail
        '
        Me.grDetail.Controls.Add(Me.tbcDetail)
        Me.grDetail.Controls.Add(Me.lblMsg)
        Me.grDetail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grDetail.Location = New System.Drawing.Point(6, 268)
        Me.grDetail.Margin = New System.Windows.Forms.Padding(4)
        Me.grDetail.Name = "grDetail"
        Me.grDetail.Padding = New System.Windows.Forms.Padding(4)
        Me.grDetail.Size = New System.Drawing.Size(613, 293)
        Me.grDetail.TabIndex = 1
        Me.grDetail.TabStop = False
        Me.grDetail.Text = "Lịch khám"
        '
        'tbcDetail
        '
        Me.tbcDetail.Controls.Add(Me.tblLichKham)
        Me.tbcDetail.Controls.Add(Me.tblChiTiet)
        Me.tbcDetail.Location = New System.Drawing.Point(-2, 21)
        Me.tbcDetail.Name = "tbcDetail"
        Me.tbcDetail.SelectedIndex = 0
        Me.tbcDetail.Size = New System.Drawing.Size(611, 244)
        Me.tbcDetail.TabIndex = 44
        '
        'tblLichKham
        '
        Me.tblLichKham.Controls.Add(Me.lstBenhNhanCT)
        Me.tblLichKham.Location = New System.Drawing.Point(4, 25)
        Me.tblLichKham.Name = "tblLichKham"
        Me.tblLichKham.Padding = New System.Windows.Forms.Padding(3)
        Me.tblLichKham.Size = New System.Drawing.Size(603, 215)
        Me.tblLichKham.TabIndex = 0
        Me.tblLichKham.Text = "Lịch khám"
        Me.tblLichKham.UseVisualStyleBackColor = True
        '
        'lstBenhNhanCT
        '
        Me.lstBenhNhanCT.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clSOTT, Me.clNgayKhamKT, Me.clNgayKham, Me.clLyDo})
        Me.lstBenhNhanCT.FullRowSelect = True
        Me.lstBenhNhanCT.GridLines = True
        Me.lstBenhNhanCT.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstBenhNhanCT.Location = New System.Drawing.Point(2, 5)
        Me.lstBenhNhanCT.Name = "lstBenhNhanCT"
        Me.lstBenhNhanCT.Size = New System.Drawing.Size(598, 209)
        Me.lstBenhNhanCT.TabIndex = 0
        Me.lstBenhNhanCT.UseCompatibleStateImageBehavior = False
        Me.lstBenhNhanCT.View = System.Windows.Forms.View.Details
        '
        'clSOTT
        '
        Me.clSOTT.Text = "TT"
        '
        'clNgayKhamKT
        '
        Me.clNgayKhamKT.Text = "Ngày hẹn khám"
        Me.clNgayKhamKT.Width = 110
        '
        'clNgayKham
        '
        Me.clNgayKham.Text = "Đã khám ngày"
        Me.clNgayKham.Width = 110
        '
        'clLyDo
        '
        Me.clLyDo.Text = "Lý do khám"
        Me.clLyDo.Width = 300
        '
        'tblChiTiet
        '
        Me.tblChiTiet.Controls.Add(Me.txtID)
        Me.tblChiTiet.Controls.Add(Me.txtGhiChu1)
        Me.tblChiTiet.Controls.Add(Me.lblGhiChu1)
        Me.tblChiTiet.Controls.Add(Me.txtKetQua)
        Me.tblChiTiet.Controls.Add(Me.lblKetQua)
        Me.tblChiTiet.Controls.Add(Me.txtChanDoan)
        Me.tblChiTiet.Controls.Add(Me.lblChanDoan)
        Me.tblChiTiet.Controls.Add(Me.txtLyDoKham)
        Me.tblChiTiet.Controls.Add(Me.lblLyDoKham)
        Me.tblChiTiet.Controls.Add(Me.txtNgayKham)
        Me.tblChiTiet.Controls.Add(Me.lblNgayKham)
        Me.tblChiTiet.Controls.Add(Me.txtNgayKhamKT)
        Me.tblChiTiet.Controls.Add(Me.lblNgayKhamKT)
        Me.tblChiTiet.Controls.Add(Me.Label2)
        Me.tblChiTiet.Location = New System.Drawing.Point(4, 25)
        Me.tblChiTiet.Name = "tblChiTiet"
        Me.tblChiTiet.Padding = New System.Windows.Forms.Padding(3)
        Me.tblChiTiet.Size = New System.Drawing.Size(603, 215)
        Me.tblChiTiet.TabIndex = 1
        Me.tblChiTiet.Text = "Chi tiết"
        Me.tblChiTiet.UseVisualStyleBackColor = True
        '
        'txtGhiChu1
        '
        Me.txtGhiChu1.Location = New System.Drawing.Point(105, 125)
        Me.txtGhiChu1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGhiChu1.Name = "txtGhiChu1"
        Me.txtGhiChu1.Size = New System.Drawing.Size(486, 22)
        Me.txtGhiChu1.TabIndex = 30
        '
        'lblGhiChu1
        '
        Me.lblGhiChu1.AutoSize = True
        Me.lblGhiChu1.Location = New System.Drawing.Point(10, 128)
        Me.lblGhiChu1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGhiChu1.Name = "lblGhiChu1"
        Me.lblGhiChu1.Size = New System.Drawing.Size(52, 16)
        Me.lblGhiChu1.TabIndex = 31
        Me.lblGhiChu1.Text = "Ghi chú"
        '
        'txtKetQua
        '
        Me.txtKetQua.Location = New System.Drawing.Point(105, 96)
        Me.txtKetQua.Margin = New System.Windows.Forms.Padding(4)
        Me.txtKetQua.Name = "txtKetQua"
        Me.txtKetQua.Size = New System.Drawing.Size(486, 22)
        Me.txtKetQua.TabIndex = 28
        '
        'lblKetQua
        '
        Me.lblKetQua.AutoSize = True
        Me.lblKetQua.Location = New System.Drawing.Point(10, 99)
        Me.lblKetQua.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblKetQua.Name = "lblKetQua"
        Me.lblKetQua.Size = New System.Drawing.Size(53, 16)
        Me.lblKetQua.TabIndex = 29
        Me.lblKetQua.Text = "Kết quả"
        '
        'txtChanDoan
        '
        Me.txtChanDoan.Location = New System.Drawing.Point(105, 67)
        Me.txtChanDoan.Margin = New System.Windows.Forms.Padding(4)
        Me.txtChanDoan.Name = "txtChanDoan"
        Me.txtChanDoan.Size = New System.Drawing.Size(486, 22)
        Me.txtChanDoan.TabIndex = 26
        '
        'lblChanDoan
        '
        Me.lblChanDoan.AutoSize = True
        Me.lblChanDoan.Location = New System.Drawing.Point(10, 70)
        Me.lblChanDoan.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblChanDoan.Name = "lblChanDoan"
        Me.lblChanDoan.Size = New System.Drawing.Size(73, 16)
        Me.lblChanDoan.TabIndex = 27
        Me.lblChanDoan.Text = "Chẩn đoán"
        '
        'txtLyDoKham
        '
        Me.txtLyDoKham.Location = New System.Drawing.Point(105, 38)
        Me.txtLyDoKham.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLyDoKham.Name = "txtLyDoKham"
        Me.txtLyDoKham.Size = New System.Drawing.Size(486, 22)
        Me.txtLyDoKham.TabIndex = 24
        '
        'lblLyDoKham
        '
        Me.lblLyDoKham.AutoSize = True
        Me.lblLyDoKham.Location = New System.Drawing.Point(10, 41)
        Me.lblLyDoKham.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLyDoKham.Name = "lblLyDoKham"
        Me.lblLyDoKham.Size = New System.Drawing.Size(79, 16)
        Me.lblLyDoKham.TabIndex = 25
        Me.lblLyDoKham.Text = "Lý Do khám"
        '
        'txtNgayKham
        '
        Me.txtNgayKham.Location = New System.Drawing.Point(501, 9)
        Me.txtNgayKham.Name = "txtNgayKham"
        Me.txtNgayKham.Size = New System.Drawing.Size(89, 22)
        Me.txtNgayKham.TabIndex = 22
        Me.txtNgayKham.Text = "  /  /    "
        '
        'lblNgayKham
        '
        Me.lblNgayKham.AutoSize = True
        Me.lblNgayKham.Location = New System.Drawing.Point(398, 12)
        Me.lblNgayKham.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNgayKham.Name = "lblNgayKham"
        Me.lblNgayKham.Size = New System.Drawing.Size(94, 16)
        Me.lblNgayKham.TabIndex = 23
        Me.lblNgayKham.Text = "Đã khám ngày"
        '
        'txtNgayKhamKT
        '
        Me.txtNgayKhamKT.Location = New System.Drawing.Point(298, 9)
        Me.txtNgayKhamKT.Name = "txtNgayKhamKT"
        Me.txtNgayKhamKT.Size = New System.Drawing.Size(89, 22)
        Me.txtNgayKhamKT.TabIndex = 20
        Me.txtNgayKhamKT.Text = "  /  /    "
        '
        'lblNgayKhamKT
        '
        Me.lblNgayKhamKT.AutoSize = True
        Me.lblNgayKhamKT.Location = New System.Drawing.Point(190, 12)
        Me.lblNgayKhamKT.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNgayKhamKT.Name = "lblNgayKhamKT"
        Me.lblNgayKhamKT.Size = New System.Drawing.Size(102, 16)
        Me.lblNgayKhamKT.TabIndex = 21
        Me.lblNgayKhamKT.Text = "Ngày hẹn khám"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 12)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Lần khám"
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(6, 272)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(37, 16)
        Me.lblMsg.TabIndex = 43
        Me.lblMsg.Text = "Msg"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(151, 6)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(296, 29)
        Me.lblTitle.TabIndex = 5
        Me.lblTitle.Text = "Bệnh nhân thường xuyên"
        '
        'grpBenhNhan
        '
        Me.grpBenhNhan.Controls.Add(Me.btnExit)
        Me.grpBenhNhan.Controls.Add(Me.btnHelp)
        Me.grpBenhNhan.Controls.Add(Me.btnSave)
        Me.grpBenhNhan.Controls.Add(Me.btnNew)
        Me.grpBenhNhan.Controls.Add(Me.txtGioiTinh)
        Me.grpBenhNhan.Controls.Add(Me.lblGioiTinh)
        Me.grpBenhNhan.Controls.Add(Me.txtDienThoai)
        Me.grpBenhNhan.Controls.Add(Me.Label1)
        Me.grpBenhNhan.Controls.Add(Me.txtDiaChi)
        Me.grpBenhNhan.Controls.Add(Me.lblDiaChi)
        Me.grpBenhNhan.Controls.Add(Me.txtNgayBD)
        Me.grpBenhNhan.Controls.Add(Me.lblNgayTD)
        Me.grpBenhNhan.Controls.Add(Me.txtTuoi)
        Me.grpBenhNhan.Controls.Add(Me.lblTuoi)
        Me.grpBenhNhan.Controls.Add(Me.txtGhiChu)
        Me.grpBenhNhan.Controls.Add(Me.lblGhiChu)
        Me.grpBenhNhan.Controls.Add(Me.txtTenBN)
        Me.grpBenhNhan.Controls.Add(Me.txtMaBN)
        Me.grpBenhNhan.Controls.Add(Me.lblTenBN)
        Me.grpBenhNhan.Controls.Add(Me.lblMaDV)
        Me.grpBenhNhan.Location = New System.Drawing.Point(6, 41)
        Me.grpBenhNhan.Name = "grpBenhNhan"
        Me.grpBenhNhan.Size = New System.Drawing.Size(613, 227)
        Me.grpBenhNhan.TabIndex = 0
        Me.grpBenhNhan.TabStop = False
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(405, 196)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 30
        Me.btnExit.Text = "&Thoát"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(328, 196)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(75, 23)
        Me.btnHelp.TabIndex = 29
        Me.btnHelp.Text = "&Giúp"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(251, 196)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 27
        Me.btnSave.Text = "&Ghi (F6)"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(174, 196)
        Me.btnNew.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(75, 23)
        Me.btnNew.TabIndex = 28
        Me.btnNew.Text = "&Mới (F4)"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'txtGioiTinh
        '
        Me.txtGioiTinh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtGioiTinh.FormattingEnabled = True
        Me.txtGioiTinh.Items.AddRange(New Object() {"Nam", "Nữ"})
        Me.txtGioiTinh.Location = New System.Drawing.Point(137, 78)
        Me.txtGioiTinh.Name = "txtGioiTinh"
        Me.txtGioiTinh.Size = New System.Drawing.Size(122, 24)
        Me.txtGioiTinh.TabIndex = 2
        '
        'lblGioiTinh
        '
        Me.lblGioiTinh.AutoSize = True
        Me.lblGioiTinh.Location = New System.Drawing.Point(20, 82)
        Me.lblGioiTinh.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGioiTinh.Name = "lblGioiTinh"
        Me.lblGioiTinh.Size = New System.Drawing.Size(55, 16)
        Me.lblGioiTinh.TabIndex = 26
        Me.lblGioiTinh.Text = "Giới tính"
        '
        'txtDienThoai
        '
        Me.txtDienThoai.Location = New System.Drawing.Point(138, 137)
        Me.txtDienThoai.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDienThoai.Name = "txtDienThoai"
        Me.txtDienThoai.Size = New System.Drawing.Size(177, 22)
        Me.txtDienThoai.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 140)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 16)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Điện thoại"
        '
        'txtDiaChi
        '
        Me.txtDiaChi.Location = New System.Drawing.Point(138, 108)
        Me.txtDiaChi.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDiaChi.Name = "txtDiaChi"
        Me.txtDiaChi.Size = New System.Drawing.Size(467, 22)
        Me.txtDiaChi.TabIndex = 3
        '
        'lblDiaChi
        '
        Me.lblDiaChi.AutoSize = True
        Me.lblDiaChi.Location = New System.Drawing.Point(20, 112)
        Me.lblDiaChi.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDiaChi.Name = "lblDiaChi"
        Me.lblDiaChi.Size = New System.Drawing.Size(48, 16)
        Me.lblDiaChi.TabIndex = 21
        Me.lblDiaChi.Text = "Địa chỉ"
        '
        'txtNgayBD
        '
        Me.txtNgayBD.Location = New System.Drawing.Point(427, 137)
        Me.txtNgayBD.Name = "txtNgayBD"
        Me.txtNgayBD.Size = New System.Drawing.Size(100, 22)
        Me.txtNgayBD.TabIndex = 5
        Me.txtNgayBD.Text = "  /  /    "
        '
        'lblNgayTD
        '
        Me.lblNgayTD.AutoSize = True
        Me.lblNgayTD.Location = New System.Drawing.Point(321, 140)
        Me.lblNgayTD.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNgayTD.Name = "lblNgayTD"
        Me.lblNgayTD.Size = New System.Drawing.Size(89, 16)
        Me.lblNgayTD.TabIndex = 19
        Me.lblNgayTD.Text = "Ngày bắt đầu"
        '
        'txtTuoi
        '
        Me.txtTuoi.Location = New System.Drawing.Point(427, 79)
        Me.txtTuoi.Name = "txtTuoi"
        Me.txtTuoi.Separator = "."
        Me.txtTuoi.Size = New System.Drawing.Size(100, 22)
        Me.txtTuoi.TabIndex = 2
        '
        'lblTuoi
        '
        Me.lblTuoi.AutoSize = True
        Me.lblTuoi.Location = New System.Drawing.Point(321, 82)
        Me.lblTuoi.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTuoi.Name = "lblTuoi"
        Me.lblTuoi.Size = New System.Drawing.Size(35, 16)
        Me.lblTuoi.TabIndex = 11
        Me.lblTuoi.Text = "Tuổi"
        '
        'txtGhiChu
        '
        Me.txtGhiChu.Location = New System.Drawing.Point(137, 166)
        Me.txtGhiChu.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGhiChu.Name = "txtGhiChu"
        Me.txtGhiChu.Size = New System.Drawing.Size(467, 22)
        Me.txtGhiChu.TabIndex = 6
        '
        'lblGhiChu
        '
        Me.lblGhiChu.AutoSize = True
        Me.lblGhiChu.Location = New System.Drawing.Point(20, 169)
        Me.lblGhiChu.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGhiChu.Name = "lblGhiChu"
        Me.lblGhiChu.Size = New System.Drawing.Size(52, 16)
        Me.lblGhiChu.TabIndex = 8
        Me.lblGhiChu.Text = "Ghi chú"
        '
        'txtTenBN
        '
        Me.txtTenBN.Location = New System.Drawing.Point(137, 50)
        Me.txtTenBN.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTenBN.Name = "txtTenBN"
        Me.txtTenBN.Size = New System.Drawing.Size(467, 22)
        Me.txtTenBN.TabIndex = 1
        '
        'txtMaBN
        '
        Me.txtMaBN.Location = New System.Drawing.Point(137, 22)
        Me.txtMaBN.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaBN.Name = "txtMaBN"
        Me.txtMaBN.Size = New System.Drawing.Size(177, 22)
        Me.txtMaBN.TabIndex = 0
        '
        'lblTenBN
        '
        Me.lblTenBN.AutoSize = True
        Me.lblTenBN.Location = New System.Drawing.Point(20, 54)
        Me.lblTenBN.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTenBN.Name = "lblTenBN"
        Me.lblTenBN.Size = New System.Drawing.Size(47, 16)
        Me.lblTenBN.TabIndex = 5
        Me.lblTenBN.Text = "Họ tên"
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
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(540, 533)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 41
        Me.btnDelete.Text = "Xoá(Del)"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(463, 533)
        Me.btnEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(75, 23)
        Me.btnEdit.TabIndex = 39
        Me.btnEdit.Text = "Sửa(F8)"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(386, 533)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 40
        Me.btnAdd.Text = "Thêm(F7)"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'txtID
        '
        Me.txtID.Location = New System.Drawing.Point(105, 9)
        Me.txtID.Name = "txtID"
        Me.txtID.Separator = "."
        Me.txtID.Size = New System.Drawing.Size(76, 22)
        Me.txtID.TabIndex = 19
        '
        'frmBenhNhan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(625, 565)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnEdit)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.grpBenhNhan)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.grDetail)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "frmBenhNhan"
        Me.Text = "Bệnh nhân thường xuyên"
        Me.grDetail.ResumeLayout(False)
        Me.grDetail.PerformLayout()
        Me.tbcDetail.ResumeLayout(False)
        Me.tblLichKham.ResumeLayout(False)
        Me.tblChiTiet.ResumeLayout(False)
        Me.tblChiTiet.PerformLayout()
        Me.grpBenhNhan.ResumeLayout(False)
        Me.grpBenhNhan.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grDetail As System.Windows.Forms.GroupBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents grpBenhNhan As System.Windows.Forms.GroupBox
    Friend WithEvents txtGhiChu As System.Windows.Forms.TextBox
    Friend WithEvents lblGhiChu As System.Windows.Forms.Label
    Friend WithEvents txtTenBN As System.Windows.Forms.TextBox
    Friend WithEvents txtMaBN As System.Windows.Forms.TextBox
    Friend WithEvents lblTenBN As System.Windows.Forms.Label
    Friend WithEvents lblMaDV As System.Windows.Forms.Label
    Friend WithEvents txtTuoi As vLibrary.NumberTextBox
    Friend WithEvents lblTuoi As System.Windows.Forms.Label
    Friend WithEvents lblNgayTD As System.Windows.Forms.Label
    Friend WithEvents txtNgayBD As vLibrary.DateTextBox
    Friend WithEvents txtDienThoai As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDiaChi As System.Windows.Forms.TextBox
    Friend WithEvents lblDiaChi As System.Windows.Forms.Label
    Friend WithEvents txtGioiTinh As System.Windows.Forms.ComboBox
    Friend WithEvents lblGioiTinh As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents tbcDetail As System.Windows.Forms.TabControl
    Friend WithEvents tblLichKham As System.Windows.Forms.TabPage
    Friend WithEvents lstBenhNhanCT As System.Windows.Forms.ListView
    Friend WithEvents clSOTT As System.Windows.Forms.ColumnHeader
    Friend WithEvents clNgayKhamKT As System.Windows.Forms.ColumnHeader
    Friend WithEvents clNgayKham As System.Windows.Forms.ColumnHeader
    Friend WithEvents clLyDo As System.Windows.Forms.ColumnHeader
    Friend WithEvents tblChiTiet As System.Windows.Forms.TabPage
    Friend WithEvents txtGhiChu1 As System.Windows.Forms.TextBox
    Friend WithEvents lblGhiChu1 As System.Windows.Forms.Label
    Friend WithEvents txtKetQua As System.Windows.Forms.TextBox
    Friend WithEvents lblKetQua As System.Windows.Forms.Label
    Friend WithEvents txtChanDoan As System.Windows.Forms.TextBox
    Friend WithEvents lblChanDoan As System.Windows.Forms.Label
    Friend WithEvents txtLyDoKham As System.Windows.Forms.TextBox
    Friend WithEvents lblLyDoKham As System.Windows.Forms.Label
    Friend WithEvents txtNgayKham As vLibrary.DateTextBox
    Friend WithEvents lblNgayKham As System.Windows.Forms.Label
    Friend WithEvents txtNgayKhamKT As vLibrary.DateTextBox
    Friend WithEvents lblNgayKhamKT As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents txtID As vLibrary.NumberTextBox
End Class
