' Handles the events of the exam-slip form: entering the slip header, its service lines, the money
' and wage amounts, and printing. The header is saved through SaveData and UpdateData. Each
' service line in PhieuKhamCT is inserted, updated or deleted by SaveItemDetail and
' DeleteItemDetail, and these are driven by btnEdit and btnDelete. CurrentId holds the saved slip
' and stays empty until the header is saved, so lines can only be added after that.
' CurrentDetailId holds the line being edited, and 0 means a new line. Amount boxes recompute one
' another through their Changed events.
Imports vConst = ClinicManager.modConst
Imports vLibrary.modFunctions
Imports vLibrary.vConvert
Imports vLibrary.vStrings
Imports vLibrary.vADO
Imports vLibrary.vSQL
Imports vLibrary.msg
Imports vLibrary.vForms
Imports ClinicManager.modFunctions

Partial Public Class frmPhieuKham_XN
    Inherits System.Windows.Forms.Form
#Region " Các hàm nhập liệu"
    ''' <summary>
    ''' Inserts a new PhieuKhamCT row when itemid is 0, otherwise updates the row matching both
    ''' CurrentId and itemid. It returns False and shows the error text when ExcuteSQL returns a
    ''' non-empty string.
    ''' </summary>
    Function SaveItemDetail(ByVal itemid As Long) As Boolean
        'Thực hiện lưu dữ liệu phiếu khám
        Dim SQL As String
        Dim rt As String
        Dim newId As Long
        SaveItemDetail = True
        If itemid = 0 Then
            ' Keys are numbered within one slip (filtered by MAPK): if MaxRecord gives 3 for this
            ' slip, the new line gets 4.
            newId = MaxRecord("PhieuKhamCT", "MAPKCT", "MAPK=" & vStrings.vSQL(CurrentId)) + 1
            ' The INSERT starts with only the key column; each SqlInsert call below adds one more
            ' column and its value to this statement.
            SQL = "INSERT INTO PhieuKhamCT(MaPKCT) VALUES(" & newId & ")"
            SQL = SqlInsert(SQL, "MAPK", CurrentId, 0, 10)
            SQL = SqlInsert(SQL, "MADV", csMaDV.rId, 0, 10)
            SQL = SqlInsert(SQL, "SoLuong", txtSoLuong.Value, 0, 10)
            SQL = SqlInsert(SQL, "DonGia", txtDonGia.Value, 0, 10)
            SQL = SqlInsert(SQL, "KhauTru", txtKhauTru.Value, 0, 10)
            SQL = SqlInsert(SQL, "MABSCD", txtMaBSCD.SelectedValue, 0, 10)
            SQL = SqlInsert(SQL, "MABSTH", txtMaBSTH.SelectedValue, 0, 10)
            SQL = SqlInsert(SQL, "TiLeLuongCD", txtTiLeLuongCD.Value, 0, 10)
            SQL = SqlInsert(SQL, "TiLeLuongSP", txtTiLeLuongSP.Value, 0, 10)
            SQL = SqlInsert(SQL, "TienCD", txtTienCD.Value, 0, 10)
            SQL = SqlInsert(SQL, "TienSP", txtTienSP.Value, 0, 10)
            ' NgayPS is stamped with today's date, not the exam date, on both insert and update.
            SQL = SqlInsert(SQL, "NgayPS", Today.Date.ToString, 0, 10)
            SQL = SqlInsert(SQL, "GhiChu", txtGhiChuDV.Text, 0, 10)
            SQL = SqlInsert(SQL, "KetQua", txtKetQua.Text, 0, 10)
            SQL = SqlInsert(SQL, "TrangThai", 0, 0, 10)
        Else
            ' The WHERE needs both MAPK and MAPKCT because MAPKCT is only numbered within a slip;
            ' the SqlUpdate calls add the other SET pairs.
            SQL = "UPDATE PHIEUKHAMCT SET MADV=" & vStrings.vSQL(csMaDV.rId) & " WHERE MAPK=" & vStrings.vSQL(CurrentId) & " AND MAPKCT=" & itemid
            SQL = SqlUpdate(SQL, "SoLuong", txtSoLuong.Value)
            SQL = SqlUpdate(SQL, "DonGia", txtDonGia.Value)
            SQL = SqlUpdate(SQL, "KhauTru", txtKhauTru.Value)
            SQL = SqlUpdate(SQL, "MABSCD", txtMaBSCD.SelectedValue)
            SQL = SqlUpdate(SQL, "MABSTH", txtMaBSTH.SelectedValue)
            SQL = SqlUpdate(SQL, "TiLeLuongCD", txtTiLeLuongCD.Value)
            SQL = SqlUpdate(SQL, "TiLeLuongSP", txtTiLeLuongSP.Value)
            SQL = SqlUpdate(SQL, "TienCD", txtTienCD.Value)
            SQL = SqlUpdate(SQL, "TienSP", txtTienSP.Value)
            SQL = SqlUpdate(SQL, "NgayPS", Today.Date.ToString)
            SQL = SqlUpdate(SQL, "GhiChu", txtGhiChuDV.Text)
            SQL = SqlUpdate(SQL, "KetQua", txtKetQua.Text)
            SQL = SqlUpdate(SQL, "TrangThai", 0)
        End If
        rt = vLibrary.vADO.ExcuteSQL(SQL)
        ' An empty string from ExcuteSQL means success.
        If rt <> "" Then
            SaveItemDetail = False
            MgBox("Không thể lưu được dữ liệu. Lỗi là:" & GetErrorString(rt))
        Else
            ' Only an insert changes CurrentDetailId, so a second save of the same line becomes an
            ' update instead of a duplicate insert.
            If itemid = 0 Then 'Lưu thành công ma dịch vụ
                CurrentDetailId = newId
            End If
        End If
    End Function
    ''' <summary>
    ''' Returns the ExcuteSQL result unchanged: empty on success, error text otherwise;
    ''' btnDelete_Click removes the grid row only when it is empty.
    ''' </summary>
    Function DeleteItemDetail(ByVal itemid As Long) As String
        Dim SQL As String, rt As String
        DeleteItemDetail = ""
        SQL = "DELETE FROM PhieuKhamCT WHERE MAPK=" & vStrings.vSQL(CurrentId) & " AND MAPKCT=" & itemid
        rt = vLibrary.vADO.ExcuteSQL(SQL)
        DeleteItemDetail = rt
    End Function
    ''' <summary>
    ''' Filters the cached dtLuongCD table to rows for this MABS whose NgayTD is on or before
    ''' NgayPS, and reads TiLe from the first row in the view's current order. It returns 0 when no
    ''' row matches or when any exception occurs.
    ''' </summary>
    Function GetTiLeLuongCD(ByVal MABS As String, ByVal NgayPS As String) As Double
        GetTiLeLuongCD = 0
        Try
            dtLuongCD.DefaultView.RowFilter = "MABS='" & MABS & "' AND  NgayTD<=" & vStrings.vSQL(NgayPS, "D")
            If dtLuongCD.DefaultView.Count > 0 Then
                GetTiLeLuongCD = CDouble(dtLuongCD.DefaultView.Item(0).Row.Item("TiLe"))
            End If
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Refuses only when the SuaDoiPK permission value is 0, CurrentId is non-empty and btnNew is
    ''' disabled; it shows a message then, and returns True in every other case.
    ''' </summary>
    Function KiemTraQuyenSua() As Boolean
        KiemTraQuyenSua = True
        If cGeneral.cPhanQuyenCT.Items("SuaDoiPK").Value = 0 And (CurrentId <> "" And btnNew.Enabled = False) Then
            MgBox("Bạn không có sửa đổi phiếu khám bệnh")
            Return False
        End If
    End Function
#End Region
#Region " Các hàm khai báo biến"

#End Region
#Region " Các hàm in gồm print,Preview"
    ''' <summary>
    ''' Loads the slip's lines joined with the slip header and service, binds them to the report
    ''' file, and prints. The PhieuKhamXN variant also joins the department and the MACTV staff
    ''' name. It always returns an empty string.
    ''' </summary>
    Function PrintReport(ByVal ReptName As String, ByVal e As System.Windows.Forms.MouseEventArgs) As String
        Dim rpt As New vLibrary.clsReport, SQL As String
        ' Number of copies per print: stays 1 for request slips, otherwise becomes SoBanInPK.
        Dim rcount As Integer = 1 '29/04/2009 In mỗi lần mấy phiếu
        Dim InPYC As Long
        If Me.sLoaiPK = "PhieuKhamXN" Then
            SQL = "SELECT PC.MAPK,SOPHIEU AS MABN,NgayKham,HoTen,Tuoi,GioiTinh,PK.DiaChi,MaLoaiBN,SoTheBHYT,NoiDung,MAPKCT,PC.MADV, TenDV,SoLuong,PC.DonGia,PC.KhauTru,SoTien,PK.ChietKhau+PK.KhauTru as ChietKhau,DV.MaKhoa,KhoaPB.TenKhoa,TDVT,ChiSoBT, KetQua,NhanVien.TenNV AS TenCTV" & _
                  " FROM (((PhieuKhamCT as PC LEFT JOIN PhieuKham AS PK ON PC.MAPK=PK.MAPK) " & _
                  " LEFT JOIN DICHVU as DV ON PC.MADV=DV.MADV) " & _
                  " LEFT JOIN KhoaPB ON DV.MAKHOA=KhoaPB.MaKhoa)" & _
                  " LEFT JOIN NHANVIEN ON PK.MACTV=NhanVien.MANV" & _
                  " WHERE PC.MAPK=" & vStrings.vSQL(CurrentId) & _
                  " ORDER BY MAPKCT"
        Else
            SQL = "SELECT PC.MAPK,SOPHIEU AS MABN,NgayKham,HoTen,Tuoi,GioiTinh,DiaChi,MaLoaiBN,SoTheBHYT,NoiDung,MAPKCT,PC.MADV, TenDV,SoLuong,PC.DonGia,PC.KhauTru,SoTien,PK.ChietKhau+PK.KhauTru as ChietKhau,KetQua " & _
                  " FROM (PhieuKhamCT as PC LEFT JOIN PhieuKham AS PK ON PC.MAPK=PK.MAPK) " & _
                  " LEFT JOIN DICHVU as DV ON PC.MADV=DV.MADV " & _
                  " WHERE PC.MAPK=" & vStrings.vSQL(CurrentId) & _
                  " ORDER BY MAPKCT"
        End If
        ' Report names starting with "PhieuYC" (such as "PhieuYCA5.rpt" from btnPrintRQ) pass the
        ' condition InPYC=0 to InsertPre.
        If Strings.Left(ReptName, 7) = "PhieuYC" Then 'In phiếu yêu cầu nhập việc in có ghi lại trạng thái in phiếu yêu cầu
            InPYC = 1
            SQL = InsertPre(SQL, "InPYC=0")
        Else
            rcount = SoBanInPK
            InPYC = 0
        End If

        Me.Cursor = Cursors.WaitCursor
        lblMsg.Text = "Đang in phiếu"
        ' txtNgayKham.Text must parse as a date or CType throws here; the date line is built from
        ' day and month (each passed to SetId with width 2) and the year.
        Dim sDate As Date = CType(txtNgayKham.Text, Date)
        Dim Lstr As String = "Ngày " & SetId(sDate.Day, 2) & " tháng " & SetId(sDate.Month, 2) & " năm " & CString(sDate.Year)
        Dim rcd As DataSet = OpenDataSet(SQL, "PhieuKham")
        ' The report file is looked up under the PathData() folder.
        rpt.LoadReport(PathData() & ReptName)
        rpt.SetDataSource(rcd)
        rpt.InitCrv()
        rpt.SetParam("lNgay", Lstr)
        Me.Cursor = Cursors.Default
        'Phương án in báo cáo và sáo báo cáo...
        If Not (e Is Nothing) Then
            If e.Button = MouseButtons.Right Then
                rpt.PrinterName = cGeneral.GetDefaultPrinter
                rpt.PrintReport(1, rcount)
            Else
                rpt.PrintReport(0)
            End If
        Else
            rpt.PrinterName = cGeneral.GetDefaultPrinter
            rpt.PrintReport(1, rcount)
        End If
        lblMsg.Text = "Đã in phiếu"
        PrintReport = ""
    End Function
#End Region

#Region " Các hàm sự kiện "
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' If a new slip was never saved but its input is valid, asks whether to save first. After
    ''' that, any saved slip has its header and pending line changes written and the parent list
    ''' refreshed. Saving in the first block sets CurrentId, so the second block also runs in that
    ''' case.
    ''' </summary>
    Private Sub frmPhieuKham_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If btnNew.Enabled = False And CurrentId = "" And ValidControl(False) Then
            Dim rt As Long
            rt = MgBox("Bạn có ghi lại dữ liệu vừa nhập không?", vLibrary.Buttons.vbYesNo)
            If rt = MsgBoxResult.Yes Then
                btnSave_Click(sender, e) 'Lưu dữ liệu vào table ví dụ Lophoc
            End If
        End If
        If CurrentId <> "" Then
            UpdateData(CurrentId)
            SavePhieuKhamCTChange()
            If Not lstParent Is Nothing Then AddToListView()
        End If
    End Sub

    ''' <summary>
    ''' Shortcut keys: F4 new (only when allowed), F6 save header, F7 add line, F8 edit/save line,
    ''' F9 print, F10 print request slip, F3 pick service.
    ''' </summary>
    Private Sub frmPhieuKham_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F4 Then
            If btnNew.Enabled Then btnNew_Click(sender, e)
        ElseIf e.KeyCode = Keys.F6 Then
            btnSave_Click(sender, e)
        ElseIf e.KeyCode = Keys.F7 Then
            btnAdd_Click(sender, e)
        ElseIf e.KeyCode = Keys.F8 Then
            btnEdit_Click(sender, e)
        ElseIf e.KeyCode = Keys.F9 Then
            btnPrint_MouseDown(sender, Nothing)
        ElseIf e.KeyCode = Keys.F10 Then
            btnPrintRQ_MouseDown(sender, Nothing)
        ElseIf e.KeyCode = Keys.F3 Then
            btnSelDichVu_Click(sender, Nothing)
        End If
    End Sub

    Private Sub frmPhieuKham_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm(Me)
        InitInfo()
        ' An empty CurrentId opens a blank slip; otherwise the existing slip is loaded.
        If Me.CurrentId = "" Then
            ClearControl()
        Else
            ViewItem(Me.CurrentId, "")
        End If
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' The current slip and its line changes are written before the form is cleared, so
        ' switching to a new slip does not lose edits.
        UpdateData(CurrentId)
        SavePhieuKhamCTChange()
        ClearControlDetail()
        ClearControl()
        ' A disabled btnNew marks new-entry mode, which FormClosing, btnSave_Click and
        ' KiemTraQuyenSua all test.
        btnNew.Enabled = False
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim rs As Boolean, bId As Integer = -1, tId As String
        If Not KiemTraQuyenSua() Then Exit Sub
        If Not ValidControl(True) Then Exit Sub
        ' tId keeps CurrentId from before SaveData, so the code can tell afterwards whether this
        ' save created the slip.
        tId = CurrentId
        rs = SaveData(CurrentId)
        If rs Then
            ' An enabled btnNew means an existing slip was edited; a disabled one means a new slip
            ' was added.
            lblMsg.Text = IIf(btnNew.Enabled, "Đã được sửa thành công", "Đã thêm thành công")
            SavePhieuKhamCTChange()
            If Not lstParent Is Nothing Then
                AddToListView()
            End If
            If Not btnNew.Enabled Then btnAdd.Focus()
            ' After the first save of a new slip, btnNew is enabled again, which leaves new-entry
            ' mode.
            If tId = "" Then btnNew.Enabled = True
            mHasChange = False
        End If
    End Sub

    ''' <summary>
    ''' Lines need a saved header, so this stops with a message while CurrentId is empty. Otherwise
    ''' it clears the line inputs and switches to the entry page.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If Not KiemTraQuyenSua() Then Exit Sub
        If CurrentId = "" Then
            MgBox("Bạn cần nhập đầy đủ các thông tin ở Phần bệnh nhân sau đó nhấn nút ghi mới thêm được dịch vụ")
            Exit Sub
        End If
        ClearControlDetail()
        ' A disabled btnAdd marks a new line in progress; btnEdit_Click uses it to choose its
        ' message and re-enables it after saving.
        btnAdd.Enabled = False
        tblDichVu.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' Derives the discount amount from the rate on the service total; for example, 10 on 2,000,000
    ''' gives 200,000. It runs only when both values are positive, so clearing the rate to 0 leaves
    ''' the amount as it was.
    ''' </summary>
    Private Sub txtChietKhauTL_Changed() Handles txtChietKhauTL.Changed
        Dim tiLe As Double = txtChietKhauTL.Value, tien As Double
        If tiLe > 0 And txtTongTienDV.Value > 0 Then
            tien = txtTongTienDV.Value * tiLe / 100
            Me.txtChietKhau.Text = vLibrary.vConvert.CDouble(tien)
            TinhThanhTien()
        End If
    End Sub

    ''' <summary>
    ''' Moves focus into the grid only when it has rows.
    ''' </summary>
    Private Sub pDichVu_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles pDichVu.GotFocus
        If dtgDichVu.Rows.Count > 0 Then
            dtgDichVu.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Page 1 is the line entry page, where btnEdit acts as the save button and an empty quantity
    ''' defaults to 1.
    ''' </summary>
    Private Sub tblDichVu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tblDichVu.SelectedIndexChanged
        If tblDichVu.SelectedIndex = 1 Then
            btnEdit.Text = "Ghi(F8)"
            If txtSoLuong.Text = "" Then txtSoLuong.Text = 1
        Else
            btnEdit.Text = "Sửa(F8)"
        End If
    End Sub

    ''' <summary>
    ''' On the list page (0) it opens the selected line, as a double-click does. On the entry page
    ''' it validates and saves the line, then updates or appends the grid row and recomputes the
    ''' totals.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If Not KiemTraQuyenSua() Then Exit Sub
        If tblDichVu.SelectedIndex = 0 Then
            dtgDichVu_CellDoubleClick(sender, Nothing)
        Else
            Dim rt As Long, bId As Integer
            If Not ValidDetailControl(True, False) Then Exit Sub
            ' rt keeps the line id from before the save: 0 means this was a new line.
            rt = CurrentDetailId
            Dim rs As Boolean
            rs = SaveItemDetail(CurrentDetailId)
            If rs Then
                lblMsg.Text = IIf(btnAdd.Enabled, "Đã được sửa thành công", "Đã thêm thành công")
                ' Finds the grid row whose dtMAPKCT matches; the amount column is quantity times
                ' price, for example 2 × 150,000 gives 300,000.
                bId = mGridView.FindItemByName(dtgDichVu, CurrentDetailId, "dtMAPKCT")
                If bId >= 0 Then
                    mGridView.ModifyItem(dtgDichVu, bId, bId + 1, txtMaDV.Text.Trim, txtTenDV.Text.Trim, txtSoLuong.Text, txtDonGia.Text, vLibrary.vConvert.FormatNumber(txtSoLuong.Value * txtDonGia.Value), txtKetQua.Text, CurrentDetailId, "O", txtKhauTru.Value, txtTienSP.Value)
                Else
                    ' No matching row means a new line, which is appended with row number
                    ' Rows.Count + 1.
                    mGridView.AddItem(dtgDichVu, 0, dtgDichVu.Rows.Count + 1, txtMaDV.Text.Trim, txtTenDV.Text.Trim, txtSoLuong.Text, txtDonGia.Text, vLibrary.vConvert.FormatNumber(txtSoLuong.Value * txtDonGia.Value), txtKetQua.Text, CurrentDetailId, "O", txtKhauTru.Value, txtTienSP.Value)
                End If
                ' After a new line, focus returns to btnAdd for the next entry; after an edit, the
                ' view goes back to the list page.
                If rt = 0 Then
                    btnAdd.Enabled = True
                    btnAdd.Focus()
                Else
                    tblDichVu.SelectedIndex = 0
                    dtgDichVu.Focus()
                End If
                TinhTongTien()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works only on the list page and only for rows whose dtMAPKCT is above 0. The grid row is
    ''' removed only when the database delete succeeds, and totals are recomputed either way.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If tblDichVu.SelectedIndex <> 0 Then Exit Sub
        If Not KiemTraQuyenSua() Then Exit Sub
        Dim bId As String, rt As Long, rs As String
        If dtgDichVu.CurrentRow Is Nothing Then Exit Sub
        bId = vLibrary.vConvert.ToNumber(dtgDichVu.CurrentRow.Cells("dtMAPKCT").Value)
        If CDbl(bId) > 0 Then
            rt = MgBox("Bạn có đồng ý xoá dịch vụ đang chọn ra khỏi phiếu khám không?", vLibrary.Buttons.vbYesNo)
            If rt <> MsgBoxResult.Yes Then Exit Sub
            If CDbl(bId) > 0 Then
                rs = DeleteItemDetail(bId)
                If rs = "" Then
                    dtgDichVu.Rows.Remove(dtgDichVu.CurrentRow)
                Else
                    MgBox("Không thể xoá được dữ liệu. Lỗi là:" & GetErrorString(rs))
                End If
                TinhTongTien()
            End If
        End If
    End Sub

    'Thay cách điều kiển 17/02/2010
    'Phần xử lý tính toán và chi trả hoa hồng
    'Người ta hỏi để tính lương cơ bản và lương sản phẩm thì chọn lương sản phẩm (Cho phép nhập) nếu
    'không chọn thì lương sản phẩm = lương sản phẩm max - Lương cơ bản
    Private Sub txtSoLuong_Changed() Handles txtSoLuong.Changed
        ' Quantity, price and rate changes call the wage routines with 0, while direct edits of
        ' txtTienCD/txtTienSP call them with 1.
        TinhLuongSP(0)
        TinhLuongCD(0)
    End Sub
    Private Sub txtSoLuong_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoLuong.TextChanged
        ' The line amount is quantity times price, for example 3 × 50,000 gives 150,000; the
        ' discount is then recomputed from its rate.
        txtThanhTien.Text = txtSoLuong.Value * txtDonGia.Value
        txtChietKhauTL_Changed()
    End Sub
    Private Sub txtDonGia_Changed() Handles txtDonGia.Changed
        TinhLuongSP(0)
        TinhLuongCD(0)
    End Sub
    Private Sub txtDonGia_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDonGia.TextChanged
        txtThanhTien.Text = txtSoLuong.Value * txtDonGia.Value
        txtChietKhauTL_Changed()
    End Sub
    ''' <summary>
    ''' Derives the deduction amount from its rate on the line amount, for example 5 on 150,000
    ''' gives 7,500; it is skipped unless both values are positive.
    ''' </summary>
    Private Sub txtKhauTruTL_Changed() Handles txtKhauTruTL.Changed
        Dim tiLe As Double = txtKhauTruTL.Value, tien As Double
        If tiLe > 0 And txtThanhTien.Value > 0 Then
            tien = txtThanhTien.Value * tiLe / 100
            Me.txtKhauTru.Text = vLibrary.vConvert.CDouble(tien)
        End If
    End Sub
    Private Sub txtKhauTru_Changed() Handles txtKhauTru.Changed
        ' The reverse direction: the rate is recomputed from the amount, so the two boxes stay
        ' consistent whichever one is edited.
        Me.txtKhauTruTL.Text = TinhTiLePT(txtKhauTru.Value, txtThanhTien.Value)
    End Sub

    Private Sub txtChietKhau_Changed() Handles txtChietKhau.Changed
        ' Same pairing for the slip discount, followed by recomputing the payable total.
        Me.txtChietKhauTL.Text = TinhTiLePT(txtChietKhau.Value, txtTongTienDV.Value)
        TinhThanhTien()
    End Sub

    Private Sub grpDichVu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grpDichVu.KeyDown
    End Sub

    Private Sub txtTongTienDV_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTongTienDV.TextChanged
        ' Marks the slip as changed; btnSave_Click resets mHasChange after a successful save.
        mHasChange = True
    End Sub

    Private Sub txtTongKhauTru_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTongKhauTru.TextChanged
        mHasChange = True
    End Sub

    ''' <summary>
    ''' Loads the chosen service's price, unit and product wage rate. It then refreshes the doctor
    ''' rate and both wage amounts. Nothing changes when the service is not found.
    ''' </summary>
    Private Sub csMaDV_Change() Handles csMaDV.Change
        Dim rs As DataTable, MADV As String, SQL As String
        MADV = csMaDV.rId
        SQL = "SELECT MADV,TENDV,DonGia,DonGiaBH,TiLeLuongSP,MaLoaiDV,TDVT FROM DichVu WHERE MADV=" & vStrings.vSQL(MADV)
        rs = vLibrary.vADO.OpenTable(SQL, "DichVu")
        If rs.Rows.Count > 0 Then
            txtDonGia.Text = CDouble(rs.Rows(0).Item("DonGia"))
            txtTDVT.Text = CString(rs.Rows(0).Item("TDVT"))
            txtTiLeLuongSP.Text = CDouble(rs.Rows(0).Item("TiLeLuongSP"))
            txtMaBSCD_SelectedIndexChanged(Nothing, Nothing)
            TinhLuongCD(0)
            TinhLuongSP(0)
        End If
    End Sub

    Private Sub txtMaBSCD_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaBSCD.SelectedIndexChanged
        ' The rate is looked up for the chosen doctor as of the exam date; an empty selection
        ' leaves the current rate untouched.
        If txtMaBSCD.SelectedValue <> "" Then
            Dim rt As Double
            rt = GetTiLeLuongCD(txtMaBSCD.SelectedValue, CStr(txtNgayKham.Value))
            Me.txtTiLeLuongCD.Text = rt
            TinhLuongCD(0)
        End If
    End Sub
    Private Sub txtMaBN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSoPhieu.KeyDown
        ' F2 in the slip number box loads that slip through ViewItem with the "MABN" mode.
        If e.KeyCode = Keys.F2 Then
            Dim bId As String
            bId = Me.txtSoPhieu.Text.Trim
            If bId <> "" Then
                ViewItem(bId, "MABN")
            End If
        End If
    End Sub
    Private Sub btnPrint_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrint.MouseDown
        ' Pending line changes are written first so the printed report reads current data; the
        ' request-slip print does not do this.
        SavePhieuKhamCTChange()
        PrintReport(ReportName, e)
    End Sub

    Private Sub btnPrintRQ_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrintRQ.MouseDown
        PrintReport("PhieuYCA5.rpt", e)
    End Sub
    Private Sub txtTiLeLuongSP_Changed() Handles txtTiLeLuongSP.Changed
        TinhLuongSP(0)
    End Sub

    Private Sub txtTiLeLuongCD_Changed() Handles txtTiLeLuongCD.Changed
        TinhLuongCD(0)
    End Sub

    Private Sub txtTienCD_Changed() Handles txtTienCD.Changed
        TinhLuongCD(1)
    End Sub

    Private Sub txtTienSP_Changed() Handles txtTienSP.Changed
        TinhLuongSP(1)
    End Sub

    Private Sub txtMaCTV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaCTV.SelectedIndexChanged
        ' With no collaborator the amount is cleared; otherwise it is the sum of the grid's
        ' dtTienSP column.
        If txtMaCTV.SelectedValue = "" Then
            txtTienCTV.Text = ""
        Else
            txtTienCTV.Text = mGridView.SummaryColumn(dtgDichVu, "dtTienSP")
        End If
    End Sub

    Private Sub txtTienCTV_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTienCTV.TextChanged
        mHasChange = True
    End Sub

    Private Sub btnLock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLock.Click

    End Sub

    Private Sub cMABN_Change() Handles cMABN.Change
        GetBenhNhan(cMABN.rId)
    End Sub
    Private Sub txtHoTen_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHoTen.GotFocus
        lblMsg.Text = "Nhấn F4 để tìm, F3 Khai mới, F2 sửa thông tin bệnh nhân"
    End Sub

    ''' <summary>
    ''' F2 opens the patient form for the current patient (only when one is set); F3 opens it blank
    ''' for a new patient.
    ''' </summary>
    Private Sub txtHoTen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHoTen.KeyDown
        If e.KeyCode = Keys.F2 Then
            If txtMABN.Text <> "" Then
                My.Forms.frmBenhNhan.CurrentId = txtMABN.Text
                My.Forms.frmBenhNhan.ShowDialog()
            End If
        ElseIf e.KeyCode = Keys.F3 Then
            My.Forms.frmBenhNhan.CurrentId = ""
            My.Forms.frmBenhNhan.ShowDialog()
        End If
    End Sub

    Private Sub txtKetQua_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKetQua.KeyDown
        If e.KeyCode = Keys.F5 Then
        End If
    End Sub
    ''' <summary>
    ''' Expands the shorthands dt, at and bt wherever those letter pairs appear. When the text is
    ''' longer than 2 characters the word is wrapped in parentheses, so "10bt" becomes "10(Bình
    ''' thường)" while "bt" alone becomes "Bình thường". The length is re-read before each Replace.
    ''' </summary>
    Private Sub txtKetQua_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKetQua.Leave
        txtKetQua.Text = Replace(txtKetQua.Text, "dt", IIf(txtKetQua.Text.Trim.Length > 2, "(Dương tính)", "Dương tính"))
        txtKetQua.Text = Replace(txtKetQua.Text, "at", IIf(txtKetQua.Text.Trim.Length > 2, "(Âm tính)", "Âm tính"))
        txtKetQua.Text = Replace(txtKetQua.Text, "bt", IIf(txtKetQua.Text.Trim.Length > 2, "(Bình thường)", "Bình thường"))
    End Sub
    ''' <summary>
    ''' Acts only on columns before index 5. If a new, unsaved line has valid input, answering Yes
    ''' keeps the entry page open so the user can press save. Otherwise the selected line is loaded
    ''' into the inputs, replacing what was typed.
    ''' </summary>
    Private Sub dtgDichVu_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgDichVu.CellDoubleClick
        If dtgDichVu.Rows.Count > 0 AndAlso dtgDichVu.CurrentCell IsNot Nothing AndAlso dtgDichVu.CurrentCell.ColumnIndex < 5 Then
            If CurrentDetailId = 0 Then
                If ValidDetailControl(False, True) Then
                    Dim rt As Long
                    rt = MgBox("Bạn có ghi lại dịch vụ vừa nhập không. Nếu có hãy nhấn nút Ghi", vLibrary.Buttons.vbYesNo)
                    If rt = MsgBoxResult.Yes Then
                        tblDichVu.SelectedIndex = 1
                        Exit Sub
                    End If
                End If
            End If
            Dim bId As Integer
            bId = vLibrary.vConvert.CIng(dtgDichVu.CurrentRow.Cells("dtMAPKCT").Value)
            ViewItemDetail(bId)
            tblDichVu.SelectedIndex = 1
        End If
    End Sub

    Private Sub dtgDichVu_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgDichVu.CellEndEdit

    End Sub

    Private Sub txtHoTen_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHoTen.Validated
        ' Capitalises each word of the patient name once the box passes validation.
        txtHoTen.Text = StrConv(txtHoTen.Text, VbStrConv.ProperCase)
    End Sub

    '09/02/2009
    Private Sub dtgDichVu_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgDichVu.CellEnter
        ' Shows the result-shorthand hint only while column index 6 is entered.
        If e.ColumnIndex = 6 Then
            lblMsg.Text = "Gõ tắt:at-->Âm tính,dt-->Dương tính,bt-->Bình thường;VD 10(bt)-->10(Bình thường)"
        Else
            lblMsg.Text = ""
        End If
    End Sub
#End Region
End Class
