' A Windows form that lists services from the DichVu table, filtered by a service category chosen
' in a combo box, and lets the user add, edit, delete and print them. Load fills the combo first
' (InitInfo) and then the list (ListData), because ListData reads the combo's selected value. The
' new, edit and delete paths each check a permission flag in cGeneral.cPhanQuyenCT before doing
' anything else, and they can be reached from buttons, menu items, keys and a double click. Adding
' and editing happen in a frmDichVu dialog that is given the list view.
Imports vLibrary

Public Class frmDSDichVu

#Region "Chuẩn bị dữ liệu (InitInfo)"
    Sub InitInfo()
        vForms.ReadCmb(txtLoaiDV, "SELECT MaLoaiDV,TenLoaiDV FROM LoaiDV", "TenLoaiDV", "MaLoaiDV", "(Tất cả)")

    End Sub

#End Region

#Region "Các hàm riêng (Custom Function)"
    Dim SqlFilter As String
    ''' <summary>
    ''' IDs in this list cannot be deleted. CheckDenyDel looks for the quoted ID, so only whole
    ''' listed IDs count as protected.
    ''' </summary>
    Dim strListDenyDel As String = "'PKB'"
#Region "Nạp các bản ghi (ListData)"
    ''' <summary>
    ''' Rebuilds the list view from the database and selects its first row. When the combo's value
    ''' is empty, no category condition is added and every service is shown.
    ''' </summary>
    Sub ListData()
        Dim strSql As String
        Dim LoaiDV As String

        strSql = "SELECT * FROM DichVu ORDER BY MADV"
        LoaiDV = txtLoaiDV.SelectedValue
        If Not LoaiDV = "" Then
            ' The category code goes through vStrings.vSQL before it is joined into the condition
            ' that vSQL.InsertPre adds to the query.
            strSql = vSQL.InsertPre(strSql, "MaLoaiDV=" & vStrings.vSQL(LoaiDV, ""), "")
        End If
        ' MaDV is the first column listed, and the edit and delete handlers read it back as the
        ' Text of the selected item.
        mListView.ViewInfo(lstDichVu, strSql, 0, "MaDV", "TenDV", "+DonGia", "+DonGiaBH", "+TileLuongSP", "MaLoaiDV", "&BaoHiem", "MaKhoa")
        SqlFilter = strSql

        If lstDichVu.Items.Count > 0 Then
            lstDichVu.Focus()

            lstDichVu.Items(0).Selected = True
        End If

    End Sub

    Function CheckDenyDel(ByVal itemid As String) As Boolean
        Dim Ok As Boolean = False
        Dim strID As String = vStrings.vSQL(itemid, "")

        ' A plain substring search on the protected-ID string, so the quoting around each ID is
        ' what stops partial matches.
        If InStr(strListDenyDel, strID) > 0 Then
            Ok = True
        End If
        Return Ok
    End Function

    ''' <summary>
    ''' Returns the text from vADO.ExcuteSQL unchanged. btnDelete_Click treats an empty result as
    ''' success.
    ''' </summary>
    Function DeleteItem(ByVal itemid As String) As String
        Dim strDel As String
        Dim strResult As String
        strDel = "DELETE FROM DichVu WHERE MaDV=" & vStrings.vSQL(itemid, "")

        strResult = vADO.ExcuteSQL(strDel, "")

        Return strResult
    End Function

#End Region

#End Region

#Region "Event Form"
    ''' <summary>
    ''' F4 runs the same path as New and F6 the same path as Edit, with the same permission checks.
    ''' </summary>
    Private Sub frmDSDichVu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F4
                btnNew_Click(sender, e)
            Case Keys.F6
                btnEdit_Click(sender, e)
        End Select
    End Sub
    Private Sub frmDSDichVu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        vForms.InitForm(Me)

        InitInfo()
        ListData()
    End Sub
#End Region

#Region "Event Buttons"
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView.Click
        ListData()
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim fr As New frmDichVu

        ' A value of 0 for the TaoMoiDV permission stops the action before the dialog opens.
        If cGeneral.cPhanQuyenCT.Items("TaoMoiDV").Value = 0 Then
            msg.MgBox("Bạn không có quyền tạo mới dịch vụ", Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
            Exit Sub
        End If


        ' Starts the new service in the category currently chosen in the filter.
        fr.MaLoaiDV = txtLoaiDV.SelectedValue
        fr.CurrentId = ""
        fr.StartPosition = FormStartPosition.CenterScreen
        ' The list is passed to the dialog. This form does not reload the list after ShowDialog
        ' returns.
        fr.lstParent = lstDichVu
        fr.ShowDialog()

    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim strCurID As String = ""
        Dim fr As frmDichVu

        If cGeneral.cPhanQuyenCT.Items("SuaDoiDV").Value = 0 Then
            msg.MgBox("Bạn không có quyền sửa đổi dịch vụ", Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
            Exit Sub
        End If


        ' If no row is selected, no dialog opens and only the focus moves back to the list.
        If lstDichVu.SelectedIndices.Count > 0 Then
            strCurID = lstDichVu.SelectedItems(0).Text
            fr = New frmDichVu
            fr.CurrentId = strCurID
            fr.StartPosition = FormStartPosition.CenterScreen
            fr.lstParent = lstDichVu
            fr.ShowDialog()
        End If
        lstDichVu.Focus()

    End Sub

    ''' <summary>
    ''' The checks run in order: permission, selection, protected ID, then a Yes/No confirmation.
    ''' Any failure exits before the DELETE runs.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim strCurID As String
        Dim strResult As String
        Dim cnfr As Long

        If cGeneral.cPhanQuyenCT.Items("XoaDV").Value = 0 Then
            msg.MgBox("Bạn không có quyền xoá dịch vụ", Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
            Exit Sub
        End If

        If lstDichVu.SelectedItems.Count = 0 Then
            msg.MgBox("Bạn chưa chọn bản ghi cần xoá", Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
            Exit Sub
        End If

        strCurID = lstDichVu.SelectedItems(0).Text
        If CheckDenyDel(strCurID) Then
            msg.MgBox("Danh mục vừa chọn không được phép xoá, hãy kiểm tra lại.", Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
            Exit Sub
        End If

        cnfr = msg.MgBox("Bạn có đồng ý xoá bản ghi đang chọn không", Buttons.vbYesNo, "Thông báo", IconValue.vbNone, False)
        If cnfr <> vbYes Then
            Exit Sub
        End If

        strResult = DeleteItem(strCurID)
        ' The row is removed from the list only when the delete returns an empty result. Any other
        ' result leaves the list unchanged, with no message.
        If strResult = "" Then
            'Hiện thông tin đã xoá
            msg.MgBox("Dịch vụ đã được xoá", Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
            'Xoá bản ghi ở listview
            mListView.RemoveItem(lstDichVu, lstDichVu.SelectedIndices(0))
            lstDichVu.Focus()
        End If


    End Sub

    Private Sub lstDichVu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDichVu.DoubleClick
        btnEdit_Click(sender, e)
    End Sub

    Private Sub lstDichVu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstDichVu.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' Passes Nothing as the event args, which the delete handler never reads.
            btnDelete_Click(sender, Nothing)
        End If
    End Sub

    Private Sub mnuNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        btnNew_Click(sender, e)
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        btnEdit_Click(sender, e)
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        btnDelete_Click(sender, e)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Dim rpt As New clsReport
        Dim ds As DataSet
        Dim strViewSql As String
        Dim LoaiDV As String

        ' Uses its own query rather than the list's, joining LoaiDV so that the report gets
        ' TenLoaiDV.
        strViewSql = "SELECT MADV, TENDV, DichVu.MaLoaiDV as MaLoaiDV, TenLoaiDV, DonGia, DonGiaBH, TiLeLuongSP  FROM DichVu LEFT JOIN LoaiDV ON DichVu.MaLoaiDV=LoaiDV.MaLoaiDV "
        LoaiDV = txtLoaiDV.SelectedValue
        If Not LoaiDV = "" Then
            ' The condition is qualified as DichVu.MaLoaiDV because both joined tables have a
            ' MaLoaiDV column.
            strViewSql = vSQL.InsertPre(strViewSql, "DichVu.MaLoaiDV=" & vStrings.vSQL(LoaiDV, ""), "")
        End If

        Me.Cursor = Cursors.WaitCursor

        rpt.LoadReport(vADO.PathData & "DSDichVu.rpt")
        ds = vADO.OpenDataSet(strViewSql, "DichVu", False)

        rpt.SetDataSource(ds)
        rpt.InitCrv(1, "")
        ' Restores the normal cursor after the report and data are loaded and before printing
        ' starts.
        Me.Cursor = Cursors.Default
        rpt.PrintReport(0, 1, Nothing)
    End Sub
#End Region

End Class
