' Maintains staff records in the NhanVien table through a list of codes and names beside a set of
' edit controls. Selecting a list row loads that record into the controls. CurrentId holds the key
' being edited, with empty meaning a new record. The New button's Enabled state also marks the
' mode: it is disabled while a new record is being typed. Saving validates first, then SaveData
' builds an INSERT or UPDATE from CurrentId, and on success the list row is rewritten or added and
' CurrentId takes the saved code.
Imports vLibrary
Public Class frmNhanVien
    ''' <summary>
    ''' Key of the record shown in the controls; empty means an unsaved new record, and a value set
    ''' before loading preselects that row.
    ''' </summary>
    Public CurrentId As String
#Region "Các hàm cơ sở"
    ''' <summary>
    ''' Fills the list with code and name ordered by code, and loads both combo boxes from lookup
    ''' tables, showing the name and keeping the code as value.
    ''' </summary>
    Sub InitControl()
        mListView.ViewInfo(lstNhanVien, "SELECT * FROM NhanVien ORDER BY MaNV", 0, "MaNV", "TENNV")
        ReadCmb(txtMaChucVu, "SELECT * FROM ChucVu", "TenChucVu", "MaChucVu", " ")
        ReadCmb(txtMaKhoa, "SELECT * FROM KhoaPB", "TenKhoa", "MaKhoa", " ")
    End Sub
    ''' <summary>
    ''' Clearing CurrentId here is what makes the next save run an INSERT instead of an UPDATE.
    ''' </summary>
    Sub ClearControl()
        txtMaNV.Text = ""
        txtTenNV.Text = ""
        txtNgaySinh.Text = ""
        txtDiaChi.Text = ""
        txtDienThoai.Text = ""
        txtGhiChu.Text = ""
        txtLuongCB.Text = ""
        txtLuongCB.Text = ""
        txtMaKhoa.Text = ""
        txtMaChucVu.Text = ""
        txtNgayKT.Text = ""
        txtNgayVaoLam.Text = ""
        txtPhuCap.Text = ""
        txtMaNV.Focus()
        CurrentId = ""
        lblMsg.Text = "Thêm mới một danh mục"
    End Sub
    ''' <summary>
    ''' Checks code, then name; only the first missing field sets the message and gets focus,
    ''' because the second check also needs ValidOK still true. With ShowMsg false it only returns
    ''' the result.
    ''' </summary>
    Function ValidControl(Optional ByVal ShowMsg As Boolean = True) As Boolean
        Dim ValidOK As Boolean = True
        Dim msgOut As String = ""
        If txtMaNV.Text = "" Then
            msgOut = "Bạn chưa nhập mã nhân viên, hãy kiểm tra lại."
            txtMaNV.Focus()
            ValidOK = False
        End If
        If txtTenNV.Text = "" And ValidOK Then
            msgOut = "Bạn chưa nhập tên nhân viên, hãy kiểm tra lại."
            txtTenNV.Focus()
            ValidOK = False
        End If
        If ShowMsg = True And Not ValidOK Then
            msg.MgBox(msgOut)
        End If
        Return ValidOK
    End Function
    ''' <summary>
    ''' Loads one record by code into the controls; if no row matches, controls and CurrentId keep
    ''' their old values, yet New is still re-enabled.
    ''' </summary>
    Sub ViewItem(ByVal ItemId As String)
        '1.Khai bao bien
        Dim sqlView As String = ""
        Dim dt As DataTable = Nothing
        '2.Viet cau lenh
        sqlView = "SELECT * FROM NhanVien WHERE MaNV=" & vStrings.vSQL(ItemId)
        '3.Mo bang
        dt = OpenTable(sqlView, "NhanVien")
        '4.Hien thi thong tin tu bang vao control
        On Error Resume Next
        If dt.Rows.Count > 0 Then
            txtMaNV.Text = CString(dt.Rows(0)("MaNV").ToString)
            txtTenNV.Text = CString(dt.Rows(0)("TenNV").ToString)
            txtDiaChi.Text = CString(dt.Rows(0)("DiaChi").ToString)
            txtNgaySinh.Text = CString(dt.Rows(0)("NgaySinh").ToString)
            txtDienThoai.Text = CString(dt.Rows(0)("DienThoai").ToString)
            ' Combo boxes are set by value, so the stored code picks the matching lookup entry.
            txtMaKhoa.SelectedValue = CString(dt.Rows(0)("MaKhoa").ToString)
            txtMaChucVu.SelectedValue = CString(dt.Rows(0)("MaChucVu").ToString)
            txtLuongCB.Text = CDouble(dt.Rows(0)("LuongCB").ToString, 0)
            txtPhuCap.Text = CDouble(dt.Rows(0)("PhuCap").ToString, 0)
            txtNgayVaoLam.Text = CString(dt.Rows(0)("NgayVaoLam").ToString)
            txtNgayKT.Text = CString(dt.Rows(0)("NgayKT").ToString)
            txtGhiChu.Text = CString(dt.Rows(0)("GhiChu").ToString)
            '5.Cac thong tin khac
            CurrentId = ItemId
            lblMsg.Text = "Sửa đổi danh mục"
        End If
        btnNew.Enabled = True
    End Sub
    ''' <summary>
    ''' Builds one statement and returns False, after showing the error, when ExcuteSQL returns
    ''' non-empty text. With an empty ItemId it starts an INSERT holding the code and SqlInsert
    ''' appends each other column. Otherwise it starts an UPDATE keyed on the old ItemId, so the
    ''' code itself can be changed, and SqlUpdate adds each column. Date fields pass an extra
    ''' argument 1 to either helper.
    ''' </summary>
    Function SaveData(ByVal ItemId As String) As Boolean
        Dim SaveOK As Boolean = True
        '1.Khai bao bien
        Dim strError As String = ""
        Dim sqlSave As String = ""
        '2.Viet cau lenh
        If ItemId = "" Then
            sqlSave = "INSERT INTO NhanVien(MaNV) VALUES(" & vStrings.vSQL(txtMaNV.Text) & ")"
            sqlSave = SqlInsert(sqlSave, "TenNV", txtTenNV.Text)
            sqlSave = SqlInsert(sqlSave, "DiaChi", txtDiaChi.Text)
            sqlSave = SqlInsert(sqlSave, "NgaySinh", txtNgaySinh.Text, 1)
            sqlSave = SqlInsert(sqlSave, "DienThoai", txtDienThoai.Text)
            ' Combo boxes save their selected code, not the displayed name.
            sqlSave = SqlInsert(sqlSave, "MaKhoa", txtMaKhoa.SelectedValue)
            sqlSave = SqlInsert(sqlSave, "MaChucVu", txtMaChucVu.SelectedValue)
            sqlSave = SqlInsert(sqlSave, "LuongCB", txtLuongCB.Value)
            sqlSave = SqlInsert(sqlSave, "PhuCap", txtPhuCap.Value)
            sqlSave = SqlInsert(sqlSave, "NgayVaoLam", txtNgayVaoLam.Text, 1)
            sqlSave = SqlInsert(sqlSave, "NgayKT", txtNgayKT.Text, 1)
            sqlSave = SqlInsert(sqlSave, "GhiChu", txtGhiChu.Text)
        Else
            sqlSave = "UPDATE NhanVien SET MaNV=" & vStrings.vSQL(txtMaNV.Text) & "WHERE MaNV=" & vStrings.vSQL(ItemId)
            sqlSave = SqlUpdate(sqlSave, "TenNV", txtTenNV.Text)
            sqlSave = SqlUpdate(sqlSave, "DiaChi", txtDiaChi.Text)
            sqlSave = SqlUpdate(sqlSave, "NgaySinh", txtNgaySinh.Text, 1)
            sqlSave = SqlUpdate(sqlSave, "DienThoai", txtDienThoai.Text)
            sqlSave = SqlUpdate(sqlSave, "MaKhoa", txtMaKhoa.SelectedValue)
            sqlSave = SqlUpdate(sqlSave, "MaChucVu", txtMaChucVu.SelectedValue)
            sqlSave = SqlUpdate(sqlSave, "LuongCB", txtLuongCB.Value)
            sqlSave = SqlUpdate(sqlSave, "PhuCap", txtPhuCap.Value)
            sqlSave = SqlUpdate(sqlSave, "NgayVaoLam", txtNgayVaoLam.Text, 1)
            sqlSave = SqlUpdate(sqlSave, "NgayKT", txtNgayKT.Text, 1)
            sqlSave = SqlUpdate(sqlSave, "GhiChu", txtGhiChu.Text)
        End If
        '3.Thuc hien
        strError = ExcuteSQL(sqlSave)
        If strError <> "" Then
            SaveOK = False
            msg.MgBox("Không thể lưu được dữ liệu. Lỗi là:" & GetErrorString(strError))
        End If
        Return SaveOK
    End Function
    ''' <summary>
    ''' Returns the error text, empty on success, so the caller decides whether to touch the list.
    ''' </summary>
    Function DeleteItem(ByVal itemid As String) As String
        Dim strError As String
        Dim sqlDelt As String
        sqlDelt = "DELETE FROM NhanVien WHERE MaNV=" & vStrings.vSQL(itemid)
        strError = ExcuteSQL(sqlDelt)
        Return strError
    End Function
#End Region
#Region "Các sự kiện trên form"
    Private Sub frmNhanVien_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only when a new record is pending (New disabled, no CurrentId) and its required fields
        ' are filled does closing offer to save; validation runs silently so an incomplete entry
        ' closes without a message.
        If Not btnNew.Enabled And CurrentId = "" And ValidControl(False) Then
            Dim ans As Long
            ans = msg.MgBox("Bạn có ghi lại dữ liệu vừa nhập không?", Buttons.vbYesNo)
            If ans = MsgBoxResult.Yes Then
                btnSave_Click(sender, e)
            End If
        End If
    End Sub
    Private Sub frmNhanVien_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '1.Lam xam form
        vForms.InitForm(Me)
        '2.Khoi tao du lieu cac control
        InitControl()
        '3.Hien thi thong tin tren control
        If lstNhanVien.Items.Count > 0 Then
            If CurrentId = "" Then
                lstNhanVien.Items(0).Selected = True
                lstNhanVien.Focus()
            Else
                Dim ItemIndex As Integer = -1
                ItemIndex = mListView.FindItem(lstNhanVien, CurrentId)
                If ItemIndex >= 0 Then
                    lstNhanVien.Items(ItemIndex).Selected = True
                    lstNhanVien.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
#End Region
#Region "Xử lý trên ListView"
    Private Sub lstLoaiDV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstNhanVien.KeyDown
        ' The Delete key goes through the same confirmation as the button.
        If e.KeyCode = Keys.Delete Then btnDelete_Click(sender, e)
    End Sub
    Private Sub lstLoaiDV_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstNhanVien.SelectedIndexChanged
        Dim ItemId As String = ""
        ' Deselection events, where no row is selected, are ignored; otherwise the row's text, the
        ' code column, becomes CurrentId.
        If lstNhanVien.SelectedIndices.Count > 0 Then
            ItemId = lstNhanVien.SelectedItems(0).Text
            CurrentId = ItemId
            ViewItem(ItemId)
        End If
    End Sub
#End Region
#Region "Xử lý trên các Button"
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim SaveOK As Boolean
        Dim ItemIndex As Integer = -1
        '1.Kiem tra du lieu nhap truoc khi ghi
        If Not ValidControl() Then Exit Sub
        '2.Thuc hien ghi du lieu
        SaveOK = SaveData(CurrentId)
        If SaveOK Then
            '3.Cap nhat ListView
            lblMsg.Text = IIf(btnNew.Enabled, "Đã được sửa thành công", "Đã thêm thành công")
            ' For a new record CurrentId is empty, so ItemIndex stays -1 and the row is added at
            ' the top. An edit finds the row by its old code and rewrites both columns, which
            ' carries over a changed code.
            If CurrentId <> "" Then ItemIndex = mListView.FindItem(lstNhanVien, CurrentId)
            If ItemIndex >= 0 Then
                mListView.ModifyItem(lstNhanVien, ItemIndex, New String() {txtMaNV.Text.Trim, txtTenNV.Text.Trim})
            Else
                mListView.AddItem(lstNhanVien, 0, New String() {txtMaNV.Text.Trim, txtTenNV.Text.Trim})
            End If
            '4.Neu la them moi thi Cập nhật trạng thái, xóa các Control
            If CurrentId = "" Then
                btnNew.Enabled = True
                btnNew.Focus()
            Else
                lstNhanVien.Focus()
            End If
            '5.Hiển thị lại mã đang được chọn
            CurrentId = CString(txtMaNV.Text)
        End If
    End Sub
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ClearControl()
        btnNew.Enabled = False
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim strError As String
        If lstNhanVien.SelectedItems.Count = 0 Then
            msg.MgBox("Bạn chưa chọn bản ghi cần xoá")
            Exit Sub
        End If
        If msg.MgBox("Bạn có đồng ý xoá bản ghi đang chọn không", Buttons.vbYesNo) <> MsgBoxResult.Yes Then Exit Sub
        ' The key is the text of the selected row, the same row that is removed from the list.
        strError = DeleteItem(lstNhanVien.SelectedItems(0).Text)
        ' The list row is removed only after the database delete reports no error, keeping list
        ' and table in step.
        If strError = "" Then
            lblMsg.Text = "Bản ghi đã được xoá"
            mListView.RemoveItem(lstNhanVien, lstNhanVien.SelectedIndices(0))
            lstNhanVien.Focus()
            ' Removing the last row clears the controls, which also empties CurrentId.
            If lstNhanVien.Items.Count = 0 Then ClearControl()
        End If
    End Sub
#End Region
    Private Sub frmNhanVien_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F4
                ' F4 starts a new record only when New is enabled, so an entry in progress is not
                ' wiped. F6 saves through the usual validation.
                If btnNew.Enabled Then btnNew_Click(sender, e)
            Case Keys.F6
                btnSave_Click(sender, e)
        End Select
    End Sub
End Class
