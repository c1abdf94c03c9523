' Edits one BenhNhan row, keyed by MaBN, together with its BenhNhanCT rows, which are keyed by
' MABN plus a numeric ID. It also mirrors each saved patient into the caller's list. CurrentId is
' the shared state: empty means an unsaved patient, and the detail handlers refuse to run until it
' is set. CurrentDetailId plays the same role for the detail tab, where 0 means a new visit row.
' The caller sets CurrentId and lstParent before showing the form. Load then picks ClearControl
' for a new patient or ViewItem to edit, and btnNew.Enabled acts as the new-versus-edit flag read
' by the save and close handlers.
Imports vLibrary
Public Class frmBenhNhan
    ''' <summary>
    ''' Key of the BenhNhan row being edited; empty makes SaveData insert. It is replaced by the
    ''' typed key after the first successful save.
    ''' </summary>
    Public CurrentId As String
    Public MaLoaiDV As String
    ''' <summary>
    ''' Receives the saved patient row through FindItem, ModifyItem and AddItem, so it must be set
    ''' before a save or close.
    ''' </summary>
    Public lstParent As ListView ' bien a form parent
    ''' <summary>
    ''' ID of the BenhNhanCT row shown in the detail tab. A value of 0 makes SaveItemDetail insert,
    ''' and double-click treats the tab as holding a possibly unsaved entry.
    ''' </summary>
    Private CurrentDetailId As Long

    ''' <summary>
    ''' Called by Load after InitForm and before the fields are filled.
    ''' </summary>
    Sub InitInfo()
    End Sub
    ''' <summary>
    ''' Puts the form into new-patient mode. MaxID1 proposes a key from the table name, key column
    ''' and a prefix built from today's formatted date. The key box is unlocked and the detail list
    ''' is emptied, because no patient exists yet.
    ''' </summary>
    Sub ClearControl()
        Dim Dt As String
        Dim ID_BN As String
        Dt = vDateTime.FormatDate(Date.Today, "", "B")
        ID_BN = MaxID1("BenhNhan", "MaBN", 1, Dt, 4, "")
        ' GioiTinh is stored as the combo index itself, so this sets the default stored value 1.
        txtGioiTinh.SelectedIndex = 1
        txtMaBN.Text = ID_BN
        txtTenBN.Text = ""
        txtTuoi.Text = ""
        txtDiaChi.Text = ""
        txtDienThoai.Text = ""
        txtGhiChu.Text = ""
        txtNgayBD.Text = Today.ToString()
        ' With CurrentId empty, the next save inserts instead of updating.
        Me.CurrentId = ""
        txtMaBN.Enabled = True
        txtMaBN.Focus()
        ' Disabling btnNew marks new-record mode. btnSave reads it to pick its message, and
        ' FormClosing offers to save only while it is disabled.
        btnNew.Enabled = False
        btnAdd.Enabled = True
        CurrentDetailId = 0
        lstBenhNhanCT.Items.Clear()

        lblMsg.Text = "Thêm mới bệnh nhân"
    End Sub
    ''' <summary>
    ''' Writes the current fields into lstParent, updating the row whose key matches CurrentId or
    ''' inserting at the top when none matches. Used when the form closes, so the caller's list
    ''' reflects the last values.
    ''' </summary>
    Sub AddToListView()
        Dim result As Integer = -1
        ' Errors raised by the list calls are skipped, so closing continues even if the parent
        ' list cannot be updated.
        On Error Resume Next
        If CurrentId <> "" Then
            ' result stays -1 when CurrentId is empty, which forces the add branch.
            result = mListView.FindItem(lstParent, CurrentId)
        End If
        If result >= 0 Then
            mListView.ModifyItem(lstParent, result, txtMaBN.Text.Trim, _
                    txtTenBN.Text.Trim, _
                    txtTuoi.Text, txtDiaChi.Text, txtDienThoai.Text, txtNgayBD.VNDate)
        Else
            mListView.AddItem(lstParent, 0, txtMaBN.Text.Trim, _
                  txtTenBN.Text.Trim, _
                  txtTuoi.Text, txtDiaChi.Text, txtDienThoai.Text, txtNgayBD.VNDate)
        End If
    End Sub
    ''' <summary>
    ''' Prepares the detail tab for a new visit. The proposed ID is the highest ID among this
    ''' patient's rows plus one; with rows 1, 2 and 5 the box gets 6. Resetting CurrentDetailId to 0
    ''' makes the next detail save an insert.
    ''' </summary>
    Sub ClearControlDetail()
        txtID.Text = vSQL.MaxRecord("BenhNhanCT", "ID", "MABN=" & vStrings.vSQL(CurrentId)) + 1
        txtNgayKhamKT.Text = ""
        txtNgayKham.Text = ""
        txtLyDoKham.Text = ""
        txtChanDoan.Text = ""
        txtKetQua.Text = ""
        txtGhiChu1.Text = ""
        lblMsg.Text = "Thêm lịch khám mới"
        txtID.Focus()
        CurrentDetailId = 0
    End Sub
    ''' <summary>
    ''' Only the visit number box is checked. On failure focus moves there, and the message appears
    ''' only when ShowMsg is True, which lets double-click test the tab silently.
    ''' </summary>
    Function ValidDetailControl(Optional ByVal ShowMsg As Boolean = True, Optional ByVal CheckExtra As Boolean = False) As Boolean
        Dim result As Boolean = True
        Dim msgstring As String = ""
        If txtID.Text = "" Then
            msgstring = "Bạn chưa nhập lần khám, hãy kiểm tra lại"
            txtID.Focus()
            result = False
        End If

        If Not result And ShowMsg Then
            msg.MgBox(msgstring)
        End If
        Return result
    End Function
    ''' <summary>
    ''' Checks the key first and the name second; the name check runs only if the key passed, so
    ''' only the first failing box gets focus and a message. FormClosing calls it with ShowMsg False
    ''' to test without prompting.
    ''' </summary>
    Function ValidControl(Optional ByVal ShowMsg As Boolean = True) As Boolean
        Dim result As Boolean = True
        Dim msg1 As String = ""
        If txtMaBN.Text = "" Then
            msg1 = "Bạn chưa nhập mã bệnh, hãy kiểm tra lại."
            txtMaBN.Focus()
            result = False
        End If
        If txtTenBN.Text = "" And result Then
            msg1 = "Bạn chưa nhập tên bệnh, hãy kiểm tra lại."
            txtTenBN.Focus()
            result = False
        End If
        If ShowMsg And Not result Then
            msg.MgBox(msg1)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Loads one patient by key. On a match it fills the boxes, locks the key box, sets CurrentId
    ''' and refills the visit list. btnNew is enabled whether or not a row was found, which puts the
    ''' form into edit mode.
    ''' </summary>
    Sub ViewItem(ByVal itemid As String)
        Dim sql As String = ""
        Dim dt As DataTable = Nothing
        sql = "SELECT * FROM BenhNhan WHERE MaBN=" & vStrings.vSQL(itemid)
        dt = vADO.OpenTable(sql, "DichVu")
        If dt.Rows.Count > 0 Then
            txtMaBN.Text = vConvert.CString(dt.Rows(0).Item("MaBN").ToString)
            txtTenBN.Text = vConvert.CString(dt.Rows(0).Item("TenBN").ToString)
            txtDiaChi.Text = vConvert.CString(dt.Rows(0).Item("DiaChi").ToString)
            txtDienThoai.Text = vConvert.CString(dt.Rows(0).Item("DienThoai").ToString)
            ' Tuoi passes through CDouble before being shown as text.
            txtTuoi.Text = vConvert.CDouble(dt.Rows(0).Item("Tuoi").ToString)
            ' The stored GioiTinh value is used directly as the combo index, matching how SaveData
            ' writes it.
            txtGioiTinh.SelectedIndex = vConvert.CIng(dt.Rows(0).Item("GioiTinh").ToString)
            txtGhiChu.Text = vConvert.CString(dt.Rows(0).Item("GhiChu").ToString)

            txtNgayBD.Text = vConvert.CString(dt.Rows(0).Item("NgayBD").ToString)
            txtMaBN.Enabled = False
            Me.CurrentId = itemid
            lblMsg.Text = "Sửa đổi danh mục"
            ListDataDetail()
        End If
        btnNew.Enabled = True
    End Sub

    ''' <summary>
    ''' Fills the visit list with this patient's rows ordered by ID. The first column holds the ID,
    ''' which double-click and delete read back.
    ''' </summary>
    Sub ListDataDetail()
        Dim sql As String = "SELECT ID,NgayKhamKT,NgayKham,LyDoKham FROM BenhNhanCT " & _
                                "WHERE MABN=" & vStrings.vSQL(CurrentId) & " ORDER BY ID"
        mListView.ViewInfo(lstBenhNhanCT, sql, 0, "ID", "#NgayKhamKT", "#NgayKham", "LyDoKham")
    End Sub

    ''' <summary>
    ''' Loads a single visit matched by both the patient key and the ID. Setting CurrentDetailId
    ''' makes the next save an update. Re-enabling btnAdd switches btnEdit's message to the edited
    ''' text.
    ''' </summary>
    Sub ViewItemDetail(ByVal ItemId As Long)
        Dim sql As String = "SELECT * FROM BenhNhanCT WHERE MABN=" & vStrings.vSQL(CurrentId) & " AND ID=" & ItemId
        Dim dt As DataTable = vADO.OpenTable(sql, "BenhNhanCT")
        If dt.Rows.Count > 0 Then
            txtID.Text = vConvert.CIng(dt.Rows(0).Item("ID").ToString)
            txtNgayKhamKT.Text = dt.Rows(0).Item("NgayKhamKT").ToString
            txtNgayKham.Text = vConvert.CString(dt.Rows(0).Item("NgayKham").ToString)
            txtLyDoKham.Text = vConvert.CString(dt.Rows(0).Item("LyDoKham").ToString)
            txtChanDoan.Text = vConvert.CString(dt.Rows(0).Item("ChanDoan").ToString)
            txtKetQua.Text = vConvert.CString(dt.Rows(0).Item("KetQua").ToString)
            txtGhiChu1.Text = vConvert.CString(dt.Rows(0).Item("GhiChu").ToString)
            CurrentDetailId = ItemId
            btnAdd.Enabled = True
            lblMsg.Text = "Chi tiết lịch khám"
            CurrentDetailId = ItemId
        End If
    End Sub
    ''' <summary>
    ''' Builds one SQL statement: for itemid 0 an INSERT seeded with ID, otherwise an UPDATE seeded
    ''' with SET ID. SqlInsert or SqlUpdate then appends each column, and the date columns are
    ''' passed with flag 1 while text columns get 0. ExcuteSQL returns an empty string on success or
    ''' error text otherwise.
    ''' </summary>
    Function SaveItemDetail(ByVal itemid As Long) As Boolean
        Dim result As Boolean = True
        Dim sql As String
        If itemid = 0 Then
            sql = "INSERT INTO BenhNhanCT(ID) VALUES(" & txtID.Value & ")"
            sql = vSQL.SqlInsert(sql, "MABN", CurrentId, 0, 10)
            sql = vSQL.SqlInsert(sql, "NgayKhamKT", txtNgayKhamKT.Text, 1, 10)
            sql = vSQL.SqlInsert(sql, "NgayKham", txtNgayKham.Text, 1, 10)
            sql = vSQL.SqlInsert(sql, "LyDoKham", txtLyDoKham.Text, 0, 10)
            sql = vSQL.SqlInsert(sql, "KetQua", txtKetQua.Text, 0, 10)
            sql = vSQL.SqlInsert(sql, "ChanDoan", txtChanDoan.Text, 0, 10)
            sql = vSQL.SqlInsert(sql, "GhiChu", txtGhiChu1.Text, 0, 10)
        Else
            ' ID is in the SET list, so an edited visit number renumbers the row; the WHERE still
            ' matches the old itemid.
            sql = "UPDATE BenhNhanCT SET ID=" & txtID.Value & " WHERE MABN=" & vStrings.vSQL(CurrentId) & " AND id=" & itemid
            sql = vSQL.SqlUpdate(sql, "NgayKhamKT", txtNgayKhamKT.Text, 1)
            sql = vSQL.SqlUpdate(sql, "NgayKham", txtNgayKham.Text, 1)
            sql = vSQL.SqlUpdate(sql, "LyDoKham", txtLyDoKham.Text, 0)
            sql = vSQL.SqlUpdate(sql, "KetQua", txtKetQua.Text, 0)
            sql = vSQL.SqlUpdate(sql, "ChanDoan", txtChanDoan.Text, 0)
            sql = vSQL.SqlUpdate(sql, "GhiChu", txtGhiChu1.Text, 0)
        End If
        Dim msgerror As String = vADO.ExcuteSQL(sql)
        If msgerror <> "" Then
            result = False
            msg.MgBox("Không thể lưu được dữ liệu. Lỗi là:" & vADO.GetErrorString(msgerror))
        Else
            If itemid = 0 Then
                ' After an insert the typed ID becomes CurrentDetailId, so saving again updates
                ' this row instead of inserting a duplicate.
                CurrentDetailId = txtID.Text
            End If
        End If
        Return result
    End Function
    ''' <summary>
    ''' Returns the error text from ExcuteSQL, empty on success; the caller shows the message and
    ''' removes the list row.
    ''' </summary>
    Function DeleteItemDetail(ByVal itemid As Long) As String
        Dim errString As String = ""
        Dim sql As String = "DELETE FROM BenhNhanCT WHERE MABN=" & vStrings.vSQL(CurrentId) & " AND ID=" & itemid
        errString = vADO.ExcuteSQL(sql)
        Return errString
    End Function
    ''' <summary>
    ''' Same pattern for the patient row: an empty itemid inserts with the typed key, otherwise it
    ''' updates the row whose key equals itemid. MaBN is in the SET list, so if the key box was
    ''' edited after a first save, the row key changes to the new text and btnSave then adopts it as
    ''' CurrentId.
    ''' </summary>
    Function SaveData(ByVal itemid As String) As Boolean
        Dim result As Boolean = True
        Dim sql As String
        Dim sqlupdate As String = ""

        If itemid = "" Then
            sqlupdate = "INSERT INTO BenhNhan(MaBN) VALUES(" & vStrings.vSQL(txtMaBN.Text) & ")"
            sqlupdate = vSQL.SqlInsert(sqlupdate, "TenBN", txtTenBN.Text, 0, 10)

            sqlupdate = vSQL.SqlInsert(sqlupdate, "Tuoi", txtTuoi.Value, 0, 10)
            sqlupdate = vSQL.SqlInsert(sqlupdate, "GioiTinh", txtGioiTinh.SelectedIndex, 0, 10)
            sqlupdate = vSQL.SqlInsert(sqlupdate, "DiaChi", txtDiaChi.Text, 0, 10)
            sqlupdate = vSQL.SqlInsert(sqlupdate, "DienThoai", txtDienThoai.Text, 0, 10)
            sqlupdate = vSQL.SqlInsert(sqlupdate, "GhiChu", txtGhiChu.Text, 0, 10)
            sqlupdate = vSQL.SqlInsert(sqlupdate, "NgayBD", txtNgayBD.Text, 0, 10)

        Else
            sqlupdate = "UPDATE BenhNhan SET MABN=" & vStrings.vSQL(txtMaBN.Text) & "WHERE MaBN=" & vStrings.vSQL(itemid)

            sqlupdate = vSQL.SqlUpdate(sqlupdate, "TenBN", txtTenBN.Text, 0)
            sqlupdate = vSQL.SqlUpdate(sqlupdate, "Tuoi", txtTuoi.Value, 0)
            sqlupdate = vSQL.SqlUpdate(sqlupdate, "GioiTinh", txtGioiTinh.SelectedIndex, 0)
            sqlupdate = vSQL.SqlUpdate(sqlupdate, "DiaChi", txtDiaChi.Text, 0)
            sqlupdate = vSQL.SqlUpdate(sqlupdate, "DienThoai", txtDienThoai.Text, 0)
            sqlupdate = vSQL.SqlUpdate(sqlupdate, "GhiChu", txtGhiChu.Text, 0)
            sqlupdate = vSQL.SqlUpdate(sqlupdate, "NgayBD", txtNgayBD.Text, 0)

        End If

        Dim msgerror As String = vADO.ExcuteSQL(sqlupdate)
        If msgerror <> "" Then
            result = False
            msg.MgBox("Không thể lưu được dữ liệu. Lỗi là:" & vADO.GetErrorString(msgerror))
        End If
        Return result
    End Function
    Private Sub btnExit_Click(ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles btnExit.Click

        Me.Close()
    End Sub

    ''' <summary>
    ''' For a new, unsaved patient whose boxes would pass validation, asks whether to save and runs
    ''' the normal save path. Afterwards, any patient that has a key is pushed into the parent list
    ''' again.
    ''' </summary>
    Private Sub frmBenhNhan_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Result As Long
        If Not btnNew.Enabled And CurrentId = "" And ValidControl(False) Then
            Result = msg.MgBox("Bạn có ghi lại dữ liệu vừa nhập không?", vbYesNo)
            If Result = vbYes Then
                Me.btnSave_Click(sender, e)
            End If
        End If
        If CurrentId <> "" Then
            AddToListView()
        End If
    End Sub

    ''' <summary>
    ''' F4 starts a new patient only in edit mode; F6 saves in either mode.
    ''' </summary>
    Private Sub frmBenhNhan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F4
                If btnNew.Enabled Then btnNew_Click(sender, e)
            Case Keys.F6
                Me.btnSave_Click(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' CurrentId, set by the caller before showing, decides between a blank form and loading an
    ''' existing patient.
    ''' </summary>
    Private Sub frmBenhNhan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        vForms.InitForm(Me)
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

    ''' <summary>
    ''' Validates with messages, saves using CurrentId as the old key, then mirrors the row into
    ''' lstParent. Trace for a new patient: CurrentId is empty and btnNew is disabled, so an insert
    ''' runs and the second message is shown. FindItem is skipped, the row is added at the top,
    ''' btnNew is enabled and CurrentId takes the typed key. A second save then updates, and
    ''' ModifyItem finds that row.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim bSaveOK As Boolean
        Dim oldID As String
        Dim result As Integer
        result = -1
        If Not ValidControl(True) Then Exit Sub
        ' oldID records whether this save was the first insert, because CurrentId is overwritten
        ' at the end.
        oldID = CurrentId
        bSaveOK = SaveData(CurrentId)

        If bSaveOK Then
            lblMsg.Text = IIf(btnNew.Enabled, "Đã được sửa thành công", "Đã thêm thành công")
            ' CurrentId still holds the pre-save key here, so a renamed patient is found under its
            ' old key.
            If CurrentId <> "" Then
                result = mListView.FindItem(lstParent, CurrentId)
            End If
            If result >= 0 Then
                mListView.ModifyItem(lstParent, result, txtMaBN.Text.Trim, _
                        txtTenBN.Text.Trim, _
                        txtTuoi.Text, txtDiaChi.Text, txtDienThoai.Text, txtNgayBD.Text)

            Else
                mListView.AddItem(lstParent, 0, txtMaBN.Text.Trim, _
                        txtTenBN.Text.Trim, _
                        txtTuoi.Text, txtDiaChi.Text, txtDienThoai.Text, txtNgayBD.Text)
            End If
            If Not btnNew.Enabled Then btnAdd.Focus()
            If oldID = "" Then btnNew.Enabled = True
            CurrentId = vConvert.CString(txtMaBN.Text)
        End If
    End Sub

    ''' <summary>
    ''' Visits can be added only after the patient has been saved. The fresh detail tab opens with
    ''' btnAdd disabled, which marks an insert.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If CurrentId = "" Then
            msg.MgBox("Bạn cần nhập đầy đủ các thông tin ở Phần bệnh nhân sau đó nhấn nút ghi mới thêm được phần lịch khám")
            Exit Sub
        End If
        ClearControlDetail()
        btnAdd.Enabled = False
        tbcDetail.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' Dual role, depending on the tab. On the list tab it opens the selected visit; on the form
    ''' tab it validates and saves. After a save it updates or adds the list row. A new visit leaves
    ''' btnAdd ready for another entry, while an edited one returns to the list.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If tbcDetail.SelectedIndex = 0 Then
            lstBenhNhanCT_DoubleClick(sender, e)
        ElseIf CurrentId = "" Then
            msg.MgBox("Bạn cần nhập đầy đủ các thông tin ở Phần bệnh nhân sau đó nhấn nút ghi mới thêm được phần lịch khám")
        ElseIf ValidDetailControl() Then
            Dim bSaveOK As Boolean
            Dim TmpDetailId As Long
            Dim result As Integer
            ' Remembers whether the tab held a new entry before SaveItemDetail replaces
            ' CurrentDetailId.
            TmpDetailId = CurrentDetailId
            bSaveOK = SaveItemDetail(CurrentDetailId)
            If bSaveOK Then
                ' btnAdd is disabled while adding and enabled after ViewItemDetail, which selects
                ' the edited or added text.
                lblMsg.Text = IIf(btnAdd.Enabled, "Đã được sửa thành công", "Đã thêm thành công")
                result = mListView.FindItem(lstBenhNhanCT, CurrentDetailId)
                If result >= 0 Then
                    mListView.ModifyItem(lstBenhNhanCT, result, txtID.Text.Trim, _
                        txtNgayKhamKT.VNDate.Trim, _
                        txtNgayKham.VNDate, txtLyDoKham.Text)
                Else
                    mListView.AddItem(lstBenhNhanCT, 0, txtID.Text.Trim, _
                            txtNgayKhamKT.VNDate, _
                            txtNgayKham.VNDate, txtLyDoKham.Text)
                End If
                If TmpDetailId = 0 Then
                    btnAdd.Enabled = True
                    btnAdd.Focus()
                Else
                    tbcDetail.SelectedIndex = 0
                    lstBenhNhanCT.Focus()
                End If
            Else
                lblMsg.Text = "Không ghi được dữ liệu vào bảng"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the clicked visit by the ID in its first column. If the tab holds a new entry whose ID
    ''' box is filled, the user is asked first. Answering yes stays on the form tab without loading,
    ''' so the entry can still be saved.
    ''' </summary>
    Private Sub lstBenhNhanCT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstBenhNhanCT.DoubleClick
        If lstBenhNhanCT.SelectedItems.Count > 0 Then
            Dim ID As Integer
            If CurrentDetailId = 0 Then
                If ValidDetailControl(False, True) Then
                    Dim result As Long
                    result = msg.MgBox("Bạn có ghi lại dịch vụ vừa nhập không. Nếu có hãy nhấn nút Ghi", vbYesNo)
                    If result = vbYes Then
                        tbcDetail.SelectedIndex = 1
                        Exit Sub
                    End If
                End If
            End If
            ID = vConvert.CIng(lstBenhNhanCT.SelectedItems(0).SubItems(0).Text)
            tbcDetail.SelectedIndex = 1
            ViewItemDetail(ID)
        End If
    End Sub

    ''' <summary>
    ''' Deletes only from the list tab, after confirmation. The ID comes from the first column, and
    ''' values of 0 or less are skipped. The list row is removed only when the delete returns no
    ''' error.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If tbcDetail.SelectedIndex = 0 Then
            If lstBenhNhanCT.SelectedItems.Count > 0 Then
                Dim sID As String
                Dim err As String
                Dim result As Long
                result = msg.MgBox("Bạn có đồng ý xoá lịch khám đang chọn không?", vbYesNo)
                If result <> vbYes Then Exit Sub
                sID = vConvert.ToNumber(lstBenhNhanCT.SelectedItems(0).SubItems(0).Text)
                If sID > 0 Then
                    err = DeleteItemDetail(sID)
                    If err = "" Then
                        mListView.RemoveItem(lstBenhNhanCT, lstBenhNhanCT.SelectedIndices(0))
                    Else
                        msg.MgBox("Không thể xoá được lịch khám. Lỗi là:" & vADO.GetErrorString(err))
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub lstBenhNhanCT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstBenhNhanCT.KeyDown
        ' The Delete key reuses btnDelete, which acts only while the list tab is selected.
        If e.KeyCode = Keys.Delete Then btnDelete_Click(sender, e)
    End Sub

    Private Sub lstBenhNhanCT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstBenhNhanCT.SelectedIndexChanged

    End Sub

    Private Sub grDetail_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles grDetail.GotFocus
        ' Passes focus from the group box to the visit list when the list has rows.
        If lstBenhNhanCT.Items.Count > 0 Then lstBenhNhanCT.Focus()
    End Sub

    Private Sub tbcDetail_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbcDetail.SelectedIndexChanged
        ' Tab 1 is the entry form, where btnEdit saves; tab 0 is the list, where it opens the
        ' selected row.
        If tbcDetail.SelectedIndex = 1 Then
            btnEdit.Text = "Ghi(F8)"
        Else
            btnEdit.Text = "Sửa(F8)"
        End If
    End Sub
End Class
