' Event handlers for a form that edits one PhieuKham header record and its PhieuKhamCT detail
' rows, and prints it through clsReport. Function keys and mouse buttons route into the same
' button handlers. The save, add, edit and delete paths first pass CheckLocked and
' KiemTraQuyenSua, and save and edit also pass a validation step. Detail rows are edited on page 1
' of tblDichVu and mirrored into lstDichVu, whose subitem 8 holds each row's detail id. Shared
' state drives the flow: an empty CurrentId means the header is not saved yet, and btnNew.Enabled
' = False (or btnAdd.Enabled = False for details) marks new-entry mode. Amount fields feed each
' other through Changed handlers that recompute totals, discounts and wage shares.
Imports System.Data.OleDb
Imports vLibrary
Imports System.Windows.Forms
Partial Public Class frmPhieuKham
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks one of two queries by sLoaiPK. A report name starting with "PhieuYC" adds the InPYC=0
    ''' condition and prints one copy; any other report prints SoBanInPK copies. A right click, or a
    ''' call with e = Nothing (the F9/F10 keys), sends FormNum copies to the default printer in mode
    ''' 1. Any other button uses mode 0 with one copy. The function always returns "".
    ''' </summary>
    Public Function PrintReport(ByVal ReptName As String, ByVal e As MouseEventArgs) As String
        Dim rpt As New clsReport
        Dim NgayKham As Date
        Dim ds As DataSet
        Dim Note As Long

        Dim FormNum As Integer = 1
        Dim SQL As String
        ' The "PhieuKham1" variant also joins KhoaPB through DV.MaKhoa, so the report gets
        ' TenKhoa. Both variants return the header ChietKhau and KhauTru summed into one ChietKhau
        ' column.
        If sLoaiPK = "PhieuKham1" Then
            SQL = "SELECT PC.MAPK,SOPHIEU AS MABN,NgayKham,HoTen,Tuoi,GioiTinh,DiaChi,MaLoaiBN,SoTheBHYT,NoiDung," & _
                  "MAPKCT,PC.MADV, TenDV,SoLuong,PC.DonGia,PC.KhauTru,SoTien,PK.ChietKhau+PK.KhauTru as ChietKhau," & _
                  "DV.MaKhoa,KhoaPB.TenKhoa " & _
                  " FROM ((PhieuKhamCT as PC LEFT JOIN PhieuKham AS PK ON PC.MAPK=PK.MAPK) " & _
                  " LEFT JOIN DICHVU as DV ON PC.MADV=DV.MADV) " & _
                  " LEFT JOIN KhoaPB ON DV.MAKHOA=KhoaPB.MaKhoa" & _
                  " WHERE PC.MAPK=" & vLibrary.vStrings.vSQL(CurrentId, "") & _
                  " ORDER BY MAPKCT"
        Else
            SQL = "SELECT PC.MAPK,SOPHIEU AS MABN,NgayKham,HoTen,Tuoi,GioiTinh,DiaChi,MaLoaiBN,SoTheBHYT,NoiDung," & _
                  "MAPKCT,PC.MADV, TenDV,SoLuong,PC.DonGia,PC.KhauTru,SoTien,PK.ChietKhau+PK.KhauTru as ChietKhau " & _
                  " FROM (PhieuKhamCT as PC LEFT JOIN PhieuKham AS PK ON PC.MAPK=PK.MAPK) " & _
                  " LEFT JOIN DICHVU as DV ON PC.MADV=DV.MADV " & _
                  " WHERE PC.MAPK=" & vLibrary.vStrings.vSQL(CurrentId, "") & _
                  " ORDER BY MAPKCT"
        End If
        ' Strings.Left compares the first seven characters. For example, "PhieuYCA5.rpt" gives
        ' "PhieuYC" and takes this branch. vSQL.InsertPre merges the InPYC=0 condition into the
        ' query built above.
        If Strings.Left(ReptName, 7) = "PhieuYC" Then
            Note = 1
            SQL = vLibrary.vSQL.InsertPre(SQL, "InPYC=0", "")
        Else
            ' FormNum is used only by the two printer paths below. The mode-0 path always passes
            ' 1.
            FormNum = SoBanInPK
            Note = 0
        End If

        Me.Cursor = Cursors.WaitCursor
        lblMsg.Text = "Đang in phiếu"
        ' Assigning the text to a Date relies on implicit conversion. Text that is not a date
        ' raises an InvalidCastException before anything is printed.
        NgayKham = txtNgayKham.Text
        Dim Ngay As String = "Ngày " & vStrings.SetId(NgayKham.Day, 2) & " tháng " & vStrings.SetId(NgayKham.Month, 2) & " năm " & CString(NgayKham.Year)

        ' The data set must be bound before InitCrv and SetParam, which act on the loaded report.
        ds = OpenDataSet(SQL, "PhieuKham", False)
        rpt.LoadReport(PathReport & ReptName)
        rpt.SetDataSource(ds)
        rpt.InitCrv(1, "")
        rpt.SetParam("lNgay", Ngay)
        Me.Cursor = Cursors.Default
        ' Keyboard calls pass Nothing for e, so they skip the button test and go straight to the
        ' printer path.
        If Not IsNothing(e) Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                rpt.PrinterName = GetDefaultPrinter()
                rpt.PrintReport(1, FormNum, Nothing)
            Else
                rpt.PrintReport(0, 1, Nothing)
            End If
        Else
            rpt.PrinterName = GetDefaultPrinter()
            rpt.PrintReport(1, FormNum, Nothing)
        End If
        lblMsg.Text = "Đã in phiếu " & PathReport
        ' After printing, LockRecord is called with 0 and False on the current MAPK. The lock
        ' button's handler calls it with mLocked and True.
        LockRecord(0, "PhieuKham", "MAPK", CurrentId, btnLock, "", False)
        Return ""
    End Function
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Offers to save only in new-entry mode (btnNew disabled), with no id yet, and when
    ''' ValidControl(False) passes. Afterwards, if CurrentId is set, which it can be once that save
    ''' has run, the record is refreshed through UpdateData and AddToListView.
    ''' </summary>
    Private Sub frmPhieuKham_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Mg As Long
        ' The operator is And, not AndAlso, so ValidControl(False) runs even when the earlier
        ' tests are already false.
        If Not btnNew.Enabled And CurrentId = "" And ValidControl(False) Then
            Mg = msg.MgBox("Bạn có ghi lại dữ liệu vừa nhập không?", Buttons.vbYesNo, icon:=0)
            If Mg = vbYes Then
                btnSave_Click(sender, e)
            End If
        End If
        If CurrentId <> "" Then
            UpdateData(CurrentId)
            AddToListView()
        End If
    End Sub

    ''' <summary>
    ''' F4 starts a new record only when btnNew is enabled, meaning no new entry is in progress. F9
    ''' and F10 pass Nothing as mouse arguments, which makes PrintReport print directly.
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
    ''' InitForm and InitInfo run before either clearing the inputs for a new record or loading
    ''' CurrentId through ViewItem.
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
    ''' UpdateData runs on the current id before the inputs are cleared. Disabling btnNew puts the
    ''' form into new-entry mode, which btnSave_Click and FormClosing read.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        UpdateData(CurrentId)
        ClearControlDetail()
        ClearControl()
        btnNew.Enabled = False
    End Sub

    ''' <summary>
    ''' The gates run in order: lock, permission, validation. Each one exits quietly here on
    ''' failure. tmp keeps the id from before SaveData. If it was "", the save was an insert, so
    ''' btnNew is enabled again. mHasChange is cleared only on success.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim rs As Boolean
        If CheckLocked(mLocked, "PhieuKham", CurrentId, txtNgayKham) = 1 Then Exit Sub
        If Not KiemTraQuyenSua() Then Exit Sub
        If Not ValidControl(True) Then Exit Sub
        Dim tmp As String = CurrentId
        rs = SaveData(CurrentId)
        If rs Then
            lblMsg.Text = IIf(btnNew.Enabled, "Đã được sửa thành công", "Đã thêm thành công")
            If Not lstParent Is Nothing Then AddToListView()
            If Not btnNew.Enabled Then btnAdd.Focus()
            If tmp = "" Then
                btnNew.Enabled = True
            End If
            mHasChange = False
        End If
    End Sub

    ''' <summary>
    ''' A detail can only be added under a saved header, meaning CurrentId is non-empty. When LoaiPK
    ''' is "PK" and sLoaiPK is not "PhieuKham1", services are picked in the frmDichVuLC dialog and
    ''' totals are recomputed. Otherwise the detail editor is cleared and opened. Disabling btnAdd
    ''' marks new-detail mode, which btnEdit_Click reads.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If CheckLocked(mLocked, "PhieuKham", CurrentId, txtNgayKham) = 1 Then Exit Sub
        If Not KiemTraQuyenSua() Then Exit Sub

        If CurrentId = "" Then
            msg.MgBox("Bạn cần nhập đầy đủ các thông tin ở Phần bệnh nhân sau đó nhấn nút ghi mới thêm được dịch vụ")
            Exit Sub
        End If
        If LoaiPK = "PK" And sLoaiPK <> "PhieuKham1" Then
            Dim f As New frmDichVuLC
            f.lstSource = lstDichVu
            f.MAPK = CurrentId
            f.ShowDialog()
            TinhTongTien()
        Else
            ClearControlDetail()
            btnAdd.Enabled = False
            tblDichVu.SelectedIndex = 1
        End If
    End Sub

    ''' <summary>
    ''' Turns the percentage into an amount of TongTienDV. For example, 500000 at 10 gives 50000.
    ''' Nothing changes when either value is 0, so clearing the percentage keeps the last amount.
    ''' </summary>
    Private Sub txtChietKhauTL_Changed() Handles txtChietKhauTL.Changed
        Dim Ck As Double = txtChietKhauTL.Value
        If Ck > 0 And txtTongTienDV.Value > 0 Then
            txtChietKhau.Text = CDouble(txtTongTienDV.Value * Ck / 100, 0)
            TinhThanhTien()
        End If
    End Sub

    Private Sub pDichVu_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles pDichVu.GotFocus
        If lstDichVu.Items.Count > 0 Then
            lstDichVu.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Page 1 is the detail editor. The caption matches how btnEdit_Click branches on the same
    ''' index: save on page 1, open the selected row on page 0.
    ''' </summary>
    Private Sub tblDichVu_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tblDichVu.SelectedIndexChanged
        If tblDichVu.SelectedIndex = 1 Then
            btnEdit.Text = "Ghi(F8)"
        Else
            btnEdit.Text = "Sửa(F8)"
        End If
    End Sub

    ''' <summary>
    ''' CurrentDetailId = 0 means the editor holds an unsaved new detail. If that detail is valid
    ''' and the user answers Yes, the editor stays on page 1 without loading anything. Otherwise the
    ''' selected row is loaded by the id in subitem 8.
    ''' </summary>
    Private Sub lstDichVu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDichVu.DoubleClick
        If lstDichVu.SelectedItems.Count > 0 Then
            If CurrentDetailId = 0 Then
                If ValidDetailControl(False, True) Then
                    Dim Mg As Long
                    Mg = msg.MgBox("Bạn có ghi lại dịch vụ vừa nhập không. Nếu có hãy nhấn nút Ghi", Buttons.vbYesNo, icon:=0)
                    If Mg = vbYes Then
                        tblDichVu.SelectedIndex = 1
                        Exit Sub
                    End If
                End If
            End If
            Dim n As Integer
            n = CIng(lstDichVu.SelectedItems(0).SubItems(8).Text)
            ViewItemDetail(n)
            tblDichVu.SelectedIndex = 1
        End If
    End Sub

    ''' <summary>
    ''' On the list page this opens the selected row. On the editor page it validates and saves,
    ''' then updates lstDichVu with a 10-cell row: 0 is the sequence number, 5 is the line amount, 8
    ''' is the detail id and 9 is KhauTru. For example, a quantity of 2 at 150000 gives cell 5 as
    ''' the formatted 300000.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        If CheckLocked(mLocked, "PhieuKham", CurrentId, txtNgayKham) = 1 Then Exit Sub
        If Not KiemTraQuyenSua() Then Exit Sub

        Dim rs As Boolean
        If tblDichVu.SelectedIndex = 0 Then
            lstDichVu_DoubleClick(sender, e)
        Else
            If Not ValidDetailControl(True, False) Then Exit Sub
            Dim tmp As Long = CurrentDetailId
            rs = SaveItemDetail(CurrentDetailId)
            If rs Then
                lblMsg.Text = IIf(btnAdd.Enabled, "Đã được sửa thành công", "Đã thêm thành công")
                Dim Lst As ListView
                Dim strTmp() As String
                ' The lookup runs on column 8 after SaveItemDetail. A row found there is replaced
                ' in place and keeps its number p+1. Otherwise the row is appended with number
                ' Count+1.
                Dim p As Integer = mListView.FindItem(lstDichVu, CurrentDetailId, 8)
                If p >= 0 Then
                    Lst = lstDichVu
                    ReDim strTmp(9)
                    strTmp(0) = p + 1
                    strTmp(1) = txtMaDV.Text.Trim
                    strTmp(2) = txtTenDV.Text.Trim
                    strTmp(3) = txtSoLuong.Text
                    strTmp(4) = txtDonGia.Text
                    strTmp(5) = vConvert.FormatNumber(txtSoLuong.Value * txtDonGia.Value)
                    strTmp(6) = txtMaBSTH.Text
                    strTmp(7) = txtTienSP.Text
                    strTmp(8) = CurrentDetailId
                    strTmp(9) = txtKhauTru.Value
                    mListView.ModifyItem(Lst, p, strTmp)
                Else
                    Lst = lstDichVu
                    ReDim strTmp(9)
                    strTmp(0) = lstDichVu.Items.Count + 1
                    strTmp(1) = txtMaDV.Text.Trim
                    strTmp(2) = txtTenDV.Text.Trim
                    strTmp(3) = txtSoLuong.Text
                    strTmp(4) = txtDonGia.Text
                    strTmp(5) = vConvert.FormatNumber(txtSoLuong.Value * txtDonGia.Value)
                    strTmp(6) = txtMaBSTH.Text
                    strTmp(7) = txtTienSP.Text
                    strTmp(8) = CurrentDetailId
                    strTmp(9) = txtKhauTru.Value
                    mListView.AddItem(Lst, 0, strTmp)
                End If
                ' tmp = 0 means a new detail was just added. btnAdd is enabled again so another
                ' detail can be added at once. An edit instead returns to the list page.
                If tmp = 0 Then
                    btnAdd.Enabled = True
                    btnAdd.Focus()
                Else
                    tblDichVu.SelectedIndex = 0
                    lstDichVu.Focus()
                End If
                ' Totals are recomputed after every successful detail save, so they follow the
                ' list contents.
                TinhTongTien()
            End If
        End If
    End Sub

    Private Sub lstDichVu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstDichVu.KeyDown
        If e.KeyCode = Keys.Delete Then
            btnDelete_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Delete acts only on the list page (index 0). Permission is checked before the lock here. The
    ''' row leaves the list only when DeleteItemDetail returns "". Totals are recomputed either way.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If tblDichVu.SelectedIndex <> 0 Then Exit Sub
        If Not KiemTraQuyenSua() Then Exit Sub
        If CheckLocked(mLocked, "PhieuKham", CurrentId, txtNgayKham) = 1 Then Exit Sub
        If lstDichVu.SelectedItems.Count > 0 Then
            Dim Mg As Long
            Dim CurrentDetailId As String
            Mg = msg.MgBox("Bạn có đồng ý xoá dịch vụ đang chọn ra khỏi phiếu khám không?", Buttons.vbYesNo, icon:=0)
            If Mg <> vbYes Then Exit Sub
            CurrentDetailId = vLibrary.vConvert.ToNumber((lstDichVu.SelectedItems(0).SubItems(8)).Text)
            If CurrentDetailId > 0 Then
                Dim rs As String
                rs = DeleteItemDetail(CurrentDetailId)
                If rs = "" Then
                    vLibrary.mListView.RemoveItem(lstDichVu, lstDichVu.SelectedIndices(0))
                End If
                TinhTongTien()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changed recomputes the wage shares, passing 0 because the input changed. The txtTienSP and
    ''' txtTienCD handlers pass 1 instead, when the amounts themselves are edited.
    ''' </summary>
    Private Sub txtSoLuong_Changed() Handles txtSoLuong.Changed
        TinhLuongSP(0)
        TinhLuongCD(0)
    End Sub

    ''' <summary>
    ''' Line amount = quantity × unit price. The discount percentage is then applied again to the
    ''' current total.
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
    ''' Turns the percentage into an amount of ThanhTien. For example, 300000 at 5 gives 15000.
    ''' txtKhauTru_Changed converts the amount back into a percentage with TinhTiLePT.
    ''' </summary>
    Private Sub txtKhauTruTL_Changed() Handles txtKhauTruTL.Changed
        Dim Kt As Double = txtKhauTruTL.Value
        If Kt > 0 And txtThanhTien.Value > 0 Then
            txtKhauTru.Text = CDouble(txtThanhTien.Value * Kt / 100, 0)
        End If
    End Sub

    Private Sub txtKhauTru_Changed() Handles txtKhauTru.Changed
        txtKhauTruTL.Text = TinhTiLePT(txtKhauTru.Value, txtThanhTien.Value)
    End Sub

    ''' <summary>
    ''' Turns the amount back into a percentage of TongTienDV, then recomputes the final amount.
    ''' </summary>
    Private Sub txtChietKhau_Changed() Handles txtChietKhau.Changed
        txtChietKhauTL.Text = TinhTiLePT(txtChietKhau.Value, txtTongTienDV.Value)
        TinhThanhTien()
    End Sub

    Private Sub grpDichVu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grpDichVu.KeyDown
    End Sub

    ''' <summary>
    ''' Changes to the totals set mHasChange. Only a successful btnSave_Click clears it.
    ''' </summary>
    Private Sub txtTongTienDV_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTongTienDV.TextChanged
        mHasChange = True
    End Sub

    Private Sub txtTongKhauTru_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTongKhauTru.TextChanged
        mHasChange = True
    End Sub

    ''' <summary>
    ''' Loads the selected service's DonGia and TiLeLuongSP. Inside this method, the local DataTable
    ''' named tblDichVu hides the tab control of the same name. The txtMaBSCD handler is run again
    ''' so its rate is refreshed against the new price before both shares are recomputed.
    ''' </summary>
    Private Sub csMaDV_Change() Handles csMaDV.Change
        Dim rId As String = csMaDV.rId
        Dim SQL As String = "SELECT MADV,TENDV,DonGia,DonGiaBH,TiLeLuongSP,MaLoaiDV FROM DichVu " & _
                            "WHERE MADV=" & vLibrary.vStrings.vSQL(rId, "")
        Dim tblDichVu As DataTable = OpenTable(SQL, "DichVu", False)
        If tblDichVu.Rows.Count > 0 Then
            txtDonGia.Text = CDouble(tblDichVu.Rows(0).Item("DonGia"), 0)
            txtTiLeLuongSP.Text = CDouble(tblDichVu.Rows(0).Item("TiLeLuongSP"), 0)
            txtMaBSCD_SelectedIndexChanged(Nothing, Nothing)
            TinhLuongCD(0)
            TinhLuongSP(0)
        End If
    End Sub

    ''' <summary>
    ''' The rate depends on the selected value and the exam date. With no selection the previous
    ''' rate stays as it is.
    ''' </summary>
    Private Sub txtMaBSCD_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaBSCD.SelectedIndexChanged
        If txtMaBSCD.SelectedValue <> "" Then
            Dim TiLe As Double = GetTiLeLuongCD(txtMaBSCD.SelectedValue, txtNgayKham.Value)
            txtTiLeLuongCD.Text = TiLe
            TinhLuongCD(0)
        End If
    End Sub

    ''' <summary>
    ''' Wired to txtSoPhieu. F2 loads the record whose "MABN" key matches the typed SoPhieu.
    ''' </summary>
    Private Sub txtMaBN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSoPhieu.KeyDown
        If e.KeyCode = Keys.F2 Then
            Dim SoPhieu As String = txtSoPhieu.Text.Trim
            If SoPhieu <> "" Then
                ViewItem(SoPhieu, "MABN")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves first, because PrintReport reads the detail rows from the database by CurrentId.
    ''' </summary>
    Private Sub btnPrint_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrint.MouseDown
        btnSave_Click(sender, e)
        PrintReport(ReportName, e)
    End Sub

    ''' <summary>
    ''' The fixed name starts with "PhieuYC", so PrintReport takes its request branch.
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

    Private Sub txtTienCD_Changed() Handles txtTienCD.Changed
        TinhLuongCD(1)
    End Sub

    Private Sub txtTienSP_Changed() Handles txtTienSP.Changed
        TinhLuongSP(1)
    End Sub

    ''' <summary>
    ''' With a selection, the amount is the sum of list column 7, which btnEdit_Click fills from
    ''' txtTienSP. With no selection it is cleared.
    ''' </summary>
    Private Sub txtMaCTV_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaCTV.SelectedIndexChanged
        If txtMaCTV.SelectedValue = "" Then
            txtTienCTV.Text = ""
        Else
            txtTienCTV.Text = mListView.SummaryColumn(lstDichVu, 7)
        End If
    End Sub

    Private Sub txtTienCTV_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTienCTV.TextChanged
        mHasChange = True
    End Sub

    Private Sub btnLock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLock.Click
        LockRecord(mLocked, "PhieuKham", "MAPK", CurrentId, btnLock, "", True)
    End Sub

    Private Sub cMABN_Change() Handles cMABN.Change
        GetBenhNhan(cMABN.rId)
    End Sub

    Private Sub txtHoTen_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHoTen.GotFocus
        lblMsg.Text = "Nhấn F4 để tìm, F3 Khai mới, F2 sửa thông tin bệnh nhân"
    End Sub

    ''' <summary>
    ''' F2 opens frmBenhNhan on the current txtMABN, but only when that field is filled. F3 opens it
    ''' with an empty id.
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

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

    End Sub
End Class
