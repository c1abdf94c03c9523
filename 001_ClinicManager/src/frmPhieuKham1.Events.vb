' Handles the user events of a form that edits one PhieuKham record and its PhieuKhamCT service
' lines. It saves the header, adds, edits and deletes lines shown in lstDichVu, keeps the amount
' and rate fields in step with each other, and prints the record through a report. Most handlers
' share a few values. CurrentId holds the header key, and "" means it is not saved yet.
' CurrentDetailId holds the line key, and 0 means a new line. btnNew being disabled marks header
' entry in progress, and mLocked and mHasChange are also shared. The header must be saved before
' lines can be added, and every handler that writes runs CheckLocked and then KiemTraQuyenSua
' before it touches data.
Option Strict Off
Option Explicit On
Imports vLibrary
Imports vLibrary.vADO
Imports vLibrary.msg
Imports vLibrary.vForms
Partial Public Class frmPhieuKham1
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------------------
    ' Xóa một dịch vụ
    '-----------------------------------------------------------------
    Function DeleteItemDetail(ByVal itemid As Long) As String
        Dim Id As String = ""
        Dim sSQL As String
        sSQL = "DELETE FROM PhieuKhamCT" _
            & " WHERE MAPK=" & vStrings.vSQL(CurrentId) _
            & " AND MAPKCT=" & itemid
        Id = ExcuteSQL(sSQL)
        DeleteItemDetail = Id
    End Function

    ''' <summary>
    ''' Finds the rate for MABS in dtLuongCD whose NgayTD is on or before NgayPS. It takes the first
    ''' row of the filtered DefaultView, so the view's current sort decides which matching row wins.
    ''' It returns 0 when nothing matches or when filtering or conversion throws. Single quotes in
    ''' MABS are doubled so the filter stays valid: A'B becomes A''B. The filter is left set on the
    ''' DefaultView afterwards.
    ''' </summary>
    Function GetTiLeLuongCD(ByVal MABS As String, ByVal NgayPS As String) As Double
        Dim Re As Double = 0
        Try
            dtLuongCD.DefaultView.RowFilter = "MABS='" & Replace(MABS, "'", "''") & "' AND  NgayTD<=" & vStrings.vSQL(NgayPS, "D")
            If dtLuongCD.DefaultView.Count > 0 Then
                Re = vConvert.CDouble(dtLuongCD.DefaultView(0).Row("TiLe"))
            End If
        Catch ex As Exception

        End Try
        Return Re
    End Function

    ''' <summary>
    ''' Refuses an edit only when all three conditions hold: the SuaDoiPK permission value is 0, the
    ''' record is already saved, and btnNew is disabled. In every other case, including a record
    ''' that has never been saved, it returns True without a message.
    ''' </summary>
    Public Function KiemTraQuyenSua() As Boolean
        Dim re As Boolean = True
        If cGeneral.cPhanQuyenCT("SuaDoiPK").Value = 0 And CurrentId <> "" And btnNew.Enabled = False Then
            MgBox("Bạn không có sửa đổi phiếu khám bệnh")
            re = False
        End If
        Return re
    End Function

    ''' <summary>
    ''' Selects every line of CurrentId joined to its header, service and KhoaPB rows, ordered by
    ''' MAPKCT. It feeds that data to the report file under PathReport and sets the lNgay parameter
    ''' from the visit date. The ChietKhau column is the header's ChietKhau plus KhauTru. The
    ''' function always returns "".
    ''' </summary>
    Public Function PrintReport(ByVal ReptName As String, ByVal e As System.Windows.Forms.MouseEventArgs) As String
        Dim rpt As New vLibrary.clsReport
        Dim Ngay As Date, sNgay As String
        Dim ds As DataSet

        Dim sSQL As String
        Dim InPYC As Long
        Dim nBan As Integer = 1

        sSQL = "SELECT PC.MAPK,SOPHIEU,NgayKham,HoTen,Tuoi,GioiTinh,DiaChi,MaLoaiBN,SoTheBHYT,NoiDung,MAPKCT,PC.MADV, TenDV,SoLuong,PC.DonGia,PC.KhauTru,SoTien,PK.ChietKhau+PK.KhauTru as ChietKhau,DV.MaKhoa,KhoaPB.TenKhoa " _
                & " FROM ((PhieuKhamCT as PC LEFT JOIN PhieuKham AS PK ON PC.MAPK=PK.MAPK) " _
                & " LEFT JOIN DICHVU as DV ON PC.MADV=DV.MADV) " _
                & " LEFT JOIN KhoaPB ON DV.MAKHOA=KhoaPB.MaKhoa" _
                & " WHERE PC.MAPK=" & vStrings.vSQL(CurrentId) & " ORDER BY MAPKCT"
        ' Report names that begin with PhieuYC, such as the PhieuYCA5_FL.rpt used by btnPrintRQ,
        ' get an InPYC=0 condition added to the query and keep one copy. Any other report prints
        ' SoBanInPK copies.
        If Microsoft.VisualBasic.Left(ReptName, 7) = "PhieuYC" Then
            InPYC = 1
            sSQL = vSQL.InsertPre(sSQL, "InPYC=0")
        Else
            nBan = SoBanInPK
            InPYC = 0
        End If
        Me.Cursor = Cursors.WaitCursor
        lblMsg.Text = "Đang in phiếu"
        ' CDate throws if txtNgayKham does not hold a valid date, and nothing here catches it.
        Ngay = CDate(txtNgayKham.Text)
        sNgay = "Ngày " & vStrings.SetId(Ngay.Day, 2) & " tháng " & vStrings.SetId(Ngay.Month, 2) & " năm " & vConvert.CString(Ngay.Year)
        ds = vADO.OpenDataSet(sSQL, "PhieuKham")
        rpt.LoadReport(PathReport & ReptName)
        rpt.SetDataSource(ds)
        rpt.InitCrv(1)
        rpt.SetParam("lNgay", sNgay)
        Me.Cursor = Cursors.Default
        ' A right click prints straight to the default printer with nBan copies, and any other
        ' button calls PrintReport(0, 1). A Nothing argument, as sent by the F9 and F10 keys,
        ' takes the same direct-print path as a right click.
        If Not e Is Nothing Then
            If (e.Button = Windows.Forms.MouseButtons.Right) Then
                rpt.PrinterName = GetDefaultPrinter()
                rpt.PrintReport(1, nBan)
            Else
                rpt.PrintReport(0, 1)
            End If
        Else
            rpt.PrinterName = GetDefaultPrinter()
            rpt.PrintReport(1, nBan)
        End If
        lblMsg.Text = "Đã in phiếu " & PathReport
        Return ""
    End Function

#Region "SUB private"

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    '-----------------------------------------------------------------
    ' Mục đích: Thoát khỏi F3 nhập tiếp
    ' Hỏi có ghi lại dữ liệu hay không
    '-----------------------------------------------------------------
    Private Sub frmPhieuKham1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Offers to save only when a new record is being entered (btnNew disabled, nothing saved)
        ' and ValidControl(False) accepts the fields. A Yes runs the normal save path, including
        ' its lock and permission checks.
        If btnNew.Enabled = False And CurrentId = "" And ValidControl(False) Then
            Dim rs As Long
            rs = MgBox("Bạn có ghi lại dữ liệu vừa nhập không?", MsgBoxStyle.YesNo)
            If rs = MsgBoxResult.Yes Then
                btnSave_Click(sender, e)
            End If
        End If

        ' Tinh lại nhân viên phòng khám bệnh nhân
        If CurrentId <> "" Then
            ' This runs after the optional save, so a record saved just now is also recalculated
            ' by UpdateData and pushed to the parent list when one is attached.
            UpdateData(CurrentId)
            If Not lstParent Is Nothing Then AddToListView()
        End If
    End Sub

    '-----------------------------------------------------------------
    ' Mục đích: Sử dụng phím nóng
    '-----------------------------------------------------------------
    Private Sub frmPhieuKham1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F4 starts a new record only while btnNew is enabled. F7 and F8 reuse the line buttons,
        ' so the tab selected in tblDichVu decides what F8 does. F9 and F10 pass no mouse
        ' arguments, so they always print directly.
        Select Case e.KeyCode
            Case Keys.F4
                If btnNew.Enabled Then btnNew_Click(sender, e)
            Case Keys.F6
                btnSave_Click(sender, e)
            Case Keys.F7
                btnAdd_Click(sender, e) ' them dich vu
            Case Keys.F8
                btnEdit_Click(sender, e) ' sua dich vu
            Case Keys.F9
                btnPrint_MouseDown(sender, Nothing)
            Case Keys.F10
                btnPrintRQ_MouseDown(sender, Nothing)
        End Select
    End Sub

    '-----------------------------------------------------------------
    ' Mục đích: Khởi tạo form nhập
    '-----------------------------------------------------------------
    Private Sub frmPhieuKham1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' InitForm and InitInfo run before either branch, so the lookups are ready before fields
        ' are cleared for a new record or filled from CurrentId.
        Call InitForm(Me)
        InitInfo()
        If CurrentId = "" Then
            ClearControl()
            txtGioHanhChinh.SelectedIndex = 0
        Else
            ' Hien thi thong tin theo dich vu
            ViewItem(CurrentId, "")
        End If
    End Sub

#End Region

#Region "---------- Thông tin khách hàng ----------------------------------"

    '---------------------------------------------------------------
    ' Tạo phiếu mới
    '-----------------------------------------------------------------
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Tinh lại nhân viên phòng khám bệnh nhân
        UpdateData(CurrentId)
        ' Line fields are cleared before the header fields. Disabling btnNew then marks new-entry
        ' mode, which KiemTraQuyenSua, FormClosing and the save handlers all test.
        ClearControlDetail()

        ClearControl()
        btnNew.Enabled = False
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim OKSave As Boolean
        Dim indRow As Integer = -1

        ' Checks run in this order: lock, then permission, then field validation. Any one that
        ' fails ends the save with nothing written.
        If CheckLocked(mLocked, "PhieuKham", CurrentId, txtNgayKham) = 1 Then Exit Sub

        If KiemTraQuyenSua() = False Then Exit Sub

        If ValidControl(True) = False Then
            Exit Sub
        End If
        ' The key is captured before SaveData so the code afterwards can still tell an insert (it
        ' was "") from an update, both for the message and for enabling btnNew again.
        Dim OldCurrentId As String = CurrentId
        OKSave = SaveData(CurrentId)

        If OKSave Then
            lblMsg.Text = IIf(OldCurrentId <> "", "Đã được sửa thành công", "Đã thêm thành công")
            If Not lstParent Is Nothing Then AddToListView()
            ' After a new record is saved, focus moves to btnAdd so lines can be entered next.
            ' mHasChange is reset only on a successful save.
            If btnNew.Enabled = False Then
                btnAdd.Focus()
            End If
            If OldCurrentId = "" Then
                btnNew.Enabled = True
            End If
            mHasChange = False
        End If
    End Sub

#End Region

#Region "---------- Thêm hoặc sửa dịch vụ ----------------------------------------"
    '-----------------------------------------------------------------
    ' nhấn nút để xác định là thêm dịch vụ
    '-----------------------------------------------------------------
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        If CheckLocked(mLocked, "PhieuKham", CurrentId, txtNgayKham) = 1 Then Exit Sub
        If KiemTraQuyenSua() = False Then Exit Sub

        ' Lines hang off the saved header, so an unsaved record only shows a message. Otherwise
        ' btnAdd is disabled while a line is being entered. btnEdit_Click reads that state to
        ' choose its message, and moving to tab 1 makes btnEdit save instead of open.
        If CurrentId = "" Then
            MgBox("Bạn cần nhập đầy đủ các thông tin ở Phần bệnh nhân sau đó nhấn nút ghi mới thêm được dịch vụ")
        Else
            ClearControlDetail()
            btnAdd.Enabled = False
            tblDichVu.SelectedIndex = 1
        End If
    End Sub

    '--------------------------------------------------------------------
    ' Tính tiền chiết khấu từ tỉ lệ
    Private Sub txtChietKhauTL_Changed() Handles txtChietKhauTL.Changed
        ' Discount amount = service total × rate / 100, passed through vConvert.CDouble with 0.
        ' For example, a total of 250000 at rate 10 gives 25000. Nothing changes when either value
        ' is 0. Setting txtChietKhau fires txtChietKhau_Changed, which works the rate back out
        ' from the new amount.
        Dim tl As Double
        tl = txtChietKhauTL.Value
        If tl > 0 And txtTongTienDV.Value > 0 Then
            txtChietKhau.Text = vConvert.CDouble(txtTongTienDV.Value * tl / 100, 0)
            TinhThanhTien()
        End If
    End Sub

    Private Sub pDichVu_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles pDichVu.GotFocus
        ' Focus is passed on to the list only when it has rows.
        If lstDichVu.Items.Count > 0 Then
            lstDichVu.Focus()
        End If
    End Sub

    Private Sub tblDichVu_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tblDichVu.SelectedIndexChanged
        ' Tab 1 is line entry, so the shared button caption switches to the save label there.
        If tblDichVu.SelectedIndex = 1 Then
            btnEdit.Text = "Ghi(F8)"
        Else
            btnEdit.Text = "Sửa(F8)"
        End If
    End Sub

    ' Khi nhấn nút sửa dịch vụ thì gọi thủ tục này
    Private Sub lstDichVu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDichVu.DoubleClick
        Dim tmp As Long

        ' In new-line mode (CurrentDetailId 0), if valid line data is already entered, the user is
        ' asked first. Yes only switches to the entry tab so the line can be saved, and the
        ' selected row is not loaded. Otherwise the row's key in column 8 is loaded for editing.
        If lstDichVu.SelectedItems.Count > 0 Then
            If CurrentDetailId = 0 Then
                If ValidDetailControl(False, True) Then
                    tmp = MgBox("Bạn có ghi lại dịch vụ vừa nhập không. Nếu có hãy nhấn nút Ghi", MsgBoxStyle.YesNo)
                    If tmp = MsgBoxResult.Yes Then
                        tblDichVu.SelectedIndex = 1
                        Exit Sub
                    End If
                End If
            End If
            Dim iddv As Integer = vConvert.CIng(lstDichVu.SelectedItems(0).SubItems(8).Text)
            ViewItemDetail(iddv)
            tblDichVu.SelectedIndex = 1

        End If

    End Sub

    '-----------------------------------------------------------------
    ' Ghi mới vào cơ sở dữ liệu hoặc ghi sửa dữ liệu
    '-----------------------------------------------------------------
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        If CheckLocked(mLocked, "PhieuKham", CurrentId, txtNgayKham) = 1 Then Exit Sub
        If KiemTraQuyenSua() = False Then Exit Sub

        ' On the list tab this button opens the selected line, the same as a double-click. It
        ' saves only from the entry tab.
        If tblDichVu.SelectedIndex = 0 Then
            lstDichVu_DoubleClick(sender, e)
            Exit Sub
        End If

        If ValidDetailControl(True, False) = False Then Exit Sub

        Dim OKSave As Boolean
        Dim OldIdDetailId As Long
        Dim iRow As Integer

        ' A previous CurrentDetailId of 0 means this save inserts a new line. SaveItemDetail is
        ' expected to leave the saved line's key in CurrentDetailId for the list update below.
        OldIdDetailId = CurrentDetailId

        OKSave = SaveItemDetail(CurrentDetailId)


        If OKSave Then
            ' btnAdd is disabled only while a new line is being added, so a disabled button
            ' selects the added message.
            lblMsg.Text = IIf(btnAdd.Enabled, "Đã được sửa thành công", "Đã thêm thành công")

            ' Rows are matched by the key in column 8. A row found there is rewritten in place and
            ' keeps its ordinal iRow + 1, while a new key adds a row numbered Count + 1. Column
            ' order: ordinal, code, name, quantity, price, quantity × price (2 × 150000 shows
            ' 300000), MaBSCD, MaBSTH, key, KhauTru.
            iRow = vLibrary.mListView.FindItem(lstDichVu, CurrentDetailId, 8)
            If iRow >= 0 Then
                vLibrary.mListView.ModifyItem(lstDichVu, iRow, _
                            New String() {iRow + 1, _
                                        txtMaDV.Text.Trim, _
                                        txtTenDV.Text.Trim, _
                                        txtSoLuong.Text, _
                                        txtDonGia.Text, _
                                        vConvert.FormatNumber(txtSoLuong.Value * txtDonGia.Value), _
                                        txtMaBSCD.Text, _
                                        txtMaBSTH.Text, _
                                        CurrentDetailId, _
                                        txtKhauTru.Value _
                                        })
            Else
                vLibrary.mListView.AddItem(lstDichVu, 0, _
                New String() {lstDichVu.Items.Count + 1, _
                                        txtMaDV.Text.Trim, _
                                        txtTenDV.Text.Trim, _
                                        txtSoLuong.Text, _
                                        txtDonGia.Text, _
                                        vConvert.FormatNumber(txtSoLuong.Value * txtDonGia.Value), _
                                        txtMaBSCD.Text, _
                                        txtMaBSTH.Text, _
                                        CurrentDetailId, _
                                         txtKhauTru.Value _
                                        })
            End If
            ' After a new line, btnAdd is enabled again for the next one. After an edit, the form
            ' goes back to the list. Totals are recomputed in both cases.
            If OldIdDetailId = 0 Then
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
        ' The Delete key uses the same path as the button, including its tab, lock and permission
        ' checks.
        If e.KeyCode = Keys.Delete Then
            btnDelete_Click(sender, e)
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim vR As Long

        Dim strErr As String
        Dim strId As String

        ' Works only from the list tab, so a line is never deleted while the entry tab is in use.
        If tblDichVu.SelectedIndex <> 0 Then Exit Sub

        If CheckLocked(mLocked, "PhieuKham", CurrentId, txtNgayKham) = 1 Then Exit Sub
        If KiemTraQuyenSua() = False Then Exit Sub

        If lstDichVu.SelectedItems.Count > 0 Then
            vR = MgBox("Bạn có đồng ý xoá dịch vụ đang chọn ra khỏi phiếu khám không?", MsgBoxStyle.YesNo)
            If vR <> MsgBoxResult.Yes Then Exit Sub
            ' The key comes from hidden column 8. A row with key 0 or text that is not a number is
            ' skipped without any database call.
            strId = vConvert.ToNumber(lstDichVu.SelectedItems(0).SubItems(8).Text)
            If strId > 0 Then
                strErr = DeleteItemDetail(strId)
                ' The list row is removed only when the delete returns "". Totals are recomputed
                ' even after a failure.
                If strErr = "" Then
                    vLibrary.mListView.RemoveItem(lstDichVu, lstDichVu.SelectedIndices(0))
                End If
                TinhTongTien()
            End If
        End If

    End Sub

#End Region

#Region "------- Thay đổi giá trị dịch vụ --------------------------"
    ' So lượng thay đổi kéo các giá trị khác thay đổi
    Private Sub txtSoLuong_Changed() Handles txtSoLuong.Changed
        ' A committed quantity change recalculates both wage parts in mode 0, the mode also used
        ' when rates or the service change. The Tien fields use mode 1 when they are edited
        ' directly.
        TinhLuongSP(0)
        TinhLuongCD(0)
    End Sub

    ' So lượng thay đổi kéo các giá trị khác thay đổi
    Private Sub txtSoLuong_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSoLuong.TextChanged
        ' Line amount = quantity × price, so 3 × 50000 = 150000. The discount rate is then applied
        ' again to the current total.
        txtThanhTien.Text = txtSoLuong.Value * txtDonGia.Value
        txtChietKhauTL_Changed()
    End Sub

    ' Đơn giá thay đổi kéo các giá trị khác thay đổi
    Private Sub txtDonGia_Changed() Handles txtDonGia.Changed
        ' Same recalculation as a quantity change, for the price field.
        TinhLuongSP(0)
        TinhLuongCD(0)
    End Sub

    ' Đơn giá thay đổi kéo các giá trị khác thay đổi
    Private Sub txtDonGia_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDonGia.TextChanged
        ' Same amount update as a quantity edit, since either factor can change.
        txtThanhTien.Text = txtSoLuong.Value * txtDonGia.Value
        txtChietKhauTL_Changed()
    End Sub
    '---------------------------------------------------------------------
    ' Tỷ lệ tính lại số tiền khấu trừ
    '---------------------------------------------------------------------
    Private Sub txtKhauTruTL_Changed() Handles txtKhauTruTL.Changed
        ' Deduction = line amount × rate / 100 when both are positive. For example, 200000 at 5
        ' gives 10000. Setting txtKhauTru fires txtKhauTru_Changed, which works the rate back out.
        Dim tl As Double
        tl = txtKhauTruTL.Value
        If tl > 0 And txtThanhTien.Value > 0 Then
            txtKhauTru.Text = vConvert.CDouble(txtThanhTien.Value * tl / 100, 0)
        End If
    End Sub
    ' SỐ tiền khẩu trừ thay đổi, tính lại tỷ lệ khấu trừ tương ứng
    Private Sub txtKhauTru_Changed() Handles txtKhauTru.Changed
        ' Keeps the rate in step when the deduction amount is typed directly. The result comes
        ' from TinhTiLePT using the line amount as the base.
        txtKhauTruTL.Text = TinhTiLePT(txtKhauTru.Value, txtThanhTien.Value)
    End Sub

    ' SỐ tiền chiết khấu thay đổi, tính lại tỷ lệ chiết khấu tương ứng
    Private Sub txtChietKhau_Changed() Handles txtChietKhau.Changed
        ' The discount rate is worked back from the amount against the service total, and then the
        ' final amount is recomputed.
        txtChietKhauTL.Text = TinhTiLePT(txtChietKhau.Value, txtTongTienDV.Value)
        TinhThanhTien()
    End Sub

    '----Tổng tiền thay đổi

    Private Sub grpDichVu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grpDichVu.KeyDown
    End Sub

    Private Sub txtTongTienDV_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTongTienDV.TextChanged
        ' Any change to either total marks the record as changed. Only a successful btnSave_Click
        ' clears the flag.
        mHasChange = True
    End Sub

    Private Sub txtTongKhauTru_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTongKhauTru.TextChanged
        mHasChange = True
    End Sub
#End Region

#Region "Màn hình sổ khám bệnh"
    '------------------------------------------
    ' Sự kiện đổi dịch vụ
    Private Sub csMaDV_Change() Handles csMaDV.Change
        Dim MaDV As String
        Dim sSQL As String
        Dim tblDV As DataTable

        ' Loads the chosen service. Patients whose txtLoaiBN value is BH get DonGiaBH, and all
        ' others get DonGia. If no row is found, every field is left unchanged.
        MaDV = csMaDV.rId
        sSQL = "SELECT MADV,TENDV,DonGia,DonGiaBH,TiLeLuongSP,MaLoaiDV" _
             & " FROM DichVu" _
             & " WHERE MADV=" & vStrings.vSQL(MaDV)
        tblDV = vADO.OpenTable(sSQL, "DichVu")
        If tblDV.Rows.Count > 0 Then
            If txtLoaiBN.SelectedValue <> "BH" Then
                txtDonGia.Text = vConvert.CDouble(tblDV.Rows(0).Item("DonGia"))
            Else
                txtDonGia.Text = vConvert.CDouble(tblDV.Rows(0).Item("DonGiaBH"))
            End If
            txtTiLeLuongSP.Text = vConvert.CDouble(tblDV.Rows(0).Item("TiLeLuongSP"))
            ' The doctor's rate is looked up again here because it depends on the visit date as
            ' well as the doctor. Both wage parts are then recalculated with the new price.
            txtMaBSCD_SelectedIndexChanged(Nothing, Nothing)
            TinhLuongCD(0)
            TinhLuongSP(0)
        End If
    End Sub

    Private Sub txtMaBSCD_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaBSCD.SelectedIndexChanged
        Dim tl As Double
        Dim NgayPS As String
        ' An empty doctor leaves the current rate as it is. Otherwise the rate valid on the visit
        ' date is written, and GetTiLeLuongCD returns 0 when no rate applies.
        If txtMaBSCD.SelectedValue <> "" Then
            tl = GetTiLeLuongCD(txtMaBSCD.SelectedValue, txtNgayKham.Value)
            txtTiLeLuongCD.Text = tl
            TinhLuongCD(0)
        End If
    End Sub

    Private Sub txtMaBN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaBN.KeyDown
        ' F2 loads a record by patient code rather than by record key. A blank code does nothing.
        If e.KeyCode = Keys.F2 Then ' Tim kiem benh nhan
            Dim f As String = txtMaBN.Text.Trim
            If f <> "" Then ViewItem(f, "MABN")
        End If
    End Sub

    Private Sub btnPrint_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrint.MouseDown
        ' Prints the form's main report with the click's mouse button deciding between preview and
        ' direct print.
        PrintReport(ReportName, e)
    End Sub

    '------------------------------------------
    ' Sự kiện In phiếu yêu cầu
    '------------------------------------------
    Private Sub btnPrintRQ_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnPrintRQ.MouseDown
        ' The report name starts with PhieuYC, so only lines with InPYC=0 are printed, as a single
        ' copy.
        PrintReport("PhieuYCA5_FL.rpt", e)
    End Sub

    '-----------------------------------------------------------------
    ' Mục đích: Tính lại thành tiền nếu tỉ lệ lương sản phẩm hoặc chỉ đạo thay đổi
    '-----------------------------------------------------------------
    Private Sub txtTiLeLuongSP_Changed() Handles txtTiLeLuongSP.Changed
        ' An edited rate recalculates the amount in mode 0.
        TinhLuongSP(0)
    End Sub

    Private Sub txtTiLeLuongCD_Changed() Handles txtTiLeLuongCD.Changed
        TinhLuongCD(0)
    End Sub

    Private Sub txtTienCD_Changed() Handles txtTienCD.Changed
        ' An edited amount recalculates in mode 1, the mode used only when a Tien field is edited
        ' directly.
        TinhLuongCD(1)
    End Sub

    Private Sub txtTienSP_Changed() Handles txtTienSP.Changed
        TinhLuongSP(1)
    End Sub

    Private Sub btnLock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLock.Click
        ' cGeneral.LockRecord works on the MAPK row of CurrentId and takes mLocked and btnLock.
        ' CheckLocked later reads mLocked.
        cGeneral.LockRecord(mLocked, "PhieuKham", "MAPK", CurrentId, btnLock, "", True)
    End Sub
    Private Sub lstDichVu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDichVu.SelectedIndexChanged

    End Sub
    Private Sub cMABN_Change() Handles cMABN.Change
        ' Fills the patient fields from the code chosen in cMABN.
        GetBenhNhan(cMABN.rId)
    End Sub

    Private Sub txtHoTen_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHoTen.GotFocus
        lblMsg.Text = "Nhấn F4 để tìm, F3 Khai mới, F2 sửa thông tin bệnh nhân"
    End Sub

    ''' <summary>
    ''' F2 opens frmBenhNhan's default instance on the current patient, and only when a code is
    ''' present. F3 opens it with an empty key, for a new patient.
    ''' </summary>
    Private Sub txtHoTen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHoTen.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                If txtMaBN.Text <> "" Then
                    frmBenhNhan.CurrentId = txtMaBN.Text
                    frmBenhNhan.ShowDialog()
                End If
            Case Keys.F3
                frmBenhNhan.CurrentId = ""
                frmBenhNhan.ShowDialog()
        End Select

    End Sub

    Private Sub txtNoiDung_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNoiDung.GotFocus
        ' Shows a hint in lblMsg when the field gets focus.
        lblMsg.Text = "Nhấn F4 để chọn tên bệnh"
    End Sub
#End Region

End Class
