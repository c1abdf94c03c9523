' Shows every patient from the BenhNhan table in a list view, newest NgayBD first, and lets the
' user create, edit, delete and print them. Loading the form sets it up and then fills the list.
' New and edit open frmBenhNhan as a modal dialog and hand it this list view as lstParent. Delete
' removes the patient's rows from BenhNhan and BenhNhanCT and drops the list item. The F4 and F6
' keys, the Delete key, double-click and the menu items all go through the same button handlers,
' so each permission check runs on every path.
Imports vLibrary.mListView
Imports vLibrary.mSecurity
Imports vLibrary.vDate
Imports vLibrary
Imports vLibrary.vStrings
Imports vLibrary.vControls
Imports ClinicManager.cGeneral

Public Class frmDSBenhNhan
    Dim SqlFilter As String
    ''' <summary>
    ''' CheckDenyDel tests whether an id occurs anywhere inside this string, so ids are listed here
    ''' wrapped in single quotes.
    ''' </summary>
    Dim strListDenyDel As String = "'PKB'" 'Liet ke danh sach cac ma khong dc xoa
    Public Sub InitInfo()

    End Sub

    Public Sub ListData()
        Dim SQL As String

        SQL = "SELECT * FROM BenhNhan ORDER BY NgayBD DESC,TenBN"
        ' Column 0 holds MaBN; btnEdit_Click and btnDelete_Click read that column's text as the
        ' patient id.
        vLibrary.mListView.ViewInfo(Me.lstBenhNhan, SQL, 0, "MaBN", "TenBN", "+Tuoi", "DiaChi", "DienThoai", "#NgaybD")
        SqlFilter = SQL
        ' Selecting the first row gives edit and delete a target right away; an empty list leaves
        ' nothing selected.
        If Me.lstBenhNhan.Items.Count > 0 Then
            Me.lstBenhNhan.Focus()
            Me.lstBenhNhan.Items(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True when InStr finds itemid inside strListDenyDel. For example, "PKB" is found at
    ''' position 2, so that id is blocked.
    ''' </summary>
    Public Function CheckDenyDel(ByVal itemid As String) As Boolean
        Dim strDue As String
        CheckDenyDel = False

        strDue = vStrings.vSQL(itemid, "")
        If InStr(strListDenyDel, itemid) > 0 Then CheckDenyDel = True

    End Function

    ''' <summary>
    ''' Deletes the master row first, then the detail rows. The first ExcuteSQL result is
    ''' overwritten, so the returned string comes from the BenhNhanCT delete. btnDelete_Click treats
    ''' an empty string as success.
    ''' </summary>
    Public Function DeleteItem(ByVal itemid As String) As String
        Dim SQL As String
        Dim result As String
        SQL = "DELETE FROM BenhNhan WHERE MaBN=" & vStrings.vSQL(itemid)
        result = ExcuteSQL(SQL)

        SQL = "DELETE FROM BenhNhanCT WHERE MaBN=" & vStrings.vSQL(itemid)
        result = ExcuteSQL(SQL)
        DeleteItem = result
    End Function

    Private Sub frmDSBenhNhan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F4
                btnNew_Click(sender, e)
            Case Keys.F6
                btnEdit_Click(sender, e)

        End Select
    End Sub

    ''' <summary>
    ''' InitForm runs before ListData so that the form is set up before rows are loaded.
    ''' </summary>
    Private Sub frmDSBenhNhan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        vForms.InitForm(Me)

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
        Dim frmEdit As New frmBenhNhan

        'Kiem tra quyen cap nhat bao cao
        If cPhanQuyenCT("TaoMoiBN").Value = 0 Then
            MgBox("Bạn không có quyền tạo mới bệnh nhân")
            Exit Sub
        End If

        ' An empty CurrentId marks the new-record case; btnEdit_Click passes the selected MaBN
        ' instead.
        frmEdit.CurrentId = ""
        frmEdit.StartPosition = FormStartPosition.CenterScreen
        frmEdit.lstParent = Me.lstBenhNhan
        frmEdit.ShowDialog()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, _
   ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim CurrentId As String = ""
        Dim frmEdit As frmBenhNhan

        'Kiem tra quyen cap nhat bao cao
        If cPhanQuyenCT("SuaDoiBN").Value = 0 Then
            MgBox("Bạn không có quyền sửa đổi bệnh nhân")
            Exit Sub
        End If


        ' With no selected row no dialog opens, but focus still returns to the list below.
        If Me.lstBenhNhan.SelectedIndices.Count > 0 Then
            CurrentId = Me.lstBenhNhan.SelectedItems(0).Text
            frmEdit = New frmBenhNhan
            frmEdit.CurrentId = CurrentId
            frmEdit.StartPosition = FormStartPosition.CenterScreen
            frmEdit.lstParent = Me.lstBenhNhan
            frmEdit.ShowDialog()
        End If

        Me.lstBenhNhan.Focus()
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim rslt As Long
        Dim strID As String
        Dim strResult As String = ""

        'Kiem tra quyen cap nhat bao cao
        If cPhanQuyenCT("XoaBN").Value = 0 Then
            MgBox("Bạn không có quyền xoá bệnh nhân")
            Exit Sub
        End If

        If Me.lstBenhNhan.SelectedItems.Count = 0 Then
            MgBox("Bạn chưa chọn bản ghi cần xoá")
            Exit Sub
        End If

        'Kiem tra tren danh sach cac danh muc khong dc xoa
        strID = Me.lstBenhNhan.SelectedItems(0).Text
        If CheckDenyDel(strID) Then
            MgBox("Danh mục vừa chọn không được phép xoá, hãy kiểm tra lại.")
            Exit Sub
        End If

        ' The MgBox result is compared with MsgBoxResult.Yes; any other answer cancels the delete.
        rslt = MgBox("Bạn có đồng ý xoá bản ghi đang chọn không", Buttons.vbYesNo)
        If rslt <> MsgBoxResult.Yes Then Exit Sub

        'Tien hanh xoa danh muc duoc chon
        strResult = DeleteItem(strID)
        ' The list item is removed only when DeleteItem returns an empty string; otherwise the row
        ' stays in the list and no message is shown here.
        If strResult = "" Then
            MgBox("Bệnh nhân đã được xoá")
            ' Removes the row at the first selected index, which is the same row whose id was
            ' deleted.
            mListView.RemoveItem(Me.lstBenhNhan, Me.lstBenhNhan.SelectedIndices(0))
            Me.lstBenhNhan.Focus()
        End If
    End Sub

    Private Sub lstDichVu_DoubleClick(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles lstBenhNhan.DoubleClick
        btnEdit_Click(sender, e)
    End Sub

    Private Sub lstDichVu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstBenhNhan.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' Passes Nothing as the event args; btnDelete_Click never reads e, so this is
            ' harmless.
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

    Private Sub btnPrint_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim objReport As New vLibrary.clsReport
        Dim SqlQuery As String
        Dim rptData As DataSet
        ' The report query has no ORDER BY, unlike the list query. Row order in the printout
        ' therefore comes from the database or the report.
        SqlQuery = "SELECT MABN, TENBN, Tuoi, DiaChi, DienThoai,NgayBD FROM BenhNhan"
        Me.Cursor = Cursors.WaitCursor
        objReport.LoadReport(PathData() & "DSBenhNhan.rpt")
        rptData = OpenDataSet(SqlQuery, "BenhNhan")
        objReport.SetDataSource(rptData)
        objReport.InitCrv()
        ' The wait cursor is reset once the report has loaded and before PrintReport runs.
        Me.Cursor = Cursors.Default
        objReport.PrintReport()
    End Sub
End Class
