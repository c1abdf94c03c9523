' Lists the per-service rate rows, with optional filtering by service type, and lets the user add,
' edit or delete them. ListData runs a join query and fills the list, whose sixth column carries a
' composite key built from service code and date. Edit and Delete read that key from the selected
' row. New and Edit open frmLuongSP with that key or an empty one, and hand it the list. Keyboard
' shortcuts, menu items and double-click all route to the same button handlers.
Imports vLibrary
Public Class frmDSLuongSP
    ''' <summary>
    ''' Holds the last query that ListData built, including any service-type condition.
    ''' </summary>
    Dim SqlFilter As String
    ''' <summary>
    ''' Fills the service-type combo, with an all-types entry; Load calls it before ListData, which
    ''' reads the combo's selected value.
    ''' </summary>
    Sub InitInfo()
        vForms.ReadCmb(txtLoaiDV, "SELECT MaLoaiDV,TenLoaiDV FROM LoaiDV", "TenLoaiDV", "MaLoaiDV", "(Tất cả)")
    End Sub

    Public Sub ListData()
        Dim sSQL As String
        Dim sLoaiDV As String
        ' The ID column joins MADV, an underscore and str(NgayTD); DeleteItem rebuilds the same
        ' expression to find the row, so both must change together.
        sSQL = "SELECT TiLeLuongSP.MADV, TenDV, TiLe,TiLeLuongSP.NgayTD, TiLeLuongSP.GhiChu,TiLeLuongSP.MADV + '_' + str(TiLeLuongSP.NgayTD) as ID " & _
            " FROM TiLeLuongSP LEFT JOIN DICHVU ON TiLeLuongSP.MADV=DichVu.MADV ORDER BY TiLeLuongSP.MaDV"
        sLoaiDV = CStr(txtLoaiDV.SelectedValue)
        ' An empty selected value adds no condition, so every rate row is listed.
        If sLoaiDV <> "" Then
            sSQL = vSQL.InsertPre(sSQL, "MaLoaiDV=" & vStrings.vSQL(sLoaiDV, ""), "")
        End If
        ' Columns map to sub-item indexes 0 to 5, so ID lands at SubItems(5), the index Edit and
        ' Delete read.
        mListView.ViewInfo(lstDichVu, sSQL, 0, "MaDV", "TenDV", "TiLe", "#NgayTD", "GhiChu", "ID")
        SqlFilter = sSQL
        ' Selecting row 0 lets Edit or Delete act right away without a click.
        If (lstDichVu.Items.Count > 0) Then
            lstDichVu.Focus()
            lstDichVu.Items(0).Selected = True
        End If

    End Sub
    ''' <summary>
    ''' Returns the error text from vADO.ExcuteSQL; btnDelete_Click treats an empty string as
    ''' success.
    ''' </summary>
    Public Function DeleteItem(ByVal itemid As String) As String
        Dim sSQL As String
        Dim sError As String
        sSQL = "DELETE FROM TiLeLuongSP WHERE MaDV + '_' + str(NgayTD) =" & vStrings.vSQL(itemid, "")
        sError = vADO.ExcuteSQL(sSQL, "")
        Return sError
    End Function


    Private Sub frmDSLuongSP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F4
                btnNew_Click(sender, e)
            Case Keys.F6
                btnEdit_Click(sender, e)
        End Select
    End Sub
    ''' <summary>
    ''' Order matters: the form is initialised, then the combo is filled, then ListData reads its
    ''' value.
    ''' </summary>
    Private Sub frmDSLuongSP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        vLibrary.vForms.InitForm(Me)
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
        Dim frm As frmLuongSP
        frm = New frmLuongSP
        ' An empty CurrentId is what separates a new record from an edit, which passes the row's
        ' ID.
        frm.CurrentId = ""
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.lstParent = lstDichVu
        frm.ShowDialog()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim sItemID As String = ""
        Dim frm As frmLuongSP
        ' With nothing selected no dialog opens, but the list still gets focus.
        If lstDichVu.SelectedIndices.Count > 0 Then
            sItemID = lstDichVu.SelectedItems(0).SubItems(5).Text
            frm = New frmLuongSP
            frm.CurrentId = sItemID
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.lstParent = lstDichVu
            frm.ShowDialog()
        End If
        lstDichVu.Focus()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim result As Long
        Dim sError As String
        Dim sItemID As String
        If lstDichVu.SelectedItems.Count = 0 Then
            msg.MgBox("Bạn chưa chọn bản ghi cần xoá", vLibrary.Buttons.vbOKOnly, "Thông báo", , False)
        Else
            sItemID = lstDichVu.SelectedItems(0).SubItems(5).Text
            result = msg.MgBox("Bạn có đồng ý xoá bản ghi đang chọn không", vLibrary.Buttons.vbYesNo, "Thông báo", , False)
            ' Any answer other than Yes leaves the record untouched.
            If result <> MsgBoxResult.Yes Then Exit Sub
            sError = DeleteItem(sItemID)
            If sError = "" Then
                msg.MgBox("Dịch vụ đã được xoá", vLibrary.Buttons.vbOKOnly, "Thông báo", , False)
                ' The row is removed from the list only after the delete returned no error;
                ' SelectedIndices(0) is the same row whose ID was read.
                mListView.RemoveItem(lstDichVu, lstDichVu.SelectedIndices(0))
                lstDichVu.Focus()
            Else
                msg.MgBox(sError, vLibrary.Buttons.vbOKOnly, "Thông báo", , False)
            End If

        End If
    End Sub

    Private Sub lstDichVu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDichVu.DoubleClick
        btnEdit_Click(sender, e)
    End Sub

    Private Sub lstDichVu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstDichVu.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' Nothing is passed as event args; btnDelete_Click does not use them.
            btnDelete_Click(sender, Nothing)
        End If
    End Sub

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        btnNew_Click(sender, e)
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        btnEdit_Click(sender, e)
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        btnDelete_Click(sender, e)
    End Sub
End Class
