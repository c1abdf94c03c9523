' Backs a form that shows and edits one PhieuKham header together with its PhieuKhamCT detail
' rows. ViewItem loads a header into the controls and sets CurrentId; ListDataDetail then fills
' lstDichVu, and TinhTongTien derives the header money boxes from that list. SaveData inserts or
' updates the header and, after a successful insert, moves CurrentId to the new key. Every detail
' query and write filters on CurrentId, so a header must be loaded or saved before ViewItemDetail,
' SaveItemDetail or DeleteItemDetail run. CurrentDetailId tracks the selected detail row, where 0
' means a new one, and mHasChange decides whether UpdateData rewrites the header totals.
Imports vLibrary
Partial Public Class frmPhieuKham_XN1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Matches itemid against MaPK, or against the column named in FieldName when one is given, and
    ''' fills the header controls from the first matching row only. Further matches are ignored.
    ''' </summary>
    Public Sub ViewItem(ByVal itemid As String, Optional ByVal FieldName As String = "")
        Dim sSQL As String = ""
        Dim tb As DataTable = Nothing
        Dim pt As Double
        If FieldName = "" Then
            sSQL = "SELECT * FROM PhieuKham WHERE MaPK=" & vStrings.vSQL(itemid, "")
        Else
            sSQL = "SELECT * FROM PhieuKham WHERE " & FieldName & "= " & vStrings.vSQL(itemid, "")
        End If
        tb = vADO.OpenTable(sSQL, "PhieuKham", False)
        If tb.Rows.Count > 0 Then
            txtSoPhieu.Text = CString(tb.Rows(0)("SoPhieu").ToString)
            txtMABN.Text = CString(tb.Rows(0)("MaBN").ToString)
            txtHoTen.Text = CString(tb.Rows(0)("HoTen").ToString)
            txtNgayKham.Text = CString(tb.Rows(0)("NgayKham").ToString)
            txtGioiTinh.SelectedIndex = CIng(tb.Rows(0)("GioiTinh").ToString)
            txtTuoi.Text = CIng(tb.Rows(0)("Tuoi").ToString)
            txtDiaChi.Text = CString(tb.Rows(0)("DiaChi").ToString)
            txtNoiDung.Text = CString(tb.Rows(0)("NoiDung").ToString)
            txtHinhThucDT.SelectedIndex = CIng(tb.Rows(0)("HinhThucDT").ToString)
            txtTrangThai.SelectedIndex = CIng(tb.Rows(0)("TrangThai").ToString)
            txtNgayKT.Text = CString(tb.Rows(0)("NgayKT").ToString)
            txtNgayTD.Text = CString(tb.Rows(0)("NgayTD").ToString)
            txtGhiChu.Text = CString(tb.Rows(0)("GhiChu").ToString)

            txtChietKhau.Text = CDouble(tb.Rows(0)("ChietKhau").ToString, 0)
            txtTongKhauTru.Text = CDouble(tb.Rows(0)("KhauTru").ToString, 0)
            txtTongTienDV.Text = CDouble(tb.Rows(0)("SoTien").ToString, 0)
            txtMaCTV.SelectedValue = CString(tb.Rows(0)("MaCTV").ToString)
            ' CurrentId has to be set before ListDataDetail runs, because the detail query filters
            ' on it.
            CurrentId = CString(tb.Rows(0)("MAPK"))
            ' ListDataDetail ends in TinhTongTien, which replaces the stored KhauTru and SoTien
            ' just shown in txtTongKhauTru and txtTongTienDV with sums taken from the detail list.
            ' It also sets txtTienCTV.
            ListDataDetail()
            ' The discount percentage uses the recomputed service total. For example, ChietKhau
            ' 50,000 on 1,000,000 gives 5. A result of 0 is shown as a blank box.
            pt = TinhTiLePT(txtChietKhau.Value, txtTongTienDV.Value)
            txtChietKhauTL.Text = IIf(pt > 0, pt, "")
            ' Loaded after ListDataDetail, so the stored TienCTV replaces the list sum that
            ' TinhTongTien put in txtTienCTV.
            txtTienCTV.Text = CDouble(tb.Rows(0)("TienCTV").ToString, 0)

            lblMsg.Text = "Sửa đổi phiếu khám"
            ' Cleared after all the boxes are filled, so UpdateData does not rewrite header totals
            ' until something sets mHasChange again.
            mHasChange = False
        Else
            ' When no row is found, the controls and CurrentId keep their previous values.
            MgBox("Không tìm thấy phiếu có mã số " & itemid, Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
        End If
        ' Runs whether or not a row was found. KiemTraQuyenSua reads a disabled btnNew as "editing
        ' an existing header".
        btnNew.Enabled = False
    End Sub

    Sub ListDataDetail()
        Dim sSQL As String
        ' ThanhTien is computed in the query as SoLuong * DonGia rather than read from a stored
        ' column. NhanVien is joined twice, once for MaBSCD and once for MABSTH, and rows come out
        ' in MAPKCT order.
        sSQL = "SELECT P.MADV,D.TenDV,P.SoLuong,P.DonGia,P.SoLuong * P.DonGia as ThanhTien,P.TienSP,P.KhauTru,P.MAPKCT,NV.TenNV as TenBSCD,NV1.TenNV as TenBSTH,KetQua  FROM ((PhieuKhamCT as P LEFT JOIN DichVu as D ON P.MADV=D.MADV)LEFT JOIN NhanVien as NV ON P.MaBSCD=NV.MaNV ) LEFT JOIN NhanVien as NV1 ON P.MABSTH=NV1.MANV WHERE(MAPK = " & vStrings.vSQL(CurrentId, "") & ") ORDER BY MAPKCT"
        mListView.ViewInfo(lstDichVu, sSQL, 0, "*", "MADV", "TENDV", "SoLuong", "+DonGia", "+ThanhTien", "TenBSTH", "KetQua", "MAPKCT", "KhauTru", "+TienSP")
        ' Totals are recomputed on every reload, so the header boxes always follow the list
        ' contents.
        TinhTongTien()
    End Sub

    ''' <summary>
    ''' An empty itemid inserts a new header; any other value updates that MaPK. Returns False and
    ''' shows the database error if the statement fails.
    ''' </summary>
    Function SaveData(ByVal itemid As String) As Boolean
        SaveData = True
        Dim v As Long = 0
        Dim sSQL As String = ""
        Dim mNumber As String = ""
        Dim ErrorString As String
        Dim ma As String = ""
        If itemid = "" Then
            ' The new MaPK comes from MaxID1 using a piece derived from txtNgayKham, so the key
            ' depends on the visit date entered.
            Dim Kygiai As String = vDateTime.FormatDate(txtNgayKham.Text, "", "B")
            ma = MaxID1("PhieuKham", "MaPK", 1, Kygiai, 8, "PC")
            v = vSQL.MaxRecord("PhieuKham", "MABN", "") + 1
            ' The next SoPhieu is the largest numeric SoPhieu longer than four characters, plus
            ' one. For example, a max of 12345 gives 12346, which SetId then formats with width 5.
            mNumber = vSQL.MaxRecord("PhieuKham WHERE IsNumeric(SoPhieu)=TRUE AND LEN(SoPhieu)>4 ", "SoPhieu", "") + 1
            txtSoPhieu.Text = vStrings.SetId(mNumber, 5)
            ' The statement is built up by successive SqlInsert calls, one per column, and
            ' executed once at the end.
            sSQL = "INSERT INTO PhieuKham(MaPK) VALUES(" & vStrings.vSQL(ma, "") & ")"
            sSQL = vSQL.SqlInsert(sSQL, "SoPhieu", txtSoPhieu.Text, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "MABN", txtMABN.Text, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "HoTen", txtHoTen.Text, 0, 10)
            ' The fourth argument is 1 for the date columns NgayKham, NgayKT and NgayTD, and 0 for
            ' all the other columns.
            sSQL = vSQL.SqlInsert(sSQL, "NgayKham", txtNgayKham.Text, 1, 10)
            sSQL = vSQL.SqlInsert(sSQL, "GioiTinh", txtGioiTinh.SelectedIndex, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "Tuoi", txtTuoi.Value, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "DiaChi", txtDiaChi.Text, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "NoiDung", txtNoiDung.Text, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "HinhThucDT", txtHinhThucDT.SelectedIndex, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "TrangThai", txtTrangThai.SelectedIndex, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "NgayKT", txtNgayKT.Text, 1, 10)
            sSQL = vSQL.SqlInsert(sSQL, "NgayTD", txtNgayTD.Text, 1, 10)
            sSQL = vSQL.SqlInsert(sSQL, "GhiChu", txtGhiChu.Text, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "KhauTru", txtTongKhauTru.Value, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "ChietKhau", txtChietKhau.Value, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "SoTien", txtTongTienDV.Value, 0, 10)
            ' TienKhac is written as 0 on both insert and update.
            sSQL = vSQL.SqlInsert(sSQL, "TienKhac", 0, 0, 10)
            ' IDUSER is written only on insert, so an update leaves the original value in place.
            sSQL = vSQL.SqlInsert(sSQL, "IDUSER", vPermission.uid, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "LoaiPK", LoaiPK, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "MaCTV", txtMaCTV.SelectedValue, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "TienCTV", txtTienCTV.Value, 0, 10)
        Else
            ' An update keeps the SoPhieu shown in the box; only an insert assigns a new number.
            sSQL = "UPDATE PhieuKham SET SoPhieu=" & vStrings.vSQL(txtSoPhieu.Text, "") & "WHERE MaPK=" & vStrings.vSQL(itemid, "")
            sSQL = vSQL.SqlUpdate(sSQL, "MABN", txtMABN.Text, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "HoTen", txtHoTen.Text, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "NgayKham", txtNgayKham.Text, 1)
            sSQL = vSQL.SqlUpdate(sSQL, "GioiTinh", txtGioiTinh.SelectedIndex, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "Tuoi", txtTuoi.Value, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "DiaChi", txtDiaChi.Text, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "NoiDung", txtNoiDung.Text, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "HinhThucDT", txtHinhThucDT.SelectedIndex, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "TrangThai", txtTrangThai.SelectedIndex, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "NgayKT", txtNgayKT.Text, 1)
            ' An update always sets the change date (NgayTD) to today, ignoring txtNgayTD; only an
            ' insert stores the shown value.
            sSQL = vSQL.SqlUpdate(sSQL, "NgayTD", Today.Date.ToString, 1)
            sSQL = vSQL.SqlUpdate(sSQL, "GhiChu", txtGhiChu.Text, 0)

            sSQL = vSQL.SqlUpdate(sSQL, "KhauTru", txtTongKhauTru.Value, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "ChietKhau", txtChietKhau.Value, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "SoTien", txtTongTienDV.Value, 0)

            sSQL = vSQL.SqlUpdate(sSQL, "TienKhac", 0, 0)

            sSQL = vSQL.SqlUpdate(sSQL, "LoaiPK", LoaiPK, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "MaCTV", txtMaCTV.SelectedValue, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "TienCTV", txtTienCTV.Value, 0)

        End If
        ' An empty error string from ExcuteSQL means success.
        ErrorString = vADO.ExcuteSQL(sSQL, "")
        If ErrorString <> "" Then
            SaveData = False
            MgBox("Không thể lưu được dữ liệu. Lỗi là:" & vADO.GetErrorString(ErrorString, ""), Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
        Else
            ' CurrentId moves to the new key only after a successful insert. A failed insert
            ' leaves CurrentId as it was.
            If itemid = "" Then
                CurrentId = ma
            End If

        End If
    End Function
    ''' <summary>
    ''' Header totals are written only when mHasChange is set, keyed by CurrentId. The later
    ''' PHIEUKHAMCT statement runs either way.
    ''' </summary>
    Sub UpdateData(ByVal itemid As String)
        Dim ErrorString As String
        Dim sSQL As String

        If mHasChange Then
            sSQL = "UPDATE PhieuKham SET SoTien=" & txtTongTienDV.Value & " WHERE MAPK=" & vStrings.vSQL(CurrentId, "")
            sSQL = vSQL.SqlUpdate(sSQL, "KhauTru", txtTongKhauTru.Value, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "ChietKhau", txtChietKhau.Value, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "TienCTV", txtTienCTV.Value, 0)
            ErrorString = vADO.ExcuteSQL(sSQL, "")
            If ErrorString <> "" Then MgBox("Không thể lưu được dữ liệu. Lỗi là:" & vADO.GetErrorString(ErrorString, ""), Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
        End If
        ' Sets MABSCD on every PhieuKhamCT row under CurrentId to the txtMaCTV selection,
        ' replacing the per-line MABSCD values that SaveItemDetail stored.
        sSQL = "UPDATE PHIEUKHAMCT SET MABSCD='" & Replace(Convert.ToString(txtMaCTV.SelectedValue), "'", "''") & "' WHERE MAPK='" & Replace(CurrentId, "'", "''") & "'"
        ErrorString = vADO.ExcuteSQL(sSQL, "")
        If ErrorString <> "" Then MgBox("Không thể lưu được dữ liệu. Lỗi là:" & vADO.GetErrorString(ErrorString, ""), Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
    End Sub
    ''' <summary>
    ''' Searches lstParent for a row holding CurrentId in column 7 and modifies that row, or adds a
    ''' new one when none is found. Column 7 must stay the column that receives CurrentId in the
    ''' value lists below.
    ''' </summary>
    Sub AddToListView()
        Dim i As Integer
        If CurrentId <> "" Then
            i = vLibrary.mListView.FindItem(Me.lstParent, CurrentId, 7) 'i=-1 neu ko tim thay
        End If
        If i >= 0 Then
            ' The deduction column shows KhauTru plus ChietKhau. For example, 20,000 + 50,000
            ' shows 70,000.
            mListView.ModifyItem(Me.lstParent, i, txtSoPhieu.Text, txtHoTen.Text, txtTuoi.Text, txtNgayKham.VNDate, _
                                 txtMaCTV.Text, txtTongTienDV.Text, vConvert.FormatNumber(txtTongKhauTru.Value + txtChietKhau.Value), CurrentId, _
                                 txtTienCTV.Text)
        Else
            mListView.AddItem(Me.lstParent, 0, txtSoPhieu.Text, txtHoTen.Text, txtTuoi.Text, txtNgayKham.VNDate, _
                                 txtMaCTV.Text, txtTongTienDV.Text, vConvert.FormatNumber(txtTongKhauTru.Value + txtChietKhau.Value), CurrentId, _
                                 txtTienCTV.Text)
        End If
    End Sub
    ''' <summary>
    ''' No floor is applied. For example, 1,000,000 - 50,000 - 20,000 gives 930,000, and larger
    ''' deductions give a negative total.
    ''' </summary>
    Sub TinhThanhTien()
        txtTongTien.Text = txtTongTienDV.Value - txtChietKhau.Value - txtTongKhauTru.Value
    End Sub
    ''' <summary>
    ''' With mTiLe = 0 the amount is derived from the rate: 500,000 * 10 / 100 = 50,000. Any other
    ''' mTiLe derives the rate from the amount: 50,000 / 500,000 * 100 = 10. The rate is left
    ''' unchanged when ThanhTien is not positive.
    ''' </summary>
    Sub TinhLuongCD(Optional ByVal mTiLe As Integer = 0)
        If mTiLe = 0 Then
            txtTienCD.Text = txtThanhTien.Value * txtTiLeLuongCD.Value / 100
        Else
            If txtThanhTien.Value > 0 Then txtTiLeLuongCD.Text = CDbl(txtTienCD.Value / txtThanhTien.Value * 100)
        End If
    End Sub
    ''' <summary>
    ''' Same two directions as TinhLuongCD, applied to the TienSP amount and the TiLeLuongSP rate.
    ''' </summary>
    Sub TinhLuongSP(Optional ByVal mTiLe As Integer = 0)
        If mTiLe = 0 Then
            txtTienSP.Text = txtThanhTien.Value * txtTiLeLuongSP.Value / 100
        Else
            If txtThanhTien.Value > 0 Then
                txtTiLeLuongSP.Text = txtTienSP.Value / txtThanhTien.Value * 100
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns 0 unless both inputs are positive, so a zero total never reaches the division. For
    ''' example, 20,000 of 400,000 gives 5.
    ''' </summary>
    Function TinhTiLePT(ByVal SoTien As Double, ByVal TongTien As Double) As Double
        TinhTiLePT = 0
        If SoTien > 0 And TongTien > 0 Then
            TinhTiLePT = SoTien / TongTien * 100
        End If
    End Function
    Sub TinhTongTien()
        ' Column indices must stay aligned with the column list passed to ViewInfo in
        ' ListDataDetail: 9 is the deduction column, 5 the line total and 10 the product pay.
        txtTongKhauTru.Text = mListView.SummaryColumn(lstDichVu, 9)
        txtTongTienDV.Text = mListView.SummaryColumn(lstDichVu, 5)
        ' The column sum goes into txtTienCTV only when txtMaCTV has a selection; otherwise the
        ' box is blanked.
        If txtMaCTV.SelectedValue <> "" Then
            txtTienCTV.Text = mListView.SummaryColumn(lstDichVu, 10)
        Else
            txtTienCTV.Text = ""
        End If
        ' Runs last so txtTongTien reflects the totals just summed.
        TinhThanhTien()
    End Sub
    ''' <summary>
    ''' Resets the detail inputs with quantity 1. CurrentDetailId = 0 makes
    ''' SaveItemDetail(CurrentDetailId) take its insert branch.
    ''' </summary>
    Sub ClearControlDetail()
        csMaDV.Clear()
        txtSoLuong.Text = 1
        txtDonGia.Text = ""
        txtKhauTruTL.Text = ""
        txtKhauTru.Text = ""
        txtGhiChuDV.Text = ""
        txtTiLeLuongCD.Text = ""
        txtTiLeLuongSP.Text = ""
        txtTienCD.Text = ""
        txtTienSP.Text = ""
        txtKetQua.Text = ""
        txtMaDV.Focus()
        lblMsg.Text = "Thêm dịch vụ mới vào phiếu"
        CurrentDetailId = 0
    End Sub
    ''' <summary>
    ''' Loads one detail row by CurrentId and MAPKCT. If no row matches, nothing changes, including
    ''' CurrentDetailId.
    ''' </summary>
    Sub ViewItemDetail(ByVal itemid As Long)
        Dim sSQL As String
        Dim tb As DataTable
        sSQL = "SELECT P.*,DV.TenDV FROM PHIEUKHAMCT AS P LEFT JOIN DICHVU AS DV ON P.MADV=DV.MADV " & " WHERE MAPK=" & vStrings.vSQL(CurrentId, "") & " AND MAPKCT=" & itemid
        tb = vADO.OpenTable(sSQL, "PhieuKhamCT", False)
        If tb.Rows.Count > 0 Then
            csMaDV.rId = vConvert.CString(tb.Rows(0)("MADV"))
            csMaDV.rName = vConvert.CString(tb.Rows(0)("TenDV"))
            txtMaDV.Text = csMaDV.rId
            txtTenDV.Text = csMaDV.rName
            txtSoLuong.Text = vConvert.CDouble(tb.Rows(0)("SoLuong"), 0)
            txtDonGia.Text = vConvert.CDouble(tb.Rows(0)("DonGia"), 0)
            txtKhauTru.Text = vConvert.CDouble(tb.Rows(0)("KhauTru"), 0)
            ' ThanhTien is not read from the row but recomputed. For example, 150,000 * 2 =
            ' 300,000, and a KhauTru of 30,000 then gives KhauTruTL 10.
            txtThanhTien.Text = txtDonGia.Value * txtSoLuong.Value
            txtKhauTruTL.Text = TinhTiLePT(txtKhauTru.Value, txtThanhTien.Value)
            txtMaBSCD.SelectedValue = vConvert.CString(tb.Rows(0)("MABSCD"))
            txtMaBSTH.SelectedValue = vConvert.CString(tb.Rows(0)("MABSTH"))
            txtTienCD.Text = vConvert.CDouble(tb.Rows(0)("TienCD"), 0)
            txtTienSP.Text = vConvert.CDouble(tb.Rows(0)("TienSP"), 0)
            txtTiLeLuongCD.Text = vConvert.CDouble(tb.Rows(0)("TiLeLuongCD"), 0)
            txtTiLeLuongSP.Text = vConvert.CDouble(tb.Rows(0)("TiLeLuongSP"), 0)
            txtGhiChuDV.Text = vConvert.CString(tb.Rows(0)("GhiChu"))
            txtKetQua.Text = vConvert.CString(tb.Rows(0)("KetQua"))
            CurrentDetailId = itemid
            btnAdd.Enabled = True
            lblMsg.Text = "Chi tiết dịch vụ"
        End If
    End Sub
    ''' <summary>
    ''' itemid 0 inserts a row whose MAPKCT is one more than the largest MAPKCT already under
    ''' CurrentId, so numbering is per header, not global. Both branches set NgayPS to today and
    ''' TrangThai to 0. A successful insert moves CurrentDetailId to the new number.
    ''' </summary>
    Function SaveItemDetail(ByVal itemid As Long) As Boolean
        SaveItemDetail = True
        Dim sSQL As String
        Dim sError As String
        Dim nomax As Long
        If itemid = 0 Then
            nomax = vSQL.MaxRecord("PhieuKhamCT", "MAPKCT", "MAPK=" & vStrings.vSQL(CurrentId, "")) + 1
            sSQL = "INSERT INTO PhieuKhamCT(MaPKCT) VALUES(" & nomax & ")"
            sSQL = vSQL.SqlInsert(sSQL, "MAPK", CurrentId, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "MADV", csMaDV.rId, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "SoLuong", txtSoLuong.Value, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "DonGia", txtDonGia.Value, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "KhauTru", txtKhauTru.Value, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "MABSCD", txtMaBSCD.SelectedValue, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "MABSTH", txtMaBSTH.SelectedValue, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "TiLeLuongCD", txtTiLeLuongCD.Value, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "TiLeLuongSP", txtTiLeLuongSP.Value, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "TienCD", txtTienCD.Value, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "TienSP", txtTienSP.Value, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "NgayPS", Today.Date.ToString, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "GhiChu", txtGhiChuDV.Text, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "KetQua", txtKetQua.Text, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "TrangThai", 0, 0, 10)
        Else
            ' Keyed by both MAPK and MAPKCT because MAPKCT values repeat across headers.
            sSQL = "UPDATE PHIEUKHAMCT SET MADV=" & vStrings.vSQL(csMaDV.rId, "") & " WHERE MAPK=" & vStrings.vSQL(CurrentId, "") & " AND MAPKCT=" & itemid
            sSQL = vSQL.SqlUpdate(sSQL, "SoLuong", txtSoLuong.Value, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "DonGia", txtDonGia.Value, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "KhauTru", txtKhauTru.Value, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "MABSCD", txtMaBSCD.SelectedValue, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "MABSTH", txtMaBSTH.SelectedValue, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "TiLeLuongCD", txtTiLeLuongCD.Value, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "TiLeLuongSP", txtTiLeLuongSP.Value, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "TienCD", txtTienCD.Value, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "TienSP", txtTienSP.Value, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "NgayPS", Today.Date.ToString, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "GhiChu", txtGhiChuDV.Text, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "KetQua", txtKetQua.Text, 0)
            sSQL = vSQL.SqlUpdate(sSQL, "TrangThai", 0, 0)
        End If
        sError = vADO.ExcuteSQL(sSQL, "")
        If sError <> "" Then
            SaveItemDetail = False
            MgBox("Không thể lưu được dữ liệu. Lỗi là:" & vADO.GetErrorString(sError, ""), Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
        Else
            If itemid = 0 Then
                CurrentDetailId = nomax
            End If

        End If
    End Function
    ''' <summary>
    ''' Returns the error string, which is empty on success, and shows no message. It neither
    ''' refreshes lstDichVu nor the totals; ListDataDetail does both.
    ''' </summary>
    Function DeleteItemDetail(ByVal itemid As Long) As String
        Dim sSQL As String
        Dim sError As String = ""
        sSQL = "DELETE FROM PhieuKhamCT WHERE MAPK=" & vStrings.vSQL(CurrentId, "") & " AND MAPKCT=" & itemid
        sError = vADO.ExcuteSQL(sSQL, "")
        Return sError
    End Function
    ''' <summary>
    ''' Filters the shared DefaultView of dtLuongCD to rows for MABS whose NgayTD is on or before
    ''' NgayPS, and returns TiLe from the first row in the view. The filter stays on the view after
    ''' return. Returns 0 when nothing matches or any exception occurs.
    ''' </summary>
    Function GetTiLeLuongCD(ByVal MABS As String, ByVal NgayPS As String) As Double
        GetTiLeLuongCD = 0
        Try
            dtLuongCD.DefaultView.RowFilter = "MABS='" & MABS & "' AND  NgayTD<=" & vStrings.vSQL(NgayPS, "D")
            If dtLuongCD.DefaultView.Count > 0 Then
                GetTiLeLuongCD = vConvert.CDouble(dtLuongCD.DefaultView(0).Row("TiLe"), 0)
            End If
        Catch ex As Exception

        End Try
    End Function
    Function KiemTraQuyenSua() As Boolean
        KiemTraQuyenSua = True
        ' Edits are refused only when the SuaDoiPK value is 0, a header is loaded, and btnNew is
        ' disabled. A header not yet saved always passes.
        If cPhanQuyenCT.Items("SuaDoiPK").Value = 0 And CurrentId <> "" And btnNew.Enabled = False Then
            MgBox("Bạn không có sửa đổi phiếu khám bệnh", Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
            KiemTraQuyenSua = False
        End If
    End Function
End Class
