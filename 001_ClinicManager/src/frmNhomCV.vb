''' <summary>
''' A Windows form for editing NhomCV groups and the DichVu services linked to them in NhomCV_CT.
''' Loading fills lstDichVu from DichVu and the group combo from NhomCV. Picking a group ticks its
''' stored services and writes "O" in subitem 5 of those rows. Saving writes the NhomCV header as an
''' insert or update according to mStatus, then brings NhomCV_CT in line with the ticks using those
''' markers. Every tick change recomputes the total shown in txtTongTien.
''' </summary>
Public Class frmNhomCV
    ''' <summary>
    ''' Holds "N" for a new group, which WriteNhomCV inserts; any other value, including the initial
    ''' "", makes it update instead. btnNew sets "N", and a combo selection or a successful first
    ''' save sets "E".
    ''' </summary>
    Private mStatus As String = ""
    Public Sub InitInfo()
        ' With this in place, a failing step is skipped and the rest of the setup still runs.
        On Error Resume Next
        Dim sSQL As String
        Dim tongTien As Double
        Dim n As Integer
        Dim i As Integer
        sSQL = "SELECT MaDV,TenDV,1 as SoLuong,DonGia,TileLuongSP FROM DichVu"
        ' Each row gets a quantity of 1 from the query itself. Subitem 0 holds MaDV, which
        ' FindItem and the save loop read back.
        vLibrary.mListView.ViewInfo(lstDichVu, sSQL, 0, "MaDV", "TenDV", "SoLuong", "+DonGia", "TileLuongSP", "", "")
        vLibrary.vForms.ReadCmb(cboTenNhomCV, "SELECT MaNhomCV,TenNhomCV FROM NhomCV", "TenNhomCV", "MaNhomCV", " ")
        tongTien = TinhTongTien()
        Me.txtTongTien.Text = vLibrary.vConvert.FormatNumber(tongTien)
        ' An empty list skips the selection instead of indexing item 0.
        If lstDichVu.Items.Count > 0 Then
            lstDichVu.Items(0).Selected = True
        End If
    End Sub
    Public Sub ReadNhomCV()
        Dim sMaCV As String
        Dim sSQL As String
        Dim tbl As DataTable
        Dim i As Integer
        Dim stt As Integer
        Dim sMaDV As String
        sMaCV = txtMaNhomCV.Text
        sSQL = "SELECT * FROM NhomCV_CT WHERE MANHOMCV=" & vLibrary.vStrings.vSQL(sMaCV, "")
        tbl = vLibrary.vADO.OpenTable(sSQL, "NhomCV_CT", False)
        ' A detail row whose MADV is not in the list gets a negative index from FindItem and is
        ' passed over.
        For i = 0 To tbl.Rows.Count - 1
            sMaDV = vLibrary.vConvert.CString(tbl.Rows(i).Item("MADV"))
            stt = vLibrary.mListView.FindItem(lstDichVu, sMaDV, 0)
            If stt >= 0 Then
                ' Ticking raises ItemChecked, so the total is recomputed for each row found.
                Me.lstDichVu.Items(stt).Checked = True
                ' This marks the row as already stored, so a later save does not insert it again.
                Me.lstDichVu.Items(stt).SubItems(5).Text = "O"
            End If
        Next
    End Sub
    ''' <summary>
    ''' The selection handler calls this before ReadNhomCV, so ticks left from the previous group do
    ''' not carry over into the next one.
    ''' </summary>
    Public Sub ClearCheck()
        Dim i As Integer
        For i = 0 To lstDichVu.Items.Count - 1
            Me.lstDichVu.Items(i).Checked = False
            Me.lstDichVu.Items(i).SubItems(5).Text = ""
        Next
    End Sub
    Public Function WriteNhomCV() As String
        Dim sSQL As String
        Dim ErrMsg As String
        If mStatus = "N" Then
            sSQL = "INSERT INTO NhomCV(MaNhomCV) VALUES(" & vLibrary.vStrings.vSQL(Me.txtMaNhomCV.Text, "") & ")"
            ' The name is added to the insert as a TenNhomCV column, whereas the update branch
            ' sets it directly.
            sSQL = vLibrary.vSQL.SqlInsert(sSQL, "TenNhomCV", Me.txtTenNhomCV.Text, 0, 10)
        Else
            sSQL = "UPDATE NhomCV SET TenNhomCV=" & vLibrary.vStrings.vSQL(Me.txtTenNhomCV.Text, "") & " WHERE MaNhomCV=" & vLibrary.vStrings.vSQL(Me.txtMaNhomCV.Text, "")
        End If
        ErrMsg = vLibrary.vADO.ExcuteSQL(sSQL, "")
        If ErrMsg <> "" Then
            vLibrary.msg.MgBox("Không thể ghi được dữ liệu, lỗi là:" & ErrMsg, vLibrary.Buttons.vbOKOnly, "Thông báo", vLibrary.IconValue.vbNone, False)
        End If
        ' Returns the error text, or "" on success. btnOK_Click stops when it is not empty.
        WriteNhomCV = ErrMsg
    End Function
    ''' <summary>
    ''' Sums subitem 2 times subitem 3 over ticked rows only. For example, ticked rows of 150000×1
    ''' and 80000×1 give 230000. An empty or unticked list gives 0.
    ''' </summary>
    Public Function TinhTongTien() As Double
        Dim soluong As Double
        Dim i As Integer
        Dim item As ListViewItem
        Dim n As Integer
        Dim tong As Double
        n = lstDichVu.Items.Count - 1
        tong = 0
        For i = 0 To n
            item = lstDichVu.Items(i)
            If item.Checked Then
                soluong = vLibrary.vConvert.ToNumber(item.SubItems(3).Text)
                ' Text that cannot be read as a number counts as 0 here.
                tong = tong + vLibrary.vConvert.CDouble(item.SubItems(2).Text, 0) * soluong
            End If
        Next
        TinhTongTien = tong
    End Function
    Private Sub frmNhomCV_LC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        vLibrary.vForms.InitForm(Me)
        InitInfo()
    End Sub

    Private Sub lstDichVu_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lstDichVu.ItemChecked
        Dim tong As Double
        tong = TinhTongTien()
        Me.txtTongTien.Text = vLibrary.vConvert.FormatNumber(tong)
    End Sub
    Public Function WriteItem(ByVal MaNhomCV As String, ByVal madv As String, ByVal NgayTD As String) As Long
        Dim sSQL As String
        Dim ErrMsg As String
        sSQL = "INSERT INTO NHOMCV_CT(MaNhomCV) VALUES(" & vLibrary.vStrings.vSQL(MaNhomCV, "") & ")"
        sSQL = vLibrary.vSQL.SqlInsert(sSQL, "MADV", madv, 0, 10)
        ' btnOK_Click passes today's date as text.
        sSQL = vLibrary.vSQL.SqlInsert(sSQL, "NgayTD", NgayTD, 0, 10)
        ErrMsg = vLibrary.vADO.ExcuteSQL(sSQL, "")
        If ErrMsg <> "" Then
            WriteItem = 0
            vLibrary.msg.MgBox("Không thể lưu được dữ liệu. Lỗi là " & ErrMsg, vLibrary.Buttons.vbOKOnly, "Thông báo", vLibrary.IconValue.vbNone, False)
        End If
    End Function

    Public Function DeleteItem(ByVal MaNhomCV As String, ByVal MaDV As String) As String
        Dim sSQL As String
        Dim ErrMsg As String
        sSQL = "DELETE FROM NhomCV_CT WHERE MANHOMCV=" & vLibrary.vStrings.vSQL(MaNhomCV, "") & " AND MADV=" & vLibrary.vStrings.vSQL(MaDV, "")
        ErrMsg = vLibrary.vADO.ExcuteSQL(sSQL, "")
        ' Returns "" on success. The caller clears the row's marker only in that case.
        DeleteItem = ErrMsg
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        On Error Resume Next
        Dim stt As Integer
        Dim madv As String
        Dim MaNhomCV As String
        Dim state As String
        Dim ErrMsg As String
        ' The header is written first; if it fails, no detail rows are touched.
        ErrMsg = WriteNhomCV()
        If ErrMsg <> "" Then
            Exit Sub
        End If
        ' The combo is refilled below only when a new group was saved.
        cboTenNhomCV.Items.Clear()
        For stt = 0 To lstDichVu.Items.Count - 1
            ' A ticked row with no marker is inserted and an unticked row with a marker is
            ' deleted, and the marker then follows the row. Rows whose tick matches their marker
            ' are left as they are.
            state = lstDichVu.Items(stt).SubItems(5).Text
            madv = lstDichVu.Items(stt).SubItems(0).Text
            If lstDichVu.Items(stt).Checked Then
                If state = "" Then
                    MaNhomCV = txtMaNhomCV.Text
                    WriteItem(MaNhomCV, madv, Today.Date.ToString)
                    lstDichVu.Items(stt).SubItems(5).Text = "O"
                End If
            Else
                If state <> "" Then
                    MaNhomCV = txtMaNhomCV.Text
                    ErrMsg = DeleteItem(MaNhomCV, madv)
                    If ErrMsg = "" Then lstDichVu.Items(stt).SubItems(5).Text = ""
                End If
            End If
        Next
        ' Once a new group is saved, switching to "E" makes the next save update it instead of
        ' inserting it a second time.
        If mStatus = "N" Then
            vLibrary.vForms.ReadCmb(cboTenNhomCV, "SELECT MaNhomCV,TenNhomCV FROM NhomCV", "TenNhomCV", "MaNhomCV", " ")
            mStatus = "E"
        End If
        vLibrary.msg.MgBox("Dữ liệu đã được ghi thành công", vLibrary.Buttons.vbOKOnly, "Thông báo", vLibrary.IconValue.vbNone, False)

    End Sub


    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        mStatus = "N"
        Me.txtMaNhomCV.Text = ""
        Me.txtTenNhomCV.Text = ""
        ' Only a new group may have its code typed; selecting an existing group locks the field
        ' again.
        Me.txtMaNhomCV.ReadOnly = False
        ClearCheck()
        Me.txtMaNhomCV.Focus()
    End Sub

    Private Sub cboTenNhomCV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTenNhomCV.SelectedIndexChanged
        ' A non-empty value loads that group's code, name and ticks. Otherwise ticks are cleared
        ' and ReadNhomCV reloads using whatever code is already in txtMaNhomCV.
        If Me.cboTenNhomCV.SelectedValue <> "" Then
            ClearCheck()
            Me.txtMaNhomCV.Text = Me.cboTenNhomCV.SelectedValue
            Me.txtTenNhomCV.Text = Me.cboTenNhomCV.Text
            ReadNhomCV()
            txtMaNhomCV.ReadOnly = True
        Else
            ClearCheck()
            ReadNhomCV()
        End If
        ' Either branch leaves the form in edit mode, so the next save updates rather than
        ' inserts.
        mStatus = "E"
    End Sub

End Class
