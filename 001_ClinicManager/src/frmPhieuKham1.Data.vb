' Loads, checks, computes and saves an examination slip (the PhieuKham header row) and its service
' lines (PhieuKhamCT rows) for this form. ViewItem fills the header controls and sets CurrentId,
' then ListDataDetail lists the lines for that id and TinhTongTien rebuilds the slip totals from
' the list. SaveData inserts or updates the header and sets CurrentId on a new slip, so it must
' run before SaveItemDetail, which keys every line by CurrentId. CurrentDetailId selects between
' inserting and updating a line, and mHasChange decides whether UpdateData writes the totals back.
Imports vLibrary

Partial Public Class frmPhieuKham1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Later checks only run while ok is still True, so only the first failing field's message is
    ''' kept and only that field gets focus.
    ''' </summary>
    Function ValidControl(Optional ByVal ShowMsg As Boolean = True) As Boolean
        Dim ok As Boolean = True
        Dim mMsg As String = ""
        If txtHoTen.Text = "" Then
            mMsg = "Bạn chưa nhập tên bệnh nhân."
            txtHoTen.Focus()
            ok = False
        End If
        ' Unlike the other checks, this one shows its message itself and returns at once, so
        ' ShowMsg has no effect on it.
        If txtNgayKham.Text = "" And ok Then
            vLibrary.msg.MgBox("Ngày khám bệnh nhập chưa đúng, hãy nhập lại", , "Thông báo")
            txtNgayKham.Focus()
            Return False
        End If
        ' The insurance card number is required only when the selected patient type value is "BH".
        If txtLoaiBN.SelectedValue = "BH" And txtSoTheBHYT.Text = "" And ok Then
            mMsg = "Bạn chưa nhập số thẻ bảo hiểm y tế."
            txtSoTheBHYT.Focus()
            ok = False
        End If

        If ShowMsg And Not ok Then MgBox(mMsg)
        Return ok
    End Function

    ''' <summary>
    ''' A service must always be picked; quantity and unit price must be above zero only when
    ''' CheckExtra is True. Only the first failure is reported.
    ''' </summary>
    Function ValidDetailControl(Optional ByVal ShowMsg As Boolean = True, Optional ByVal CheckExtra As Boolean = False) As Boolean
        Dim ok As Boolean = True
        Dim mMsg As String = ""
        If csMaDV.rId = "" Then
            mMsg = "Bạn chưa nhập dịch vụ, hãy kiểm tra lại"
            txtMaDV.Focus()
            ok = False
        End If
        If CheckExtra Then
            If txtSoLuong.Value <= 0 And ok Then
                mMsg = "Bạn chưa nhập dịch vụ, hãy kiểm tra lại"
                txtSoLuong.Focus()
                ok = False
            End If
            If txtDonGia.Value <= 0 And ok Then
                mMsg = "Bạn chưa nhập đơn giá, hãy kiểm tra lại"
                txtDonGia.Focus()
                ok = False
            End If
        End If
        If Not ok And ShowMsg Then MgBox(mMsg)
        Return ok
    End Function

    ''' <summary>
    ''' FieldName lets the slip be looked up by a column other than MaPK; only the first matching
    ''' row is used.
    ''' </summary>
    Sub ViewItem(ByVal itemid As String, Optional ByVal FieldName As String = "")
        Dim sql As String = ""
        Dim tbl As DataTable = Nothing
        If FieldName = "" Then
            sql = "SELECT * FROM PhieuKham WHERE MaPK=" & vStrings.vSQL(itemid)
        Else
            sql = "SELECT * FROM PhieuKham WHERE " & FieldName & "= " & vStrings.vSQL(itemid)
        End If
        tbl = vADO.OpenTable(sql, "PhieuKham")
        If tbl.Rows.Count > 0 Then
            txtSoPhieu.Text = vConvert.CString(tbl.Rows(0).Item("SOPHIEU").ToString)
            txtMaBN.Text = vConvert.CString(tbl.Rows(0).Item("MaBN").ToString)
            txtHoTen.Text = vConvert.CString(tbl.Rows(0).Item("HoTen").ToString)
            cMABN.rId = txtMaBN.Text
            cMABN.rName = txtHoTen.Text
            txtNgayKham.Text = vConvert.CString(tbl.Rows(0).Item("NgayKham").ToString)
            ' Tag keeps the date as loaded, so other code can compare it with the edited value.
            txtNgayKham.Tag = txtNgayKham.Text
            txtGioiTinh.SelectedIndex = vConvert.CIng(tbl.Rows(0).Item("GioiTinh").ToString)
            txtTuoi.Text = vConvert.CIng(tbl.Rows(0).Item("Tuoi").ToString)
            txtDiaChi.Text = vConvert.CString(tbl.Rows(0).Item("DiaChi").ToString)
            txtNoiDung.Text = vConvert.CString(tbl.Rows(0).Item("NoiDung").ToString)
            txtMABENH.Text = vConvert.CString(tbl.Rows(0).Item("MABENH").ToString)
            cMABENH.rId = txtMABENH.Text
            cMABENH.rName = txtNoiDung.Text

            txtSoTheBHYT.Text = vConvert.CString(tbl.Rows(0).Item("SoTheBHYT").ToString)
            txtNgayDKBH.Text = vConvert.CString(tbl.Rows(0).Item("NgayDKBH").ToString)
            txtHanTheBH.Text = vConvert.CString(tbl.Rows(0).Item("HanTheBH").ToString)
            txtNoiDKBH.Text = vConvert.CString(tbl.Rows(0).Item("NoiDKBH").ToString)
            txtLoaiBN.SelectedValue = vConvert.CString(tbl.Rows(0).Item("MaLoaiBN").ToString)
            txtHinhThucDT.SelectedIndex = vConvert.CIng(tbl.Rows(0).Item("HinhThucDT").ToString)
            txtTrangThai.SelectedIndex = vConvert.CIng(tbl.Rows(0).Item("TrangThai").ToString)
            txtNgayKT.Text = vConvert.CString(tbl.Rows(0).Item("NgayKT").ToString)
            txtNgayTD.Text = vConvert.CString(tbl.Rows(0).Item("NgayTD").ToString)
            txtGhiChu.Text = vConvert.CString(tbl.Rows(0).Item("GhiChu").ToString)
            txtChietKhau.Text = vConvert.CDouble(tbl.Rows(0).Item("ChietKhau").ToString, 0)
            txtTongKhauTru.Text = vConvert.CDouble(tbl.Rows(0).Item("KhauTru").ToString, 0)
            txtTongTienDV.Text = vConvert.CDouble(tbl.Rows(0).Item("SoTien").ToString, 0)
            ' CurrentId must be set before ListDataDetail, because its query filters the lines by
            ' it.
            CurrentId = vConvert.CString(tbl.Rows(0).Item("MAPK"))
            ListDataDetail()
            ' The discount percentage is computed after ListDataDetail, because TinhTongTien
            ' replaces txtTongTienDV with the sum of the listed lines. For example, a discount of
            ' 50,000 on 1,000,000 gives 5; a ratio of 0 leaves the box empty.
            Dim ChietKhauPT As Double = TinhTiLePT(txtChietKhau.Value, txtTongTienDV.Value)
            txtChietKhauTL.Text = IIf(ChietKhauPT > 0, ChietKhauPT, "")
            txtGioHanhChinh.SelectedIndex = vConvert.CIng(tbl.Rows(0).Item("GioHanhChinh").ToString)

            mLocked = vConvert.CIng(tbl.Rows(0).Item("Locked").ToString)
            cGeneral.SetCmdLocked(mLocked, btnLock)

            lblMsg.Text = "Sửa đổi phiếu khám"
            ' Reset last, so that filling the controls while loading is not counted as an edit.
            mHasChange = False

        Else
            MgBox("Không tìm thấy phiếu có mã số " & itemid)
        End If
        ' The New button is disabled whether or not the slip was found.
        btnNew.Enabled = False
    End Sub
    Sub ListDataDetail()
        ' ThanhTien is computed in SQL as SoLuong * DonGia. The LEFT JOINs keep lines whose
        ' service or doctors have no match, and ordering by MAPKCT lists lines in their numbering
        ' order.
        Dim sql As String = "SELECT P.MADV,D.TenDV,P.SoLuong,P.DonGia,P.SoLuong * P.DonGia as ThanhTien,P.KhauTru,P.MAPKCT,NV.TenNV as TenBSCD,NV1.TenNV as TenBSTH " & _
            " FROM ((PhieuKhamCT as P LEFT JOIN DichVu as D ON P.MADV=D.MADV)LEFT JOIN NhanVien as NV ON P.MaBSCD=NV.MaNV ) LEFT JOIN NhanVien as NV1 ON P.MABSTH=NV1.MANV" & _
            " WHERE(MAPK = " & vStrings.vSQL(CurrentId) & ")" & _
            " ORDER BY MAPKCT"
        ' TinhTongTien reads the resulting list columns by index, so reordering these field names
        ' changes which columns it sums.
        mListView.ViewInfo(lstDichVu, sql, 0, "*", "MADV", "TENDV", "SoLuong", "+DonGia", "+ThanhTien", "TenBSCD", "TenBSTH", "MAPKCT", "KhauTru")
        TinhTongTien()
    End Sub
    Function SaveData(ByVal itemid As String) As Boolean
        Dim ok As Boolean = True
        Dim ly2 As Long = 0
        Dim sql As String
        Dim mField As String = ""
        Dim newid As String = ""
        ' An empty itemid means a new slip. The new MaPK comes from MaxID1, seeded with the exam
        ' date formatted by vDateTime.FormatDate.
        If itemid = "" Then
            Dim mID As String = vDateTime.FormatDate(txtNgayKham.Text, "", "B")
            newid = MaxID1("PhieuKham", "MaPK", 1, mID, 8, "PC")
            ' The slip number is one more than the highest SoPhieu that is numeric and longer than
            ' four characters. For example, 00123 leads to 124, which SetId formats to width 5.
            Dim NewSoPhieu As Long = MaxRecord("PhieuKham WHERE IsNumeric(SoPhieu)=TRUE AND LEN(SoPhieu)>4 ", "SoPhieu") + 1
            txtSoPhieu.Text = vStrings.SetId(NewSoPhieu, 5)
            mField = "INSERT INTO PhieuKham(MaPK) VALUES(" & vStrings.vSQL(newid) & ")"
            mField = vSQL.SqlInsert(mField, "SOPHIEU", txtSoPhieu.Text)
            mField = vSQL.SqlInsert(mField, "MABN", txtMaBN.Text)
            mField = vSQL.SqlInsert(mField, "HoTen", txtHoTen.Text)
            mField = vSQL.SqlInsert(mField, "NgayKham", txtNgayKham.Text, 1)
            mField = vSQL.SqlInsert(mField, "GioiTinh", txtGioiTinh.SelectedIndex)
            mField = vSQL.SqlInsert(mField, "Tuoi", txtTuoi.Value)
            mField = vSQL.SqlInsert(mField, "DiaChi", txtDiaChi.Text)
            mField = vSQL.SqlInsert(mField, "NoiDung", txtNoiDung.Text)
            mField = vSQL.SqlInsert(mField, "MABENH", txtMABENH.Text)

            mField = vSQL.SqlInsert(mField, "SoTheBHYT", txtSoTheBHYT.Text)
            mField = vSQL.SqlInsert(mField, "NgayDKBH", txtNgayDKBH.Text, 1)
            mField = vSQL.SqlInsert(mField, "HanTheBH", txtHanTheBH.Text, 1)
            mField = vSQL.SqlInsert(mField, "NoiDKBH", txtNoiDKBH.Text)
            mField = vSQL.SqlInsert(mField, "MaLoaiBN", txtLoaiBN.SelectedValue)
            mField = vSQL.SqlInsert(mField, "HinhThucDT", txtHinhThucDT.SelectedIndex)
            mField = vSQL.SqlInsert(mField, "TrangThai", txtTrangThai.SelectedIndex)
            mField = vSQL.SqlInsert(mField, "NgayKT", txtNgayKT.Text, 1)
            mField = vSQL.SqlInsert(mField, "NgayTD", txtNgayTD.Text, 1)
            mField = vSQL.SqlInsert(mField, "GhiChu", txtGhiChu.Text, 0)
            mField = vSQL.SqlInsert(mField, "KhauTru", txtTongKhauTru.Value)
            mField = vSQL.SqlInsert(mField, "ChietKhau", txtChietKhau.Value)
            mField = vSQL.SqlInsert(mField, "SoTien", txtTongTienDV.Value)
            mField = vSQL.SqlInsert(mField, "TienKhac", 0)
            ' The user id is written only on insert, so an update leaves the slip's original user
            ' unchanged.
            mField = vSQL.SqlInsert(mField, "IDUSER", vPermission.uid)
            mField = vSQL.SqlInsert(mField, "LoaiPK", LoaiPK)
            mField = vSQL.SqlInsert(mField, "GioHanhChinh", txtGioHanhChinh.SelectedIndex)
        Else
            mField = "UPDATE PhieuKham SET MaBN=" & vStrings.vSQL(txtMaBN.Text) & "WHERE MaPK=" & vStrings.vSQL(itemid)
            mField = vSQL.SqlUpdate(mField, "SOPHIEU", txtSoPhieu.Text)
            mField = vSQL.SqlUpdate(mField, "HoTen", txtHoTen.Text)
            mField = vSQL.SqlUpdate(mField, "NgayKham", txtNgayKham.Text, 1)
            mField = vSQL.SqlUpdate(mField, "GioiTinh", txtGioiTinh.SelectedIndex)
            mField = vSQL.SqlUpdate(mField, "Tuoi", txtTuoi.Value)
            mField = vSQL.SqlUpdate(mField, "DiaChi", txtDiaChi.Text)
            mField = vSQL.SqlUpdate(mField, "NoiDung", txtNoiDung.Text)
            mField = vSQL.SqlUpdate(mField, "MABENH", txtMABENH.Text)

            mField = vSQL.SqlUpdate(mField, "SoTheBHYT", txtSoTheBHYT.Text)
            mField = vSQL.SqlUpdate(mField, "NgayDKBH", txtNgayDKBH.Text, 1)
            mField = vSQL.SqlUpdate(mField, "HanTheBH", txtHanTheBH.Text, 1)
            mField = vSQL.SqlUpdate(mField, "NoiDKBH", txtNoiDKBH.Text)
            mField = vSQL.SqlUpdate(mField, "MaLoaiBN", txtLoaiBN.SelectedValue)
            mField = vSQL.SqlUpdate(mField, "HinhThucDT", txtHinhThucDT.SelectedIndex)
            mField = vSQL.SqlUpdate(mField, "TrangThai", txtTrangThai.SelectedIndex)
            mField = vSQL.SqlUpdate(mField, "NgayKT", txtNgayKT.Text, 1)
            ' On update, NgayTD is stamped with today's date instead of the value typed in
            ' txtNgayTD.
            mField = vSQL.SqlUpdate(mField, "NgayTD", Today.Date.ToString, 1)
            mField = vSQL.SqlUpdate(mField, "GhiChu", txtGhiChu.Text)
            mField = vSQL.SqlUpdate(mField, "KhauTru", txtTongKhauTru.Value)
            mField = vSQL.SqlUpdate(mField, "ChietKhau", txtChietKhau.Value)
            mField = vSQL.SqlUpdate(mField, "SoTien", txtTongTienDV.Value)
            mField = vSQL.SqlUpdate(mField, "TienKhac", 0)
            mField = vSQL.SqlUpdate(mField, "LoaiPK", LoaiPK)
            mField = vSQL.SqlUpdate(mField, "GioHanhChinh", txtGioHanhChinh.SelectedIndex)
        End If
        ' ExcuteSQL returns an empty string on success; any other value is an error passed to
        ' GetErrorString for display.
        sql = vADO.ExcuteSQL(mField)
        If sql <> "" Then
            ok = False
            MgBox("Không thể lưu được dữ liệu. Lỗi là:" & vADO.GetErrorString(sql))
        Else
            ' CurrentId changes only when a new slip was inserted successfully, so a failed insert
            ' leaves the form pointing at its previous slip.
            If itemid = "" Then CurrentId = newid
        End If
        Return ok
    End Function
    ''' <summary>
    ''' Writes back only the three totals, keyed by CurrentId; the passed itemid is not used in the
    ''' statement. Nothing happens when mHasChange is False.
    ''' </summary>
    Sub UpdateData(ByVal itemid As String)
        If Not mHasChange Then Exit Sub
        Dim sql As String
        Dim mField As String = "UPDATE PhieuKham SET SoTien=" & txtTongTienDV.Value & " WHERE MAPK=" & vStrings.vSQL(CurrentId)
        mField = vSQL.SqlUpdate(mField, "KhauTru", txtTongKhauTru.Value)
        mField = vSQL.SqlUpdate(mField, "ChietKhau", txtChietKhau.Value)
        sql = vADO.ExcuteSQL(mField)
        If sql <> "" Then MgBox("Không thể lưu được dữ liệu. Lỗi là:" & vADO.GetErrorString(sql))
    End Sub

    Sub AddToListView()
        Dim index As Integer
        If CurrentId <> "" Then
            ' The parent list keeps the slip id in column 7, so a found row is updated in place;
            ' otherwise a new row is added carrying CurrentId as its last value.
            index = mListView.FindItem(lstParent, CurrentId, 7)
        End If
        If index >= 0 Then
            ' The last displayed column combines both reductions: deductions plus discount.
            mListView.ModifyItem(lstParent, index, txtSoPhieu.Text, txtHoTen.Text, txtTuoi.Text, txtNgayKham.VNDate, txtLoaiBN.Text, txtTongTienDV.Text, vConvert.FormatNumber(txtTongKhauTru.Value + txtChietKhau.Value))
        Else
            mListView.AddItem(lstParent, 0, txtSoPhieu.Text, txtHoTen.Text, txtTuoi.Text, txtNgayKham.VNDate, txtLoaiBN.Text, txtTongTienDV.Text, vConvert.FormatNumber(txtTongKhauTru.Value + txtChietKhau.Value), CurrentId)
        End If

    End Sub
    Sub TinhThanhTien()
        ' Net amount = service total - discount - deductions. For example, 1,000,000 - 50,000 -
        ' 200,000 = 750,000.
        txtTongTien.Text = txtTongTienDV.Value - txtChietKhau.Value - txtTongKhauTru.Value
    End Sub
    ''' <summary>
    ''' With mTiLe = 0 the amount is derived from the rate: a line total of 500,000 at rate 10 gives
    ''' 50,000. With any other value the rate is derived from the amount, and only when the line
    ''' total is positive, which avoids dividing by zero.
    ''' </summary>
    Sub TinhLuongCD(Optional ByVal mTiLe As Integer = 0)
        If mTiLe = 0 Then
            txtTienCD.Text = txtThanhTien.Value * txtTiLeLuongCD.Value / 100
        ElseIf txtThanhTien.Value > 0 Then
            txtTiLeLuongCD.Text = txtTienCD.Value / txtThanhTien.Value * 100
        End If
    End Sub
    ''' <summary>
    ''' Same two-way calculation as TinhLuongCD, applied to the TienSP amount and the TiLeLuongSP
    ''' rate.
    ''' </summary>
    Sub TinhLuongSP(Optional ByVal mTiLe As Integer = 0)
        If mTiLe = 0 Then
            txtTienSP.Text = txtThanhTien.Value * txtTiLeLuongSP.Value / 100
        ElseIf txtThanhTien.Value > 0 Then
            txtTiLeLuongSP.Text = txtTienSP.Value / txtThanhTien.Value * 100
        End If
    End Sub
    ''' <summary>
    ''' Returns SoTien as a percentage of TongTien, or 0 when either value is not positive. For
    ''' example, 30,000 of 600,000 gives 5.
    ''' </summary>
    Function TinhTiLePT(ByVal SoTien As Double, ByVal TongTien As Double) As Double
        Dim ChietKhauPT As Double = 0
        If SoTien > 0 And TongTien > 0 Then
            ChietKhauPT = SoTien / TongTien * 100
        End If
        Return ChietKhauPT
    End Function
    Sub TinhTongTien()
        ' Column 9 is summed for the total deduction and column 5 for the service total; the net
        ' amount is then recomputed from both.
        txtTongKhauTru.Text = mListView.SummaryColumn(lstDichVu, 9)
        txtTongTienDV.Text = mListView.SummaryColumn(lstDichVu, 5)
        TinhThanhTien()
    End Sub
    ''' <summary>
    ''' Setting CurrentDetailId to 0 makes the next SaveItemDetail insert a new line instead of
    ''' updating one. Quantity starts at 1.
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
        txtTenDV.Focus()
        lblMsg.Text = "Thêm dịch vụ mới vào phiếu"
        CurrentDetailId = 0
    End Sub
    Sub ViewItemDetail(ByVal itemid As Long)
        ' The line is matched on both the slip id and the line number, since line numbers are only
        ' unique within a slip.
        Dim sql As String = "SELECT P.*,DV.TenDV FROM PHIEUKHAMCT AS P LEFT JOIN DICHVU AS DV ON P.MADV=DV.MADV " & _
         " WHERE MAPK=" & vStrings.vSQL(CurrentId) & " AND MAPKCT=" & itemid
        Dim tbl As DataTable = vADO.OpenTable(sql, "PhieuKhamCT")
        If tbl.Rows.Count > 0 Then
            csMaDV.rId = vConvert.CString(tbl.Rows(0).Item("MADV"))
            csMaDV.rName = vConvert.CString(tbl.Rows(0).Item("TenDV"))

            txtMaDV.Text = csMaDV.rId
            txtTenDV.Text = csMaDV.rName
            txtSoLuong.Text = vConvert.CDouble(tbl.Rows(0).Item("SoLuong"), 0)
            txtDonGia.Text = vConvert.CDouble(tbl.Rows(0).Item("DonGia"), 0)
            txtKhauTru.Text = vConvert.CDouble(tbl.Rows(0).Item("KhauTru"), 0)
            ' The line total is recomputed from price and quantity rather than read from the
            ' table, and the deduction percentage is derived from it.
            txtThanhTien.Text = txtDonGia.Value * txtSoLuong.Value
            txtKhauTruTL.Text = TinhTiLePT(txtKhauTru.Value, txtThanhTien.Value)
            txtMaBSCD.SelectedValue = vConvert.CString(tbl.Rows(0).Item("MABSCD"))
            txtMaBSTH.SelectedValue = vConvert.CString(tbl.Rows(0).Item("MABSTH"))
            txtTienCD.Text = vConvert.CDouble(tbl.Rows(0).Item("TienCD"), 0)
            txtTienSP.Text = vConvert.CDouble(tbl.Rows(0).Item("TienSP"), 0)
            txtTiLeLuongCD.Text = vConvert.CDouble(tbl.Rows(0).Item("TiLeLuongCD"), 0)
            txtTiLeLuongSP.Text = vConvert.CDouble(tbl.Rows(0).Item("TiLeLuongSP"), 0)

            txtGhiChuDV.Text = vConvert.CString(tbl.Rows(0).Item("GhiChu"))
            CurrentDetailId = itemid
            btnAdd.Enabled = True
            ' If no row matches, the controls and CurrentDetailId stay unchanged.
            lblMsg.Text = "Chi tiết dịch vụ"
        End If

    End Sub
    Function SaveItemDetail(ByVal itemid As Long) As Boolean
        Dim ok As Boolean = True

        Dim sql As String, mField As String
        Dim newid As Long
        ' A line id of 0 means a new line. Its number is one more than the highest MAPKCT among
        ' this slip's existing lines.
        If itemid = 0 Then
            newid = MaxRecord("PhieuKhamCT", "MAPKCT", "MAPK=" & vStrings.vSQL(CurrentId)) + 1
            mField = "INSERT INTO PhieuKhamCT(MaPKCT) VALUES(" & newid & ")"
            mField = vSQL.SqlInsert(mField, "MAPK", CurrentId)
            mField = vSQL.SqlInsert(mField, "MADV", csMaDV.rId)
            mField = vSQL.SqlInsert(mField, "SoLuong", txtSoLuong.Value)
            mField = vSQL.SqlInsert(mField, "DonGia", txtDonGia.Value)
            mField = vSQL.SqlInsert(mField, "KhauTru", txtKhauTru.Value)
            mField = vSQL.SqlInsert(mField, "MABSCD", txtMaBSCD.SelectedValue)
            mField = vSQL.SqlInsert(mField, "MABSTH", txtMaBSTH.SelectedValue)
            mField = vSQL.SqlInsert(mField, "TiLeLuongCD", txtTiLeLuongCD.Value)
            mField = vSQL.SqlInsert(mField, "TiLeLuongSP", txtTiLeLuongSP.Value)
            mField = vSQL.SqlInsert(mField, "TienCD", txtTienCD.Value)
            mField = vSQL.SqlInsert(mField, "TienSP", txtTienSP.Value)
            ' NgayPS is stamped with today's date on both insert and update, and TrangThai is set
            ' back to 0 in both cases.
            mField = vSQL.SqlInsert(mField, "NgayPS", Today.Date.ToString)

            mField = vSQL.SqlInsert(mField, "GhiChu", txtGhiChuDV.Text)
            mField = vSQL.SqlInsert(mField, "TrangThai", 0)

        Else
            mField = "UPDATE PHIEUKHAMCT SET MADV=" & vStrings.vSQL(csMaDV.rId) & " WHERE MAPK=" & vStrings.vSQL(CurrentId) & " AND MAPKCT=" & itemid
            mField = vSQL.SqlUpdate(mField, "SoLuong", txtSoLuong.Value)
            mField = vSQL.SqlUpdate(mField, "DonGia", txtDonGia.Value)
            mField = vSQL.SqlUpdate(mField, "KhauTru", txtKhauTru.Value)
            mField = vSQL.SqlUpdate(mField, "MABSCD", txtMaBSCD.SelectedValue)
            mField = vSQL.SqlUpdate(mField, "MABSTH", txtMaBSTH.SelectedValue)
            mField = vSQL.SqlUpdate(mField, "TiLeLuongCD", txtTiLeLuongCD.Value)
            mField = vSQL.SqlUpdate(mField, "TiLeLuongSP", txtTiLeLuongSP.Value)
            mField = vSQL.SqlUpdate(mField, "TienCD", txtTienCD.Value)
            mField = vSQL.SqlUpdate(mField, "TienSP", txtTienSP.Value)
            mField = vSQL.SqlUpdate(mField, "NgayPS", Today.Date.ToString)

            mField = vSQL.SqlUpdate(mField, "GhiChu", txtGhiChuDV.Text)
            mField = vSQL.SqlUpdate(mField, "TrangThai", 0)
        End If
        sql = vADO.ExcuteSQL(mField)
        If sql <> "" Then
            ok = False
            MgBox("Không thể lưu được dữ liệu. Lỗi là:" & vADO.GetErrorString(sql))
        Else
            ' CurrentDetailId takes the new line number only after a successful insert, so a later
            ' save of the same line updates it instead of adding another.
            If itemid = 0 Then CurrentDetailId = newid
        End If
        Return ok
    End Function

End Class
