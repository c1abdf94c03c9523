' Event handlers and printing for an exam-slip form that keeps a patient-level record and its list
' of service lines. CurrentId must be set by a successful save before any service line can be
' added. tblDichVu switches between the list (index 0) and the line editor (index 1), and btnEdit
' either opens the selected row or saves the editor depending on that index. Percentage and amount
' fields are kept in step in both directions. Saving or deleting a line recomputes the totals
' through TinhTongTien, and mHasChange is raised by the total fields and cleared on a successful
' save.
Imports vLibrary

#Region " Code "
Partial Public Class frmPhieuKham_XN1
    Inherits System.Windows.Forms.Form

#Region " Declaration "

#End Region

#Region " Helper "
    ''' <summary>
    ''' Builds one query over the slip's detail lines, binds it to the named report, and prints it.
    ''' Always returns an empty string.
    ''' </summary>
    Public Function PrintReport(ByVal ReptName As String, ByVal e As System.Windows.Forms.MouseEventArgs) As String
        Dim f As New clsReport
        Dim dtReport As Date
        Dim dsReport As DataSet
        Dim lId As Long
        Dim zNumber As Integer = 1
        Dim zSQL As String
        ' The "PhieuKhamXN" slip type also joins the department and staff tables to get TenKhoa,
        ' TDVT, ChiSoBT and the collaborator name. The other branch reads only the service table.
        If sLoaiPK = "PhieuKhamXN" Then
            zSQL = "SELECT PC.MAPK,MABN,NgayKham,HoTen,Tuoi,GioiTinh,PK.DiaChi,MaLoaiBN,SoTheBHYT,NoiDung,MAPKCT,PC.MADV, TenDV,SoLuong,PC.DonGia,PC.KhauTru,SoTien,PK.ChietKhau+PK.KhauTru as ChietKhau"
            zSQL &= ",DV.MaKhoa,KhoaPB.TenKhoa,TDVT,ChiSoBT, KetQua,NhanVien.TenNV AS TenCTV"
            zSQL &= " FROM (((PhieuKhamCT as PC LEFT JOIN PhieuKham AS PK ON PC.MAPK=PK.MAPK) "
            zSQL &= " LEFT JOIN DICHVU as DV ON PC.MADV=DV.MADV) "
            zSQL &= " LEFT JOIN KhoaPB ON DV.MAKHOA=KhoaPB.MaKhoa) LEFT JOIN NHANVIEN ON PK.MACTV=NhanVien.MANV WHERE PC.MAPK=" & vStrings.vSQL(CurrentId, "")
        Else
            zSQL = "SELECT PC.MAPK,MABN,NgayKham,HoTen,Tuoi,GioiTinh,DiaChi,MaLoaiBN,SoTheBHYT,NoiDung,MAPKCT,PC.MADV, TenDV,SoLuong,PC.DonGia,PC.KhauTru,SoTien,PK.ChietKhau+PK.KhauTru as ChietKhau,KetQua "
            zSQL &= " FROM (PhieuKhamCT as PC LEFT JOIN PhieuKham AS PK ON PC.MAPK=PK.MAPK) "
            zSQL &= " LEFT JOIN DICHVU as DV ON PC.MADV=DV.MADV "
            zSQL &= " WHERE PC.MAPK=" & vStrings.vSQL(CurrentId, "")
        End If
        ' Rows are ordered by detail id so printed lines follow the order in which they were
        ' entered.
        zSQL &= " ORDER BY MAPKCT"

        ' Request slips (names starting "PhieuYC") pass the "InPYC=0" condition through InsertPre
        ' and print one copy. Every other report prints SoBanInPK copies.
        If Strings.Left(ReptName, 7) = "PhieuYC" Then 'Khong phai phieu kham
            lId = 1
            zSQL = InsertPre(zSQL, "InPYC=0", "")
        Else
            zNumber = SoBanInPK
            lId = 0
        End If
        Me.Cursor = Cursors.WaitCursor
        lblMsg.Text = "Đang in phiếu"
        ' Implicit conversion of the text box to Date, so the text must parse as a date under the
        ' current culture.
        dtReport = txtNgayKham.Text
        Dim zNgay As String
        zNgay = "Ngày " & vStrings.SetId(dtReport.Day, 2) & " tháng " & vStrings.SetId(dtReport.Month, 2) & " năm " & vConvert.CString(dtReport.Year)

        dsReport = vADO.OpenDataSet(zSQL, "PhieuKham", False)
        f.LoadReport(vADO.PathData & ReptName)
        f.SetDataSource(dsReport)
        f.InitCrv(1, "")
        f.SetParam("lNgay", zNgay)
        Me.Cursor = Cursors.Default

        ' e is Nothing when printing comes from F9/F10. That case and a right click both send
        ' zNumber copies to the default printer. Any other mouse button calls mode 0 with a single
        ' copy.
        If e Is Nothing = False Then
            If (e.Button) = Windows.Forms.MouseButtons.Right Then
                f.PrinterName = GetDefaultPrinter()
                f.PrintReport(1, zNumber, Nothing)
            Else
                f.PrintReport(0, 1, Nothing)
            End If
        Else
            f.PrinterName = GetDefaultPrinter()
            f.PrintReport(1, zNumber, Nothing)
        End If
        lblMsg.Text = "Đã in phiếu"
        Return ""
    End Function
#End Region

#Region " Control "
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Offers to save only a new, unsaved record: btnNew disabled, no id yet, and inputs valid
    ''' without messages. Whenever an id exists, the parent list is refreshed.
    ''' </summary>
    Private Sub frmPhieuKham_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If btnNew.Enabled = False And CurrentId = "" And ValidControl(False) Then
            Dim iRes As Long
            iRes = MgBox("Bạn có ghi lại dữ liệu vừa nhập không?", vLibrary.Buttons.vbYesNo, "Thông báo", vLibrary.IconValue.vbNone, False)
            If iRes = vbYes Then
                btnSave_Click(sender, e)
            End If
        End If
        If CurrentId <> "" Then
            UpdateData(CurrentId)
            AddToListView()
        End If
    End Sub
    ''' <summary>
    ''' F9 and F10 pass Nothing as mouse arguments, so both take the default-printer branch of
    ''' PrintReport.
    ''' </summary>
    Private Sub frmPhieuKham_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F4
                If btnNew.Enabled Then
                    btnNew_Click(sender, e)
                End If
            Case Keys.F6
                btnSave_Click(sender, e)
            Case Keys.F7
                btnAdd_Click(sender, e)
            Case Keys.F8
                btnEdit_Click(sender, e)
            Case Keys.F9
                btnPrint_MouseDown(sender, Nothing)
            Case Keys.F10
                btnPrintRQ_MouseDown(sender, Nothing)
        End Select
    End Sub
    ''' <summary>
    ''' InitForm and InitInfo run first so the controls are ready before they are cleared or filled
    ''' from CurrentId.
    ''' </summary>
    Private Sub frmPhieuKham_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm(Me)
        InitInfo()
        If CurrentId = "" Then
            ClearControl()
        Else
            ViewItem(CurrentId, "")
        End If
    End Sub
    ''' <summary>
    ''' Disabling btnNew marks new-record mode. btnSave_Click and the closing handler read
    ''' btnNew.Enabled as that flag.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ClearControlDetail() 'Xóa dịch vụ đang nhập
        ClearControl() 'Xóa các điều khiển
        btnNew.Enabled = False
    End Sub
    ''' <summary>
    ''' The edit-rights check and the validation both run before anything is written.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If KiemTraQuyenSua() = False Then Return
        If ValidControl(True) = False Then Exit Sub
        Dim zRes As Boolean
        Dim OldId As String
        ' OldId is taken before SaveData because CurrentId is passed to it. An empty OldId means
        ' this save created the record.
        OldId = CurrentId
        zRes = SaveData(CurrentId)
        If zRes Then
            ' The message is chosen before btnNew is re-enabled, so a new record reports "added"
            ' and an existing one reports "edited".
            lblMsg.Text = IIf(btnNew.Enabled, "Đã được sửa thành công", "Đã thêm thành công")
            If lstParent Is Nothing = False Then
                AddToListView()
            End If
            ' After a new record is saved, focus moves to btnAdd so service lines can be entered
            ' next.
            If btnNew.Enabled = False Then
                btnAdd.Focus()
            End If
            If OldId = "" Then btnNew.Enabled = True
            mHasChange = False
        End If
    End Sub
    ''' <summary>
    ''' Service lines belong to a saved record, so adding is refused until CurrentId is set.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If KiemTraQuyenSua() = False Then Return
        If CurrentId = "" Then
            MgBox("Bạn cần nhập đầy đủ các thông tin ở Phần bệnh nhân sau đó nhấn nút ghi mới thêm được dịch vụ", vLibrary.Buttons.vbOKOnly, "Thông báo", vLibrary.IconValue.vbNone, False)
            Exit Sub
        End If
        ClearControlDetail()
        ' A disabled btnAdd marks the editor as holding a new line. btnEdit_Click reads it for its
        ' message.
        btnAdd.Enabled = False
        tblDichVu.SelectedIndex = 1
    End Sub
#End Region

#Region " Dich vu "
    ''' <summary>
    ''' Turns the discount percentage into an amount of the service total, rounded by CDouble with 0
    ''' digits. For example, 10 of a 500000 total gives 50000. A zero percent or zero total leaves
    ''' the amount untouched.
    ''' </summary>
    Private Sub txtChietKhauTL_Changed() Handles txtChietKhauTL.Changed
        Dim zCK As Double
        zCK = txtChietKhauTL.Value
        If zCK > 0 And txtTongTienDV.Value > 0 Then
            txtChietKhau.Text = vConvert.CDouble(txtTongTienDV.Value * zCK / 100, 0)
            TinhThanhTien()
        End If
    End Sub
    Private Sub pDichVu_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles pDichVu.GotFocus
        If lstDichVu.Items.Count > 0 Then lstDichVu.Focus()
    End Sub
    ''' <summary>
    ''' Index 1 is the line editor, where btnEdit saves. A blank quantity defaults to 1.
    ''' </summary>
    Private Sub tblDichVu_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tblDichVu.SelectedIndexChanged
        If tblDichVu.SelectedIndex = 1 Then
            btnEdit.Text = "Ghi(F8)"
            If txtSoLuong.Text = "" Then txtSoLuong.Text = 1
        Else
            btnEdit.Text = "Sửa(F8)"
        End If
    End Sub

    ''' <summary>
    ''' Column 8 of each row holds the detail id. If a new line is being typed and is valid, the
    ''' user can choose to stay in the editor and keep it, or discard it by loading the selected
    ''' row.
    ''' </summary>
    Private Sub lstDichVu_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDichVu.DoubleClick
        If lstDichVu.SelectedItems.Count > 0 Then
            If CurrentDetailId = 0 Then
                If ValidDetailControl(False, True) Then
                    Dim zRes As Long
                    zRes = MgBox("Bạn có ghi lại dịch vụ vừa nhập không. Nếu có hãy nhấn nút Ghi", vLibrary.Buttons.vbYesNo, "Thông báo", vLibrary.IconValue.vbNone, False)
                    If zRes = vbYes Then
                        tblDichVu.SelectedIndex = 1
                        Exit Sub
                    End If
                End If
            End If
            Dim MaPKCT As Integer
            MaPKCT = vConvert.CIng(lstDichVu.SelectedItems(0).SubItems(8).Text)
            ViewItemDetail(MaPKCT)
            tblDichVu.SelectedIndex = 1
        End If
    End Sub
    ''' <summary>
    ''' On the list tab this opens the selected row. On the editor tab it validates and saves the
    ''' line, then writes it back into the list.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If KiemTraQuyenSua() = False Then Return
        If tblDichVu.SelectedIndex = 0 Then
            lstDichVu_DoubleClick(sender, e)
            Return
        End If
        If ValidDetailControl(True, False) = False Then Exit Sub
        Dim OldId As Long, zRes As Boolean
        OldId = CurrentDetailId
        zRes = SaveItemDetail(CurrentDetailId)
        If zRes Then
            lblMsg.Text = IIf(btnAdd.Enabled, "Đã được sửa thành công", "Đã thêm thành công")
            Dim i As Integer
            ' Looks up the saved line by its id in column 8. If found, the row is rewritten in
            ' place, keeping number i+1. Otherwise the line is appended as a new row.
            i = vLibrary.mListView.FindItem(lstDichVu, CurrentDetailId, 8)
            If i >= 0 Then
                ' Row layout: number, code, name, quantity, price, amount, doctor code, result,
                ' detail id, deduction, txtTienSP. For example, quantity 2 and price 150000 put
                ' 300000 in column 5.
                mListView.ModifyItem(lstDichVu, i, New String() {CStr(i + 1), Me.txtMaDV.Text.Trim, Me.txtTenDV.Text.Trim, txtSoLuong.Text, txtDonGia.Text, vConvert.FormatNumber(txtSoLuong.Value * txtDonGia.Value), txtMaBSTH.Text, txtKetQua.Text, CurrentDetailId, txtKhauTru.Value, txtTienSP.Value})
            Else
                mListView.AddItem(lstDichVu, 0, New String() {CStr(lstDichVu.Items.Count + 1), Me.txtMaDV.Text.Trim, Me.txtTenDV.Text.Trim, txtSoLuong.Text, txtDonGia.Text, vConvert.FormatNumber(txtSoLuong.Value * txtDonGia.Value), txtMaBSTH.Text, txtKetQua.Text, CurrentDetailId, txtKhauTru.Value, txtTienSP.Value})
            End If
            ' After a new line, btnAdd is re-enabled for the next entry. After an edit, the view
            ' returns to the list.
            If OldId = 0 Then
                btnAdd.Enabled = True
                btnAdd.Focus()
            Else
                tblDichVu.SelectedIndex = 0
                lstDichVu.Focus()
            End If
            TinhTongTien()
        End If
    End Sub

    Private Sub lstDichVu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstDichVu.KeyDown
        If e.KeyCode = Keys.Delete Then
            btnDelete_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Deleting works only from the list tab, after the rights check and a confirmation.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If tblDichVu.SelectedIndex <> 0 Then Exit Sub
        If KiemTraQuyenSua() = False Then Return
        Dim MaCT As String, zRes As String
        If lstDichVu.SelectedItems.Count > 0 Then
            If MgBox("Bạn có đồng ý xoá dịch vụ đang chọn ra khỏi phiếu khám không?", vLibrary.Buttons.vbYesNo, "Thông báo", vLibrary.IconValue.vbNone, False) <> vbYes Then Exit Sub
            MaCT = vConvert.ToNumber(lstDichVu.SelectedItems(0).SubItems(8).Text)
            ' Only rows with a positive id are deleted. The row is removed from the list only when
            ' DeleteItemDetail returns an empty string, but the totals are recomputed either way.
            If MaCT > 0 Then
                zRes = DeleteItemDetail(MaCT)
                If zRes = "" Then
                    vLibrary.mListView.RemoveItem(lstDichVu, lstDichVu.SelectedIndices(0))
                End If
                TinhTongTien()
            End If
        End If
    End Sub

    Private Sub txtSoLuong_Changed() Handles txtSoLuong.Changed
        TinhLuongSP(0)
        TinhLuongCD(0)
    End Sub
    ''' <summary>
    ''' Recomputes the line amount from quantity and price, then re-applies the discount percentage
    ''' to the new figures.
    ''' </summary>
    Private Sub txtSoLuong_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoLuong.TextChanged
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
    ''' Turns the deduction percentage into an amount of the line amount. For example, 5 of 200000
    ''' gives 10000. Zero inputs leave the amount unchanged.
    ''' </summary>
    Private Sub txtKhauTruTL_Changed() Handles txtKhauTruTL.Changed
        Dim zKT As Double
        zKT = txtKhauTruTL.Value
        If zKT > 0 And txtThanhTien.Value > 0 Then
            txtKhauTru.Text = vConvert.CDouble(txtThanhTien.Value * zKT / 100, 0)
        End If
    End Sub
    ''' <summary>
    ''' This is the reverse direction: an edited amount recomputes its percentage through
    ''' TinhTiLePT. txtChietKhau_Changed does the same for the discount.
    ''' </summary>
    Private Sub txtKhauTru_Changed() Handles txtKhauTru.Changed
        txtKhauTruTL.Text = TinhTiLePT(txtKhauTru.Value, txtThanhTien.Value)
    End Sub
    Private Sub txtChietKhau_Changed() Handles txtChietKhau.Changed
        txtChietKhauTL.Text = TinhTiLePT(txtChietKhau.Value, txtTongTienDV.Value)
        TinhThanhTien()
    End Sub
#End Region

    Private Sub grpDichVu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grpDichVu.KeyDown
    End Sub
    Private Sub txtTongTienDV_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTongTienDV.TextChanged
        mHasChange = True
    End Sub

    Private Sub txtTongKhauTru_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTongKhauTru.TextChanged
        mHasChange = True
    End Sub
    ''' <summary>
    ''' The local tblDichVu hides the tab control of the same name inside this method. When no
    ''' service row is found, the price and rate fields keep their values.
    ''' </summary>
    Private Sub csMaDV_Change() Handles csMaDV.Change
        Dim MaDV As String, zSQL As String, tblDichVu As DataTable
        MaDV = csMaDV.rId
        zSQL = "SELECT MADV,TENDV,DonGia,DonGiaBH,TiLeLuongSP,MaLoaiDV,TDVT FROM DichVu WHERE MADV=" & vStrings.vSQL(MaDV, "")
        tblDichVu = vADO.OpenTable(zSQL, "DichVu", False)
        If tblDichVu.Rows.Count > 0 Then
            txtDonGia.Text = vConvert.CDouble(tblDichVu.Rows(0).Item("DonGia"), 0)
            txtTDVT.Text = vConvert.CString(tblDichVu.Rows(0).Item("TDVT"))
            txtTiLeLuongSP.Text = vConvert.CDouble(tblDichVu.Rows(0).Item("TiLeLuongSP"), 0)
            ' The doctor's rate is refreshed before both amounts are recomputed with the new
            ' price.
            txtMaBSCD_SelectedIndexChanged(Nothing, Nothing)
            TinhLuongCD(0)
            TinhLuongSP(0)
        End If
    End Sub
    ''' <summary>
    ''' The rate depends on the chosen doctor and the exam date. It is skipped when no doctor is
    ''' selected.
    ''' </summary>
    Private Sub txtMaBSCD_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaBSCD.SelectedIndexChanged
        Dim PtramCD As Double
        If txtMaBSCD.SelectedValue <> "" Then
            PtramCD = GetTiLeLuongCD(txtMaBSCD.SelectedValue, txtNgayKham.Value)
            txtTiLeLuongCD.Text = PtramCD
            TinhLuongCD(0)
        End If
    End Sub
    ''' <summary>
    ''' F2 looks up a record using the slip-number text as a MABN value.
    ''' </summary>
    Private Sub txtMaBN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSoPhieu.KeyDown
        If e.KeyCode = Keys.F2 Then
            Dim s As String
            s = txtSoPhieu.Text.Trim
            If s <> "" Then
                Me.ViewItem(s, "MABN")
            End If
        End If
    End Sub

    Private Sub btnPrint_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrint.MouseDown
        PrintReport(ReportName, e)
    End Sub

    ''' <summary>
    ''' "PhieuYCA5.rpt" starts with "PhieuYC", so it takes the request-slip branch of PrintReport.
    ''' </summary>
    Private Sub btnPrintRQ_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrintRQ.MouseDown
        PrintReport("PhieuYCA5.rpt", e)
    End Sub

    Private Sub txtTiLeLuongSP_Changed() Handles txtTiLeLuongSP.Changed
        TinhLuongSP(0)
    End Sub
    Private Sub txtTiLeLuongCD_Changed() Handles txtTiLeLuongCD.Changed
        TinhLuongCD(0)
    End Sub
    ''' <summary>
    ''' Argument 1 is passed only when the amount field itself is edited. Rate, quantity and price
    ''' changes pass 0.
    ''' </summary>
    Private Sub txtTienCD_Changed() Handles txtTienCD.Changed
        TinhLuongCD(1)
    End Sub
    Private Sub txtTienSP_Changed() Handles txtTienSP.Changed
        TinhLuongSP(1)
    End Sub

    ''' <summary>
    ''' The collaborator amount is the sum of column 10 (txtTienSP for each line). It is cleared
    ''' when no collaborator is selected.
    ''' </summary>
    Private Sub txtMaCTV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaCTV.SelectedIndexChanged
        If txtMaCTV.SelectedValue = "" Then
            txtTienCTV.Text = ""
        Else
            txtTienCTV.Text = mListView.SummaryColumn(lstDichVu, 10)
        End If
    End Sub

    Private Sub txtTienCTV_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTienCTV.TextChanged
        mHasChange = True
    End Sub

    Private Sub btnLock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLock.Click

    End Sub

    ''' <summary>
    ''' Loads patient details for the id chosen in cMABN.
    ''' </summary>
    Private Sub cMABN_Change() Handles cMABN.Change
        GetBenhNhan(cMABN.rId)
    End Sub

    Private Sub txtHoTen_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHoTen.GotFocus
        lblMsg.Text = "Nhấn F4 để tìm, F3 Khai mới, F2 sửa thông tin bệnh nhân"
    End Sub

    ''' <summary>
    ''' F2 opens the shared frmBenhNhan instance on the current patient. F3 opens it with an empty
    ''' id for a new patient.
    ''' </summary>
    Private Sub txtHoTen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHoTen.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                If txtMABN.Text <> "" Then
                    frmBenhNhan.CurrentId = txtMABN.Text
                    frmBenhNhan.ShowDialog()
                End If

            Case Keys.F3
                frmBenhNhan.CurrentId = ""
                frmBenhNhan.ShowDialog()
        End Select
    End Sub

    ''' <summary>
    ''' Expands the shorthand codes BT, AT and DT without regard to case. Only an exact whole-text
    ''' match is expanded: "bt" is replaced, but "bt " with a trailing space is left as typed.
    ''' </summary>
    Private Sub txtKetQua_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKetQua.Leave
        Dim s As String, upper As String
        s = txtKetQua.Text
        upper = s.ToUpper
        If upper = "BT" Then
            txtKetQua.Text = "Bình thường"
        ElseIf upper = "AT" Then
            txtKetQua.Text = "Âm tính"
        ElseIf upper = "DT" Then
            txtKetQua.Text = "Dương tính"
        End If
    End Sub
End Class
#End Region
