' Loads, edits and saves an examination slip (PhieuKham) and its service lines (PhieuKhamCT)
' through this form's controls. ViewItem copies a header row into the controls, sets CurrentId and
' calls ListDataDetail, which fills dtgDichVu and then TinhTongTien to rebuild the totals from the
' grid. SaveData inserts or updates the header, and after a successful insert it sets CurrentId to
' the new key. UpdateData, SavePhieuKhamCTChange and ViewItemDetail all select detail rows by
' CurrentId, so it must be set before they run. mHasChange and CurrentDetailId are shared state:
' ViewItem clears mHasChange and UpdateData reads it, while ClearControlDetail resets
' CurrentDetailId to 0 and ViewItemDetail sets it.
Imports vLibrary

Partial Public Class frmPhieuKham_XN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the service entry fields and keeps only the first failure: the service code first,
    ''' then quantity and unit price only when CheckExtra is True. The "And isValid" guards stop
    ''' later checks from replacing the message and focus, so an empty service with a zero quantity
    ''' reports only the service. When ShowMsg is False it returns False without showing a box.
    ''' </summary>
    Public Function ValidDetailControl(Optional ByVal ShowMsg As Boolean = True, Optional ByVal CheckExtra As Boolean = False) As Boolean
        Dim isValid As Boolean = True
        Dim msg As String = ""
        If csMaDV.rId = "" Then
            msg = "Bạn chưa nhập dịch vụ, hãy kiểm tra lại"
            txtMaDV.Focus()
            isValid = False
        End If
        If CheckExtra Then
            If txtSoLuong.Value <= 0 And isValid Then
                msg = "Bạn chưa nhập số lượng, hãy kiểm tra lại"
                txtSoLuong.Focus()
                isValid = False
            End If
            If txtDonGia.Value <= 0 And isValid Then
                msg = "Bạn chưa nhập đơn giá, hãy kiểm tra lại"
                txtDonGia.Focus()
                isValid = False
            End If

        End If
        If isValid = False And ShowMsg Then vLibrary.msg.MgBox(msg, vLibrary.Buttons.vbOKOnly, "Thông báo", vLibrary.IconValue.vbNone, False)
        Return isValid
    End Function

    ''' <summary>
    ''' Finds the slip by MaPK, or by the column named in FieldName when one is given, and fills the
    ''' header controls from the first matching row. When nothing matches it only shows a message
    ''' and leaves the controls as they were. btnNew is disabled in both cases.
    ''' </summary>
    Public Sub ViewItem(ByVal itemid As String, Optional ByVal FieldName As String = "")
        Dim mSql As String = ""
        Dim tb As DataTable = Nothing
        If FieldName = "" Then
            mSql = "SELECT * FROM PhieuKham WHERE MaPK=" & vStrings.vSQL(itemid, "") : Else : mSql = "SELECT * FROM PhieuKham WHERE " & FieldName & "= " & vStrings.vSQL(itemid, "")
        End If
        tb = vADO.OpenTable(mSql, "PhieuKham", False)
        If tb.Rows.Count > 0 Then
            txtSoPhieu.Text = vConvert.CString(tb.Rows(0).Item("SoPhieu").ToString)
            txtMABN.Text = vConvert.CString(tb.Rows(0).Item("MaBN").ToString)
            txtHoTen.Text = vConvert.CString(tb.Rows(0).Item("HoTen").ToString)
            txtNgayKham.Text = vConvert.CString(tb.Rows(0).Item("NgayKham").ToString)
            ' Stored integers are used directly as combo box indexes, and SaveData writes
            ' SelectedIndex back for GioiTinh, HinhThucDT and TrangThai, so the stored value and
            ' the list position stay in step.
            txtGioiTinh.SelectedIndex = vConvert.CIng(tb.Rows(0).Item("GioiTinh").ToString)
            txtTuoi.Text = vConvert.CIng(tb.Rows(0).Item("Tuoi").ToString)
            txtDiaChi.Text = vConvert.CString(tb.Rows(0).Item("DiaChi").ToString)
            txtNoiDung.Text = vConvert.CString(tb.Rows(0).Item("NoiDung").ToString)
            txtHinhThucDT.SelectedIndex = vConvert.CIng(tb.Rows(0).Item("HinhThucDT").ToString)
            txtTrangThai.SelectedIndex = vConvert.CIng(tb.Rows(0).Item("TrangThai").ToString)
            txtNgayKT.Text = vConvert.CString(tb.Rows(0).Item("NgayKT").ToString)
            txtNgayTD.Text = vConvert.CString(tb.Rows(0).Item("NgayTD").ToString)
            txtGhiChu.Text = vConvert.CString(tb.Rows(0).Item("GhiChu").ToString)
            txtChietKhau.Text = vConvert.CDouble(tb.Rows(0).Item("ChietKhau").ToString, 0)
            txtTongKhauTru.Text = vConvert.CDouble(tb.Rows(0).Item("KhauTru").ToString, 0)
            txtTongTienDV.Text = vConvert.CDouble(tb.Rows(0).Item("SoTien").ToString, 0)
            txtMaCTV.SelectedValue = vConvert.CString(tb.Rows(0).Item("MaCTV").ToString)
            'Lấy SQL từ phiếu khám
            CurrentId = vConvert.CString(tb.Rows(0).Item("MAPK"))
            ' TinhTongTien, called at the end of ListDataDetail, overwrites txtTongKhauTru,
            ' txtTongTienDV and txtTienCTV with sums from the grid. The totals shown are therefore
            ' the grid sums, not the stored KhauTru and SoTien.
            ListDataDetail()

            'Tính toán
            Dim mt As Double = TinhTiLePT(txtChietKhau.Value, txtTongTienDV.Value)
            txtChietKhauTL.Text = IIf(mt > 0, mt, "")
            ' This runs after ListDataDetail, so the stored TienCTV replaces the grid sum that
            ' TinhTongTien just wrote.
            txtTienCTV.Text = vConvert.CDouble(tb.Rows(0).Item("TienCTV").ToString, 0)
            lblMsg.Text = "Sửa đổi phiếu khám"
            ' This is cleared only after every control is filled, so the freshly loaded slip
            ' starts as unchanged for UpdateData.
            mHasChange = False
        Else
            vLibrary.msg.MgBox("Không tìm thấy phiếu có mã số " & itemid, vLibrary.Buttons.vbOKOnly, "Thông báo", vLibrary.IconValue.vbNone, False)
        End If
        btnNew.Enabled = False
    End Sub

    ''' <summary>
    ''' Reads the lines of the CurrentId slip in MAPKCT order, joined to the service name and to two
    ''' staff names from NhanVien. It appends one grid row for each line, adding to whatever rows
    ''' dtgDichVu already holds. ThanhTien is computed in SQL, so 2 × 150,000 gives 300,000.
    ''' </summary>
    Public Sub ListDataDetail()
        Dim mSql As String
        Dim tb As DataTable
        mSql = "SELECT P.MADV,D.TenDV,P.SoLuong,P.DonGia,P.SoLuong * P.DonGia as ThanhTien,P.TienSP,P.KhauTru,P.MAPKCT,NV.TenNV as TenBSCD,NV1.TenNV as TenBSTH,KetQua " & _
               " FROM ((PhieuKhamCT as P LEFT JOIN DichVu as D ON P.MADV=D.MADV)LEFT JOIN NhanVien as NV ON P.MaBSCD=NV.MaNV ) LEFT JOIN NhanVien as NV1 ON P.MABSTH=NV1.MANV" & _
               " WHERE(MAPK = " & vStrings.vSQL(CurrentId, "") & ") ORDER BY MAPKCT"
        tb = vADO.OpenTable(mSql, "PKCT", False)
        For i As Long = 0 To tb.Rows.Count - 1
            ' The values must follow the column order of dtgDichVu and start from a 1-based
            ' sequence number. "O" marks a row as unchanged, and SavePhieuKhamCTChange writes only
            ' rows marked "E".
            dtgDichVu.Rows.Add(i + 1, tb.Rows(i).Item("MADV"), tb.Rows(i).Item("TenDV"), tb.Rows(i).Item("SoLuong"), vConvert.FormatNumber(tb.Rows(i).Item("DonGia")), vConvert.FormatNumber(tb.Rows(i).Item("ThanhTien")), tb.Rows(i).Item("KetQua"), tb.Rows(i).Item("MAPKCT"), "O", tb.Rows(i).Item("KhauTru"), tb.Rows(i).Item("TienSP"))
        Next
        TinhTongTien()
    End Sub

    ''' <summary>
    ''' With an empty itemid it builds an INSERT with a new MaPK and a new SoPhieu; otherwise it
    ''' builds an UPDATE of the row whose MaPK is itemid. It returns False and shows the error text
    ''' when execution fails. CurrentId changes only after a successful insert.
    ''' </summary>
    Public Function SaveData(ByVal itemid As String) As Boolean
        Dim result As Boolean = True
        Dim flag As Long = 0
        Dim mError, mId, mSql, MyDate, mNgayTD As String : mSql = "" : mId = ""
        If itemid = "" Then
            MyDate = vDateTime.FormatDate(txtNgayKham.Text, "", "B")
            mId = MaxID1("PhieuKham", "MaPK", 1, MyDate, 8, "PC")

            flag = vSQL.MaxRecord("PhieuKham", "MABN", "") + 1
            ' The next slip number is the highest SoPhieu that is numeric and longer than four
            ' characters, plus one. If the highest is 124, then 125 is passed to SetId with width
            ' 5.
            mNgayTD = vSQL.MaxRecord("PhieuKham WHERE IsNumeric(SoPhieu)=TRUE AND LEN(SoPhieu)>4 ", "SoPhieu", "") + 1
            txtSoPhieu.Text = vStrings.SetId(mNgayTD, 5)

            mSql = "INSERT INTO PhieuKham(MaPK) VALUES(" & vStrings.vSQL(mId, "") & ")"
            ' Each SqlInsert call adds one column and its value to the statement. The fourth
            ' argument is 1 for the date columns and 0 for the others.
            mSql = vSQL.SqlInsert(mSql, "SoPhieu", txtSoPhieu.Text, 0, 10)
            mSql = vSQL.SqlInsert(mSql, "MABN", txtMABN.Text, 0, 10)
            mSql = vSQL.SqlInsert(mSql, "HoTen", txtHoTen.Text, 0, 10)
            mSql = vSQL.SqlInsert(mSql, "NgayKham", txtNgayKham.Text, 1, 10)
            mSql = vSQL.SqlInsert(mSql, "GioiTinh", txtGioiTinh.SelectedIndex, 0, 10)
            mSql = vSQL.SqlInsert(mSql, "Tuoi", txtTuoi.Value, 0, 10)
            mSql = vSQL.SqlInsert(mSql, "DiaChi", txtDiaChi.Text, 0, 10)
            mSql = vSQL.SqlInsert(mSql, "NoiDung", txtNoiDung.Text, 0, 10)
            mSql = vSQL.SqlInsert(mSql, "HinhThucDT", txtHinhThucDT.SelectedIndex, 0, 10)
            mSql = vSQL.SqlInsert(mSql, "TrangThai", txtTrangThai.SelectedIndex, 0, 10)
            mSql = vSQL.SqlInsert(mSql, "NgayKT", txtNgayKT.Text, 1, 10)
            mSql = vSQL.SqlInsert(mSql, "NgayTD", txtNgayTD.Text, 1, 10)
            mSql = vSQL.SqlInsert(mSql, "GhiChu", txtGhiChu.Text, 0, 10)
            mSql = vSQL.SqlInsert(mSql, "KhauTru", txtTongKhauTru.Value, 0, 10)
            mSql = vSQL.SqlInsert(mSql, "ChietKhau", txtChietKhau.Value, 0, 10)
            ' The insert and the update below both store SoTien from txtTongTienDV.
            mSql = vSQL.SqlInsert(mSql, "SoTien", txtTongTienDV.Value, 0, 10)
            ' TienKhac is stored as 0 on both paths. IDUSER is written only here, so an update
            ' keeps the user who created the slip.
            mSql = vSQL.SqlInsert(mSql, "TienKhac", 0, 0, 10)
            mSql = vSQL.SqlInsert(mSql, "IDUSER", vPermission.uid, 0, 10)
            mSql = vSQL.SqlInsert(mSql, "LoaiPK", LoaiPK, 0, 10)
            mSql = vSQL.SqlInsert(mSql, "MaCTV", txtMaCTV.SelectedValue, 0, 10)
            mSql = vSQL.SqlInsert(mSql, "TienCTV", txtTienCTV.Value, 0, 10)
        Else
            'Cập nhật PhieuKham
            mSql = "UPDATE PhieuKham SET SoPhieu=" & vStrings.vSQL(txtSoPhieu.Text, "") & "WHERE MaPK=" & vStrings.vSQL(itemid, "")
            mSql = vSQL.SqlUpdate(mSql, "MABN", txtMABN.Text, 0)
            mSql = vSQL.SqlUpdate(mSql, "HoTen", txtHoTen.Text, 0)
            mSql = vSQL.SqlUpdate(mSql, "NgayKham", txtNgayKham.Text, 1)
            mSql = vSQL.SqlUpdate(mSql, "GioiTinh", txtGioiTinh.SelectedIndex, 0)
            mSql = vSQL.SqlUpdate(mSql, "Tuoi", txtTuoi.Value, 0)
            mSql = vSQL.SqlUpdate(mSql, "DiaChi", txtDiaChi.Text, 0)
            mSql = vSQL.SqlUpdate(mSql, "NoiDung", txtNoiDung.Text, 0)
            mSql = vSQL.SqlUpdate(mSql, "HinhThucDT", txtHinhThucDT.SelectedIndex, 0)
            mSql = vSQL.SqlUpdate(mSql, "TrangThai", txtTrangThai.SelectedIndex, 0)
            mSql = vSQL.SqlUpdate(mSql, "NgayKT", txtNgayKT.Text, 1)
            ' On update NgayTD is stamped with today's date, not taken from txtNgayTD as the
            ' insert does.
            mSql = vSQL.SqlUpdate(mSql, "NgayTD", Today.Date.ToString, 1)
            mSql = vSQL.SqlUpdate(mSql, "GhiChu", txtGhiChu.Text, 0)
            mSql = vSQL.SqlUpdate(mSql, "KhauTru", txtTongKhauTru.Value, 0)
            mSql = vSQL.SqlUpdate(mSql, "ChietKhau", txtChietKhau.Value, 0)
            mSql = vSQL.SqlUpdate(mSql, "SoTien", txtTongTienDV.Value, 0)
            mSql = vSQL.SqlUpdate(mSql, "TienKhac", 0, 0)
            mSql = vSQL.SqlUpdate(mSql, "LoaiPK", LoaiPK, 0)
            mSql = vSQL.SqlUpdate(mSql, "MaCTV", txtMaCTV.SelectedValue, 0)
            mSql = vSQL.SqlUpdate(mSql, "TienCTV", txtTienCTV.Value, 0)
        End If
        mError = vADO.ExcuteSQL(mSql, "")
        If mError <> "" Then
            result = False
            vLibrary.msg.MgBox("Không thể lưu được dữ liệu. Lỗi là:" & vADO.GetErrorString(mError, ""), vLibrary.Buttons.vbOKOnly, "Thông báo", vLibrary.IconValue.vbNone, False)
        Else
            If itemid = "" Then CurrentId = mId
        End If
        Return result
    End Function

#Region "Procedure xử lý dữ liệu Detail"
    ''' <summary>
    ''' The loop continues after a failure and shows one message for each row that failed. A failed
    ''' row keeps "E", so a later call tries it again.
    ''' </summary>
    Public Sub SavePhieuKhamCTChange()
        Dim i As Integer : Dim idDetail As Long
        Dim ketQuaNew As String
        Dim mOrg, mError, mSql As String
        For i = 0 To dtgDichVu.Rows.Count - 1
            'Lưu với dòng có trạng thái = Edit: E
            mOrg = vConvert.CString(dtgDichVu("dtOriginal", i).Value)
            ' Only rows marked "E" are written, and only their KetQua. Each row is set back to "O"
            ' after its UPDATE succeeds.
            If mOrg = "E" Then
                ketQuaNew = dtgDichVu("dtKetQua", i).Value
                idDetail = vConvert.CIng(dtgDichVu("dtMaPKCT", i).Value)
                ' Single quotes in KetQua and CurrentId are doubled so the values stay inside
                ' their quoted SQL literals.
                mSql = "UPDATE PhieuKhamCT SET KetQua='" & Replace(ketQuaNew, "'", "''") & "' WHERE MAPK='" & Replace(CurrentId, "'", "''") & "' AND MAPKCT=" & idDetail
                mError = vADO.ExcuteSQL(mSql, "")
                If mError = "" Then
                    dtgDichVu("dtOriginal", i).Value = "O"
                Else
                    vLibrary.msg.MgBox("Không thể lưu được dữ liệu. Lỗi là:" & vADO.GetErrorString(mError, ""), vLibrary.Buttons.vbOKOnly, "Thông báo", vLibrary.IconValue.vbNone, False)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs two separate statements, and rows are chosen by CurrentId, not by the itemid argument.
    ''' The header money fields are written only when mHasChange is set. MABSCD is always set to the
    ''' selected MaCTV on every line of the slip.
    ''' </summary>
    Public Sub UpdateData(ByVal itemid As String)
        'Cập nhật lại số tiền.
        Dim mError, mSql As String
        If mHasChange Then
            'Moi cap nhat lai tien
            mSql = "UPDATE PhieuKham SET SoTien=" & txtTongTienDV.Value & " WHERE MAPK=" & vStrings.vSQL(CurrentId, "")
            mSql = vSQL.SqlUpdate(mSql, "KhauTru", txtTongKhauTru.Value, 0)
            mSql = vSQL.SqlUpdate(mSql, "ChietKhau", txtChietKhau.Value, 0)
            mSql = vSQL.SqlUpdate(mSql, "TienCTV", txtTienCTV.Value, 0)
            mError = vADO.ExcuteSQL(mSql, "")
            If mError <> "" Then vLibrary.msg.MgBox("Không thể lưu được dữ liệu. Lỗi là:" & vADO.GetErrorString(mError, ""), vLibrary.Buttons.vbOKOnly, "Thông báo", vLibrary.IconValue.vbNone, False)
        End If
        'Cap nhat lai bac si dieu tri
        mSql = "UPDATE PHIEUKHAMCT SET MABSCD='" & Replace(txtMaCTV.SelectedValue & "", "'", "''") & "' WHERE MAPK='" & Replace(CurrentId, "'", "''") & "'"
        mError = vADO.ExcuteSQL(mSql, "")
        If mError <> "" Then vLibrary.msg.MgBox("Không thể lưu được dữ liệu. Lỗi là:" & vADO.GetErrorString(mError, ""), vLibrary.Buttons.vbOKOnly, "Thông báo", vLibrary.IconValue.vbNone, False)
    End Sub

    ''' <summary>
    ''' Finds the list row whose column 7 holds CurrentId and rewrites it; a result below zero means
    ''' it was not found, and a new row is inserted at the top. The discount column shows KhauTru
    ''' plus ChietKhau, so 20,000 and 30,000 display as 50,000.
    ''' </summary>
    Public Sub AddToListView()
        Dim idx As Integer                                               '  0          1     2      3        4       5         6                 7 
        If CurrentId <> "" Then idx = vLibrary.mListView.FindItem(lstParent, CurrentId, 7)
        '                                                SoPhieu Họ và tên Tuổi Ngày Khám MaCTV  ThànhTiền Chiết khấu MaPK TienCTV
        If idx >= 0 Then vLibrary.mListView.ModifyItem(lstParent, idx, New String() {txtSoPhieu.Text, txtHoTen.Text, txtTuoi.Text, txtNgayKham.VNDate, txtMaCTV.Text, txtTongTienDV.Text, vConvert.FormatNumber(txtTongKhauTru.Value + txtChietKhau.Value), CurrentId, txtTienCTV.Text}) _
            Else vLibrary.mListView.AddItem(lstParent, 0, New String() {txtSoPhieu.Text, txtHoTen.Text, txtTuoi.Text, txtNgayKham.VNDate, txtMaCTV.Text, txtTongTienDV.Text, vConvert.FormatNumber(txtTongKhauTru.Value + txtChietKhau.Value), CurrentId, txtTienCTV.Text})
    End Sub

    ''' <summary>
    ''' Net amount is total minus discount minus deductions: 500,000 − 50,000 − 20,000 = 430,000.
    ''' </summary>
    Public Sub TinhThanhTien()
        txtTongTien.Text = txtTongTienDV.Value - txtChietKhau.Value - txtTongKhauTru.Value
    End Sub

    ''' <summary>
    ''' When mTiLe is 0 it computes the amount from the percentage, so 10% of 300,000 gives 30,000.
    ''' Otherwise it computes the percentage from the amount, so 45,000 of 300,000 gives 15. That
    ''' direction is skipped when ThanhTien is 0, which avoids a division by zero.
    ''' </summary>
    Public Sub TinhLuongCD(Optional ByVal mTiLe As Integer = 0)
        If mTiLe = 0 Then
            'Tinh tien
            txtTienCD.Text = txtThanhTien.Value * txtTiLeLuongCD.Value / 100
        Else
            'Tinh tu le
            If txtThanhTien.Value > 0 Then txtTiLeLuongCD.Text = txtTienCD.Value / txtThanhTien.Value * 100
        End If
    End Sub

    ''' <summary>
    ''' Same two directions as TinhLuongCD, applied to the TienSP and TiLeLuongSP fields.
    ''' </summary>
    Public Sub TinhLuongSP(Optional ByVal mTiLe As Integer = 0)
        If mTiLe = 0 Then
            txtTienSP.Text = txtThanhTien.Value * txtTiLeLuongSP.Value / 100
        Else
            If (txtThanhTien.Value > 0) Then txtTiLeLuongSP.Text = txtTienSP.Value / txtThanhTien.Value * 100
        End If
    End Sub

    ''' <summary>
    ''' Returns 0 unless both arguments are positive. For example, 30,000 of 300,000 gives 10.
    ''' </summary>
    Public Function TinhTiLePT(ByVal SoTien As Double, ByVal TongTien As Double) As Double
        Dim rResult As Double : rResult = 0
        If SoTien > 0 And TongTien > 0 Then rResult = SoTien / TongTien * 100
        Return rResult
    End Function

    ''' <summary>
    ''' Totals are summed from the grid columns. The collaborator amount is filled only when a MaCTV
    ''' is selected and is blank otherwise. The net amount is then recomputed from these totals.
    ''' </summary>
    Public Sub TinhTongTien()
        txtTongKhauTru.Text = mGridView.SummaryColumn(Me.dtgDichVu, "dtKhauTru")
        txtTongTienDV.Text = mGridView.SummaryColumn(Me.dtgDichVu, "dtThanhTien")
        If txtMaCTV.SelectedValue <> "" Then
            txtTienCTV.Text = mGridView.SummaryColumn(Me.dtgDichVu, "dtTienSP")
        Else
            txtTienCTV.Text = ""
        End If
        Call TinhThanhTien()
    End Sub

    ''' <summary>
    ''' CurrentDetailId set to 0 marks the next detail entry as a new line, and the quantity
    ''' defaults to 1.
    ''' </summary>
    Public Sub ClearControlDetail()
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
    ''' Loads one line of the CurrentId slip by MAPKCT into the detail controls. If no row is found,
    ''' nothing changes and CurrentDetailId keeps its old value.
    ''' </summary>
    Public Sub ViewItemDetail(ByVal itemid As Long)
        Dim mSql As String
        Dim tb As DataTable
        mSql = "SELECT P.*,DV.TenDV FROM PHIEUKHAMCT AS P LEFT JOIN DICHVU AS DV ON P.MADV=DV.MADV " & _
                " WHERE MAPK=" & vStrings.vSQL(CurrentId, "") & " AND MAPKCT=" & itemid
        tb = vADO.OpenTable(mSql, "PhieuKhamCT", False)
        If tb.Rows.Count > 0 Then
            csMaDV.rId = vConvert.CString(tb.Rows(0).Item("MADV"))
            csMaDV.rName = vConvert.CString(tb.Rows(0).Item("TenDV"))
            txtMaDV.Text = csMaDV.rId
            txtTenDV.Text = csMaDV.rName
            txtSoLuong.Text = vConvert.CDouble(tb.Rows(0).Item("SoLuong"), 0)
            txtDonGia.Text = vConvert.CDouble(tb.Rows(0).Item("DonGia"), 0)
            txtKhauTru.Text = vConvert.CDouble(tb.Rows(0).Item("KhauTru"), 0)
            ' ThanhTien is recomputed from price × quantity rather than read from storage. It must
            ' be set after those two fields and before the percentage on the next line, so 30,000
            ' of 300,000 gives 10.
            txtThanhTien.Text = txtDonGia.Value * txtSoLuong.Value
            txtKhauTruTL.Text = TinhTiLePT(txtKhauTru.Value, txtThanhTien.Value)
            txtMaBSCD.SelectedValue = vConvert.CString(tb.Rows(0).Item("MABSCD"))
            txtMaBSTH.SelectedValue = vConvert.CString(tb.Rows(0).Item("MABSTH"))
            txtTienCD.Text = vConvert.CDouble(tb.Rows(0).Item("TienCD"), 0)
            txtTienSP.Text = vConvert.CDouble(tb.Rows(0).Item("TienSP"), 0)
            txtTiLeLuongCD.Text = vConvert.CDouble(tb.Rows(0).Item("TiLeLuongCD"), 0)
            txtTiLeLuongSP.Text = vConvert.CDouble(tb.Rows(0).Item("TiLeLuongSP"), 0)
            txtGhiChuDV.Text = vConvert.CString(tb.Rows(0).Item("GhiChu"))
            txtKetQua.Text = vConvert.CString(tb.Rows(0).Item("KetQua"))
            CurrentDetailId = itemid
            btnAdd.Enabled = True
            lblMsg.Text = "Chi tiết dịch vụ"
        End If
    End Sub

#End Region


End Class
