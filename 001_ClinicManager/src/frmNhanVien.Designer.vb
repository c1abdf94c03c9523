<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNhanVien
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpList = New System.Windows.Forms.GroupBox()
        Me.lstNhanVien = New System.Windows.Forms.ListView()
        Me.clMaLoaiDV = New System.Windows.Forms.ColumnHeader()
        Me.clTenLoaiDV = New System.Windows.Forms.ColumnHeader()
        Me.gpDetail = New System.Windows.Forms.GroupBox()
        Me.txtGhiChu = New System.Windows.Forms.TextBox()
        Me.lblGhiChu = New System.Windows.Forms.Label()
        Me.txtNgayKT = New vLibrary.DateTextBox()
        Me.lblNgayKT = New System.Windows.Forms.Label()
        Me.txtNgayVaoLam = New vLibrary.DateTextBox()
        Me.lblNgayVaoLam = New System.Windows.Forms.Label()
        Me.txtPhuCap = New vLibrary.NumberTextBox()
        Me.lblPhuCap = New System.Windows.Forms.Label()
        Me.txtLuongCB = New vLibrary.NumberTextBox()
        Me.lblLuongCB = New System.Windows.Forms.Label()
        Me.txtMaKhoa = New System.Windows.Forms.ComboBox()
        Me.lblMaKhoa = New System.Windows.Forms.Label()
        Me.txtMaChucVu = New System.Windows.Forms.ComboBox()
        Me.lblMaCV = New System.Windows.Forms.Label()
        Me.txtDienThoai = New System.Windows.Forms.TextBox()
        Me.lblDienThoai = New System.Windows.Forms.Label()
        Me.txtNgaySinh = New vLibrary.DateTextBox()
        Me.lblNgaySinh = New System.Windows.Forms.Label()
        Me.txtDiaChi = New System.Windows.Forms.TextBox()
        Me.lblDiaChi = New System.Windows.Forms.Label()
        Me.txtTenNV = New System.Windows.Forms.TextBox()
        Me.txtMaNV = New System.Windows.Forms.TextBox()
        Me.lblTenNV = New System.Windows.Forms.Label()
        Me.lblMaNV = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.gpCommand = New System.Windows.Forms.GroupBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.grpList.SuspendLayout()
        Me.gpDetail.SuspendLayout()
        Me.gpCommand.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpList
        '
        Me.grpList.Controls.Add(Me.lstNhanVien)
        Me.grpList.Location = New System.Drawing.Point(5, 11)
        Me.grpList.Margin = New System.Windows.Forms.Padding(4)
        Me.grpList.Name = "grpList"
        Me.grpList.Padding = New System.Windows.Forms.Padding(4)
        Me.grpList.Size = New System.Drawing.Size(286, 402)
        Me.grpList.TabIndex = 0
        Me.grpList.TabStop = False
        Me.grpList.Text = "Danh sách"
        '
        'lstNhanVien
        '
        Me.lstNhanVien.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clMaLoaiDV, Me.clTenLoaiDV})
        Me.lstNhanVien.FullRowSelect = True
        Me.lstNhanVien.GridLines = True
        Me.lstNhanVien.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstNhanVien.Location = New System.Drawing.Point(4, 20)
        Me.lstNhanVien.Margin = New System.Windows.Forms.Padding(4)
        Me.lstNhanVien.Name = "lstNhanVien"
        Me.lstNhanVien.Size = New System.Drawing.Size(279, 373)
        Me.lstNhanVien.TabIndex = 0
        Me.lstNhanVien.UseCompatibleStateImageBehavior = False
        Me.lstNhanVien.View = System.Windows.Forms.View.Details
        '
        'clMaLoaiDV
        '
        Me.clMaLoaiDV.Text = "Mã NV"
        Me.clMaLoaiDV.Width = 68
        '
        'clTenLoaiDV
        '
        Me.clTenLoaiDV.Text = "Họ và tên"
        Me.clTenLoaiDV.Width = 204
        '
        'gpDetail
        '
        Me.gpDetail.Controls.Add(Me.txtGhiChu)
        Me.gpDetail.Controls.Add(Me.lblGhiChu)
        Me.gpDetail.Controls.Add(Me.txtNgayKT)
        Me.gpDetail.Controls.Add(Me.lblNgayKT)
        Me.gpDetail.Controls.Add(Me.txtNgayVaoLam)
        Me.gpDetail.Controls.Add(Me.lblNgayVaoLam)
        Me.gpDetail.Controls.Add(Me.txtPhuCap)
        Me.gpDetail.Controls.Add(Me.lblPhuCap)
        Me.gpDetail.Controls.Add(Me.txtLuongCB)
        Me.gpDetail.Controls.Add(Me.lblLuongCB)
        Me.gpDetail.Controls.Add(Me.txtMaKhoa)
        Me.gpDetail.Controls.Add(Me.lblMaKhoa)
        Me.gpDetail.Controls.Add(Me.txtMaChucVu)
        Me.gpDetail.Controls.Add(Me.lblMaCV)
        Me.gpDetail.Controls.Add(Me.txtDienThoai)
        Me.gpDetail.Controls.Add(Me.lblDienThoai)
        Me.gpDetail.Controls.Add(Me.txtNgaySinh)
        Me.gpDetail.Controls.Add(Me.lblNgaySinh)
        Me.gpDetail.Controls.Add(Me.txtDiaChi)
        Me.gpDetail.Controls.Add(Me.lblDiaChi)
        Me.gpDetail.Controls.Add(Me.txtTenNV)
        Me.gpDetail.Controls.Add(Me.txtMaNV)
        Me.gpDetail.Controls.Add(Me.lblTenNV)
        Me.gpDetail.Controls.Add(Me.lblMaNV)
        Me.gpDetail.Location = New System.Drawing.Point(297, 56)
        Me.gpDetail.Margin = New System.Windows.Forms.Padding(4)
        Me.gpDetail.Name = "gpDetail"
        Me.gpDetail.Padding = New System.Windows.Forms.Padding(4)
        Me.gpDetail.Size = New System.Drawing.Size(462, 274)
        Me.gpDetail.TabIndex = 1
        Me.gpDetail.TabStop = False
        Me.gpDetail.Text = "Chi tiết"
        '
        'txtGhiChu
        '
        Me.txtGhiChu.Location = New System.Drawing.Point(128, 223)
        Me.txtGhiChu.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGhiChu.Name = "txtGhiChu"
        Me.txtGhiChu.Size = New System.Drawing.Size(326, 22)
        Me.txtGhiChu.TabIndex = 11
        '
        'lblGhiChu
        '
        Me.lblGhiChu.AutoSize = True
        Me.lblGhiChu.Location = New System.Drawing.Point(17, 226)
        Me.lblGhiChu.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGhiChu.Name = "lblGhiChu"
        Me.lblGhiChu.Size = New System.Drawing.Size(52, 16)
        Me.lblGhiChu.TabIndex = 20
        Me.lblGhiChu.Text = "Ghi chú"
        '
        'txtNgayKT
        '
        Me.txtNgayKT.Location = New System.Drawing.Point(337, 194)
        Me.txtNgayKT.Name = "txtNgayKT"
        Me.txtNgayKT.Size = New System.Drawing.Size(118, 22)
        Me.txtNgayKT.TabIndex = 10
        Me.txtNgayKT.Text = "  /  /    "
        '
        'lblNgayKT
        '
        Me.lblNgayKT.AutoSize = True
        Me.lblNgayKT.Location = New System.Drawing.Point(249, 197)
        Me.lblNgayKT.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNgayKT.Name = "lblNgayKT"
        Me.lblNgayKT.Size = New System.Drawing.Size(89, 16)
        Me.lblNgayKT.TabIndex = 18
        Me.lblNgayKT.Text = "Ngày kết thúc"
        '
        'txtNgayVaoLam
        '
        Me.txtNgayVaoLam.Location = New System.Drawing.Point(127, 194)
        Me.txtNgayVaoLam.Name = "txtNgayVaoLam"
        Me.txtNgayVaoLam.Size = New System.Drawing.Size(118, 22)
        Me.txtNgayVaoLam.TabIndex = 9
        Me.txtNgayVaoLam.Text = "  /  /    "
        '
        'lblNgayVaoLam
        '
        Me.lblNgayVaoLam.AutoSize = True
        Me.lblNgayVaoLam.Location = New System.Drawing.Point(17, 197)
        Me.lblNgayVaoLam.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNgayVaoLam.Name = "lblNgayVaoLam"
        Me.lblNgayVaoLam.Size = New System.Drawing.Size(92, 16)
        Me.lblNgayVaoLam.TabIndex = 16
        Me.lblNgayVaoLam.Text = "Ngày vào làm"
        '
        'txtPhuCap
        '
        Me.txtPhuCap.Location = New System.Drawing.Point(337, 165)
        Me.txtPhuCap.Name = "txtPhuCap"
        Me.txtPhuCap.Separator = "."
        Me.txtPhuCap.Size = New System.Drawing.Size(118, 22)
        Me.txtPhuCap.TabIndex = 8
        '
        'lblPhuCap
        '
        Me.lblPhuCap.AutoSize = True
        Me.lblPhuCap.Location = New System.Drawing.Point(258, 168)
        Me.lblPhuCap.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPhuCap.Name = "lblPhuCap"
        Me.lblPhuCap.Size = New System.Drawing.Size(57, 16)
        Me.lblPhuCap.TabIndex = 14
        Me.lblPhuCap.Text = "Phụ cấp"
        '
        'txtLuongCB
        '
        Me.txtLuongCB.Location = New System.Drawing.Point(127, 165)
        Me.txtLuongCB.Name = "txtLuongCB"
        Me.txtLuongCB.Separator = "."
        Me.txtLuongCB.Size = New System.Drawing.Size(118, 22)
        Me.txtLuongCB.TabIndex = 7
        '
        'lblLuongCB
        '
        Me.lblLuongCB.AutoSize = True
        Me.lblLuongCB.Location = New System.Drawing.Point(17, 168)
        Me.lblLuongCB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLuongCB.Name = "lblLuongCB"
        Me.lblLuongCB.Size = New System.Drawing.Size(89, 16)
        Me.lblLuongCB.TabIndex = 12
        Me.lblLuongCB.Text = "Lương cơ bản"
        '
        'txtMaKhoa
        '
        Me.txtMaKhoa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtMaKhoa.FormattingEnabled = True
        Me.txtMaKhoa.Location = New System.Drawing.Point(337, 135)
        Me.txtMaKhoa.Name = "txtMaKhoa"
        Me.txtMaKhoa.Size = New System.Drawing.Size(118, 24)
        Me.txtMaKhoa.TabIndex = 6
        '
        'lblMaKhoa
        '
        Me.lblMaKhoa.AutoSize = True
        Me.lblMaKhoa.Location = New System.Drawing.Point(252, 139)
        Me.lblMaKhoa.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaKhoa.Name = "lblMaKhoa"
        Me.lblMaKhoa.Size = New System.Drawing.Size(87, 16)
        Me.lblMaKhoa.TabIndex = 10
        Me.lblMaKhoa.Text = "Thuộc phòng"
        '
        'txtMaChucVu
        '
        Me.txtMaChucVu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtMaChucVu.FormattingEnabled = True
        Me.txtMaChucVu.Location = New System.Drawing.Point(127, 135)
        Me.txtMaChucVu.Name = "txtMaChucVu"
        Me.txtMaChucVu.Size = New System.Drawing.Size(118, 24)
        Me.txtMaChucVu.TabIndex = 5
        '
        'lblMaCV
        '
        Me.lblMaCV.AutoSize = True
        Me.lblMaCV.Location = New System.Drawing.Point(17, 139)
        Me.lblMaCV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaCV.Name = "lblMaCV"
        Me.lblMaCV.Size = New System.Drawing.Size(55, 16)
        Me.lblMaCV.TabIndex = 8
        Me.lblMaCV.Text = "Chức vụ"
        '
        'txtDienThoai
        '
        Me.txtDienThoai.Location = New System.Drawing.Point(306, 107)
        Me.txtDienThoai.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDienThoai.Name = "txtDienThoai"
        Me.txtDienThoai.Size = New System.Drawing.Size(149, 22)
        Me.txtDienThoai.TabIndex = 4
        '
        'lblDienThoai
        '
        Me.lblDienThoai.AutoSize = True
        Me.lblDienThoai.Location = New System.Drawing.Point(236, 110)
        Me.lblDienThoai.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDienThoai.Name = "lblDienThoai"
        Me.lblDienThoai.Size = New System.Drawing.Size(67, 16)
        Me.lblDienThoai.TabIndex = 6
        Me.lblDienThoai.Text = "Điện thoại"
        '
        'txtNgaySinh
        '
        Me.txtNgaySinh.Location = New System.Drawing.Point(127, 107)
        Me.txtNgaySinh.Name = "txtNgaySinh"
        Me.txtNgaySinh.Size = New System.Drawing.Size(88, 22)
        Me.txtNgaySinh.TabIndex = 3
        Me.txtNgaySinh.Text = "  /  /    "
        '
        'lblNgaySinh
        '
        Me.lblNgaySinh.AutoSize = True
        Me.lblNgaySinh.Location = New System.Drawing.Point(17, 110)
        Me.lblNgaySinh.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNgaySinh.Name = "lblNgaySinh"
        Me.lblNgaySinh.Size = New System.Drawing.Size(68, 16)
        Me.lblNgaySinh.TabIndex = 4
        Me.lblNgaySinh.Text = "Ngày sinh"
        '
        'txtDiaChi
        '
        Me.txtDiaChi.Location = New System.Drawing.Point(127, 79)
        Me.txtDiaChi.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDiaChi.Name = "txtDiaChi"
        Me.txtDiaChi.Size = New System.Drawing.Size(326, 22)
        Me.txtDiaChi.TabIndex = 2
        '
        'lblDiaChi
        '
        Me.lblDiaChi.AutoSize = True
        Me.lblDiaChi.Location = New System.Drawing.Point(17, 82)
        Me.lblDiaChi.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDiaChi.Name = "lblDiaChi"
        Me.lblDiaChi.Size = New System.Drawing.Size(48, 16)
        Me.lblDiaChi.TabIndex = 2
        Me.lblDiaChi.Text = "Địa chỉ"
        '
        'txtTenNV
        '
        Me.txtTenNV.Location = New System.Drawing.Point(127, 51)
        Me.txtTenNV.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTenNV.Name = "txtTenNV"
        Me.txtTenNV.Size = New System.Drawing.Size(326, 22)
        Me.txtTenNV.TabIndex = 1
        '
        'txtMaNV
        '
        Me.txtMaNV.Location = New System.Drawing.Point(127, 23)
        Me.txtMaNV.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaNV.Name = "txtMaNV"
        Me.txtMaNV.Size = New System.Drawing.Size(177, 22)
        Me.txtMaNV.TabIndex = 0
        '
        'lblTenNV
        '
        Me.lblTenNV.AutoSize = True
        Me.lblTenNV.Location = New System.Drawing.Point(17, 57)
        Me.lblTenNV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTenNV.Name = "lblTenNV"
        Me.lblTenNV.Size = New System.Drawing.Size(92, 16)
        Me.lblTenNV.TabIndex = 1
        Me.lblTenNV.Text = "Tên nhân viên"
        '
        'lblMaNV
        '
        Me.lblMaNV.AutoSize = True
        Me.lblMaNV.Location = New System.Drawing.Point(17, 28)
        Me.lblMaNV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaNV.Name = "lblMaNV"
        Me.lblMaNV.Size = New System.Drawing.Size(45, 16)
        Me.lblMaNV.TabIndex = 0
        Me.lblMaNV.Text = "Mã số"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(449, 20)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(209, 29)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Nhân viên-Bác sĩ"
        '
        'gpCommand
        '
        Me.gpCommand.Controls.Add(Me.btnExit)
        Me.gpCommand.Controls.Add(Me.btnDelete)
        Me.gpCommand.Controls.Add(Me.btnSave)
        Me.gpCommand.Controls.Add(Me.btnNew)
        Me.gpCommand.Location = New System.Drawing.Point(297, 336)
        Me.gpCommand.Margin = New System.Windows.Forms.Padding(4)
        Me.gpCommand.Name = "gpCommand"
        Me.gpCommand.Padding = New System.Windows.Forms.Padding(4)
        Me.gpCommand.Size = New System.Drawing.Size(462, 49)
        Me.gpCommand.TabIndex = 3
        Me.gpCommand.TabStop = False
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(358, 14)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(100, 28)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "Thoát"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(254, 14)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(100, 28)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "Xoá (Del)"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(150, 14)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 28)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "&Ghi (F6)"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(46, 14)
        Me.btnNew.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(100, 28)
        Me.btnNew.TabIndex = 1
        Me.btnNew.Text = "&Mới (F4)"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(298, 389)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(37, 16)
        Me.lblMsg.TabIndex = 4
        Me.lblMsg.Text = "Msg"
        '
        'frmNhanVien
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(765, 419)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.gpCommand)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.gpDetail)
        Me.Controls.Add(Me.grpList)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "frmNhanVien"
        Me.Text = "Nhân viên-Bác sĩ"
        Me.grpList.ResumeLayout(False)
        Me.gpDetail.ResumeLayout(False)
        Me.gpDetail.PerformLayout()
        Me.gpCommand.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpList As System.Windows.Forms.GroupBox
    Friend WithEvents lstNhanVien As System.Windows.Forms.ListView
    Friend WithEvents gpDetail As System.Windows.Forms.GroupBox
    Friend WithEvents txtTenNV As System.Windows.Forms.TextBox
    Friend WithEvents txtMaNV As System.Windows.Forms.TextBox
    Friend WithEvents lblTenNV As System.Windows.Forms.Label
    Friend WithEvents lblMaNV As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents gpCommand As System.Windows.Forms.GroupBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents clMaLoaiDV As System.Windows.Forms.ColumnHeader
    Friend WithEvents clTenLoaiDV As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents txtNgaySinh As vLibrary.DateTextBox
    Friend WithEvents lblNgaySinh As System.Windows.Forms.Label
    Friend WithEvents txtDiaChi As System.Windows.Forms.TextBox
    Friend WithEvents lblDiaChi As System.Windows.Forms.Label
    Friend WithEvents lblDienThoai As System.Windows.Forms.Label
    Friend WithEvents txtDienThoai As System.Windows.Forms.TextBox
    Friend WithEvents txtMaKhoa As System.Windows.Forms.ComboBox
    Friend WithEvents lblMaKhoa As System.Windows.Forms.Label
    Friend WithEvents txtMaChucVu As System.Windows.Forms.ComboBox
    Friend WithEvents lblMaCV As System.Windows.Forms.Label
    Friend WithEvents txtPhuCap As vLibrary.NumberTextBox
    Friend WithEvents lblPhuCap As System.Windows.Forms.Label
    Friend WithEvents txtLuongCB As vLibrary.NumberTextBox
    Friend WithEvents lblLuongCB As System.Windows.Forms.Label
    Friend WithEvents txtGhiChu As System.Windows.Forms.TextBox
    Friend WithEvents lblGhiChu As System.Windows.Forms.Label
    Friend WithEvents txtNgayKT As vLibrary.DateTextBox
    Friend WithEvents lblNgayKT As System.Windows.Forms.Label
    Friend WithEvents txtNgayVaoLam As vLibrary.DateTextBox
    Friend WithEvents lblNgayVaoLam As System.Windows.Forms.Label
End Class
