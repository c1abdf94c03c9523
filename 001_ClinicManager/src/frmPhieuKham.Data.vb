' Loads, saves and edits one PhieuKham header row and its PhieuKhamCT detail rows for
' frmPhieuKham, moving values between the form's controls and SQL text built by concatenation.
' ViewItem fills the header controls and sets CurrentId. It then calls ListDataDetail, which lists
' the detail rows in lstDichVu and calls TinhTongTien to sum list columns into the total boxes
' that TinhThanhTien nets. SaveData writes the header and, after an insert, sets CurrentId. The
' detail methods all filter on CurrentId and track the selected row in CurrentDetailId, so a
' header must be loaded or saved before details are touched. AddToListView mirrors the header into
' lstParent, and UpdateData rewrites only the money columns when mHasChange is True.
Imports vl = vLibrary.vStrings
Imports msg = vLibrary.msg
Imports ado = vLibrary.vADO
Imports m = vLibrary.mDateTime
Imports vDateTime = vLibrary.vDateTime
Imports vSql = vLibrary.vSQL
Imports mControl = vLibrary.mControl
Imports mList = vLibrary.mListView
Imports cvt = vLibrary.vConvert
Imports ReportNS

Partial Public Class frmPhieuKham
    Inherits System.Windows.Forms.Form

#Region "Common"
    Public Sub ViewItem(ByVal itemid As String, Optional ByVal FieldName As String = "")
        Dim sWhere As String = ""
        Dim dt As DataTable = Nothing
        Dim TiLeCK As Double
        If FieldName = "" Then
            sWhere = "SELECT * FROM PhieuKham WHERE MaPK=" & vl.vSQL(itemid)
        Else
            ' An empty-filter query against PhieuKham is used only to read its column set.
            ' FieldName goes into the WHERE only if it matches one of those columns, and then the
            ' table's own ColumnName is written, not the caller's text.
            Dim dtCols As DataTable = ado.OpenTable("SELECT * FROM PhieuKham WHERE MaPK IS NULL", "PhieuKham")
            If dtCols IsNot Nothing AndAlso dtCols.Columns.Contains(FieldName) Then
                sWhere = "SELECT * FROM PhieuKham WHERE " & dtCols.Columns(FieldName).ColumnName & "= " & vl.vSQL(itemid)
            Else
                ' An unknown FieldName falls back to the same MaPK IS NULL filter used for the
                ' column lookup, so the not-found branch below normally runs instead of an SQL
                ' error.
                sWhere = "SELECT * FROM PhieuKham WHERE MaPK IS NULL"
            End If
        End If
        dt = ado.OpenTable(sWhere, "PhieuKham")

        ' Only the first row is read, which matters when FieldName is a column whose values can
        ' repeat.
        If dt.Rows.Count > 0 Then
            txtSoPhieu.Text = cvt.CString(dt.Rows(0)("SoPhieu").ToString)
            txtMABN.Text = cvt.CString(dt.Rows(0)("MaBN").ToString)
            txtHoTen.Text = cvt.CString(dt.Rows(0)("HoTen").ToString)
            txtNgayKham.Text = cvt.CString(dt.Rows(0)("NgayKham").ToString)
            ' GioiTinh, HinhThucDT and TrangThai store combo SelectedIndex values, and SaveData
            ' writes SelectedIndex back to the same columns. The item order in those combos must
            ' therefore stay fixed.
            txtGioiTinh.SelectedIndex = cvt.CIng(dt.Rows(0)("GioiTinh").ToString)
            txtTuoi.Text = cvt.CIng(dt.Rows(0)("Tuoi").ToString)
            txtDiaChi.Text = cvt.CString(dt.Rows(0)("DiaChi").ToString)
            txtNoiDung.Text = cvt.CString(dt.Rows(0)("NoiDung").ToString)
            txtHinhThucDT.SelectedIndex = cvt.CIng(dt.Rows(0)("HinhThucDT").ToString)
            txtTrangThai.SelectedIndex = cvt.CIng(dt.Rows(0)("TrangThai").ToString)
            txtNgayKT.Text = cvt.CString(dt.Rows(0)("NgayKT").ToString)
            txtNgayTD.Text = cvt.CString(dt.Rows(0)("NgayTD").ToString)
            txtGhiChu.Text = cvt.CString(dt.Rows(0)("GhiChu").ToString)
            txtChietKhau.Text = cvt.CDouble(dt.Rows(0)("ChietKhau").ToString, 0)
            txtTongKhauTru.Text = cvt.CDouble(dt.Rows(0)("KhauTru").ToString, 0)
            txtTongTienDV.Text = cvt.CDouble(dt.Rows(0)("SoTien").ToString, 0)
            txtMaCTV.SelectedValue = cvt.CString(dt.Rows(0)("MaCTV").ToString)
            ' CurrentId must be set before ListDataDetail, because its query filters on it.
            CurrentId = cvt.CString(dt.Rows(0)("MAPK"))
            ' ListDataDetail ends in TinhTongTien, which overwrites txtTongKhauTru and
            ' txtTongTienDV with sums from the list, so the stored SoTien and KhauTru shown above
            ' are replaced.
            ListDataDetail()
            ' Runs after the list totals are refreshed. For example, ChietKhau 50000 on a service
            ' total of 200000 gives 25; a zero result leaves the box blank.
            TiLeCK = TinhTiLePT(txtChietKhau.Value, txtTongTienDV.Value)
            txtChietKhauTL.Text = IIf(TiLeCK > 0, TiLeCK, "")
            ' TienCTV is read after TinhTongTien, so the stored value wins over the list sum that
            ' TinhTongTien put there.
            txtTienCTV.Text = cvt.CDouble(dt.Rows(0)("TienCTV").ToString, 0)
            mLocked = cvt.CIng(dt.Rows(0)("Locked").ToString)
            cGeneral.SetCmdLocked(mLocked, btnLock)

            lblMsg.Text = "Sửa đổi phiếu khám"
            ' Loading clears mHasChange so UpdateData writes nothing until something sets the flag
            ' True again.
            mHasChange = False
        Else
            msg.MgBox("Không tìm thấy phiếu có mã số " & itemid)
        End If
        ' btnNew is disabled on both paths, even when no row was found. KiemTraQuyenSua reads that
        ' disabled state, together with a non-empty CurrentId, as editing an existing record.
        btnNew.Enabled = False
    End Sub
    Public Sub ListDataDetail()
        ' ThanhTien is computed in the query as SoLuong times DonGia. The left joins keep detail
        ' rows whose service or staff code has no match, and rows come back in MAPKCT order.
        Dim sID As String = "SELECT P.MADV,D.TenDV,P.SoLuong,P.DonGia,P.SoLuong * P.DonGia as ThanhTien,P.TienSP,P.KhauTru,P.MAPKCT," & _
             "NV.TenNV as TenBSCD,NV1.TenNV as TenBSTH " & _
             " FROM ((PhieuKhamCT as P LEFT JOIN DichVu as D ON P.MADV=D.MADV)" & _
             "LEFT JOIN NhanVien as NV ON P.MaBSCD=NV.MaNV ) LEFT JOIN NhanVien as NV1 ON P.MABSTH=NV1.MANV WHERE(MAPK = " & vl.vSQL(CurrentId) & ") ORDER BY MAPKCT"
        ' Counting the field names from zero, ThanhTien, TienSP and KhauTru sit at 5, 7 and 9, the
        ' columns TinhTongTien sums. Reordering this list changes those totals.
        mList.ViewInfo(lstDichVu, sID, 0, "*", "MADV", "TENDV", "SoLuong", "+DonGia", "+ThanhTien", "TenBSTH", "+TienSP", "MAPKCT", "KhauTru")
        TinhTongTien()
    End Sub
    ''' <summary>
    ''' An empty itemid inserts a new header; any other value updates the row with that MaPK. Each
    ''' branch chains SqlInsert or SqlUpdate calls onto one statement, which runs once. On failure a
    ''' message is shown, False is returned and CurrentId is left as it was.
    ''' </summary>
    Public Function SaveData(ByVal itemid As String) As Boolean
        Dim Ok As Boolean = True, sMsg As String
        Dim sCurr As String = ""
        Dim CurrentNo As Long = 0
        Dim iID As String
        Dim StrID As String = ""
        Dim NgayKham As String
        If itemid = "" Then
            NgayKham = vDateTime.FormatDate(txtNgayKham.Text, "", "B")
            sCurr = MaxID1("PhieuKham", "MaPK", 1, NgayKham, 8, "PC")
            CurrentNo = vSql.MaxRecord("PhieuKham", "MABN", "") + 1
            ' The receipt number is the MaxRecord result plus one, taken only over rows with the
            ' same NgayKham whose SoPhieu is numeric and longer than four characters. Numbering
            ' therefore runs per exam date.
            iID = vSql.MaxRecord("PhieuKham WHERE IsNumeric(SoPhieu)=TRUE AND LEN(SoPhieu)>4 AND NGAYKHAM=" & vl.vSQL(txtNgayKham.Value, "D"), "SoPhieu", "") + 1
            ' On insert the SoPhieu is always regenerated, replacing anything typed in txtSoPhieu.
            txtSoPhieu.Text = vl.SetId(iID, 5)
            ' The base INSERT names only MaPK. Each following SqlInsert call adds one more column
            ' and value to it.
            StrID = "INSERT INTO PhieuKham(MaPK) VALUES(" & vl.vSQL(sCurr) & ")"
            StrID = vSql.SqlInsert(StrID, "SoPhieu", txtSoPhieu.Text, 0, 10)
            StrID = vSql.SqlInsert(StrID, "MABN", txtMABN.Text, 0, 10)
            StrID = vSql.SqlInsert(StrID, "HoTen", txtHoTen.Text, 0, 10)
            ' The three date columns (NgayKham, NgayKT, NgayTD) are the only ones passed 1 as the
            ' fourth argument, here and in the update branch.
            StrID = vSql.SqlInsert(StrID, "NgayKham", txtNgayKham.Text, 1, 10)
            StrID = vSql.SqlInsert(StrID, "GioiTinh", txtGioiTinh.SelectedIndex, 0, 10)
            StrID = vSql.SqlInsert(StrID, "Tuoi", txtTuoi.Value, 0, 10)
            StrID = vSql.SqlInsert(StrID, "DiaChi", txtDiaChi.Text, 0, 10)
            StrID = vSql.SqlInsert(StrID, "NoiDung", txtNoiDung.Text, 0, 10)
            StrID = vSql.SqlInsert(StrID, "HinhThucDT", txtHinhThucDT.SelectedIndex, 0, 10)
            StrID = vSql.SqlInsert(StrID, "TrangThai", txtTrangThai.SelectedIndex, 0, 10)
            StrID = vSql.SqlInsert(StrID, "NgayKT", txtNgayKT.Text, 1, 10)
            StrID = vSql.SqlInsert(StrID, "NgayTD", txtNgayTD.Text, 1, 10)
            StrID = vSql.SqlInsert(StrID, "GhiChu", txtGhiChu.Text, 0, 10)
            StrID = vSql.SqlInsert(StrID, "KhauTru", txtTongKhauTru.Value, 0, 10)
            StrID = vSql.SqlInsert(StrID, "ChietKhau", txtChietKhau.Value, 0, 10)
            StrID = vSql.SqlInsert(StrID, "SoTien", txtTongTienDV.Value, 0, 10)
            StrID = vSql.SqlInsert(StrID, "TienKhac", 0, 0, 10)
            ' IDUSER is written only on insert; updates never change it.
            StrID = vSql.SqlInsert(StrID, "IDUSER", vLibrary.vPermission.uid, 0, 10)
            StrID = vSql.SqlInsert(StrID, "LoaiPK", LoaiPK, 0, 10)
            StrID = vSql.SqlInsert(StrID, "MaCTV", txtMaCTV.SelectedValue, 0, 10)
            StrID = vSql.SqlInsert(StrID, "TienCTV", txtTienCTV.Value, 0, 10)
        Else
            ' The base UPDATE already holds the WHERE on itemid and sets SoPhieu from the box
            ' unchanged. The SqlUpdate calls add further SET pairs to it.
            StrID = "UPDATE PhieuKham SET SoPhieu=" & vl.vSQL(txtSoPhieu.Text) & "WHERE MaPK=" & vl.vSQL(itemid)
            StrID = vSql.SqlUpdate(StrID, "MABN", txtMABN.Text)
            StrID = vSql.SqlUpdate(StrID, "HoTen", txtHoTen.Text)
            StrID = vSql.SqlUpdate(StrID, "NgayKham", txtNgayKham.Text, 1)
            StrID = vSql.SqlUpdate(StrID, "GioiTinh", txtGioiTinh.SelectedIndex, 0)
            StrID = vSql.SqlUpdate(StrID, "Tuoi", txtTuoi.Value, 0)
            StrID = vSql.SqlUpdate(StrID, "DiaChi", txtDiaChi.Text)
            StrID = vSql.SqlUpdate(StrID, "NoiDung", txtNoiDung.Text)
            StrID = vSql.SqlUpdate(StrID, "HinhThucDT", txtHinhThucDT.SelectedIndex, 0)
            StrID = vSql.SqlUpdate(StrID, "TrangThai", txtTrangThai.SelectedIndex, 0)
            StrID = vSql.SqlUpdate(StrID, "NgayKT", txtNgayKT.Text, 1)
            StrID = vSql.SqlUpdate(StrID, "NgayTD", Today.Date.ToString, 1)
            StrID = vSql.SqlUpdate(StrID, "GhiChu", txtGhiChu.Text)
            StrID = vSql.SqlUpdate(StrID, "KhauTru", txtTongKhauTru.Value, 0)
            StrID = vSql.SqlUpdate(StrID, "ChietKhau", txtChietKhau.Value, 0)
            StrID = vSql.SqlUpdate(StrID, "SoTien", txtTongTienDV.Value, 0)
            StrID = vSql.SqlUpdate(StrID, "TienKhac", 0, 0)
            StrID = vSql.SqlUpdate(StrID, "LoaiPK", LoaiPK, 0)
            StrID = vSql.SqlUpdate(StrID, "MaCTV", txtMaCTV.SelectedValue, 0)
            StrID = vSql.SqlUpdate(StrID, "TienCTV", txtTienCTV.Value, 0)
        End If
        ' An empty return means success; any other text is passed to GetErrorString for the
        ' message.
        sMsg = ado.ExcuteSQL(StrID)
        If sMsg <> "" Then
            Ok = False
            msg.MgBox("Không thể lưu được dữ liệu. Lỗi là:" & ado.GetErrorString(sMsg))
        Else
            ' CurrentId takes the generated key only after a successful insert, which the detail
            ' methods then depend on.
            If itemid = "" Then CurrentId = sCurr
        End If
        Return Ok
    End Function
    ''' <summary>
    ''' The itemid argument is not used; the row is chosen by CurrentId. Only SoTien, KhauTru,
    ''' ChietKhau and TienCTV are written, and mHasChange is left as it is afterwards.
    ''' </summary>
    Public Sub UpdateData(ByVal itemid As String)
        Dim sStr, sMsg As String
        If mHasChange = True Then
            sStr = "UPDATE PhieuKham SET SoTien=" & txtTongTienDV.Value & " WHERE MAPK=" & vl.vSQL(CurrentId)
            sStr = vSql.SqlUpdate(sStr, "KhauTru", txtTongKhauTru.Value)
            sStr = vSql.SqlUpdate(sStr, "ChietKhau", txtChietKhau.Value)
            sStr = vSql.SqlUpdate(sStr, "TienCTV", txtTienCTV.Value)
            sMsg = ado.ExcuteSQL(sStr)
            If sMsg <> "" Then msg.MgBox("Không thể lưu được dữ liệu. Lỗi là:" & ado.GetErrorString(sMsg))
        End If
    End Sub
    ''' <summary>
    ''' On Error Resume Next means any failure in the list calls below is skipped without notice.
    ''' </summary>
    Public Sub AddToListView()

        Dim idx As Integer
        On Error Resume Next
        If CurrentId <> "" Then
            ' CurrentId is the eighth value written below, which is column 7 counted from zero,
            ' the column FindItem searches.
            idx = mList.FindItem(lstParent, CurrentId, 7)
        End If
        If idx >= 0 Then
            ' The seventh value shows deductions plus discount, for example 30000 + 20000 shown as
            ' 50000.
            mList.ModifyItem(lstParent, idx, txtSoPhieu.Text, txtHoTen.Text, _
                            txtTuoi.Text, txtNgayKham.VNDate, txtMaCTV.Text, _
                            txtTongTienDV.Text, cvt.FormatNumber(txtTongKhauTru.Value + txtChietKhau.Value), CurrentId, txtTienCTV.Text)
        Else
            ' When FindItem gives a negative index, the header is added as a new item at position
            ' 0.
            mList.AddItem(lstParent, 0, txtSoPhieu.Text, txtHoTen.Text, _
                           txtTuoi.Text, txtNgayKham.VNDate, txtMaCTV.Text, _
                           txtTongTienDV.Text, cvt.FormatNumber(txtTongKhauTru.Value + txtChietKhau.Value), CurrentId, txtTienCTV.Text)
        End If

    End Sub
    Public Sub TinhThanhTien()
        ' Net amount is total minus discount minus deductions, for example 500000 − 50000 − 30000
        ' = 420000.
        txtTongTien.Text = txtTongTienDV.Value - txtChietKhau.Value - txtTongKhauTru.Value
    End Sub
    ''' <summary>
    ''' With mTiLe 0 the amount comes from the percentage, so 10 on a ThanhTien of 400000 gives
    ''' 40000. Any other value turns the amount back into a percentage, and that direction is
    ''' skipped when ThanhTien is not positive, which avoids dividing by zero.
    ''' </summary>
    Public Sub TinhLuongCD(Optional ByVal mTiLe As Integer = 0)
        If mTiLe = 0 Then
            txtTienCD.Text = txtThanhTien.Value * txtTiLeLuongCD.Value / 100
        Else
            If txtThanhTien.Value > 0 Then txtTiLeLuongCD.Text = txtTienCD.Value / txtThanhTien.Value * 100
        End If
    End Sub
    ''' <summary>
    ''' Works like TinhLuongCD, but on the TienSP and TiLeLuongSP pair.
    ''' </summary>
    Public Sub TinhLuongSP(Optional ByVal mTiLe As Integer = 0)
        If mTiLe = 0 Then
            txtTienSP.Text = txtThanhTien.Value * txtTiLeLuongSP.Value / 100
        Else
            If txtThanhTien.Value > 0 Then txtTiLeLuongSP.Text = txtTienSP.Value / txtThanhTien.Value * 100
        End If
    End Sub
    ''' <summary>
    ''' Returns 0 unless both amounts are positive, so callers never divide by zero.
    ''' </summary>
    Public Function TinhTiLePT(ByVal SoTien As Double, ByVal TongTien As Double) As Double
        Dim TiLe As Double = 0
        If SoTien > 0 And TongTien > 0 Then
            TiLe = SoTien / TongTien * 100
        End If
        Return TiLe
    End Function
    Public Sub TinhTongTien()
        txtTongKhauTru.Text = mList.SummaryColumn(lstDichVu, 9)
        txtTongTienDV.Text = mList.SummaryColumn(lstDichVu, 5)
        ' The TienSP column is summed into TienCTV only when a MaCTV is selected; otherwise the
        ' box is blanked.
        If txtMaCTV.SelectedValue <> "" Then
            txtTienCTV.Text = mList.SummaryColumn(lstDichVu, 7)
        Else
            txtTienCTV.Text = ""
        End If
        TinhThanhTien()
    End Sub
    Public Sub ClearControlDetail()
        csMaDV.Clear()
        ' The quantity resets to 1, not blank, so a new line has a usable default.
        txtSoLuong.Text = 1
        txtDonGia.Text = ""
        txtKhauTruTL.Text = ""
        txtKhauTru.Text = ""
        txtGhiChuDV.Text = ""
        txtTiLeLuongCD.Text = ""
        txtTiLeLuongSP.Text = ""
        txtTienCD.Text = ""
        txtTienSP.Text = ""
        txtMaDV.Focus()
        lblMsg.Text = "Thêm dịch vụ mới vào phiếu"
        ' CurrentDetailId 0 makes the next SaveItemDetail call insert instead of update.
        CurrentDetailId = 0
    End Sub
    ''' <summary>
    ''' Looks up the detail row by both CurrentId and MAPKCT. If none matches, the controls and
    ''' CurrentDetailId stay as they were.
    ''' </summary>
    Public Sub ViewItemDetail(ByVal itemid As Long)
        Dim sWhere As String = "SELECT P.*,DV.TenDV FROM PHIEUKHAMCT AS P LEFT JOIN DICHVU AS DV ON P.MADV=DV.MADV  WHERE MAPK=" & vl.vSQL(CurrentId) & _
        " AND MAPKCT=" & itemid
        Dim dt = ado.OpenTable(sWhere, "PhieuKhamCT")
        If dt.Rows.Count > 0 Then
            csMaDV.rId = cvt.CString(dt.Rows(0)("MADV"))
            csMaDV.rName = cvt.CString(dt.Rows(0)("TenDV"))
            txtMaDV.Text = csMaDV.rId
            txtTenDV.Text = csMaDV.rName
            txtSoLuong.Text = cvt.CDouble(dt.Rows(0)("SoLuong"), 0)
            txtDonGia.Text = cvt.CDouble(dt.Rows(0)("DonGia"), 0)
            txtKhauTru.Text = cvt.CDouble(dt.Rows(0)("KhauTru"), 0)
            ' ThanhTien is recomputed from price times quantity, not read from the table. The
            ' deduction percentage follows from it, for example 20000 on 200000 gives 10.
            txtThanhTien.Text = txtDonGia.Value * txtSoLuong.Value
            txtKhauTruTL.Text = TinhTiLePT(txtKhauTru.Value, txtThanhTien.Value)
            txtMaBSCD.SelectedValue = cvt.CString(dt.Rows(0)("MABSCD"))
            txtMaBSTH.SelectedValue = cvt.CString(dt.Rows(0)("MABSTH"))
            txtTienCD.Text = cvt.CDouble(dt.Rows(0)("TienCD"), 0)
            txtTienSP.Text = cvt.CDouble(dt.Rows(0)("TienSP"), 0)
            txtTiLeLuongCD.Text = cvt.CDouble(dt.Rows(0)("TiLeLuongCD"), 0)
            txtTiLeLuongSP.Text = cvt.CDouble(dt.Rows(0)("TiLeLuongSP"), 0)
            txtGhiChuDV.Text = cvt.CString(dt.Rows(0)("GhiChu"))
            CurrentDetailId = itemid
            btnAdd.Enabled = True
            lblMsg.Text = "Chi tiết dịch vụ"
        End If
    End Sub
    ''' <summary>
    ''' An itemid of 0 inserts, and any other value updates the row matching both CurrentId and
    ''' itemid. NgayPS is set to today and TrangThai to 0 on both paths. Totals and lstDichVu are
    ''' not refreshed here.
    ''' </summary>
    Public Function SaveItemDetail(ByVal itemid As Long) As Boolean
        Dim Ok As Boolean = True
        Dim sMsg As String
        Dim CurrentNo As Long
        Dim StrID As String
        If itemid = 0 Then
            ' Detail numbers are counted within the current header, so with rows 1, 2 and 3 under
            ' this MaPK the new row gets 4.
            CurrentNo = vSql.MaxRecord("PhieuKhamCT", "MAPKCT", "MAPK=" & vl.vSQL(CurrentId)) + 1
            StrID = "INSERT INTO PhieuKhamCT(MaPKCT) VALUES(" & CurrentNo & ")"
            StrID = vSql.SqlInsert(StrID, "MAPK", CurrentId, 0, 10)
            StrID = vSql.SqlInsert(StrID, "MADV", csMaDV.rId, 0, 10)
            StrID = vSql.SqlInsert(StrID, "SoLuong", txtSoLuong.Value, 0, 10)
            StrID = vSql.SqlInsert(StrID, "DonGia", txtDonGia.Value, 0, 10)
            StrID = vSql.SqlInsert(StrID, "KhauTru", txtKhauTru.Value, 0, 10)
            StrID = vSql.SqlInsert(StrID, "MABSCD", txtMaBSCD.SelectedValue, 0, 10)
            StrID = vSql.SqlInsert(StrID, "MABSTH", txtMaBSTH.SelectedValue, 0, 10)
            StrID = vSql.SqlInsert(StrID, "TiLeLuongCD", txtTiLeLuongCD.Value, 0, 10)
            StrID = vSql.SqlInsert(StrID, "TiLeLuongSP", txtTiLeLuongSP.Value, 0, 10)
            StrID = vSql.SqlInsert(StrID, "TienCD", txtTienCD.Value, 0, 10)
            StrID = vSql.SqlInsert(StrID, "TienSP", txtTienSP.Value, 0, 10)
            StrID = vSql.SqlInsert(StrID, "NgayPS", Today.Date.ToString, 0, 10)
            StrID = vSql.SqlInsert(StrID, "GhiChu", txtGhiChuDV.Text, 0, 10)
            StrID = vSql.SqlInsert(StrID, "TrangThai", 0, 0, 10)
        Else
            StrID = "UPDATE PHIEUKHAMCT SET MADV=" & vl.vSQL(csMaDV.rId) & _
                " WHERE MAPK=" & vl.vSQL(CurrentId) & " AND MAPKCT=" & itemid
            StrID = vSql.SqlUpdate(StrID, "SoLuong", txtSoLuong.Value)
            StrID = vSql.SqlUpdate(StrID, "DonGia", txtDonGia.Value)
            StrID = vSql.SqlUpdate(StrID, "KhauTru", txtKhauTru.Value)
            StrID = vSql.SqlUpdate(StrID, "MABSCD", txtMaBSCD.SelectedValue)
            StrID = vSql.SqlUpdate(StrID, "MABSTH", txtMaBSTH.SelectedValue)
            StrID = vSql.SqlUpdate(StrID, "TiLeLuongCD", txtTiLeLuongCD.Value)
            StrID = vSql.SqlUpdate(StrID, "TiLeLuongSP", txtTiLeLuongSP.Value)
            StrID = vSql.SqlUpdate(StrID, "TienCD", txtTienCD.Value)
            StrID = vSql.SqlUpdate(StrID, "TienSP", txtTienSP.Value)
            StrID = vSql.SqlUpdate(StrID, "NgayPS", Today.Date.ToString)
            StrID = vSql.SqlUpdate(StrID, "GhiChu", txtGhiChuDV.Text)
            StrID = vSql.SqlUpdate(StrID, "TrangThai", 0)
        End If
        sMsg = ado.ExcuteSQL(StrID)

        If sMsg <> "" Then
            Ok = False
            msg.MgBox("Không thể lưu được dữ liệu. Lỗi là:" & ado.GetErrorString(sMsg))
        Else
            If itemid = 0 Then
                ' Only a successful insert moves CurrentDetailId to the new number, so a later
                ' save updates that row.
                CurrentDetailId = CurrentNo
            End If
        End If
        Return Ok
    End Function
    ''' <summary>
    ''' Returns the ExcuteSQL text unchanged, where empty means success; the caller must check it
    ''' and refresh the list and totals.
    ''' </summary>
    Public Function DeleteItemDetail(ByVal itemid As Long) As String
        Dim strID As String = ""
        Dim sWhere As String = "DELETE FROM PhieuKhamCT WHERE MAPK=" & vl.vSQL(CurrentId) & " AND MAPKCT=" & itemid
        strID = ado.ExcuteSQL(sWhere)
        Return strID
    End Function

    Public Function GetTiLeLuongCD(ByVal MABS As String, ByVal NgayPS As String) As Double
        Dim TiLe As Double = 0
        Try
            ' The quotes in MABS are doubled before it goes into the filter. The filter stays set
            ' on the shared DefaultView of dtLuongCD after the call returns.
            dtLuongCD.DefaultView.RowFilter = "MABS='" & Replace(MABS, "'", "''") & "' AND  NgayTD<=" & vl.vSQL(NgayPS, "D")
            If dtLuongCD.DefaultView.Count > 0 Then
                ' The rate comes from the first matching row in the view's current sort order. It
                ' is 0 when nothing matches or when the filter throws.
                TiLe = cvt.CDouble(dtLuongCD.DefaultView.Item(0).Row("TiLe"), 0)
            End If
        Catch ex As Exception

        End Try
        Return TiLe
    End Function
    Public Function KiemTraQuyenSua() As Boolean
        Dim Ok As Boolean = True
        ' Refuses only when the SuaDoiPK permission is 0, a record is loaded and btnNew is
        ' disabled as ViewItem leaves it. New records always pass this check.
        If cGeneral.cPhanQuyenCT.Items("SuaDoiPK").Value = 0 And CurrentId <> "" And btnNew.Enabled = False Then
            msg.MgBox("Bạn không có sửa đổi phiếu khám bệnh")
            Ok = False
        End If
        Return Ok
    End Function

#End Region

End Class
