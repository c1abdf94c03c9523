' Sets up the clinic visit form and fills it. InitInfo loads the combo boxes and the doctor rate
' table, creates three cSelItem pickers for service, patient and disease codes, reads the report
' settings and sets the form title. ClearControl resets every field for a new visit. GetBenhNhan
' fills a patient's details from the database. InitInfo must run before ClearControl, because
' ClearControl calls Clear on cMABN and cMABENH, which InitInfo creates.
Imports System.Data.SqlClient
Imports vLibrary
Imports vLibrary.vForms
Imports vLibrary.vADO
Imports vLibrary.vConvert
Imports vLibrary.vAppSetting
Imports vLibrary.vFormat

Partial Public Class frmPhieuKham1
    Inherits System.Windows.Forms.Form

    Private WithEvents csMaDV As vLibrary.cSelItem
    Private WithEvents cMABN As vLibrary.cSelItem
    Private WithEvents cMABENH As vLibrary.cSelItem
    Private sKeyName As String = "PhieuKham"

    Public Sub InitInfo()
        ReadCmb(txtLoaiBN, "SELECT * FROM LoaiBN", "TenLoaiBN", "MaLoaiBN")
        ReadCmb(txtMaBSCD, "SELECT * FROM NhanVien WHERE MaChucVu IN ('BS','CTV')", "TenNV", "MaNV", " ")
        ReadCmb(txtMaBSTH, "SELECT * FROM NhanVien WHERE MaChucVu IN ('BS','CTV')", "TenNV", "MaNV", " ")

        ' Rows are sorted by doctor and then newest NGAYTD first, so each doctor's most recent
        ' rate comes first within that doctor's rows.
        dtLuongCD = OpenTable("SELECT MABS,NGAYTD,TiLe FROM TiLeLuongCD ORDER BY MABS,NGAYTD DESC", "LuongCD")
        'Dịch vụ
        csMaDV = New cSelItem
        csMaDV.SetTextSel(txtTenDV)
        csMaDV.SetTextSelID(txtMaDV)
        csMaDV.gSql = "SELECT MADV,TenDV FROM DichVu WHERE TrangThai=0 AND MADV"
        csMaDV.iSql = "SELECT MADV,TenDV FROM DichVu WHERE TenDV"
        'Bệnh Nhân
        cMABN = New cSelItem
        cMABN.SetTextSel(txtHoTen)
        cMABN.SetTextSelID(txtMaBN)
        cMABN.gSql = "SELECT MABN,TenBN FROM BenhNhan WHERE MABN "
        ' IIF with IsNull turns a missing phone number into an empty string, so the concatenated
        ' text for a patient with no phone is not null.
        cMABN.iSql = "SELECT MABN,TenBN+ ' (' + IIF(IsNull(DienThoai),'',DienThoai) + ')' FROM BenhNhan WHERE TenBN + ' ' + IIF(IsNull(DienThoai),'',DienThoai) "
        cMABN.PreFix = "*"
        cMABN.KeyEnter = vConvert.CIng(Keys.F4)

        'Ma benh
        cMABENH = New cSelItem
        cMABENH.SetTextSel(txtNoiDung)
        cMABENH.SetTextSelID(txtMABENH)
        cMABENH.gSql = "SELECT MABENH,TenBenh FROM MABENH WHERE MaBenh "
        cMABENH.iSql = "SELECT MABENH,TenBenh FROM MABENH WHERE TenBenh "
        cMABENH.PreFix = "*"
        cMABENH.KeyEnter = vConvert.CIng(Keys.F4)

        'Tham số
        ReportName = GetKeyValue(sKeyName, "InPhieu", "PhieuKhamA5.rpt")
        ' When the PhieuKham section has no value, the defaults are PhieuKhamA5.rpt and 0 printed
        ' copies.
        SoBanInPK = CIng(GetKeyValue(sKeyName, "BanInPK", 0))

        ' Only the exact value "PT" gives the surgery title; any other value, including empty,
        ' gives the exam title.
        If LoaiPK <> "PT" Then
            lblTitle.Text = "PHIẾU KHÁM BỆNH"
        Else
            lblTitle.Text = "PHIẾU PHẪU THUẬT"
        End If
    End Sub
    Public Sub ClearControl()
        txtSoPhieu.Text = ""
        txtMaBN.Text = ""
        txtNgayKham.Text = Today.Date.ToString
        txtNgayKham.Tag = txtNgayKham.Text
        txtHoTen.Text = ""
        txtGioiTinh.SelectedIndex = 0
        txtTuoi.Text = ""
        txtDiaChi.Text = ""
        txtNoiDung.Text = ""
        txtSoTheBHYT.Text = ""
        txtNgayDKBH.Text = ""
        txtHanTheBH.Text = ""
        txtNoiDKBH.Text = ""
        ' "BT" must be one of the MaLoaiBN values loaded into txtLoaiBN by InitInfo for this
        ' default to select anything.
        txtLoaiBN.SelectedValue = "BT"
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
        cMABN.Clear()
        cMABENH.Clear()
        lstDichVu.Items.Clear()
        ' The lock flag and the button caption are reset together so the caption matches the
        ' unlocked state.
        mLocked = 0
        btnLock.Text = "Khoá"
        CurrentId = ""
        txtHoTen.Focus()
        btnNew.Enabled = False
        lblMsg.Text = "Thêm mới phiếu khám mới"
    End Sub
    Public Sub GetBenhNhan(ByVal MaBN As String)

        ' Doubling single quotes keeps a code that contains a quote inside the SQL string literal.
        Dim Sql = "SELECT * FROM BENHNHAN WHERE MABN='" & Replace(MaBN, "'", "''") & "'"
        Dim rd As DataTable
        rd = OpenTable(Sql, "BenhNhan", False)
        ' The code expects MaBN to exist, since Rows(0) is read with no check for an empty result.
        txtDiaChi.Text = vConvert.CString(rd.Rows(0)("DiaChi"))
        ' The stored GioiTinh number is used directly as the combo box index.
        txtGioiTinh.SelectedIndex = CIng(rd.Rows(0)("GioiTinh"))
        txtTuoi.Text = CIng(rd.Rows(0)("Tuoi"))
    End Sub
End Class
