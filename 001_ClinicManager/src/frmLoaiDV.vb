' Maintains the LoaiDV table (columns MaLoaiDV and TenLoaiDV) through a list of all rows and two
' text boxes for one row. CurrentId carries the mode: empty means a new entry, which SaveData
' inserts, while a code means the boxes hold that row, which SaveData updates by that code.
' btnNew.Enabled also tracks mode: it is False only between btnNew_Click and a successful add or a
' row being loaded. Selecting a list row loads it through ViewItem, and save and delete write to
' the database first and then mirror the change in the list.
Imports vLibrary


Public Class frmLoaiDV
    Public CurrentId As String

    ''' <summary>
    ''' Puts the form into new-entry mode. The empty CurrentId makes the next save an INSERT.
    ''' </summary>
    Public Sub ClearControl()
        txtMaLoaiDV.Text = ""
        txtTenLoaiDV.Text = ""

        txtMaLoaiDV.Focus()

        CurrentId = ""
        lblMsg.Text = "Thêm mới một danh mục"
    End Sub

    Public Function ValidControl(Optional ByVal ShowMsg As Boolean = True) As Boolean
        Dim res As Boolean = True
        Dim msgstr As String = ""

        ' Each check runs only while res is still True, so only the first empty field gets the
        ' message and the focus.
        If txtMaLoaiDV.Text = "" Then
            msgstr = "Bạn chưa nhập mã loại dịch vụ, hãy kiểm tra lại."
            txtMaLoaiDV.Focus()
            res = False
        End If

        If txtTenLoaiDV.Text = "" And res Then
            msgstr = "Bạn chưa nhập tên loại dịch vụ, hãy kiểm tra lại."
            txtTenLoaiDV.Focus()
            res = False
        End If

        ' Callers pass False to test silently before offering a save. Focus still moves to an
        ' empty box in that case.
        If ShowMsg And Not res Then MgBox(msgstr)

        Return res

    End Function

    Public Sub ViewItem(ByVal ItemId As String)
        Dim sqlstr As String = ""
        Dim tbl As DataTable = Nothing

        'Get data from database
        sqlstr = "SELECT * FROM LoaiDV WHERE MALOAIDV=" & vStrings.vSQL(ItemId)
        tbl = OpenTable(sqlstr, "MaLoaiDV")
        ' If no row matches, the boxes and CurrentId keep their old values. btnNew is still
        ' re-enabled below, which leaves new-entry mode.
        If tbl.Rows.Count > 0 Then
            txtMaLoaiDV.Text = CString(tbl.Rows(0)("MaLoaiDV").ToString)
            txtTenLoaiDV.Text = CString(tbl.Rows(0)("TenLoaiDV").ToString)
            CurrentId = ItemId
            lblMsg.Text = "Sửa đổi danh mục"
        End If
        btnNew.Enabled = True
    End Sub

    Public Function SaveData(ByVal ItemId As String) As Boolean
        Dim sqlstr As String
        Dim msgerr As String
        Dim res As Boolean = True

        sqlstr = ""
        ' The UPDATE filters on the old code (ItemId) and sets the code from the box, so a code
        ' can be renamed. For example, editing "A" to "B" rewrites the row whose code was "A".
        If ItemId = "" Then
            sqlstr = "INSERT INTO LoaiDV(MaLoaiDV) VALUES(" & vStrings.vSQL(txtMaLoaiDV.Text) & ")"
            sqlstr = SqlInsert(sqlstr, "TenLoaiDV", txtTenLoaiDV.Text)
        Else
            sqlstr = "UPDATE LoaiDV SET MaLoaiDV=" & vStrings.vSQL(txtMaLoaiDV.Text) & "WHERE MaLoaiDV=" & vStrings.vSQL(ItemId)
            sqlstr = SqlUpdate(sqlstr, "TenLoaiDV", txtTenLoaiDV.Text)
        End If

        ' A non-empty return from ExcuteSQL is treated as the error text. An empty return means
        ' success.
        msgerr = ExcuteSQL(sqlstr)

        If Not msgerr = "" Then
            res = False
            MgBox("Không thể lưu được dữ liệu. Lỗi là:" & GetErrorString(msgerr))
        End If

        Return res

    End Function

    ''' <summary>
    ''' Returns the error text unchanged, empty on success, and leaves messages and list updates to
    ''' the caller.
    ''' </summary>
    Public Function DeleteItem(ByVal itemid As String) As String
        Dim msgerr As String
        Dim sqlstr As String
        sqlstr = "DELETE FROM LOAIDV WHERE MaLoaiDV=" & vStrings.vSQL(itemid)
        msgerr = ExcuteSQL(sqlstr)
        Return (msgerr)
    End Function

    Private Sub frmLoaiDV_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Prompts only in new-entry mode with both fields filled. Closing goes ahead whatever the
        ' save returns.
        If Not btnNew.Enabled And CurrentId = "" And ValidControl(False) Then
            Dim Ret As Long
            Ret = MgBox("Bạn có ghi lại dữ liệu vừa nhập không?", Buttons.vbYesNo)
            Select Case Ret
                Case vbYes
                    btnSave_Click(sender, e)
            End Select
        End If
    End Sub

    Private Sub frmLoaiDV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F4
                ' F4 starts a new entry only when not already in new-entry mode. F6 saves in
                ' either mode.
                If btnNew.Enabled Then
                    btnNew_Click(sender, e)
                End If
            Case Keys.F6
                btnSave_Click(sender, e)
        End Select
    End Sub

    Private Sub frmLoaiDV_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mListView.ViewInfo(lstLoaiDV, "SELECT * FROM LoaiDV ORDER BY MALOAIDV", 0, New String() {"MALOAIDV", "TENLOAIDV"})

        InitForm(Me)

        Dim int1 As Integer
        ' Setting Selected raises lstLoaiDV_SelectedIndexChanged, which loads the chosen row into
        ' the text boxes.
        If lstLoaiDV.Items.Count > 0 Then
            If CurrentId = "" Then
                lstLoaiDV.Items(0).Selected = True
                lstLoaiDV.Focus()
            Else
                int1 = -1
                int1 = mListView.FindItem(lstLoaiDV, CurrentId)
                If int1 >= 0 Then
                    lstLoaiDV.Items(int1).Selected = True
                    lstLoaiDV.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub lstLoaiDV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstLoaiDV.KeyDown
        If e.KeyCode = Keys.Delete Then
            btnDelete_Click(sender, e)
        End If
    End Sub

    Private Sub lstLoaiDV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstLoaiDV.SelectedIndexChanged
        Dim Id As String = ""
        ' Offers to save a pending new entry before ViewItem below overwrites the text boxes. This
        ' is skipped when the selection is cleared, since the event fires then too.
        If CurrentId = "" And lstLoaiDV.SelectedIndices.Count > 0 And ValidControl(False) Then
            Dim Ret As Long
            Ret = MgBox("Bạn có muốn ghi lại dữ liệu vừa nhập không?", Buttons.vbYesNo)
            Select Case Ret
                Case vbYes
                    btnSave_Click(sender, e)
            End Select
        End If
        If lstLoaiDV.SelectedIndices.Count > 0 Then
            ' The item's Text is the first column, the code, which is the key ViewItem and
            ' FindItem search by.
            Id = lstLoaiDV.SelectedItems(0).Text
            CurrentId = Id
            ViewItem(Id)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim res As Boolean
        Dim pos As Integer = -1
        If Not ValidControl() Then Exit Sub
        res = SaveData(CurrentId)

        If res Then 'Gan du lieu vao List View
            ' btnNew is disabled only during a new entry. So an add shows the "added" message and
            ' an edit shows the "edited" message.
            lblMsg.Text = IIf(btnNew.Enabled, "Đã được sửa thành công", "Đã thêm thành công")

            If CurrentId <> "" Then
                pos = mListView.FindItem(lstLoaiDV, CurrentId)
            End If

            ' pos stays -1 for a new entry or a code not found in the list. The row is then added
            ' at index 0, the top of the list.
            If pos >= 0 Then
                mListView.ModifyItem(lstLoaiDV, pos, New String() {txtMaLoaiDV.Text.Trim, txtTenLoaiDV.Text.Trim})
            Else
                mListView.AddItem(lstLoaiDV, 0, New String() {txtMaLoaiDV.Text.Trim, txtTenLoaiDV.Text.Trim})
            End If
            ' Re-enabling btnNew after an add ends new-entry mode, so closing or changing the
            ' selection no longer prompts.
            If CurrentId = "" Then
                btnNew.Enabled = True
                btnNew.Focus()
            Else
                lstLoaiDV.Focus()
            End If

            ' Tracks the saved code, including a renamed one. A later save then updates by the
            ' code now stored instead of inserting again or using the stale key.
            CurrentId = CString(txtMaLoaiDV.Text)

        End If

    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ClearControl()
        btnNew.Enabled = False
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Guards against Delete being pressed or clicked with no row selected.
        If lstLoaiDV.SelectedItems.Count = 0 Then
            MgBox("Bạn chưa chọn bản ghi cần xoá")
            Exit Sub
        End If
        Dim Ret As Long
        Dim errstring As String
        Ret = MgBox("Bạn có đồng ý xoá bản ghi đang chọn không", Buttons.vbYesNo)
        Select Case Ret
            Case vbYes
                ' Deletes by the selected row's code.
                errstring = Me.DeleteItem(lstLoaiDV.SelectedItems(0).Text)
                If errstring = "" Then
                    lblMsg.Text = "Bản ghi đã được xoá"
                    ' The list row is removed only after the database delete reports no error.
                    mListView.RemoveItem(lstLoaiDV, lstLoaiDV.SelectedIndices(0))
                    lstLoaiDV.Focus()
                    ' With no rows left, the form drops back to new-entry mode.
                    If lstLoaiDV.Items.Count = 0 Then
                        ClearControl()
                    End If
                End If
        End Select
    End Sub
End Class
