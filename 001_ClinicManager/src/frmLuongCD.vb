' Edits the TiLeLuongCD rows in a grid whose column 1 shows employee names for each MABS code.
' Load fills the shared DataSet through ListData, and the grid edits that DataSet directly. The
' Save button and the closing prompt both pass it to SaveData with the same column list, and an
' empty return counts as success.
Imports vLibrary
Imports vLibrary.msg
Imports vLibrary.vADO
Imports System.Windows.Forms

Public Class frmLuongCD

    ''' <summary>
    ''' Shared by the grid, the Save button and the closing check, so HasChanges sees every grid
    ''' edit.
    ''' </summary>
    Dim ds As New DataSet
    Public Sub ListData()
        Dim dtBS As New DataTable
        Dim dtCombo As New DataTable
        Dim dtsql As String
        dtCombo = OpenTable("SELECT MANV,TENNV FROM NhanVien ORDER BY MANV", "NhanVien", False)
        Dim cmr As DataGridViewComboBoxColumn
        ' Column 1 must be a combo column, or this cast fails.
        cmr = (dtgLuongCD.Columns(1))
        cmr.DataPropertyName = "MABS"
        cmr.DataSource = dtCombo
        cmr.DisplayMember = "TENNV"
        cmr.ValueMember = "MANV"

        ' The join is there only so that rows sort by employee name; only TiLeLuongCD columns are
        ' returned.
        dtsql = "SELECT MABS,TiLe,NgayTD,TiLeLuongCD.GhiChu" & _
                " FROM TiLeLuongCD LEFT JOIN NHANVIEN " & _
                " ON TiLeLuongCD.MABS=NHANVIEN.MANV ORDER BY TenNV "
        dtBS = OpenTable(dtsql, "TiLeLuongCD", False)

        ' Clearing first matters because a DataSet rejects a second table with the same name on
        ' reload.
        ds.Tables.Clear()
        ds.Tables.Add(dtBS.Copy())
        dtgLuongCD.DataSource = ds.Tables("TiLeLuongCD")


    End Sub

    Private Sub frmLuongCD_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim ssql, ThongBao As String
        Dim i As Long
        ssql = "SELECT MABS,NgayTD,Tile,GhiChu FROM TiLeLuongCD"
        ' The prompt appears only when there are unsaved edits; answering No closes without
        ' saving.
        If ds.HasChanges() Then

            i = MgBox("Dữ liệu đã thay đổi bạn có muốn ghi lại không?", Buttons.vbYesNo, "Thông báo", IconValue.vbNone, False)
            If i = vbYes Then
                ThongBao = vADO.SaveData(ssql, ds, "TiLeLuongCD")
                ' A non-empty result keeps the form open so that the edits stay.
                If ThongBao <> "" Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub frmLuongCD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListData()

    End Sub

    Private Sub dtgLuongCD_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dtgLuongCD.DataError
        Dim tencot As String
        tencot = dtgLuongCD.Columns(e.ColumnIndex).Name
        ' Only these two columns get a message; errors in other columns are dropped silently.
        If tencot = "clNgayTD" Then
            MgBox("Ngày tháng nhập không hợp lê, hãy nhập theo định dạng dd/mm/yyy", Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
        End If
        If tencot = "clTiLe" Then
            MgBox("Tỉ lệ nhập không phải là số, hãy nhập lại", Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim ssql, ThongBao As String
        ssql = "SELECT MABS,NgayTD,Tile,GhiChu FROM TiLeLuongCD"
        ' Saves even when nothing has changed, and shows nothing when the result is non-empty.
        ThongBao = vADO.SaveData(ssql, ds, "TiLeLuongCD")
        If ThongBao = "" Then
            MgBox("Dữ liệu đã được ghi thành công", Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
        End If
    End Sub
End Class
