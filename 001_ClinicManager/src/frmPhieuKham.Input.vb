' Sets up, resets and checks the visit-entry form. InitInfo fills the doctor combos, loads the
' referral pay-rate table, wires two lookup helpers for the service and patient fields and reads
' print settings. ClearControl returns the form to a blank new-record state, and GetBenhNhan
' copies address, sex and age from a patient row into the form. The two validators run their
' checks in order and stop at the first failure. They focus that control and show one message only
' when ShowMsg is True.
Imports System.Data.SqlClient
Imports vLibrary.vADO
Imports vLibrary.vForms
Imports vLibrary.vConvert
Imports vLibrary.vAppSetting
Imports vLibrary.msg
Partial Public Class frmPhieuKham

    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "PhieuKham"

    Private WithEvents csMaDV As vLibrary.cSelItem
    Private WithEvents cMABN As vLibrary.cSelItem

    Public Sub InitInfo()
        '--danh sách bác sỹ
        ReadCmb(txtMaBSCD, "SELECT * FROM NhanVien WHERE MaChucVu IN ('BS','CTV')", "TenNV", "MaNV", " ")
        ReadCmb(txtMaBSTH, "SELECT * FROM NhanVien WHERE MaChucVu IN ('BS','CTV')", "TenNV", "MaNV", " ")
        ReadCmb(txtMaCTV, "SELECT * FROM NhanVien WHERE MaChucVu IN ('BS','CTV')", "TenNV", "MaNV", " ")
        ' Rows are sorted by doctor, then by effective date newest first, so each doctor's most
        ' recent rate comes before their older ones.
        dtLuongCD = OpenTable("SELECT MABS,NGAYTD,TiLe FROM TiLeLuongCD ORDER BY MABS,NGAYTD DESC", "LuongCD", False)

        ReadCmb(txtMaBSTH, "SELECT * FROM NhanVien WHERE MaChucVu IN ('BS','CTV')", "TenNV", "MaNV", " ")

        '--danh sách dịch vụ
        csMaDV = New vLibrary.cSelItem
        csMaDV.SetTextSel(txtTenDV)
        csMaDV.SetTextSelID(txtMaDV)
        ' Only services with TrangThai=0 are listed. Both query strings end on the column to be
        ' compared, so the rest of the WHERE condition must follow them.
        csMaDV.gSql = "SELECT MADV,TenDV FROM DichVu WHERE TrangThai=0 AND MADV"
        csMaDV.iSql = "SELECT MADV,TenDV FROM DichVu WHERE TenDV"

        '--danh sách bệnh nhân
        cMABN = New vLibrary.cSelItem
        cMABN.SetTextSel(txtHoTen)
        cMABN.SetTextSelID(txtMABN)
        cMABN.gSql = "SELECT MABN,TenBN FROM BenhNhan WHERE MABN "
        ' Name search runs over name, a space and the phone, so typing a phone number also finds
        ' the patient. A NULL DienThoai would make the whole expression NULL, so it is read as
        ' empty text.
        cMABN.iSql = "SELECT MABN,TenBN+ ' (' + IIF(IsNull(DienThoai),'',DienThoai) + ')' FROM BenhNhan WHERE TenBN + ' ' + IIF(IsNull(DienThoai),'',DienThoai) "

        cMABN.PreFix = "*"
        cMABN.KeyEnter = vLibrary.vConvert.CIng(Keys.F4)

        ' These are the fallbacks when the key is missing: PhieuKhamA5.rpt for the report and 0
        ' for the copy count.
        ReportName = GetKeyValue("PhieuKham", "InPhieu", "PhieuKhamA5.rpt")
        SoBanInPK = vLibrary.vConvert.CIng(GetKeyValue("PhieuKham", "BanInPK", 0))
        If LoaiPK = "PK" Then
            lblTitle.Text = "PHIẾU KHÁM BỆNH"
        Else
            lblTitle.Text = "PHIẾU PHẪU THUẬT"
        End If
        Text = lblTitle.Text
        ' Only the PhieuKham1 variant unlocks the referring doctor, rate and referral-fee fields.
        ' Other variants leave them as the designer set them.
        If sLoaiPK = "PhieuKham1" Then
            txtMaBSCD.Enabled = True
            txtTiLeLuongCD.Enabled = True
            txtTienCD.Enabled = True
        End If
    End Sub

    Sub ClearControl()
        txtSoPhieu.Text = ""
        txtMABN.Text = ""
        txtNgayKham.Text = Today.Date.ToString
        txtHoTen.Text = ""
        ' Sex falls back to item 1 rather than a blank item, unlike the other combos, which go to
        ' item 0.
        txtGioiTinh.SelectedIndex = 1
        txtTuoi.Text = ""
        txtDiaChi.Text = ""
        txtNoiDung.Text = ""
        txtHinhThucDT.SelectedIndex = 0
        txtTrangThai.SelectedIndex = 0
        txtNgayKT.Text = ""
        txtNgayTD.Text = Today.Date
        txtGhiChu.Text = ""

        txtChietKhauTL.Text = ""
        txtChietKhau.Text = ""
        txtTongKhauTru.Text = ""
        txtTongTienDV.Text = ""
        txtTongTien.Text = ""

        txtTienCD.Text = ""
        txtTienSP.Text = ""
        txtMaCTV.SelectedIndex = 0

        lstDichVu.Items.Clear()

        '-->dạng hiển thị thêm mới
        CurrentId = ""
        txtHoTen.Focus()
        btnNew.Enabled = False
        lblMsg.Text = "Thêm mới phiếu khám mới"
        mLocked = 0
    End Sub

    Sub GetBenhNhan(ByVal MaBN As String)
        Dim dtBenhNhan As DataTable
        ' Single quotes are doubled, so a code such as A'1 stays one SQL literal.
        Dim zSQL As String = "SELECT * FROM BENHNHAN WHERE MABN='" & Replace(MaBN, "'", "''") & "'"
        dtBenhNhan = OpenTable(zSQL, "BenhNhan", False)
        With dtBenhNhan
            ' This expects at least one matching patient, because .Rows(0) is read without a count
            ' check.
            txtDiaChi.Text = CString(.Rows(0)("DiaChi"))
            txtGioiTinh.SelectedIndex = CIng(.Rows(0)("GioiTinh"))
            txtTuoi.Text = CIng(.Rows(0)("Tuoi"))
        End With
    End Sub

    Function ValidControl(Optional ByVal ShowMsg As Boolean = True) As Boolean
        Dim bValid As Boolean = True
        Dim sMsg As String = ""
        If txtHoTen.Text = "" Then
            sMsg = "Bạn chưa nhập tên bệnh nhân."
            txtHoTen.Focus()
            bValid = False
        End If
        ' The And bValid test stops a later check from overwriting the first message and stealing
        ' its focus. With a blank name and a blank date, only the name message shows.
        If txtNgayKham.Text = "" And bValid Then
            sMsg = "Ngày khám bệnh nhập chưa đúng, hãy nhập lại"
            txtNgayKham.Focus()
            bValid = False
        End If
        If ShowMsg And Not bValid Then
            MgBox(sMsg, vLibrary.Buttons.vbOKOnly, "Thông báo", vLibrary.IconValue.vbNone, False)
        End If
        Return bValid
    End Function

    ''Kiểm tra hợp lệ control chi tiết dịch vụ
    ''CheckExtra = False: Chỉ kiểm tra mã dịch vụ
    Function ValidDetailControl(Optional ByVal ShowMsg As Boolean = True, Optional ByVal CheckExtra As Boolean = False) As Boolean
        Dim bValid As Boolean = True
        Dim sMsg As String = ""
        If csMaDV.rId = "" Then
            sMsg = "Bạn chưa nhập dịch vụ, hãy kiểm tra lại"
            txtMaDV.Focus()
            bValid = False
        End If
        ' Quantity and unit price are checked only when CheckExtra is True. Zero fails just as a
        ' negative value does, because the test is <= 0.
        If CheckExtra Then
            If txtSoLuong.Value <= 0 And bValid Then
                sMsg = "Bạn chưa nhập số lượng, hãy kiểm tra lại"
                txtSoLuong.Focus()
                bValid = False
            End If
            If txtDonGia.Value <= 0 And bValid Then
                sMsg = "Bạn chưa nhập đơn giá, hãy kiểm tra lại"
                txtDonGia.Focus()
                bValid = False
            End If
        End If
        If Not bValid And ShowMsg Then
            MgBox(sMsg, vLibrary.Buttons.vbOKOnly, "Thông báo", vLibrary.IconValue.vbNone, False)
        End If
        Return bValid
    End Function
#End Region

End Class
