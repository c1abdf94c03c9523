-- ClinicManager.mdb: schema and the rows the program relies on (Jet SQL, read by the stand-in).
CREATE TABLE sys_Groups (GroupID VARCHAR(50), GroupName VARCHAR(255), PRIMARY KEY (GroupID));
CREATE TABLE sys_Users (UserID VARCHAR(50), UserName VARCHAR(255), Description VARCHAR(255), GroupID VARCHAR(50), [Password] VARCHAR(255), PRIMARY KEY (UserID));
CREATE TABLE sys_TaskGroups (TaskGroupID VARCHAR(50), TaskGroupName VARCHAR(255), OrderNumber INTEGER, PRIMARY KEY (TaskGroupID));
CREATE TABLE sys_Tasks (TaskKey VARCHAR(50), TaskGroupID VARCHAR(50), BitPos INTEGER, Description VARCHAR(255), IsMenu INTEGER, PRIMARY KEY (TaskKey));
CREATE TABLE sys_Permission (TaskGroupID VARCHAR(50), ObjectID VARCHAR(50), ObjectType VARCHAR(10), Permission INTEGER, PRIMARY KEY (TaskGroupID, ObjectID, ObjectType));
CREATE TABLE KhoaPB (MaKhoa VARCHAR(50), TenKhoa VARCHAR(255), PRIMARY KEY (MaKhoa));
CREATE TABLE ChucVu (MaChucVu VARCHAR(50), TenChucVu VARCHAR(255), PRIMARY KEY (MaChucVu));
CREATE TABLE LoaiBN (MaLoaiBN VARCHAR(50), TenLoaiBN VARCHAR(255), PRIMARY KEY (MaLoaiBN));
CREATE TABLE MABENH (MaBenh VARCHAR(50), TenBenh VARCHAR(255), PRIMARY KEY (MaBenh));
CREATE TABLE LoaiDV (MaLoaiDV VARCHAR(50), TenLoaiDV VARCHAR(255), PRIMARY KEY (MaLoaiDV));
CREATE TABLE KETTIEN (MaKet VARCHAR(50), TenKet VARCHAR(255), PRIMARY KEY (MaKet));
CREATE TABLE NhanVien (MaNV VARCHAR(50), TenNV VARCHAR(255), DiaChi VARCHAR(255), NgaySinh DATETIME, DienThoai VARCHAR(50),
  MaKhoa VARCHAR(50), MaChucVu VARCHAR(50), LuongCB DOUBLE, PhuCap DOUBLE, NgayVaoLam DATETIME, NgayKT DATETIME, GhiChu VARCHAR(255),
  PRIMARY KEY (MaNV));
CREATE TABLE DichVu (MaDV VARCHAR(50), TenDV VARCHAR(255), MaLoaiDV VARCHAR(50), DonGia DOUBLE, DonGiaBH DOUBLE, TiLeLuongSP DOUBLE,
  BaoHiem INTEGER, GhiChu VARCHAR(255), NgayTD DATETIME, InPYC INTEGER, MaKhoa VARCHAR(50), ChiSoBT VARCHAR(255), TDVT VARCHAR(50),
  TrangThai INTEGER DEFAULT 0, PRIMARY KEY (MaDV));
CREATE TABLE NhomCV (MaNhomCV VARCHAR(50), TenNhomCV VARCHAR(255), PRIMARY KEY (MaNhomCV));
CREATE TABLE NhomCV_CT (MaNhomCV VARCHAR(50), MaDV VARCHAR(50), NgayTD DATETIME, PRIMARY KEY (MaNhomCV, MaDV));
CREATE TABLE TiLeLuongCD (MaBS VARCHAR(50), NgayTD DATETIME, TiLe DOUBLE, GhiChu VARCHAR(255), PRIMARY KEY (MaBS, NgayTD));
CREATE TABLE TiLeLuongSP (MaDV VARCHAR(50), NgayTD DATETIME, TiLe DOUBLE, GhiChu VARCHAR(255), PRIMARY KEY (MaDV, NgayTD));
CREATE TABLE BenhNhan (MaBN VARCHAR(50), TenBN VARCHAR(255), Tuoi INTEGER, GioiTinh INTEGER, DiaChi VARCHAR(255), DienThoai VARCHAR(50),
  GhiChu VARCHAR(255), NgayBD DATETIME, PRIMARY KEY (MaBN));
CREATE TABLE BenhNhanCT (MaBN VARCHAR(50), ID INTEGER, NgayKhamKT DATETIME, NgayKham DATETIME, LyDoKham VARCHAR(255), ChanDoan VARCHAR(255),
  KetQua VARCHAR(255), GhiChu VARCHAR(255), PRIMARY KEY (MaBN, ID));
CREATE TABLE PhieuKham (MaPK VARCHAR(50), SoPhieu VARCHAR(50), MaBN VARCHAR(50), HoTen VARCHAR(255), NgayKham DATETIME, GioiTinh INTEGER,
  Tuoi INTEGER, DiaChi VARCHAR(255), NoiDung VARCHAR(255), MaBenh VARCHAR(50), SoTheBHYT VARCHAR(50), NgayDKBH DATETIME, HanTheBH DATETIME,
  NoiDKBH VARCHAR(255), MaLoaiBN VARCHAR(50), HinhThucDT INTEGER, TrangThai INTEGER, NgayKT DATETIME, NgayTD DATETIME, GhiChu VARCHAR(255),
  KhauTru DOUBLE, ChietKhau DOUBLE, SoTien DOUBLE, TienKhac DOUBLE, IDUSER VARCHAR(50), LoaiPK VARCHAR(10), MaCTV VARCHAR(50),
  TienCTV DOUBLE, GioHanhChinh INTEGER, Locked INTEGER, PRIMARY KEY (MaPK));
CREATE TABLE PhieuKhamCT (MaPK VARCHAR(50), MaPKCT INTEGER, MaDV VARCHAR(50), SoLuong DOUBLE, DonGia DOUBLE, KhauTru DOUBLE,
  MaBSCD VARCHAR(50), MaBSTH VARCHAR(50), TiLeLuongCD DOUBLE, TiLeLuongSP DOUBLE, TienCD DOUBLE, TienSP DOUBLE, NgayPS DATETIME,
  GhiChu VARCHAR(255), KetQua VARCHAR(255), TrangThai INTEGER, PRIMARY KEY (MaPK, MaPKCT));
CREATE TABLE PhieuThu (MaPhieu VARCHAR(50), SoCT VARCHAR(50), NgayPS DATETIME, MaNV VARCHAR(50), NoiDung VARCHAR(255), TenKH VARCHAR(255),
  DiaChi VARCHAR(255), SoTien DOUBLE, SoTien1 DOUBLE, MaKet VARCHAR(50), MaTK VARCHAR(50), GhiChu VARCHAR(255), LoaiPhieu INTEGER,
  Locked INTEGER, PRIMARY KEY (MaPhieu));
CREATE TABLE PhieuKhac (MaNV VARCHAR(50), NgayPS DATETIME, SoTien DOUBLE, TienLuong DOUBLE, PRIMARY KEY (MaNV, NgayPS));
CREATE TABLE KHOACT (LoaiPhieu VARCHAR(50), NgayKhoa DATETIME, IDUSER VARCHAR(50), PRIMARY KEY (LoaiPhieu, NgayKhoa));
INSERT INTO sys_Groups (GroupID, GroupName) VALUES ('Administrators', 'Nhóm quản trị hệ thống');
INSERT INTO sys_Users (UserID, UserName, Description, GroupID, [Password]) VALUES ('Administrator', 'Quản trị hệ thống', 'Người sử dụng có sẵn của hệ thống', 'Administrators', '0DPiKuNIrrVmD8IUCuw1hQxNqZc=');
-- Task groups are the top menus of frmMain (TaskGroupID = menu Name); PhanQuyenCT holds the detail rights.
INSERT INTO sys_TaskGroups (TaskGroupID, TaskGroupName, OrderNumber) VALUES ('mnuHeThong', 'Hệ thống', 1);
INSERT INTO sys_TaskGroups (TaskGroupID, TaskGroupName, OrderNumber) VALUES ('mnuDanhMuc', 'Danh mục', 2);
INSERT INTO sys_TaskGroups (TaskGroupID, TaskGroupName, OrderNumber) VALUES ('mnuCapNhat', 'Cập nhật', 3);
INSERT INTO sys_TaskGroups (TaskGroupID, TaskGroupName, OrderNumber) VALUES ('mnuBaoCao', 'Báo cáo', 4);
INSERT INTO sys_TaskGroups (TaskGroupID, TaskGroupName, OrderNumber) VALUES ('mnuCuaSo', 'Cửa sổ', 5);
INSERT INTO sys_TaskGroups (TaskGroupID, TaskGroupName, OrderNumber) VALUES ('mnuHuongDan', 'Hướng dẫn', 6);
INSERT INTO sys_TaskGroups (TaskGroupID, TaskGroupName, OrderNumber) VALUES ('PhanQuyenCT', 'Quyền chi tiết', 7);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuDangNhap', 'mnuHeThong', 1, 'Thay đổi người sử dụng', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuThayDoiMK', 'mnuHeThong', 2, 'Thay đổi mật khẩu', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuQuanLyNSD', 'mnuHeThong', 3, 'Quản lý người sử dụng', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuOpenDatabase', 'mnuHeThong', 4, 'Mở lại cơ sở dữ liệu', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuSaoLuu', 'mnuHeThong', 5, 'Sao lưu dữ liệu', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuPhucHoi', 'mnuHeThong', 6, 'Phục hồi dữ liệu', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuConfig', 'mnuHeThong', 7, 'Đặt cấu hình', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuTaoKyMoi', 'mnuHeThong', 8, 'Tạo kỳ làm việc mới', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuKhoaSo', 'mnuHeThong', 9, 'Khoá và mở phiếu', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuKetThuc', 'mnuHeThong', 10, 'Kết thúc', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuKhoaPB', 'mnuDanhMuc', 1, 'Khoa Phòng ban', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuChucVu', 'mnuDanhMuc', 2, 'Chức vụ', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuNhanVien', 'mnuDanhMuc', 3, 'Nhân viên-Bác sĩ', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuLoaiBenhNhan', 'mnuDanhMuc', 4, 'Loại bệnh nhân', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuLoaiDV', 'mnuDanhMuc', 5, 'Loại dịch vụ khám bệnh', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuDichVu', 'mnuDanhMuc', 6, 'Dịch vụ khám bệnh', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('MNUMABENH', 'mnuDanhMuc', 7, 'Mã bệnh', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuNhomCV', 'mnuDanhMuc', 8, 'Nhóm công việc', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuTileLuongCD', 'mnuDanhMuc', 9, 'Tỉ lệ tính lương chỉ định', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuTiLeLuongSP', 'mnuDanhMuc', 10, 'Tỉ lệ tính lương sản phẩm', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuPhieuKham', 'mnuCapNhat', 1, 'Phiếu khám bệnh', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuPhauThuat', 'mnuCapNhat', 2, 'Phiếu phẫu thuật', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuPhieuThu', 'mnuCapNhat', 3, 'Phiếu thu', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuPhieuChi', 'mnuCapNhat', 4, 'Phiếu chi', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuBenhNhan', 'mnuCapNhat', 5, 'Bệnh nhân thường xuyên', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuLichKham', 'mnuCapNhat', 6, 'In lịch hẹn khám', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuSoCTDV', 'mnuBaoCao', 1, 'Sổ chi tiết các dịch vụ', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuBangKe_DV', 'mnuBaoCao', 2, 'Bảng kê dịch vụ theo ngày', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuBangKe_KCB', 'mnuBaoCao', 3, 'Bảng kê khám chữa bệnh', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuSoTHDV', 'mnuBaoCao', 4, 'Sổ tổng hợp các dịch vụ', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuBKChi_CTV', 'mnuBaoCao', 5, 'Bảng kê chi công tác viên-Bác sĩ chỉ định', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuBangKeDV', 'mnuBaoCao', 6, 'Bảng kê bán lẻ hàng hoá dịch vụ', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuBCThuchi', 'mnuBaoCao', 7, 'Sổ thu chi trong ngày', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('MnuSoQuy', 'mnuBaoCao', 8, 'Sổ quỹ tiền mặt', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuTH_ThuChi', 'mnuBaoCao', 9, 'Bảng tổng hợp thu chi', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuBCLuongKham', 'mnuBaoCao', 10, 'Bảng tính lương khám', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuBCLuongCD', 'mnuBaoCao', 11, 'Bảng tính lương chỉ định', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuBCLuongSP', 'mnuBaoCao', 12, 'Bảng tính lương sản phẩm', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuBCLuongTH', 'mnuBaoCao', 13, 'Bảng tổng hợp lương', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuBCDanhSachBH', 'mnuBaoCao', 14, 'Danh sách đề nghị thanh toán bảo hiểm', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuBCTongHopBH', 'mnuBaoCao', 15, 'Bảng tổng hợp thanh toán tiền KCB BHYT', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuCuaSoKT', 'mnuCuaSo', 1, 'Cửa sổ kế trước', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuCuaSoKTP', 'mnuCuaSo', 2, 'Cửa sổ kế tiếp', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuSapXepCS', 'mnuCuaSo', 3, 'Sắp xếp các cửa sổ', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuHelpContent', 'mnuHuongDan', 1, 'Hướng dẫn theo chủ đề', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuHelpIndex', 'mnuHuongDan', 2, 'Hướng dẫn theo từ điển', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuHelpAbout', 'mnuHuongDan', 3, 'Thông tin thêm', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('mnuRegister', 'mnuHuongDan', 4, 'Đăng ký sản phẩm', 1);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('TaoMoiPK', 'PhanQuyenCT', 1, 'Tạo mới phiếu khám, phiếu phẫu thuật', 0);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('SuaDoiPK', 'PhanQuyenCT', 2, 'Sửa đổi phiếu khám, phiếu phẫu thuật', 0);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('XoaPK', 'PhanQuyenCT', 3, 'Xoá phiếu khám, phiếu phẫu thuật, phiếu thu chi', 0);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('TaoMoiPT', 'PhanQuyenCT', 4, 'Tạo mới phiếu thu, phiếu chi', 0);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('TaoMoiBN', 'PhanQuyenCT', 5, 'Tạo mới bệnh nhân thường xuyên', 0);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('SuaDoiBN', 'PhanQuyenCT', 6, 'Sửa đổi bệnh nhân thường xuyên', 0);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('XoaBN', 'PhanQuyenCT', 7, 'Xoá bệnh nhân thường xuyên', 0);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('TaoMoiDV', 'PhanQuyenCT', 8, 'Tạo mới dịch vụ', 0);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('SuaDoiDV', 'PhanQuyenCT', 9, 'Sửa đổi dịch vụ', 0);
INSERT INTO sys_Tasks (TaskKey, TaskGroupID, BitPos, Description, IsMenu) VALUES ('XoaDV', 'PhanQuyenCT', 10, 'Xoá dịch vụ', 0);
INSERT INTO ChucVu (MaChucVu, TenChucVu) VALUES ('BS', 'Bác sĩ');
INSERT INTO ChucVu (MaChucVu, TenChucVu) VALUES ('NV', 'Nhân viên');
INSERT INTO ChucVu (MaChucVu, TenChucVu) VALUES ('CTV', 'Cộng tác viên');
INSERT INTO LoaiBN (MaLoaiBN, TenLoaiBN) VALUES ('BH', 'Bệnh nhân BHYT');
INSERT INTO LoaiBN (MaLoaiBN, TenLoaiBN) VALUES ('BT', 'Bệnh nhân thường');
INSERT INTO KhoaPB (MaKhoa, TenKhoa) VALUES ('KB', 'Khoa khám bệnh');
INSERT INTO LoaiDV (MaLoaiDV, TenLoaiDV) VALUES ('KB', 'Khám bệnh');
INSERT INTO LoaiDV (MaLoaiDV, TenLoaiDV) VALUES ('XN', 'Xét nghiệm');
INSERT INTO LoaiDV (MaLoaiDV, TenLoaiDV) VALUES ('SA', 'Siêu âm');
INSERT INTO LoaiDV (MaLoaiDV, TenLoaiDV) VALUES ('XQ', 'X quang');
INSERT INTO LoaiDV (MaLoaiDV, TenLoaiDV) VALUES ('DP', 'Dược phẩm');
INSERT INTO LoaiDV (MaLoaiDV, TenLoaiDV) VALUES ('DTR', 'Dịch truyền');
INSERT INTO LoaiDV (MaLoaiDV, TenLoaiDV) VALUES ('VT', 'Vật tư');
INSERT INTO LoaiDV (MaLoaiDV, TenLoaiDV) VALUES ('VTYT', 'Vật tư y tế');
INSERT INTO LoaiDV (MaLoaiDV, TenLoaiDV) VALUES ('DVKT', 'Dịch vụ kỹ thuật');
INSERT INTO LoaiDV (MaLoaiDV, TenLoaiDV) VALUES ('DVKTCAO', 'Dịch vụ kỹ thuật cao');
INSERT INTO KETTIEN (MaKet, TenKet) VALUES ('TM', 'Két tiền mặt');
