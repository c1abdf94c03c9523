' Edits one receipt or payment voucher row in the PHIEUTHU table, with LoaiPhieu choosing the
' kind, the title and the SOCT number sequence. On load, InitInfo fills the combos, and then
' either ClearControl prepares a blank entry or ViewItem loads the row whose key is in CurrentId.
' Saving runs through btnSave_Click: it checks the lock, validates, calls SaveData (insert when
' CurrentId is empty, update otherwise) and then mirrors the row into the caller's lstParent list.
' btnNew.Enabled doubles as the mode flag: False while an unsaved new entry is being typed, True
' after a load or a successful save.
Imports vLibrary

Public Class frmPhieuThu
    ''' <summary>
    ''' MaPhieu key of the row on screen; empty means a new, not yet inserted voucher.
    ''' </summary>
    Public CurrentId As String
    ''' <summary>
    ''' Stored only on insert, so an update never changes a voucher's kind; 0 gives the receipt
    ''' title and any other value gives the payment title.
    ''' </summary>
    Public LoaiPhieu As Long
    ''' <summary>
    ''' List kept in step after saves; its sixth column (index 5) holds the MaPhieu key.
    ''' </summary>
    Public lstParent As ListView
    ''' <summary>
    ''' Lock state read from the Locked column, reset to 0 for new entries, and passed to
    ''' CheckLocked and LockRecord.
    ''' </summary>
    Private mLocked As Integer

    Public Sub InitInfo()
        vForms.ReadCmb(txtMaNV, "SELECT MANV,TenNV FROM NhanVien", "TenNV", "MaNV", " ")
        vForms.ReadCmb(txtMaKet, "SELECT MAKET,TENKET FROM KETTIEN ORDER BY TENKET", "TENKET", "MAKET", "")
        lblTitle.Text = IIf(LoaiPhieu = 0, "Phiếu thu", "Phiếu chi")
        Me.Text = lblTitle.Text
    End Sub

    Public Sub ClearControl()
        ' The next SOCT is the highest SOCT among vouchers of the same LoaiPhieu plus one; for
        ' example, a maximum of 41 gives 42, formatted by SetId with width 3.
        Dim NewId As Integer = vSQL.MaxRecord("PHIEUTHU", "SOCT", "LoaiPhieu=" & LoaiPhieu) + 1
        txtSoCT.Text = vStrings.SetId(NewId, 3)
        txtNgayPS.Text = Today.Date
        ' This fires txtMaNV_SelectedIndexChanged, which copies the staff name into txtTenKH, so
        ' txtTenKH has to be cleared after this line.
        txtMaNV.SelectedIndex = 0
        txtNoiDung.Text = ""
        txtTenKH.Text = ""
        txtDiaChi.Text = ""
        txtSoTien.Text = ""
        txtGhiChu.Text = ""
        txtSoTien1.Text = ""
        CurrentId = ""
        mLocked = 0
        txtSoCT.Focus()
        ' Marks new-entry mode, which FormClosing, F4 and the save message all read.
        btnNew.Enabled = False
        lblMsg.Text = "Thêm mới phiếu thu chi"
    End Sub

    Public Function PrintReport(ByVal ReptName As String, ByVal e As System.Windows.Forms.MouseEventArgs) As String
        Dim rpt As New clsReport
        Dim sSQL As String = "SELECT MAPHIEU AS MAPT,SOCT,NGAYPS AS Ngay,NoiDung,TenKH,DiaChi,MATK AS TKN," & _
        "'' AS TKC,SoTien,GhiChu " & _
        "FROM PHIEUTHU "
        ' Narrows the query to the current voucher, so the report gets at most one row.
        sSQL = vSQL.InsertPre(sSQL, "MAPHIEU=" & vStrings.vSQL(CurrentId), "")
        Me.Cursor = Cursors.WaitCursor
        lblMsg.Text = "Đang in phiếu"
        ' From here, any failing statement is skipped and execution goes on, so the status label
        ' still ends with the printed message.
        On Error Resume Next
        Dim ds As DataSet = vADO.OpenDataSet(sSQL, "PHIEUTHU")
        rpt.LoadReport(vADO.PathData() & ReptName)
        rpt.SetDataSource(ds)
        rpt.InitCrv(1)
        Dim ld As Date = txtNgayPS.Text
        ' The amount written out in words for the report's STChu parameter.
        Dim m_STChu As String = vConvert.NumToString1(txtSoTien.Value)
        Dim m_Ngay As String = "Ngày " & vStrings.SetId(ld.Day, 2) & " tháng " & vStrings.SetId(ld.Month, 2) & " năm " & ld.Year.ToString
        rpt.SetParam("LoaiPhieu", LoaiPhieu)
        rpt.SetParam("STChu", m_STChu)
        rpt.SetParam("Ngay", m_Ngay)
        Me.Cursor = Cursors.Arrow
        ' A right click or a call with no mouse args (F9, or a keyboard press on btnPrint, where
        ' TryCast yields Nothing) prints straight to the default printer with mode 1; a left click
        ' uses mode 0.
        If Not e Is Nothing Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                rpt.PrinterName = GetDefaultPrinter()
                rpt.PrintReport(1)
            Else
                rpt.PrintReport(0)
            End If
        Else
            rpt.PrinterName = GetDefaultPrinter()
            rpt.PrintReport(1)
        End If
        lblMsg.Text = "Đã in phiếu"
        Return ""
    End Function

    Public Function ValidControl(Optional ByVal ShowMsg As Boolean = True) As Boolean
        Dim bIsValid As Boolean = True
        Dim pError As String = ""
        ' Checks run in order and the bIsValid guard stops at the first failure, so only one
        ' message is shown and focus goes to that field.
        If txtSoCT.Text = "" Then
            pError = "Bạn chưa nhập số chứng từ, hãy kiểm tra lại."
            txtSoCT.Focus()
            bIsValid = False
        End If
        If txtNoiDung.Text = "" And bIsValid Then
            pError = "Bạn chưa nhập nội dung, hãy kiểm tra lại."
            txtNoiDung.Focus()
            bIsValid = False
        End If
        If txtSoTien.Value = 0 And bIsValid Then
            pError = "Bạn chưa nhập số tiền, hãy kiểm tra lại."
            txtSoTien.Focus()
            bIsValid = False
        End If
        ' FormClosing passes False to test the fields without showing a message box.
        If ShowMsg = True And bIsValid = False Then
            msg.MgBox(pError, Buttons.vbOKOnly, "Thông báo", IconValue.vbNone)
        End If
        Return bIsValid
    End Function

    Overloads Sub ViewItem(ByVal itemid As String)
        Dim sSelect As String = ""
        Dim tbl As DataTable = Nothing
        sSelect = "SELECT * FROM PhieuThu WHERE MaPhieu=" & vStrings.vSQL(itemid)
        tbl = vADO.OpenTable(sSelect, "PhieuThu")
        ' When no row matches, the fields and CurrentId stay as they were, but the form still
        ' leaves new-entry mode at the end.
        If tbl.Rows.Count > 0 Then
            txtSoCT.Text = vConvert.CString(tbl.Rows(0).Item("SOCT").ToString)
            txtNgayPS.Text = vConvert.CString(tbl.Rows(0).Item("NgayPS").ToString)
            txtNgayPS.Tag = txtNgayPS.Text
            txtNoiDung.Text = vConvert.CString(tbl.Rows(0).Item("NoiDung").ToString)
            ' Changing the selection fires txtMaNV_SelectedIndexChanged, which copies the staff
            ' name into txtTenKH, so the stored TenKH is loaded after it.
            txtMaNV.SelectedValue = vConvert.CString(tbl.Rows(0).Item("MANV").ToString)
            txtTenKH.Text = vConvert.CString(tbl.Rows(0).Item("TenKH").ToString)
            txtDiaChi.Text = vConvert.CString(tbl.Rows(0).Item("DiaChi").ToString)
            txtNoiDung.Text = vConvert.CString(tbl.Rows(0).Item("NoiDung").ToString)
            txtSoTien.Text = vConvert.CDouble(tbl.Rows(0).Item("SoTien").ToString)
            txtSoTien1.Text = vConvert.CDouble(tbl.Rows(0).Item("SoTien1").ToString)
            txtMaKet.SelectedValue = vConvert.CString(tbl.Rows(0).Item("MAKET").ToString)
            txtGhiChu.Text = vConvert.CString(tbl.Rows(0).Item("GhiChu").ToString)
            mLocked = vConvert.CIng(tbl.Rows(0).Item("Locked").ToString)
            ' Updates the lock button to match the stored state.
            SetCmdLocked(mLocked, btnLock)
            CurrentId = itemid
            lblMsg.Text = "Sửa đổi danh mục"
        End If
        btnNew.Enabled = True
    End Sub

    Overloads Function SaveData(ByVal itemid As String) As Boolean
        Dim bResult = True
        Dim Str2 As String = ""
        Dim sSQL As String = ""
        Dim Pre As String = ""
        If itemid = "" Then
            ' The date, formatted by FormatDate with style "B", serves as the prefix of the new
            ' MaPhieu key that MaxID1 builds.
            Pre = vDateTime.FormatDate(txtNgayPS.Text, "", "B")
            Str2 = MaxID1("PhieuThu", "MaPhieu", 1, Pre, 8, "PC")
            sSQL = "INSERT INTO PhieuThu(MaPhieu) VALUES(" & vStrings.vSQL(Str2) & ")"
            sSQL = vSQL.SqlInsert(sSQL, "SoCT", txtSoCT.Text)
            sSQL = vSQL.SqlInsert(sSQL, "NgayPS", txtNgayPS.Text)
            sSQL = vSQL.SqlInsert(sSQL, "MaNV", txtMaNV.SelectedValue)
            sSQL = vSQL.SqlInsert(sSQL, "NoiDung", txtNoiDung.Text)
            sSQL = vSQL.SqlInsert(sSQL, "TenKH", txtTenKH.Text)
            sSQL = vSQL.SqlInsert(sSQL, "DiaChi", txtDiaChi.Text)
            sSQL = vSQL.SqlInsert(sSQL, "SoTien", txtSoTien.Value)
            sSQL = vSQL.SqlInsert(sSQL, "SoTien1", txtSoTien1.Value)
            sSQL = vSQL.SqlInsert(sSQL, "MAKET", txtMaKet.SelectedValue)
            sSQL = vSQL.SqlInsert(sSQL, "GhiChu", txtGhiChu.Text)
            sSQL = vSQL.SqlInsert(sSQL, "LoaiPhieu", LoaiPhieu)
        Else
            ' The base statement sets SOCT and carries the WHERE clause; each SqlUpdate call then
            ' adds one more SET column.
            sSQL = "UPDATE PhieuThu SET SOCT=" & vStrings.vSQL(txtSoCT.Text) & "WHERE MaPhieu=" & vStrings.vSQL(itemid)
            sSQL = vSQL.SqlUpdate(sSQL, "NgayPS", txtNgayPS.Text)
            sSQL = vSQL.SqlUpdate(sSQL, "MaNV", txtMaNV.SelectedValue)
            sSQL = vSQL.SqlUpdate(sSQL, "NoiDung", txtNoiDung.Text)
            sSQL = vSQL.SqlUpdate(sSQL, "TenKH", txtTenKH.Text)
            sSQL = vSQL.SqlUpdate(sSQL, "DiaChi", txtDiaChi.Text)
            sSQL = vSQL.SqlUpdate(sSQL, "SoTien", txtSoTien.Value)
            sSQL = vSQL.SqlUpdate(sSQL, "SoTien1", txtSoTien1.Value)
            sSQL = vSQL.SqlUpdate(sSQL, "MAKET", txtMaKet.SelectedValue)
            sSQL = vSQL.SqlUpdate(sSQL, "GhiChu", txtGhiChu.Text)
        End If
        ' ExcuteSQL returns an empty string on success and error text otherwise.
        Dim s As String = vADO.ExcuteSQL(sSQL)
        If s <> "" Then
            bResult = False
            msg.MgBox("Không thể lưu được dữ liệu. Lỗi là:" & vADO.GetErrorString(s), Buttons.vbOKOnly, "Thông báo", IconValue.vbNone)
        Else
            ' After a successful insert the new key is kept, so later saves from this form update
            ' that row and do not insert again.
            If itemid = "" Then CurrentId = Str2
        End If
        Return bResult
    End Function

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub frmDichVu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Offers to save only when the form is in new-entry mode, nothing has been saved yet, and
        ' the fields would pass validation.
        If Not (btnNew.Enabled) And CurrentId = "" And ValidControl(False) Then
            Dim ans As Long
            ans = msg.MgBox("Bạn có ghi lại dữ liệu vừa nhập không?", Buttons.vbYesNo, "Thông báo", IconValue.vbNone)
            If ans = MsgBoxResult.Yes Then
                btnSave_Click(sender, e)
            End If
        End If
    End Sub

    Private Sub frmDichVu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F4
                ' F4 is ignored while a new entry is already open.
                If btnNew.Enabled Then
                    btnNew_Click(sender, e)
                End If
            Case Keys.F6
                btnSave_Click(sender, e)
            Case Keys.F9
                PrintReport("PHIEUTHU.RPT", Nothing)
        End Select
    End Sub

    Private Sub frmDichVu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        vForms.InitForm(Me)
        ' The combos must be filled before ClearControl sets SelectedIndex or ViewItem sets
        ' SelectedValue.
        InitInfo()
        If CurrentId = "" Then
            ClearControl()
        Else
            ViewItem(CurrentId)
        End If
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ClearControl()
        btnNew.Enabled = False
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim rs As Boolean
        Dim idx As Integer = -1
        ' A result of 1 from CheckLocked stops the save.
        If CheckLocked(mLocked, "PHIEUTHU", CurrentId, txtNgayPS) = 1 Then Exit Sub

        If ValidControl() Then
            rs = SaveData(CurrentId)
            If rs Then
                ' btnNew.Enabled still shows the mode from before the save: True means an existing
                ' row was edited.
                lblMsg.Text = IIf(btnNew.Enabled, "Đã được sửa thành công", "Đã thêm thành công")
                If CurrentId <> "" Then
                    ' Looks the key up in column 5, where AddItem stores CurrentId as the sixth
                    ' value.
                    idx = mListView.FindItem(lstParent, CurrentId, 5)
                End If
                ' A found row has its five visible columns rewritten; a freshly inserted voucher
                ' is added at the top, together with its key.
                If idx >= 0 Then
                    mListView.ModifyItem(lstParent, idx, New String() {txtSoCT.Text.Trim, txtNgayPS.VNDate.Trim, txtNoiDung.Text, txtTenKH.Text, txtSoTien.Text})
                Else
                    mListView.AddItem(lstParent, 0, New String() {txtSoCT.Text.Trim, txtNgayPS.VNDate, txtNoiDung.Text, txtTenKH.Text, txtSoTien.Text, CurrentId})
                End If
                ' A successful insert leaves new-entry mode, so the next F6 updates the row.
                If btnNew.Enabled = False Then
                    btnNew.Enabled = True
                    btnNew.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtMaNV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaNV.SelectedIndexChanged
        ' The customer name defaults to the chosen staff member's display text; the user can then
        ' overwrite it.
        txtTenKH.Text = txtMaNV.Text
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        PrintReport("PHIEUTHU.RPT", TryCast(e, System.Windows.Forms.MouseEventArgs))
    End Sub

    Private Sub btnLocked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLock.Click
        ' Passes the current lock state, key and button to LockRecord; with an empty CurrentId
        ' there is no saved row to lock.
        LockRecord(mLocked, "PHIEUTHU", "MAPHIEU", CurrentId, btnLock, "", True)
    End Sub
End Class
