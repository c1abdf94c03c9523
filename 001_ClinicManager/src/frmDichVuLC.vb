' A dialog for choosing the services on one exam record, identified by MAPK, against the caller's
' list lstSource, which the caller must set before the form loads. InitInfo loads every service
' and pre-checks those already in lstSource, tagging each with "O" in column 5 and its detail key
' in column 6. On OK, btnOK_Click uses that tag to decide whether to insert or delete: newly
' checked rows are written to PhieuKhamCT and appended to lstSource, and unchecked tagged rows are
' deleted from both. Picking a work group or typing codes only changes the checks, and every check
' change recomputes the total.
Imports System.Data
Imports vLibrary
Public Class frmDichVuLC
    ''' <summary>
    ''' Caller-owned list; this form reads the service code from column 1, quantity from column 3,
    ''' price from column 4 and detail key from column 8.
    ''' </summary>
    Public lstSource As ListView
    Public MAPK As String
    Public LoaiPK As String
    Public Sub InitInfo()
        On Error Resume Next
        Dim SQL As String
        Dim i As Integer
        Dim Key As String
        Dim fIndex As Integer
        Dim Total As Double
        SQL = "SELECT MaDV,TenDV,1 as SoLuong,DonGia,TileLuongSP FROM DichVu"
        ' The two trailing empty columns, 5 and 6, are filled by the loop below for rows already
        ' saved on this record.
        mListView.ViewInfo(lstDichVu, SQL, 0, "MaDV", "TenDV", "SoLuong", "+DonGia", "TileLuongSP", "", "")
        vForms.ReadCmb(cboMaNhomCV, "SELECT MaNhomCV,TenNhomCV FROM NhomCV", "TenNhomCV", "MaNhomCV", " ")
        For i = 0 To lstDichVu.Items.Count - 1
            Key = lstDichVu.Items(i).SubItems(0).Text
            fIndex = mListView.FindItem(lstSource, Key, 1)
            If fIndex >= 0 Then
                With lstDichVu.Items(i)
                    .Checked = True
                    ' Saved quantity and price replace the catalog values, so the total reflects
                    ' what is stored on the record.
                    .SubItems(2).Text = lstSource.Items(fIndex).SubItems(3).Text
                    .SubItems(3).Text = lstSource.Items(fIndex).SubItems(4).Text
                    ' "O" marks a row that already exists in PhieuKhamCT, so OK never inserts it
                    ' again and deletes it if it is unchecked.
                    .SubItems(5).Text = "O"
                    .SubItems(6).Text = lstSource.Items(fIndex).SubItems(8).Text
                End With
            End If
        Next i
        ' Recomputed here because any ItemChecked recalculation ran before the quantity and price
        ' above were overwritten.
        Total = TinhTongTien()
        txtTongTien.Text = vConvert.FormatNumber(Total)
        If lstDichVu.Items.Count > 0 Then
            lstDichVu.Items(0).Selected = True
        End If
    End Sub
    Public Function GetMABSTH() As String
        Dim SQL As String
        Dim tbl As DataTable
        Dim MABS As String = ""
        ' Returns the first non-empty MABSTH on this record, or "" when there is none.
        SQL = "SELECT MABSTH FROM PhieuKhamCT WHERE MAPK=" & vStrings.vSQL(MAPK, "") & " AND MABSTH <> ''"
        tbl = OpenTable(SQL, "PK", False)
        If tbl.Rows.Count > 0 Then
            MABS = tbl.Rows(0)("MABSTH").ToString
        End If
        Return MABS
    End Function
    Public Sub ReadNhomCV()
        Dim SQL As String
        Dim row As Integer
        Dim tbl As DataTable
        Dim MANHOMCV As String
        Dim MADV As String
        Dim FoundIndex As Integer
        ' Only checks rows and never unchecks them, so the combo handler clears the checks first;
        ' group services missing from lstDichVu are ignored.
        MANHOMCV = cboMaNhomCV.SelectedValue
        SQL = "SELECT * FROM NhomCV_CT WHERE MANHOMCV=" & vStrings.vSQL(MANHOMCV, "")
        tbl = OpenTable(SQL, "NhomCV_CT", False)
        For row = 0 To tbl.Rows.Count - 1
            MADV = CString(tbl.Rows(row)("MADV"))
            FoundIndex = mListView.FindItem(lstDichVu, MADV, 0)
            If FoundIndex >= 0 Then
                lstDichVu.Items(FoundIndex).Checked = True
            End If
        Next
    End Sub
    Public Sub ClearCheck()
        Dim i As Integer
        For i = 0 To lstDichVu.Items.Count - 1
            lstDichVu.Items(i).Checked = False
        Next i
    End Sub
    ''' <summary>
    ''' Sums quantity times price over the checked rows; for example, rows of 1 × 50,000 and 2 ×
    ''' 30,000 give 110,000.
    ''' </summary>
    Public Function TinhTongTien() As Double
        Dim i As Integer
        Dim idx As Integer = lstDichVu.Items.Count - 1
        Dim listItem As ListViewItem
        Dim SoLuong As Double
        Dim DonGia As Double
        Dim TongTien As Double = 0
        For i = 0 To idx
            listItem = lstDichVu.Items(i)
            If listItem.Checked Then
                DonGia = vLibrary.vConvert.ToNumber(listItem.SubItems(3).Text)
                SoLuong = CDouble(listItem.SubItems(2).Text, 0)
                TongTien = TongTien + SoLuong * DonGia
            End If
        Next i
        Return TongTien
    End Function
    Private Sub frmDichVuLC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F5 acts as the OK button.
        If e.KeyCode = Keys.F5 Then btnOK_Click(sender, Nothing)
    End Sub

    Private Sub frmDichVuLC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm(Me)
        InitInfo()
    End Sub

    Private Sub lstDichVu_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lstDichVu.ItemChecked
        Dim Total As Double
        Total = TinhTongTien()
        txtTongTien.Text = vConvert.FormatNumber(Total)
    End Sub
    ''' <summary>
    ''' Inserts one detail row with quantity fixed at 1 and the selected group value as MABSTH, and
    ''' returns the new detail key, or 0 after showing the error.
    ''' </summary>
    Public Function WriteItem(ByVal madv As String, ByVal DonGia As Double, ByVal TiLeSP As Double, ByVal TienSP As Double) As Long
        Dim SQL As String
        Dim Err As String
        Dim MAPKCT As Long
        ' The new detail key is one more than what MaxRecord returns for this record; for example,
        ' 4 gives 5.
        MAPKCT = MaxRecord("PhieuKhamCT", "MAPKCT", "MAPK=" & vStrings.vSQL(MAPK, "")) + 1
        SQL = "INSERT INTO PHIEUKHAMCT(MAPK) VALUES(" & vStrings.vSQL(MAPK, "") & ")"
        SQL = SqlInsert(SQL, "MAPKCT", MAPKCT, 0, 10)
        SQL = SqlInsert(SQL, "MADV", madv, 0, 10)
        SQL = SqlInsert(SQL, "SoLuong", 1, 0, 10)
        SQL = SqlInsert(SQL, "DonGia", DonGia, 0, 10)
        SQL = SqlInsert(SQL, "KhauTru", 0, 0, 10)
        SQL = SqlInsert(SQL, "MABSCD", "", 0, 10)
        SQL = SqlInsert(SQL, "MABSTH", cboMaNhomCV.SelectedValue, 0, 10)
        SQL = SqlInsert(SQL, "TileLuongSP", TiLeSP, 0, 10)
        SQL = SqlInsert(SQL, "TienSP", TienSP, 0, 10)
        SQL = SqlInsert(SQL, "TrangThai", 0, 0, 10)
        Err = ExcuteSQL(SQL, "")
        If Err <> "" Then
            MAPKCT = 0
            MgBox("Không thể lưu được dữ liệu. Lỗi là " & Err, , "Thông báo", , False)
        End If
        Return MAPKCT
    End Function
    Public Sub UpdateCongTV()
        Dim SQL As String
        Dim rc As String
        SQL = "UPDATE PhieuKhamCT SET MABSTH=" & vStrings.vSQL(cboMaNhomCV.SelectedValue, "") & " WHERE MAPK=" & vStrings.vSQL(MAPK, "")
        rc = ExcuteSQL(SQL, "")
    End Sub
    Public Function DeleteItem(ByVal mapkct As Long) As String
        Dim Err As String
        Dim SQL As String
        ' Returns the error text, which is empty on success; the caller relies on that to decide
        ' whether to update lstSource.
        SQL = "DELETE FROM PHIEUKHAMCT WHERE MAPK=" & vStrings.vSQL(MAPK, "") & " AND MAPKCT=" & mapkct
        Err = ExcuteSQL(SQL, "")
        Return Err
    End Function
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Errors are skipped, so one failing row does not stop the remaining rows, and the form
        ' still closes.
        On Error Resume Next
        Dim i As Integer
        Dim idx As Integer = lstDichVu.Items.Count - 1
        Dim Err As String
        Dim FoundIndex As Integer
        Dim DonGia As Double
        Dim TiLe As Double
        Dim TienSP As Double

        Dim MAPKCT As String
        Dim MADV As String
        Dim TENDV As String
        Dim trangthai As String
        ' Checked and untagged means insert; unchecked and tagged means delete; the other two
        ' cases leave the row unchanged.
        For i = 0 To idx
            trangthai = lstDichVu.Items(i).SubItems(5).Text
            If lstDichVu.Items(i).Checked = True Then
                If trangthai = "" Then
                    MADV = lstDichVu.Items(i).SubItems(0).Text
                    TENDV = lstDichVu.Items(i).SubItems(1).Text
                    DonGia = ToNumber(lstDichVu.Items(i).SubItems(3).Text)
                    TiLe = ToNumber(lstDichVu.Items(i).SubItems(4).Text)
                    ' Commission is a percentage of the price; for example, 200,000 at a rate of
                    ' 15 gives 30,000.
                    TienSP = DonGia * TiLe / 100
                    MAPKCT = WriteItem(MADV, DonGia, TiLe, TienSP)
                    ' The new detail key is stored in the row so that a later delete can find it
                    ' by key.
                    mListView.AddItem(lstSource, 0, lstSource.Items.Count + 1, _
                            MADV, TENDV, 1, _
                            vConvert.FormatNumber(DonGia), _
                            vConvert.FormatNumber(DonGia), _
                            cboMaNhomCV.SelectedText, _
                            TienSP, MAPKCT, 0)
                End If
            Else
                If trangthai <> "" Then
                    ' Detail key that InitInfo copied from lstSource column 8.
                    MAPKCT = lstDichVu.Items(i).SubItems(6).Text
                    Err = DeleteItem(CLng(MAPKCT))
                    If Err = "" Then
                        ' The row is removed from lstSource only after the database delete
                        ' succeeds, which keeps the two in step.
                        FoundIndex = mListView.FindItem(lstSource, MAPKCT, 8)
                        mListView.RemoveItem(lstSource, FoundIndex)
                    End If
                End If
            End If
        Next
        Me.Close()
    End Sub

    Private Sub cboMaNhomCV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMaNhomCV.SelectedIndexChanged
        ' An empty selection leaves the current checks; any other group replaces them with that
        ' group's services.
        If cboMaNhomCV.SelectedValue <> "" Then
            ClearCheck()
            ReadNhomCV()
        End If
    End Sub

    Private Sub txtMaSo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaSo.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim arr As String()
            Dim strNum As String
            Dim x As Integer
            Dim idx As Integer
            ' Comma-separated service codes are checked in addition to existing checks, unmatched
            ' codes are ignored, and the box is cleared afterwards.
            arr = Split(txtMaSo.Text, ",")
            If arr.Length > 0 Then
                For x = 0 To arr.Length - 1
                    strNum = arr(x)
                    idx = mListView.FindItem(lstDichVu, strNum, 0)
                    If idx >= 0 Then
                        lstDichVu.Items(idx).Checked = True
                    End If
                Next
            End If
            txtMaSo.Text = ""
        End If
    End Sub
End Class
