<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.mnuMain = New System.Windows.Forms.MenuStrip
        Me.mnuHeThong = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDangNhap = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuThayDoiMK = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuQuanLyNSD = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuOpenDatabase = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSaoLuu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPhucHoi = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuConfig = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTaoKyMoi = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKhoaSo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuKetThuc = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDanhMuc = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKhoaPB = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChucVu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNhanVien = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLoaiBenhNhan = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSepa1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuLoaiDV = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDichVu = New System.Windows.Forms.ToolStripMenuItem
        Me.MNUMABENH = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNhomCV = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTileLuongCD = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTiLeLuongSP = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCapNhat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPhieuKham = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPhauThuat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPhieuThu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPhieuChi = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuBenhNhan = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLichKham = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBaoCao = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSoCTDV = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBangKe_DV = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBangKe_KCB = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSoTHDV = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBKChi_CTV = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBangKeDV = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuBCThuchi = New System.Windows.Forms.ToolStripMenuItem
        Me.MnuSoQuy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTH_ThuChi = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuBCLuongKham = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBCLuongCD = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBCLuongSP = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBCLuongTH = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuBCDanhSachBH = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBCTongHopBH = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCuaSo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCuaSoKT = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCuaSoKTP = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSapXepCS = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHuongDan = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpContent = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpIndex = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRegister = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusMain = New System.Windows.Forms.StatusStrip
        Me.stTime = New System.Windows.Forms.ToolStripStatusLabel
        Me.stUser = New System.Windows.Forms.ToolStripStatusLabel
        Me.stPath = New System.Windows.Forms.ToolStripStatusLabel
        Me.stAuthor = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolbarMain = New System.Windows.Forms.ToolStrip
        Me.tblNhanVien = New System.Windows.Forms.ToolStripButton
        Me.tblDichVu = New System.Windows.Forms.ToolStripButton
        Me.tblPhieuKham = New System.Windows.Forms.ToolStripButton
        Me.tblPhieuPT = New System.Windows.Forms.ToolStripButton
        Me.btnExit = New System.Windows.Forms.ToolStripButton
        Me.mnuMain.SuspendLayout()
        Me.StatusMain.SuspendLayout()
        Me.ToolbarMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHeThong, Me.mnuDanhMuc, Me.mnuCapNhat, Me.mnuBaoCao, Me.mnuCuaSo, Me.mnuHuongDan})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(776, 24)
        Me.mnuMain.TabIndex = 1
        Me.mnuMain.Text = "MenuStrip1"
        '
        'mnuHeThong
        '
        Me.mnuHeThong.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDangNhap, Me.mnuThayDoiMK, Me.mnuQuanLyNSD, Me.ToolStripMenuItem1, Me.mnuOpenDatabase, Me.mnuSaoLuu, Me.mnuPhucHoi, Me.mnuConfig, Me.mnuTaoKyMoi, Me.mnuKhoaSo, Me.ToolStripMenuItem2, Me.mnuKetThuc})
        Me.mnuHeThong.Name = "mnuHeThong"
        Me.mnuHeThong.Size = New System.Drawing.Size(63, 20)
        Me.mnuHeThong.Text = "Hệ thống"
        '
        'mnuDangNhap
        '
        Me.mnuDangNhap.Name = "mnuDangNhap"
        Me.mnuDangNhap.Size = New System.Drawing.Size(187, 22)
        Me.mnuDangNhap.Text = "Thay đổi người sử dụng"
        '
        'mnuThayDoiMK
        '
        Me.mnuThayDoiMK.Name = "mnuThayDoiMK"
        Me.mnuThayDoiMK.Size = New System.Drawing.Size(187, 22)
        Me.mnuThayDoiMK.Text = "Thay đổi mật khẩu"
        '
        'mnuQuanLyNSD
        '
        Me.mnuQuanLyNSD.Name = "mnuQuanLyNSD"
        Me.mnuQuanLyNSD.Size = New System.Drawing.Size(187, 22)
        Me.mnuQuanLyNSD.Text = "Quản lý người sử dụng"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(184, 6)
        '
        'mnuOpenDatabase
        '
        Me.mnuOpenDatabase.Name = "mnuOpenDatabase"
        Me.mnuOpenDatabase.Size = New System.Drawing.Size(187, 22)
        Me.mnuOpenDatabase.Text = "Mở lại cơ sở dữ liệu"
        '
        'mnuSaoLuu
        '
        Me.mnuSaoLuu.Name = "mnuSaoLuu"
        Me.mnuSaoLuu.Size = New System.Drawing.Size(187, 22)
        Me.mnuSaoLuu.Text = "Sao lưu dữ liệu"
        '
        'mnuPhucHoi
        '
        Me.mnuPhucHoi.Name = "mnuPhucHoi"
        Me.mnuPhucHoi.Size = New System.Drawing.Size(187, 22)
        Me.mnuPhucHoi.Text = "Phục hồi dữ liệu"
        '
        'mnuConfig
        '
        Me.mnuConfig.Name = "mnuConfig"
        Me.mnuConfig.Size = New System.Drawing.Size(187, 22)
        Me.mnuConfig.Text = "Đặt cấu hình"
        '
        'mnuTaoKyMoi
        '
        Me.mnuTaoKyMoi.Name = "mnuTaoKyMoi"
        Me.mnuTaoKyMoi.Size = New System.Drawing.Size(187, 22)
        Me.mnuTaoKyMoi.Text = "Tạo kỳ làm việc mới"
        Me.mnuTaoKyMoi.Visible = False
        '
        'mnuKhoaSo
        '
        Me.mnuKhoaSo.Name = "mnuKhoaSo"
        Me.mnuKhoaSo.Size = New System.Drawing.Size(187, 22)
        Me.mnuKhoaSo.Text = "Khoá và mở phiếu"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(184, 6)
        '
        'mnuKetThuc
        '
        Me.mnuKetThuc.Name = "mnuKetThuc"
        Me.mnuKetThuc.Size = New System.Drawing.Size(187, 22)
        Me.mnuKetThuc.Text = "Kết thúc"
        '
        'mnuDanhMuc
        '
        Me.mnuDanhMuc.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKhoaPB, Me.mnuChucVu, Me.mnuNhanVien, Me.mnuLoaiBenhNhan, Me.mnuSepa1, Me.mnuLoaiDV, Me.mnuDichVu, Me.MNUMABENH, Me.mnuNhomCV, Me.mnuTileLuongCD, Me.mnuTiLeLuongSP})
        Me.mnuDanhMuc.Name = "mnuDanhMuc"
        Me.mnuDanhMuc.Size = New System.Drawing.Size(66, 20)
        Me.mnuDanhMuc.Text = "Danh mục"
        '
        'mnuKhoaPB
        '
        Me.mnuKhoaPB.Name = "mnuKhoaPB"
        Me.mnuKhoaPB.Size = New System.Drawing.Size(193, 22)
        Me.mnuKhoaPB.Text = "Khoa Phòng ban"
        '
        'mnuChucVu
        '
        Me.mnuChucVu.Name = "mnuChucVu"
        Me.mnuChucVu.Size = New System.Drawing.Size(193, 22)
        Me.mnuChucVu.Text = "Chức vụ"
        '
        'mnuNhanVien
        '
        Me.mnuNhanVien.Name = "mnuNhanVien"
        Me.mnuNhanVien.Size = New System.Drawing.Size(193, 22)
        Me.mnuNhanVien.Text = "Nhân viên-Bác sĩ"
        '
        'mnuLoaiBenhNhan
        '
        Me.mnuLoaiBenhNhan.Name = "mnuLoaiBenhNhan"
        Me.mnuLoaiBenhNhan.Size = New System.Drawing.Size(193, 22)
        Me.mnuLoaiBenhNhan.Text = "Loại bệnh nhân"
        '
        'mnuSepa1
        '
        Me.mnuSepa1.Name = "mnuSepa1"
        Me.mnuSepa1.Size = New System.Drawing.Size(190, 6)
        '
        'mnuLoaiDV
        '
        Me.mnuLoaiDV.Name = "mnuLoaiDV"
        Me.mnuLoaiDV.Size = New System.Drawing.Size(193, 22)
        Me.mnuLoaiDV.Text = "Loại dịch vụ khám bệnh"
        '
        'mnuDichVu
        '
        Me.mnuDichVu.Name = "mnuDichVu"
        Me.mnuDichVu.Size = New System.Drawing.Size(193, 22)
        Me.mnuDichVu.Text = "Dịch vụ khám bệnh"
        '
        'MNUMABENH
        '
        Me.MNUMABENH.Name = "MNUMABENH"
        Me.MNUMABENH.Size = New System.Drawing.Size(193, 22)
        Me.MNUMABENH.Text = "Mã bệnh"
        '
        'mnuNhomCV
        '
        Me.mnuNhomCV.Name = "mnuNhomCV"
        Me.mnuNhomCV.Size = New System.Drawing.Size(193, 22)
        Me.mnuNhomCV.Text = "Nhóm công việc"
        '
        'mnuTileLuongCD
        '
        Me.mnuTileLuongCD.Name = "mnuTileLuongCD"
        Me.mnuTileLuongCD.Size = New System.Drawing.Size(193, 22)
        Me.mnuTileLuongCD.Text = "Tỉ lệ tính lương chỉ định"
        '
        'mnuTiLeLuongSP
        '
        Me.mnuTiLeLuongSP.Name = "mnuTiLeLuongSP"
        Me.mnuTiLeLuongSP.Size = New System.Drawing.Size(193, 22)
        Me.mnuTiLeLuongSP.Text = "Tỉ lệ tính lương sản phẩm"
        '
        'mnuCapNhat
        '
        Me.mnuCapNhat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPhieuKham, Me.mnuPhauThuat, Me.mnuPhieuThu, Me.mnuPhieuChi, Me.ToolStripMenuItem3, Me.mnuBenhNhan, Me.mnuLichKham})
        Me.mnuCapNhat.Name = "mnuCapNhat"
        Me.mnuCapNhat.Size = New System.Drawing.Size(63, 20)
        Me.mnuCapNhat.Text = "Cập nhật"
        '
        'mnuPhieuKham
        '
        Me.mnuPhieuKham.Name = "mnuPhieuKham"
        Me.mnuPhieuKham.Size = New System.Drawing.Size(196, 22)
        Me.mnuPhieuKham.Text = "Phiếu khám bệnh"
        '
        'mnuPhauThuat
        '
        Me.mnuPhauThuat.Name = "mnuPhauThuat"
        Me.mnuPhauThuat.Size = New System.Drawing.Size(196, 22)
        Me.mnuPhauThuat.Text = "Phiếu phẫu thuật"
        '
        'mnuPhieuThu
        '
        Me.mnuPhieuThu.Name = "mnuPhieuThu"
        Me.mnuPhieuThu.Size = New System.Drawing.Size(196, 22)
        Me.mnuPhieuThu.Text = "Phiếu thu"
        '
        'mnuPhieuChi
        '
        Me.mnuPhieuChi.Name = "mnuPhieuChi"
        Me.mnuPhieuChi.Size = New System.Drawing.Size(196, 22)
        Me.mnuPhieuChi.Text = "Phiếu chi"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(193, 6)
        '
        'mnuBenhNhan
        '
        Me.mnuBenhNhan.Name = "mnuBenhNhan"
        Me.mnuBenhNhan.Size = New System.Drawing.Size(196, 22)
        Me.mnuBenhNhan.Text = "Bệnh nhân thường xuyên"
        '
        'mnuLichKham
        '
        Me.mnuLichKham.Name = "mnuLichKham"
        Me.mnuLichKham.Size = New System.Drawing.Size(196, 22)
        Me.mnuLichKham.Text = "In lịch hẹn khám"
        '
        'mnuBaoCao
        '
        Me.mnuBaoCao.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSoCTDV, Me.mnuBangKe_DV, Me.mnuBangKe_KCB, Me.mnuSoTHDV, Me.mnuBKChi_CTV, Me.mnuBangKeDV, Me.ToolStripSeparator3, Me.mnuBCThuchi, Me.MnuSoQuy, Me.mnuTH_ThuChi, Me.ToolStripMenuItem5, Me.mnuBCLuongKham, Me.mnuBCLuongCD, Me.mnuBCLuongSP, Me.mnuBCLuongTH, Me.ToolStripSeparator4, Me.mnuBCDanhSachBH, Me.mnuBCTongHopBH})
        Me.mnuBaoCao.Name = "mnuBaoCao"
        Me.mnuBaoCao.Size = New System.Drawing.Size(57, 20)
        Me.mnuBaoCao.Text = "Báo cáo"
        '
        'mnuSoCTDV
        '
        Me.mnuSoCTDV.Name = "mnuSoCTDV"
        Me.mnuSoCTDV.Size = New System.Drawing.Size(271, 22)
        Me.mnuSoCTDV.Text = "Sổ chi tiết các dịch vụ"
        '
        'mnuBangKe_DV
        '
        Me.mnuBangKe_DV.Name = "mnuBangKe_DV"
        Me.mnuBangKe_DV.Size = New System.Drawing.Size(271, 22)
        Me.mnuBangKe_DV.Text = "Bảng kê dịch vụ theo ngày"
        '
        'mnuBangKe_KCB
        '
        Me.mnuBangKe_KCB.Name = "mnuBangKe_KCB"
        Me.mnuBangKe_KCB.Size = New System.Drawing.Size(271, 22)
        Me.mnuBangKe_KCB.Text = "Bảng kê khám chữa bệnh"
        '
        'mnuSoTHDV
        '
        Me.mnuSoTHDV.Name = "mnuSoTHDV"
        Me.mnuSoTHDV.Size = New System.Drawing.Size(271, 22)
        Me.mnuSoTHDV.Text = "Sổ tổng hợp các dịch vụ"
        '
        'mnuBKChi_CTV
        '
        Me.mnuBKChi_CTV.Name = "mnuBKChi_CTV"
        Me.mnuBKChi_CTV.Size = New System.Drawing.Size(271, 22)
        Me.mnuBKChi_CTV.Text = "Bảng kê chi công tác viên-Bác sỉ Chỉ định"
        '
        'mnuBangKeDV
        '
        Me.mnuBangKeDV.Name = "mnuBangKeDV"
        Me.mnuBangKeDV.Size = New System.Drawing.Size(271, 22)
        Me.mnuBangKeDV.Text = "Bảng kê bán lẻ hàng hoá dịch vụ"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(268, 6)
        '
        'mnuBCThuchi
        '
        Me.mnuBCThuchi.Name = "mnuBCThuchi"
        Me.mnuBCThuchi.Size = New System.Drawing.Size(271, 22)
        Me.mnuBCThuchi.Text = "Sổ thu chi trong ngày"
        '
        'MnuSoQuy
        '
        Me.MnuSoQuy.Name = "MnuSoQuy"
        Me.MnuSoQuy.Size = New System.Drawing.Size(271, 22)
        Me.MnuSoQuy.Text = "Sổ quỹ tiền mặt"
        '
        'mnuTH_ThuChi
        '
        Me.mnuTH_ThuChi.Name = "mnuTH_ThuChi"
        Me.mnuTH_ThuChi.Size = New System.Drawing.Size(271, 22)
        Me.mnuTH_ThuChi.Text = "Bảng tổng hợp thu chi"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(268, 6)
        '
        'mnuBCLuongKham
        '
        Me.mnuBCLuongKham.Name = "mnuBCLuongKham"
        Me.mnuBCLuongKham.Size = New System.Drawing.Size(271, 22)
        Me.mnuBCLuongKham.Text = "Bảng tính lương khám"
        '
        'mnuBCLuongCD
        '
        Me.mnuBCLuongCD.Name = "mnuBCLuongCD"
        Me.mnuBCLuongCD.Size = New System.Drawing.Size(271, 22)
        Me.mnuBCLuongCD.Text = "Bảng tính lương chỉ định"
        '
        'mnuBCLuongSP
        '
        Me.mnuBCLuongSP.Name = "mnuBCLuongSP"
        Me.mnuBCLuongSP.Size = New System.Drawing.Size(271, 22)
        Me.mnuBCLuongSP.Text = "Bảng tính lương sản phẩm"
        '
        'mnuBCLuongTH
        '
        Me.mnuBCLuongTH.Name = "mnuBCLuongTH"
        Me.mnuBCLuongTH.Size = New System.Drawing.Size(271, 22)
        Me.mnuBCLuongTH.Text = "Bảng tổng hợp lương"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(268, 6)
        '
        'mnuBCDanhSachBH
        '
        Me.mnuBCDanhSachBH.Name = "mnuBCDanhSachBH"
        Me.mnuBCDanhSachBH.Size = New System.Drawing.Size(271, 22)
        Me.mnuBCDanhSachBH.Text = "Danh sách đề nghị thanh toán bảo hiểm"
        '
        'mnuBCTongHopBH
        '
        Me.mnuBCTongHopBH.Name = "mnuBCTongHopBH"
        Me.mnuBCTongHopBH.Size = New System.Drawing.Size(271, 22)
        Me.mnuBCTongHopBH.Text = "Bảng tổng hợp thanh toán tiền KCB BHYT"
        '
        'mnuCuaSo
        '
        Me.mnuCuaSo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCuaSoKT, Me.mnuCuaSoKTP, Me.mnuSapXepCS})
        Me.mnuCuaSo.Name = "mnuCuaSo"
        Me.mnuCuaSo.Size = New System.Drawing.Size(53, 20)
        Me.mnuCuaSo.Text = "Cửa sổ"
        '
        'mnuCuaSoKT
        '
        Me.mnuCuaSoKT.Name = "mnuCuaSoKT"
        Me.mnuCuaSoKT.Size = New System.Drawing.Size(167, 22)
        Me.mnuCuaSoKT.Text = "Cửa sổ  kế trước"
        '
        'mnuCuaSoKTP
        '
        Me.mnuCuaSoKTP.Name = "mnuCuaSoKTP"
        Me.mnuCuaSoKTP.Size = New System.Drawing.Size(167, 22)
        Me.mnuCuaSoKTP.Text = "Cửa sổ kế tiếp"
        '
        'mnuSapXepCS
        '
        Me.mnuSapXepCS.Name = "mnuSapXepCS"
        Me.mnuSapXepCS.Size = New System.Drawing.Size(167, 22)
        Me.mnuSapXepCS.Text = "Sắp xếp các cửa sổ"
        '
        'mnuHuongDan
        '
        Me.mnuHuongDan.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpContent, Me.mnuHelpIndex, Me.ToolStripSeparator1, Me.mnuHelpAbout, Me.mnuRegister})
        Me.mnuHuongDan.Name = "mnuHuongDan"
        Me.mnuHuongDan.Size = New System.Drawing.Size(72, 20)
        Me.mnuHuongDan.Text = "Hướng dẫn"
        '
        'mnuHelpContent
        '
        Me.mnuHelpContent.Name = "mnuHelpContent"
        Me.mnuHelpContent.Size = New System.Drawing.Size(163, 22)
        Me.mnuHelpContent.Text = "Theo chủ đề"
        '
        'mnuHelpIndex
        '
        Me.mnuHelpIndex.Name = "mnuHelpIndex"
        Me.mnuHelpIndex.Size = New System.Drawing.Size(163, 22)
        Me.mnuHelpIndex.Text = "Theo từ điển"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(160, 6)
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(163, 22)
        Me.mnuHelpAbout.Text = "Thông tin thêm"
        '
        'mnuRegister
        '
        Me.mnuRegister.Name = "mnuRegister"
        Me.mnuRegister.Size = New System.Drawing.Size(163, 22)
        Me.mnuRegister.Text = "Đăng ký sản phẩm"
        '
        'StatusMain
        '
        Me.StatusMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stTime, Me.stUser, Me.stPath, Me.stAuthor})
        Me.StatusMain.Location = New System.Drawing.Point(0, 422)
        Me.StatusMain.Name = "StatusMain"
        Me.StatusMain.Size = New System.Drawing.Size(776, 22)
        Me.StatusMain.TabIndex = 2
        Me.StatusMain.Text = "StatusStrip1"
        '
        'stTime
        '
        Me.stTime.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.stTime.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.stTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stTime.Name = "stTime"
        Me.stTime.Size = New System.Drawing.Size(147, 17)
        Me.stTime.Text = "ToolStripStatusLabel1"
        '
        'stUser
        '
        Me.stUser.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stUser.Name = "stUser"
        Me.stUser.Size = New System.Drawing.Size(147, 17)
        Me.stUser.Text = "ToolStripStatusLabel1"
        '
        'stPath
        '
        Me.stPath.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stPath.Name = "stPath"
        Me.stPath.Size = New System.Drawing.Size(233, 17)
        Me.stPath.Spring = True
        Me.stPath.Text = "ToolStripStatusLabel1"
        '
        'stAuthor
        '
        Me.stAuthor.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stAuthor.Name = "stAuthor"
        Me.stAuthor.Size = New System.Drawing.Size(233, 17)
        Me.stAuthor.Spring = True
        Me.stAuthor.Text = "ToolStripStatusLabel1"
        '
        'ToolbarMain
        '
        Me.ToolbarMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tblNhanVien, Me.tblDichVu, Me.tblPhieuKham, Me.tblPhieuPT, Me.btnExit})
        Me.ToolbarMain.Location = New System.Drawing.Point(0, 24)
        Me.ToolbarMain.Name = "ToolbarMain"
        Me.ToolbarMain.Size = New System.Drawing.Size(776, 25)
        Me.ToolbarMain.TabIndex = 3
        Me.ToolbarMain.Text = "ToolStrip1"
        '
        'tblNhanVien
        '
        Me.tblNhanVien.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tblNhanVien.Image = CType(resources.GetObject("tblNhanVien.Image"), System.Drawing.Image)
        Me.tblNhanVien.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tblNhanVien.Name = "tblNhanVien"
        Me.tblNhanVien.Size = New System.Drawing.Size(23, 22)
        Me.tblNhanVien.Tag = "NhanVien"
        Me.tblNhanVien.Text = "Nhân viên"
        '
        'tblDichVu
        '
        Me.tblDichVu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tblDichVu.Image = CType(resources.GetObject("tblDichVu.Image"), System.Drawing.Image)
        Me.tblDichVu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tblDichVu.Name = "tblDichVu"
        Me.tblDichVu.Size = New System.Drawing.Size(23, 22)
        Me.tblDichVu.Tag = "DichVu"
        Me.tblDichVu.Text = "Dịch vụ"
        '
        'tblPhieuKham
        '
        Me.tblPhieuKham.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tblPhieuKham.Image = CType(resources.GetObject("tblPhieuKham.Image"), System.Drawing.Image)
        Me.tblPhieuKham.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tblPhieuKham.Name = "tblPhieuKham"
        Me.tblPhieuKham.Size = New System.Drawing.Size(23, 22)
        Me.tblPhieuKham.Tag = "PhieuKham"
        Me.tblPhieuKham.Text = "Phiếu khám bệnh"
        '
        'tblPhieuPT
        '
        Me.tblPhieuPT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tblPhieuPT.Image = CType(resources.GetObject("tblPhieuPT.Image"), System.Drawing.Image)
        Me.tblPhieuPT.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tblPhieuPT.Name = "tblPhieuPT"
        Me.tblPhieuPT.Size = New System.Drawing.Size(23, 22)
        Me.tblPhieuPT.Tag = "PhieuPT"
        Me.tblPhieuPT.Text = "ToolStripButton1"
        Me.tblPhieuPT.ToolTipText = "Phiếu phẫu thuật"
        '
        'btnExit
        '
        Me.btnExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnExit.Image = CType(resources.GetObject("btnExit.Image"), System.Drawing.Image)
        Me.btnExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(23, 22)
        Me.btnExit.Tag = "KetThuc"
        Me.btnExit.Text = "Thoát"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(776, 444)
        Me.Controls.Add(Me.ToolbarMain)
        Me.Controls.Add(Me.StatusMain)
        Me.Controls.Add(Me.mnuMain)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.mnuMain
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Phần mềm Quản lý phòng khám CLIMAN 1.0"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.StatusMain.ResumeLayout(False)
        Me.StatusMain.PerformLayout()
        Me.ToolbarMain.ResumeLayout(False)
        Me.ToolbarMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuHeThong As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDanhMuc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCapNhat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBaoCao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHuongDan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusMain As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolbarMain As System.Windows.Forms.ToolStrip
    Friend WithEvents mnuDangNhap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuQuanLyNSD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSaoLuu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPhucHoi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTaoKyMoi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKhoaSo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuKetThuc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKhoaPB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChucVu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNhanVien As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSepa1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLoaiDV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDichVu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTileLuongCD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoaiBenhNhan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTiLeLuongSP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPhieuKham As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPhauThuat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPhieuThu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpContent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpIndex As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRegister As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuThayDoiMK As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tblNhanVien As System.Windows.Forms.ToolStripButton
    Friend WithEvents tblDichVu As System.Windows.Forms.ToolStripButton
    Friend WithEvents tblPhieuKham As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents stTime As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stUser As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stPath As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stAuthor As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuPhieuChi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSoCTDV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSoTHDV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBangKeDV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuBCLuongKham As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBCLuongCD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBCLuongSP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBCLuongTH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCuaSo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCuaSoKT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCuaSoKTP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSapXepCS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBCDanhSachBH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBCTongHopBH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpenDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBangKe_KCB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBKChi_CTV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBCThuchi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTH_ThuChi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuNhomCV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tblPhieuPT As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuBangKe_DV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSoQuy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuBenhNhan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLichKham As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNUMABENH As System.Windows.Forms.ToolStripMenuItem

End Class
