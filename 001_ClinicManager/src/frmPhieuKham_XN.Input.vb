' Sets up and checks the input side of an examination or surgery slip form. InitInfo fills the
' doctor combos, loads referral pay rates into dtLuongCD, builds the service and patient lookup
' helpers, reads the print settings and sets the title from LoaiPK. ClearControl resets every
' field for a new slip, GetBenhNhan copies one patient's address, sex and age into the form, and
' ValidControl checks the required fields.
Imports vLibrary

Partial Public Class frmPhieuKham_XN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each helper pairs a name text box with a code text box and is only created in InitInfo.
    ''' </summary>
    Private WithEvents csMaDV As vLibrary.cSelItem
    Private WithEvents cMABN As vLibrary.cSelItem

    Public Sub InitInfo()

        vForms.ReadCmb(txtMaBSCD, "SELECT * FROM NhanVien WHERE MaChucVu IN ('BS','CTV')", "TenNV", "MaNV", " ")
        vForms.ReadCmb(txtMaBSTH, "SELECT * FROM NhanVien WHERE MaChucVu IN ('BS','CTV')", "TenNV", "MaNV", " ")
        vForms.ReadCmb(txtMaCTV, "SELECT * FROM NhanVien WHERE MaChucVu IN ('BS','CTV')", "TenNV", "MaNV", " ")

        ' Sorting by MABS and then NGAYTD descending puts each doctor's newest rate first.
        dtLuongCD = vADO.OpenTable("SELECT MABS,NGAYTD,TiLe FROM TiLeLuongCD ORDER BY MABS,NGAYTD DESC", "LuongCD", False)

        vForms.ReadCmb(txtMaBSTH, "SELECT * FROM NhanVien WHERE MaChucVu IN ('BS','CTV')", "TenNV", "MaNV", " ")

        csMaDV = New cSelItem
        csMaDV.SetTextSel(txtTenDV)
        csMaDV.SetTextSelID(txtMaDV)
        ' gSql looks services up by code and iSql by name, and only the code search limits results
        ' to TrangThai=0.
        csMaDV.gSql = "SELECT MADV,TenDV FROM DichVu WHERE TrangThai=0 AND MADV"
        csMaDV.iSql = "SELECT MADV,TenDV FROM DichVu WHERE TenDV"

        cMABN = New cSelItem
        cMABN.SetTextSel(txtHoTen)
        cMABN.SetTextSelID(txtMABN)
        cMABN.gSql = "SELECT MABN,TenBN FROM BenhNhan WHERE MABN "
        ' The name search joins the name with the phone, with a null DienThoai as empty, so typed
        ' text can match the name followed by the phone number.
        cMABN.iSql = "SELECT MABN,TenBN+ ' (' + IIF(IsNull(DienThoai),'',DienThoai) + ')' FROM BenhNhan WHERE TenBN + ' ' + IIF(IsNull(DienThoai),'',DienThoai) "
        cMABN.PreFix = "*"
        cMABN.KeyEnter = vConvert.CIng(Keys.F4)


        ReportName = vAppSetting.GetKeyValue("PhieuKham", "InPhieu", "PhieuKhamA5_XN.rpt")
        ' 0 is passed as the fallback when the setting is missing.
        SoBanInPK = vConvert.CIng(vAppSetting.GetKeyValue("PhieuKham", "BanInPK", 0))

        If LoaiPK = "PK" Then
            lblTitle.Text = "PHIẾU KHÁM BỆNH"
        Else
            lblTitle.Text = "PHIẾU PHẪU THUẬT"
        End If
        Me.Text = lblTitle.Text

        ' The referral doctor, rate and fee fields are enabled only for PhieuKham1.
        If sLoaiPK = "PhieuKham1" Then
            txtMaBSCD.Enabled = True
            txtTiLeLuongCD.Enabled = True
            txtTienCD.Enabled = True
        End If
    End Sub

    Public Sub ClearControl()
        txtSoPhieu.Text = ""
        txtMABN.Text = ""
        txtNgayKham.Text = Today.Date.ToString
        txtHoTen.Text = ""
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
        dtgDichVu.Rows.Clear()

        CurrentId = ""
        txtHoTen.Focus()
        btnNew.Enabled = False

        lblMsg.Text = "Thêm mới phiếu khám mới"
    End Sub

    Public Sub GetBenhNhan(ByVal MaBN As String)
        Dim strSQL As String, dt As DataTable

        ' Single quotes are doubled so a code such as A'1 stays inside the SQL literal.
        strSQL = "SELECT * FROM BENHNHAN WHERE MABN='" & Replace(MaBN, "'", "''") & "'"
        dt = vADO.OpenTable(strSQL, "BenhNhan", False)
        ' MaBN must match a row, since Rows(0) is read without a count check.
        txtDiaChi.Text = vConvert.CString(dt.Rows(0)("DiaChi"))
        txtGioiTinh.SelectedIndex = vConvert.CIng(dt.Rows(0)("GioiTinh"))
        txtTuoi.Text = vConvert.CIng(dt.Rows(0)("Tuoi"))
    End Sub

    Public Function ValidControl(Optional ByVal ShowMsg As Boolean = True) As Boolean
        Dim isValid As Boolean = True, strMsg As String = ""

        If txtHoTen.Text = "" Then
            strMsg = "Bạn chưa nhập tên bệnh nhân."
            txtHoTen.Focus()
            isValid = False
        End If

        ' The date check runs only if the name passed, so strMsg and focus always point to the
        ' first failure.
        If txtNgayKham.Text = "" And isValid = True Then
            strMsg = "Ngày khám bệnh nhập chưa đúng, hãy nhập lại"
            txtNgayKham.Focus()
            isValid = False
        End If

        ' With ShowMsg False, the result is returned without any message.
        If ShowMsg And isValid = False Then msg.MgBox(strMsg, , "Thông báo", , False)

        Return isValid
    End Function

End Class
