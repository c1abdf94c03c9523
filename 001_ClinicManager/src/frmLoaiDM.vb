Imports vLibrary
''' <summary>
''' Set TableName, fID, fName and strListDenyDel before the form loads, because Load builds its
''' query from them. The form caption (Me.Text) also becomes the title, labels and message wording.
''' </summary>
Public Class frmLoaiDM
    ''' <summary>
    ''' An empty value means a new entry is being typed. Otherwise this is the code of the row shown
    ''' for editing.
    ''' </summary>
    Public CurrentId As String
    Public TableName As String
    Public fID As String
    Public fName As String
    ''' <summary>
    ''' Quoted, comma-separated codes (e.g. 'BS','NV'); an item counts as protected when its quoted code occurs in it.
    ''' </summary>
    Public strListDenyDel As String
    Sub ClearControl()
        ' Xoa cac truong khi nguoi dung chon muc Them moi
        txtMaDM.Text = ""
        txtTenDM.Text = ""
        txtMaDM.Focus()
        ' Xoa ma hien thoi
        CurrentId = ""
        lblMsg.Text = "Thêm mới một danh mục"
    End Sub
    ''' <summary>
    ''' With ShowMsg False the check is silent and is used to decide whether to offer saving. Focus
    ''' still moves to the first empty field.
    ''' </summary>
    Function ValidControl(Optional ByVal ShowMsg As Boolean = True) As Boolean
        ' Kiem tra thong tin nguoi dung nhap
        Dim Valid As Boolean = True
        Dim msg As String = ""
        If txtMaDM.Text = "" Then
            msg = "Bạn chưa nhập mã " + Me.Text + ", hãy kiểm tra lại."
            txtMaDM.Focus()
            Valid = False
        End If
        ' The name is only checked once the code passed, so only the first problem is reported.
        If (txtTenDM.Text = "") And Valid Then
            msg = "Bạn chưa nhập tên " + Me.Text + ", hãy kiểm tra lại."
            txtTenDM.Focus()
            Valid = False
        End If
        If ShowMsg And Not Valid Then
            vLibrary.msg.MgBox(msg, vLibrary.Buttons.vbOKOnly, "Thông báo", vLibrary.IconValue.vbNone, False)
        End If
        Return Valid
    End Function
    Sub ViewItem(ByVal ItemId As String)
        ' Xem thong tin de sua doi
        Dim SQL As String = ""
        Dim TBL As DataTable = Nothing
        SQL = "SELECT * FROM " & TableName & " WHERE " & fID & "=" & vStrings.vSQL(ItemId, "")
        TBL = vADO.OpenTable(SQL, TableName, False)
        ' If no row matches, the fields and CurrentId are left as they were.
        If TBL.Rows.Count > 0 Then
            txtMaDM.Text = vConvert.CString(TBL.Rows(0)(fID).ToString)
            txtTenDM.Text = vConvert.CString(TBL.Rows(0)(fName).ToString)
            CurrentId = ItemId
            lblMsg.Text = "Sửa đổi danh mục"
        End If
        ' Viewing any row ends new-entry mode. btnSave_Click reads btnNew.Enabled to pick its
        ' success message.
        btnNew.Enabled = True
    End Sub
    Function SaveData(ByVal ItemId As String) As Boolean
        ' Ghi du lieu
        Dim ok As Boolean = True
        Dim msgError As String = ""
        Dim SQL As String = ""
        ' The update is keyed on the old code, so the code itself can be changed while editing.
        If ItemId = "" Then ' Ghi du lieu thêm mới 
            SQL = "INSERT INTO " & TableName & "(" & fID & ") VALUES(" & vStrings.vSQL(txtMaDM.Text, "") & ")"
            SQL = vSQL.SqlInsert(SQL, fName, txtTenDM.Text, 0, 10)
        Else ' Ghi du lieu update hien thoi
            SQL = "UPDATE " & TableName & " SET " & fID & "=" & vStrings.vSQL(txtMaDM.Text, "") & "WHERE " & fID & "=" & vStrings.vSQL(ItemId, "")
            SQL = vSQL.SqlUpdate(SQL, fName, txtTenDM.Text, 0)
        End If
        ' Ghi du lieu vao he quan tri
        msgError = vADO.ExcuteSQL(SQL, "")
        ' A non-empty return is taken as the error text.
        If msgError <> "" Then
            ok = False
            vLibrary.msg.MgBox("Không thể lưu được dữ liệu. Lỗi là:" + vADO.GetErrorString(msgError, ""), vLibrary.Buttons.vbOKOnly, "Thông báo", vLibrary.IconValue.vbNone, False)
        End If
        Return ok
    End Function
    Function CheckDenyDel(ByVal itemid As String) As Boolean
        ' Kiem tra mot gia tri co duoc phep xoa hay khong?
        Dim CheckDel As Boolean = False
        Dim ItemDel As String = vStrings.vSQL(itemid, "")
        If InStr(strListDenyDel, ItemDel) > 0 Then
            CheckDel = True
        End If
        Return CheckDel
    End Function
    Function DeleteItem(ByVal itemid As String) As String
        ' Xoa ban ghi 
        Dim msgError As String
        Dim SQL As String = "DELETE FROM " & TableName & " WHERE " & fID & "=" & vStrings.vSQL(itemid, "")

        msgError = vADO.ExcuteSQL(SQL, "")
        Return msgError

    End Function


    ''' <summary>
    ''' The user is asked only in new-entry mode with both fields filled. The form closes whatever
    ''' the answer or the save result.
    ''' </summary>
    Private Sub frmLoaiDM_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Dong bieu mau
        If btnNew.Enabled = False And CurrentId = "" And ValidControl(False) Then
            Dim msg As Long = vLibrary.msg.MgBox("Bạn có ghi lại dữ liệu vừa nhập không?", vLibrary.Buttons.vbYesNo, "Thông báo", vLibrary.IconValue.vbNone, False)
            If msg = vbYes Then
                btnSave_Click(sender, e)
            End If
        End If

    End Sub


    ''' <summary>
    ''' KeyPreview is on, so these keys reach the form before the focused control. F4 obeys the same
    ''' enabled state as the button.
    ''' </summary>
    Private Sub frmLoaiDM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Xu ly cac phim tat 
        Select Case e.KeyCode
            Case Keys.F4
                If btnNew.Enabled Then btnNew_Click(sender, e)
            Case Keys.F6
                btnSave_Click(sender, e)
        End Select
    End Sub

    Private Sub frmLoaiDM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Khoi tao du lieu khi load bieu mau
        Dim ViewSQL As String

        ViewSQL = "SELECT * FROM " & TableName & " ORDER BY " & fID
        mListView.ViewInfo(lstLoaiDM, ViewSQL, 0, {fID, fName})

        vForms.InitForm(Me)
        Me.lblTitle.Text = Me.Text
        Me.lblMaDV.Text = "Mã " & Me.Text
        Me.lblTenDV.Text = "Tên " & Me.Text
        Me.lstLoaiDM.Columns(1).Text = "Tên " & Me.Text


        ' Selecting an item raises SelectedIndexChanged, which fills the detail fields. A
        ' CurrentId set by the caller is preselected when found.
        If lstLoaiDM.Items.Count > 0 Then
            If CurrentId = "" Then
                lstLoaiDM.Items(0).Selected = True
                lstLoaiDM.Focus()
            Else
                Dim i As Integer = -1
                i = mListView.FindItem(lstLoaiDM, CurrentId, 0)
                If i >= 0 Then
                    lstLoaiDM.Items(i).Selected = True
                    lstLoaiDM.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Nguoi dung chon lenh Dong de dong bieu mau
        Me.Close()
    End Sub

    Private Sub lstLoaiDV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstLoaiDM.KeyDown
        ' Nguoi dung an phim Delete tren list de xoa ban ghi hien thoi
        If e.KeyCode = Keys.Delete Then btnDelete_Click(sender, e)
    End Sub

    ''' <summary>
    ''' A ListView raises this on deselect as well as select. After a save, CurrentId holds the new
    ''' code, so the second event does not prompt again.
    ''' </summary>
    Private Sub lstLoaiDV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstLoaiDM.SelectedIndexChanged
        ' Nguoi chon mau tin khac
        Dim ItemId As String = ""

        ' Kiem tra nguoi dung co luu lai du lieu vua nhap khong?
        If CurrentId = "" And ValidControl(False) Then
            Dim msg As Long = vLibrary.msg.MgBox("Bạn có muốn ghi lại dữ liệu vừa nhập không?", vLibrary.Buttons.vbYesNo, "Thông báo", vLibrary.IconValue.vbNone, False)
            If msg = vbYes Then
                btnSave_Click(sender, e)
            End If
        End If
        If lstLoaiDM.SelectedIndices.Count > 0 Then
            ItemId = lstLoaiDM.SelectedItems(0).Text
            CurrentId = ItemId
            ViewItem(ItemId)
        End If

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Ghi du lieu
        Dim ok As Boolean
        Dim i As Integer = -1
        If ValidControl() = False Then Exit Sub
    
        ' Thuc hien ghi xuong bang du lieu
        ok = SaveData(CurrentId)
        If ok Then
            ' This must be read before the New button is re-enabled below. Disabled means the row
            ' was new.
            lblMsg.Text = IIf(btnNew.Enabled, "Đã được sửa thành công", "Đã thêm thành công")
            ' A new entry skips the lookup, so i stays -1 and a list row is added.
            If CurrentId <> "" Then
                i = mListView.FindItem(lstLoaiDM, CurrentId, 0)
            End If
            If i >= 0 Then
                ' Sua du lieu da co tren list
                mListView.ModifyItem(lstLoaiDM, i, {txtMaDM.Text.Trim, txtTenDM.Text.Trim})
            Else
                ' Them du lieu tren list
                mListView.AddItem(lstLoaiDM, 0, {txtMaDM.Text.Trim, txtTenDM.Text.Trim})

            End If
            If CurrentId = "" Then
                btnNew.Enabled = True
                btnNew.Focus()
            Else
                lstLoaiDM.Focus()
            End If
            ' This comes after the CurrentId checks above. Later saves update this row under its
            ' code as now typed.
            CurrentId = vConvert.CString(txtMaDM.Text)
        End If

    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Nguoi dung chon muc them moi bang ghi
        ClearControl()
        btnNew.Enabled = False
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Xoa bang ghi hien thoi
        Dim ok As String
        Dim msg As Long
        ' Kiem tra xem co chon mau tin can xoa hay chua?
        If lstLoaiDM.SelectedItems.Count = 0 Then
            vLibrary.msg.MgBox("Bạn chưa chọn bản ghi cần xoá", vLibrary.Buttons.vbOKOnly, "Thông báo", vLibrary.IconValue.vbNone, False)
            Exit Sub
        End If
        ' Kiem tra xem mau tin co duoc phep xoa hay khong?
        If CheckDenyDel(lstLoaiDM.SelectedItems(0).Text) Then
            vLibrary.msg.MgBox("Danh mục vừa chọn không được phép xoá, hãy kiểm tra lại.", vLibrary.Buttons.vbOKOnly, "Thông báo", vLibrary.IconValue.vbNone, False)
            Exit Sub
        End If
        msg = vLibrary.msg.MgBox("Bạn có đồng ý xoá bản ghi đang chọn không", vLibrary.Buttons.vbYesNo, "Thông báo", vLibrary.IconValue.vbNone, False)
        If msg = vbYes Then
            ok = DeleteItem(lstLoaiDM.SelectedItems(0).Text)
            ' An empty return means the delete succeeded. The list row is removed only then.
            If ok = "" Then
                lblMsg.Text = "Bản ghi đã được xoá"
                mListView.RemoveItem(lstLoaiDM, lstLoaiDM.SelectedIndices(0))
                lstLoaiDM.Focus()
                If lstLoaiDM.Items.Count = 0 Then ClearControl()
            End If

        End If
    End Sub


End Class
