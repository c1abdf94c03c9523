' Lists receipt/payment vouchers from the PhieuThu table for one LoaiPhieu and date range, and
' launches add, edit, delete and search on them. On load the form fills its controls, then builds
' and runs the query into lstPhieuKham. Edit and delete rely on the voucher id in the list's sixth
' column, which is why ViewInfo's column order and mColId must change together. Keys, menus and
' double-click route to the same button handlers, so every path passes the same permission and
' selection checks.
Imports vLibrary


Public Class frmDSPhieuThu
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Chooses both the title (0 versus any other value) and the LoaiPhieu filter, so it must be
    ''' set before the form loads.
    ''' </summary>
    Public LoaiPhieu As Long
    Dim SqlFilter As String
    ''' <summary>
    ''' MaPhieu is the sixth column passed to ViewInfo, so it sits at zero-based index 5.
    ''' </summary>
    Dim mColId As Integer = 5

    Public Sub InitInfo()

        ' Both date pickers start at today, so the first listing shows only today's vouchers.
        txtNgayBD.Text = Date.Today.Date.ToString
        txtNgayKT.Text = Date.Today.Date.ToString
        ' The blank first entry gives the search field an empty choice; btnFilter_Click does
        ' nothing for it.
        txtField.Items.Add(New ComboItem("", ""))
        txtField.Items.Add(New ComboItem("Số chứng từ", "SOCT"))
        txtField.Items.Add(New ComboItem("Họ tên", "HoTen"))


        If LoaiPhieu = 0 Then
            Me.Text = "Danh sách phiếu thu tiền"
            lblTitle.Text = Me.Text
        Else
            Me.Text = "Danh sách phiếu chi tiền"
            lblTitle.Text = Me.Text
        End If
    End Sub
    Public Sub ListData()
        Dim Sql As String
        Dim NgayBD, NgayKT As String

        Sql = "SELECT SOCT,NgayPS,NoiDung,TenKH,SoTien,MaPhieu FROM PhieuThu ORDER BY NgayPS,SOCT"
        ' Each condition is passed to vSQL.InsertPre and added to the base query in turn. The
        ' result filters on type and on an inclusive NgayPS range.
        Sql = vSQL.InsertPre(Sql, "LoaiPhieu=" & LoaiPhieu)
        NgayBD = txtNgayBD.Value
        NgayKT = txtNgayKT.Value
        Sql = vSQL.InsertPre(Sql, "NgayPS>=" & vStrings.vSQL(NgayBD, "D"))
        Sql = vSQL.InsertPre(Sql, "NgayPS<=" & vStrings.vSQL(NgayKT, "D"))


        ' The column order here sets the sub-item indexes used elsewhere: SOCT 0, NgayPS 1,
        ' NoiDung 2, TenKH 3, SoTien 4, MaPhieu 5.
        mListView.ViewInfo(lstPhieuKham, Sql, 0, "SOCT", "#NgayPS", "NoiDung", "TenKH", "+SoTien", "MaPhieu")
        SqlFilter = Sql
        ' Selects the first row so edit and delete have a target right after a refresh.
        If lstPhieuKham.Items.Count > 0 Then
            lstPhieuKham.Focus()
            lstPhieuKham.Items(0).Selected = True
        End If
    End Sub

    Public Function DeleteItem(ByVal itemid As String) As String
        'Delete bang Phieu Kham
        Dim Sql As String
        Dim rc As String
        Sql = "DELETE FROM PhieuThu WHERE MaPhieu=" & vStrings.vSQL(itemid)
        ' An empty return string means success; btnDelete_Click removes the row only in that case.
        rc = ExcuteSQL(Sql)
        Return rc
    End Function

    Private Sub frmDSPhieuThu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F4 adds, F5 refreshes the list and F6 edits, reusing the button handlers.
        Select Case e.KeyCode
            Case Keys.F4
                Call btnNew_Click(sender, e)
            Case Keys.F5
                Call btnView_Click(sender, e)
            Case Keys.F6
                Call btnEdit_Click(sender, e)

        End Select

    End Sub

    Private Sub frmDSPhieuThu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm(Me)
        InitInfo()
        ListData()

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        ListData()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        Dim frm As New frmPhieuThu
        ' The permission check runs before the dialog is shown, so users without rights never see
        ' it.
        If cPhanQuyenCT.Items("TaoMoiPT").Value = 0 Then
            msg.MgBox("Bạn không có quyền tạo mới phiếu thu chi", Buttons.vbOKOnly, "Thông báo")
            Return
        End If

        ' An empty CurrentId opens the dialog for a new voucher; btnEdit_Click passes the selected
        ' MaPhieu instead.
        frm.CurrentId = ""
        frm.LoaiPhieu = LoaiPhieu
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.lstParent = Me.lstPhieuKham
        frm.ShowDialog()


    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim CurrentId As String
        CurrentId = ""
        ' With nothing selected no dialog opens, but focus still returns to the list.
        If lstPhieuKham.SelectedIndices.Count > 0 Then
            CurrentId = lstPhieuKham.SelectedItems(0).SubItems(mColId).Text


            Dim frm As New frmPhieuThu
            frm.CurrentId = CurrentId
            frm.LoaiPhieu = LoaiPhieu
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.lstParent = Me.lstPhieuKham
            frm.ShowDialog()

        End If
        lstPhieuKham.Focus()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim ItemId As String
        Dim rc As String
        If lstPhieuKham.SelectedItems.Count = 0 Then
            msg.MgBox("Bạn chưa chọn bản ghi cần xoá", Buttons.vbOKOnly, "Thông báo")
            Return
        End If
        ' The checks run in this order: selection, permission, lock, then confirmation. The
        ' database is touched only if all of them pass.
        If cPhanQuyenCT.Items("XoaPK").Value = 0 Then
            msg.MgBox("Bạn không có quyền xoá phiếu thu chi", Buttons.vbOKOnly, "Thông báo")
            Return
        End If

        ItemId = lstPhieuKham.SelectedItems(0).SubItems(mColId).Text

        ' A result of 1 from CheckLocked ends the delete quietly, with no message from this form.
        If CheckLocked("PHIEUTHU", "MAPHIEU", ItemId) = 1 Then Return


        If msg.MgBox("Bạn có đồng ý xoá bản ghi đang chọn không ", Buttons.vbYesNo, "Thông báo") <> vbYes Then
            Return
        End If

        rc = DeleteItem(ItemId)
        If rc = "" Then
            msg.MgBox("Phiếu đã được xoá", Buttons.vbOKOnly, "Thông báo")
            mListView.RemoveItem(lstPhieuKham, lstPhieuKham.SelectedIndices(0))
            lstPhieuKham.Focus()
        End If
    End Sub

    Private Sub lstDichVu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPhieuKham.DoubleClick
        Call btnEdit_Click(sender, e)
    End Sub

    Private Sub lstDichVu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstPhieuKham.KeyDown
        ' The Delete key goes through the same checks as the delete button.
        If e.KeyCode = Keys.Delete Then Call btnDelete_Click(sender, Nothing)
    End Sub

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        Call btnNew_Click(sender, e)
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        Call btnEdit_Click(sender, e)

    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        Call btnDelete_Click(sender, e)
    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Dim key As String
        Dim rIndex As Integer
        Dim ikey As Integer
        key = clsCombo.GetCbItem(txtField)
        If key = "SOCT" Then
            ' A voucher number is matched from the first row in column 0 and selected.
            rIndex = mListView.FindItem(lstPhieuKham, txtValue.Text.Trim, 0)
            If rIndex >= 0 Then
                lstPhieuKham.Items(rIndex).Selected = True
            Else
                msg.MgBox("Không tìm phiếu có Số chứng từ " & txtValue.Text, Buttons.vbOKOnly, "Thông báo")

            End If
        End If

        If key = "HoTen" Then
            If lstPhieuKham.SelectedItems.Count > 0 Then
                ikey = lstPhieuKham.SelectedItems(0).Index
            Else
                ikey = -1
            End If
            ' Each search starts one row after the current selection, so repeated clicks step
            ' through name matches in column 3. For example, with row 2 selected the search starts
            ' at row 3, and with nothing selected ikey is -1 so it starts at row 0.
            rIndex = mListView.FindText(lstPhieuKham, txtValue.Text, ikey + 1, 3)

            If rIndex >= 0 Then
                lstPhieuKham.Items(rIndex).Selected = True
            Else
                msg.MgBox("Không tìm thấy phiếu có họ tên là  " & txtValue.Text, Buttons.vbOKOnly, "Thông báo")
                ' When no name match is found, selection goes back to the first row, so the next
                ' search starts over from the top.
                If lstPhieuKham.Items.Count > 0 Then lstPhieuKham.Items(0).Selected = True
            End If

        End If
    End Sub

End Class
