' Prepares and checks the entry side of a clinic visit form. InitInfo fills the staff lists, loads
' commission rates, wires two lookup helpers that pair a name box with a code box, and sets the
' title and editable fields from LoaiPK and sLoaiPK. ClearControl resets the form for a new slip,
' and GetBenhNhan copies one patient's details into it. ValidDetailControl reads csMaDV, so
' InitInfo must run before it.
Imports vLibrary

Partial Public Class frmPhieuKham_XN1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region
    ''' <summary>
    ''' Lookup helper for the service boxes; ValidDetailControl treats an empty rId as no service
    ''' chosen.
    ''' </summary>
    Private WithEvents csMaDV As cSelItem
    Private WithEvents cMABN As cSelItem
    Public Sub InitInfo()
        ' Each staff list holds staff whose MaChucVu is BS or CTV, showing TenNV and keyed by
        ' MaNV.
        ReadCmb(Me.txtMaBSCD, "SELECT * FROM NhanVien WHERE MaChucVu IN ('BS','CTV')", "TenNV", "MaNV", " ")
        ReadCmb(Me.txtMaBSTH, "SELECT * FROM NhanVien WHERE MaChucVu IN ('BS','CTV')", "TenNV", "MaNV", " ")
        ReadCmb(Me.txtMaCTV, "SELECT * FROM NhanVien WHERE MaChucVu IN ('BS','CTV')", "TenNV", "MaNV", " ")

        'Bảng lương chỉ định
        dtLuongCD = OpenTable("SELECT MABS,NGAYTD,TiLe FROM TiLeLuongCD ORDER BY MABS,NGAYTD DESC", "LuongCD", False)

        ReadCmb(Me.txtMaBSTH, "SELECT * FROM NhanVien WHERE MaChucVu IN ('BS','CTV')", "TenNV", "MaNV", " ")

        'Khởi tạo mã tự động
        csMaDV = New cSelItem
        csMaDV.SetTextSel(Me.txtTenDV)
        csMaDV.SetTextSelID(Me.txtMaDV)
        ' Both queries end in a column expression, so the helper adds its own condition to them;
        ' code lookups only return services with TrangThai=0.
        csMaDV.gSql = "SELECT MADV,TenDV FROM DichVu WHERE TrangThai=0 AND MADV"
        csMaDV.iSql = "SELECT MADV,TenDV FROM DichVu WHERE TenDV"

        cMABN = New cSelItem
        cMABN.SetTextSel(Me.txtHoTen)
        cMABN.SetTextSelID(Me.txtMABN)
        cMABN.gSql = "SELECT MABN,TenBN FROM BenhNhan WHERE MABN "
        ' IIF with IsNull turns a missing phone into an empty string, so the name and phone can
        ' still be joined; a search by name can then also match the phone number.
        cMABN.iSql = "SELECT MABN,TenBN+ ' (' + IIF(IsNull(DienThoai),'',DienThoai) + ')' FROM BenhNhan WHERE TenBN + ' ' + IIF(IsNull(DienThoai),'',DienThoai) "
        cMABN.PreFix = "*"
        cMABN.KeyEnter = CIng(Keys.F4)

        'Report
        Me.ReportName = vAppSetting.GetKeyValue("PhieuKham", "InPhieu", "PhieuKhamA5_XN.rpt")
        Me.SoBanInPK = CIng(vAppSetting.GetKeyValue("PhieuKham", "BanInPK", 0))

        'Hiển thị thông tin LoaiPK
        If Me.LoaiPK = "PK" Then
            Me.lblTitle.Text = "PHIẾU KHÁM BỆNH"
        Else
            Me.lblTitle.Text = "PHIẾU PHẪU THUẬT"
        End If
        Me.Text = Me.lblTitle.Text

        ' Only "PhieuKham1" enables the prescribing-doctor fields; otherwise they keep their
        ' designer state.
        If Me.sLoaiPK = "PhieuKham1" Then
            Me.txtMaBSCD.Enabled = True
            Me.txtTiLeLuongCD.Enabled = True
            Me.txtTienCD.Enabled = True
        End If
    End Sub
    Public Sub ClearControl()
        'Phiếu khám
        Me.txtSoPhieu.Text = ""
        Me.txtMABN.Text = ""
        Me.txtNgayKham.Text = Today.Date.ToString
        Me.txtHoTen.Text = ""
        ' Sex uses the combo index, which GetBenhNhan also sets straight from the stored GioiTinh
        ' value.
        Me.txtGioiTinh.SelectedIndex = 1
        Me.txtTuoi.Text = ""
        Me.txtDiaChi.Text = ""
        Me.txtNoiDung.Text = ""
        Me.txtHinhThucDT.SelectedIndex = 0
        Me.txtTrangThai.SelectedIndex = 0
        Me.txtNgayKT.Text = ""
        Me.txtNgayTD.Text = Today.Date
        Me.txtGhiChu.Text = ""

        'Tổng cộng tiền
        Me.txtChietKhauTL.Text = ""
        Me.txtChietKhau.Text = ""
        Me.txtTongKhauTru.Text = ""
        Me.txtTongTienDV.Text = ""
        Me.txtTongTien.Text = ""

        Me.txtTienCD.Text = ""
        Me.txtTienSP.Text = ""

        Me.txtMaCTV.SelectedIndex = 0

        'Các loại dịch vụ
        Me.lstDichVu.Items.Clear()

        ' CurrentId is emptied so the cleared form is not tied to an earlier slip.
        Me.CurrentId = ""

        Me.txtHoTen.Focus()
        Me.btnNew.Enabled = False
        Me.lblMsg.Text = "Thêm mới phiếu khám mới"
    End Sub

    Public Sub GetBenhNhan(ByVal MaBN As String)
        Dim Sql As String
        Dim dtBN As DataTable

        ' Quotes are doubled to keep the code inside the SQL literal, so O'Ha becomes 'O''Ha'.
        ' Only the first row returned is read.
        Sql = "SELECT * FROM BENHNHAN WHERE MABN='" & Replace(MaBN, "'", "''") & "'"
        dtBN = OpenTable(Sql, "BenhNhan", False)
        Me.txtDiaChi.Text = CString(dtBN.Rows(0)("DiaChi"))
        Me.txtGioiTinh.SelectedIndex = CIng(dtBN.Rows(0)("GioiTinh"))
        Me.txtTuoi.Text = CIng(dtBN.Rows(0)("Tuoi"))
    End Sub

    Public Function ValidControl(Optional ByVal ShowMsg As Boolean = True) As Boolean
        Dim Ret As Boolean = True
        Dim StrError As String = ""

        'Tên bệnh nhân
        If Me.txtHoTen.Text = "" Then
            StrError = "Bạn chưa nhập tên bệnh nhân."
            Me.txtHoTen.Focus()
            Ret = False
        End If

        ' The date is checked only if the name passed. Its message shows even when ShowMsg is
        ' False, and the function returns at once.
        If Me.txtNgayKham.Text = "" And Ret = True Then
            MgBox("Ngày khám bệnh nhập chưa đúng, hãy nhập lại", Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
            Me.txtNgayKham.Focus()
            Return False
        End If

        If ShowMsg And Not Ret Then MgBox(StrError, Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)

        Return Ret
    End Function

    Public Function ValidDetailControl(Optional ByVal ShowMsg As Boolean = True, Optional ByVal CheckExtra As Boolean = False) As Boolean
        Dim Ret As Boolean = True
        Dim StrError As String = ""

        'Dịch vụ
        If Me.csMaDV.rId = "" Then
            StrError = "Bạn chưa nhập dịch vụ, hãy kiểm tra lại"
            Me.txtMaDV.Focus()
            Ret = False
        End If

        ' Each check also needs Ret, so the first failure's message and focus win. For example, if
        ' quantity and price are both 0, only the quantity message appears.
        If CheckExtra Then
            'Số lượng/đơn giá
            If Me.txtSoLuong.Value <= 0 And Ret Then
                StrError = "Bạn chưa nhập số lượng, hãy kiểm tra lại"
                Me.txtSoLuong.Focus()
                Ret = False
            End If

            If Me.txtDonGia.Value <= 0 And Ret Then
                StrError = "Bạn chưa nhập đơn giá, hãy kiểm tra lại"
                Me.txtDonGia.Focus()
                Ret = False
            End If
        End If

        If Not Ret And ShowMsg Then MgBox(StrError, Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)

        Return Ret
    End Function
End Class
