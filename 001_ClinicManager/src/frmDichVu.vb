' Edits one service record in the DichVu table. On load it fills the service-type and department
' combos, then either blanks the fields for a new entry or loads an existing row by code.
' CurrentId holds the mode: empty means insert, otherwise it is the code being edited.
' btnNew.Enabled follows the same mode and is False while a new entry is being typed. Saving
' checks the code and name, builds an INSERT or UPDATE with the SqlInsert/SqlUpdate helpers and
' runs it. On success it adds or updates the matching row in lstParent.
Imports vLibrary.msg
Imports vLibrary.vForms
Imports vLibrary.vStrings
Imports vLibrary.vADO
Imports vLibrary.vConvert
Imports vLibrary.vSQL
Imports vLibrary.mListView
Public Class frmDichVu

#Region "Member Variables"
    ''' <summary>
    ''' Empty string means a new record. After a successful save it takes the saved code, so the
    ''' next save becomes an update.
    ''' </summary>
    Public CurrentId As String
    ''' <summary>
    ''' Service type preselected in the type combo, but only when the form opens with no CurrentId.
    ''' </summary>
    Public MaLoaiDV As String
    ''' <summary>
    ''' List view refreshed after each successful save; its rows are found by service code.
    ''' </summary>
    Public lstParent As ListView
#End Region

#Region "Friend Functions"
    ''' <summary>
    ''' Load calls this before ViewItem so the combos already hold their items when ViewItem assigns
    ''' SelectedValue.
    ''' </summary>
    Public Sub InitInfo()
        '1. Nap DMuc dich vu
        ReadCmb(txtMaLoaiDV, "SELECT * FROM LoaiDV", "TenLoaiDV", "MaLoaiDV", " ")
        '2. Nap danh muc phong ban
        ReadCmb(txtMaKhoa, "SELECT * FROM KhoaPB", "TenKhoa", "MaKhoa", " ")
        '3. Chon mac dinh
        If CurrentId = "" Then txtMaLoaiDV.SelectedValue = MaLoaiDV
    End Sub
    ''' <summary>
    ''' Switches to insert mode. Disabling btnNew is what FormClosing and btnSave_Click later read
    ''' as "new record in progress"; NgayTD defaults to today.
    ''' </summary>
    Public Sub ClearControl()
        txtMaDV.Text = "" : txtTenDV.Text = ""
        txtDonGia.Text = "" : txtDonGiaBH.Text = "" : txtTiLeLuongSP.Text = ""
        txtBaoHiem.SelectedIndex = 0
        txtGhiChu.Text = ""
        txtNgayTD.Text = Today.ToString()
        txtTDVT.Text = ""
        txtChiSoBT.Text = ""
        chkInPYC.Checked = False
        CurrentId = "" : txtMaDV.Enabled = True : txtMaDV.Focus()
        btnNew.Enabled = False : lblMsg.Text = "Thêm mới dịch vụ"
    End Sub
    ''' <summary>
    ''' The name is checked only if the code passed, so the message and focus always point at the
    ''' first empty field. For example, with both empty, focus goes to the code box with the code
    ''' message. ShowMsg=False lets FormClosing test silently.
    ''' </summary>
    Public Function ValidControl(Optional ByVal ShowMsg As Boolean = True) As Boolean
        ValidControl = True
        Dim Msg As String = ""
        If txtMaDV.Text = "" Then
            Msg = "Bạn chưa nhập mã dịch vụ, hãy kiểm tra lại."
            txtMaDV.Focus() : ValidControl = False
        End If
        If txtTenDV.Text = "" And ValidControl Then
            Msg = "Bạn chưa nhập tên dịch vụ, hãy kiểm tra lại."
            txtTenDV.Focus() : ValidControl = False
        End If
        If ShowMsg And Not ValidControl Then MgBox(Msg)
    End Function
    ''' <summary>
    ''' If no row matches, the fields and CurrentId stay as they were, yet btnNew is still enabled.
    ''' </summary>
    Public Sub ViewItem(ByVal itemid As String)
        Dim sqlstr As String = "" : Dim dt As DataTable = Nothing
        sqlstr = "SELECT * FROM DichVu WHERE MADV=" & vStrings.vSQL(itemid)
        dt = OpenTable(sqlstr, "DichVu")
        If dt.Rows.Count > 0 Then
            txtMaDV.Text = CString(dt.Rows(0)("MaDV").ToString())
            txtTenDV.Text = CString(dt.Rows(0)("TenDV").ToString())
            txtMaLoaiDV.SelectedValue = CString(dt.Rows(0)("MaLoaiDV").ToString())
            ' Numeric columns go through CDouble then CStr, so the text box shows the number's own
            ' string form, not the raw column text.
            txtDonGia.Text = CStr(CDouble(dt.Rows(0)("DonGia").ToString()))
            txtDonGiaBH.Text = CStr(CDouble(dt.Rows(0)("DonGiaBH").ToString()))
            txtTiLeLuongSP.Text = CStr(CDouble(dt.Rows(0)("TiLeLuongSP").ToString()))
            txtBaoHiem.SelectedIndex = CIng(dt.Rows(0)("BaoHiem").ToString())
            txtGhiChu.Text = CString(dt.Rows(0)("GhiChu").ToString())
            txtNgayTD.Text = CString(dt.Rows(0)("NgayTD").ToString())
            ' InPYC is stored as an integer; any nonzero value checks the box.
            chkInPYC.Checked = CBool(CIng(dt.Rows(0)("InPYC").ToString()))
            txtMaKhoa.SelectedValue = CString(dt.Rows(0)("MaKhoa").ToString())
            txtChiSoBT.Text = CString(dt.Rows(0)("ChiSoBT").ToString())
            txtTDVT.Text = CString(dt.Rows(0)("TDVT").ToString())
            txtMaDV.Enabled = False : CurrentId = itemid : lblMsg.Text = "Sửa đổi danh mục"
        End If
        btnNew.Enabled = True
    End Sub
    ''' <summary>
    ''' An empty itemid inserts; otherwise the row whose code equals itemid is updated. Returns
    ''' False and shows the library's error text when ExcuteSQL returns a non-empty string.
    ''' </summary>
    Public Function SaveData(ByVal itemid As String) As Boolean
        SaveData = True
        Dim sqlCmd As String = "" : Dim errString As String = ""
        If itemid = "" Then
            ' The statement starts with MaDV only; each SqlInsert call adds one more column and
            ' value to it.
            sqlCmd = "INSERT INTO DichVu(MaDV) VALUES(" & vStrings.vSQL(txtMaDV.Text) & ")"
            sqlCmd = SqlInsert(sqlCmd, "TenDV", txtTenDV.Text)
            sqlCmd = SqlInsert(sqlCmd, "MaLoaiDV", txtMaLoaiDV.SelectedValue)
            sqlCmd = SqlInsert(sqlCmd, "DonGia", txtDonGia.Value)
            sqlCmd = SqlInsert(sqlCmd, "DonGiaBH", txtDonGiaBH.Value)
            sqlCmd = SqlInsert(sqlCmd, "TiLeLuongSP", txtTiLeLuongSP.Value)
            sqlCmd = SqlInsert(sqlCmd, "BaoHiem", txtBaoHiem.SelectedIndex)
            sqlCmd = SqlInsert(sqlCmd, "GhiChu", txtGhiChu.Text)
            sqlCmd = SqlInsert(sqlCmd, "NgayTD", txtNgayTD.Text)
            sqlCmd = SqlInsert(sqlCmd, "InPYC", CIng(chkInPYC.Checked))
            sqlCmd = SqlInsert(sqlCmd, "MaKhoa", txtMaKhoa.SelectedValue)
            sqlCmd = SqlInsert(sqlCmd, "ChiSoBT", txtChiSoBT.Text)
            sqlCmd = SqlInsert(sqlCmd, "TDVT", txtTDVT.Text)

        Else
            ' The WHERE clause uses the previous code itemid; each SqlUpdate call appends one more
            ' assignment.
            sqlCmd = "UPDATE DichVu SET MaDV=" & vStrings.vSQL(txtMaDV.Text) & "WHERE MaDV=" & vStrings.vSQL(itemid)
            sqlCmd = SqlUpdate(sqlCmd, "TenDV", txtTenDV.Text)
            sqlCmd = SqlUpdate(sqlCmd, "MaLoaiDV", txtMaLoaiDV.SelectedValue)
            sqlCmd = SqlUpdate(sqlCmd, "DonGia", txtDonGia.Value)
            sqlCmd = SqlUpdate(sqlCmd, "DonGiaBH", txtDonGiaBH.Value)
            sqlCmd = SqlUpdate(sqlCmd, "TiLeLuongSP", txtTiLeLuongSP.Value)
            sqlCmd = SqlUpdate(sqlCmd, "BaoHiem", txtBaoHiem.SelectedIndex)
            sqlCmd = SqlUpdate(sqlCmd, "GhiChu", txtGhiChu.Text)
            ' Unlike the insert branch, an update writes today's date, not the text box value.
            sqlCmd = SqlUpdate(sqlCmd, "NgayTD", Today.ToString())
            sqlCmd = SqlUpdate(sqlCmd, "InPYC", CIng(chkInPYC.Checked))
            sqlCmd = SqlUpdate(sqlCmd, "MaKhoa", txtMaKhoa.SelectedValue)
            sqlCmd = SqlUpdate(sqlCmd, "ChiSoBT", txtChiSoBT.Text)
            sqlCmd = SqlUpdate(sqlCmd, "TDVT", txtTDVT.Text)
        End If
        'Ghi xuong CSDL
        errString = ExcuteSQL(sqlCmd)
        ' On a single-line If, both the False result and the message depend on the condition.
        If errString <> "" Then SaveData = False : MgBox("Không thể lưu được dữ liệu. Lỗi là:" & GetErrorString(errString))
    End Function
#End Region

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    Private Sub frmDichVu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Prompts only for an unsaved new entry whose code and name are filled. Yes runs the same
        ' path as the Save button.
        If btnNew.Enabled = False And CurrentId = "" And ValidControl(False) Then
            Dim ret As Int64 = MgBox("Bạn có ghi lại dữ liệu vừa nhập không?", vLibrary.Buttons.vbYesNo)
            If ret = Windows.Forms.DialogResult.Yes Then btnSave_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' F4 starts a new record only when btnNew allows it; F6 saves.
    ''' </summary>
    Private Sub frmDichVu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F4
                If btnNew.Enabled Then btnNew_Click(sender, e)
            Case Keys.F6
                btnSave_Click(sender, e)
        End Select
    End Sub
    Private Sub frmDichVu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm(Me) : InitInfo()
        ' On a single-line If, ClearControl and the "KB" default department both run only for a
        ' new record.
        If CurrentId = "" Then ClearControl() : txtMaKhoa.SelectedValue = "KB" Else ViewItem(CurrentId)
    End Sub
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ClearControl() : btnNew.Enabled = False
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim ret As Boolean : Dim nIndex As Integer = -1
        If Not ValidControl(True) Then Exit Sub
        ret = SaveData(CurrentId)
        If ret Then
            ' btnNew is disabled only in insert mode, so this picks the added or edited message.
            lblMsg.Text = IIf(btnNew.Enabled, "Đã được sửa thành công", "Đã thêm thành công")
            ' Only an edited record is searched for. A new one keeps nIndex at -1 and is added at
            ' index 0. Insurance is shown as "Có" when index 1 is selected, otherwise "Không".
            If CurrentId <> "" Then nIndex = mListView.FindItem(lstParent, CurrentId)
            If nIndex >= 0 Then
                mListView.ModifyItem(lstParent, nIndex, _
                txtMaDV.Text.Trim, txtTenDV.Text.Trim, _
                txtDonGia.Text, txtDonGiaBH.Text, txtTiLeLuongSP.Text, _
                txtMaLoaiDV.SelectedValue, IIf(txtBaoHiem.SelectedIndex = 1, "Có", "Không"), txtMaKhoa.SelectedValue)

            Else
                mListView.AddItem(lstParent, 0, _
                txtMaDV.Text.Trim, txtTenDV.Text.Trim, _
                txtDonGia.Text, txtDonGiaBH.Text, txtTiLeLuongSP.Text, _
                txtMaLoaiDV.SelectedValue, IIf(txtBaoHiem.SelectedIndex = 1, "Có", "Không"), txtMaKhoa.SelectedValue)
            End If
            'Chi cho phep nhap moi mot danh muc khi sua danh muc
            If CurrentId = "" Then btnNew.Enabled = True : btnNew.Focus()
            ' After an insert this makes the next save an update of the same code.
            CurrentId = CString(txtMaDV.Text)
        End If

    End Sub

End Class
