' Lets the user pick services for one exam record, keyed by MAPK, and saves the choice to
' PhieuKhamCT while keeping the caller's grid lstSource in step. On load, InitInfo fills dtgDV
' with every service, ticks the ones already in lstSource, and marks those with "O" plus their
' detail key. Ticks, group selection and typed codes all change the selection, and TinhTongTien
' keeps the total box current. btnOK_Click then walks the grid once, inserting new ticks, updating
' kept ones and deleting unticked originals, and changes lstSource only around each database step.
' Callers must set lstSource and MAPK before the form loads.
Imports vLibrary
Public Class frmDichVuLC1
    ''' <summary>
    ''' Caller's grid of detail rows. InitInfo reads it to preselect services and btnOK_Click edits
    ''' it, so it must carry the dtMADV, dtSoLuong, dtDonGia, dtKetQua and dtMAPKCT columns.
    ''' </summary>
    Public lstSource As DataGridView
    ''' <summary>
    ''' Key of the exam record; every query and write in this form filters PhieuKhamCT by it.
    ''' </summary>
    Public MAPK As String

    ''' <summary>
    ''' Linear, case-insensitive scan of column nColumn that returns the first matching row index,
    ''' or -1 when nothing matches or the grid is empty.
    ''' </summary>
    Public Function FindItem(ByVal dtg As DataGridView, ByVal vKey As String, Optional ByVal nColumn As Integer = 0) As Long
        Dim i As Integer, nMaxLoop As Long
        Dim nItem As Long
        nMaxLoop = dtg.Rows.Count - 1
        nItem = -1
        For i = 0 To nMaxLoop Step 1
            If UCase(dtg(nColumn, i).Value) = UCase(vKey) Then
                nItem = i
                Exit For
            End If
        Next
        Return nItem
    End Function

    Public Sub InitInfo()
        On Error Resume Next
        Dim i As Integer, sql As String, SoLuong As String, nKey As Integer
        Dim nCount As Integer, DonGia As Double

        ' Each service row starts unticked (TrangThai 0) with quantity 1; preselected rows get
        ' their quantity and price overwritten from lstSource below.
        sql = "SELECT 0 as TrangThai,MaDV,TenDV,1 as SoLuong,DonGia,TileLuongSP FROM DichVu"
        mGridView.ViewInfo(dtgDV, sql, 0, "+TrangThai", "MaDV", "TenDV", "+DonGia", "SoLuong", "", "")
        vForms.ReadCmb(cboMaNhomCV, "SELECT MaNhomCV,TenNhomCV FROM NhomCV", "TenNhomCV", "MaNhomCV", " ")

        dtgDV.Font = New System.Drawing.Font("Arial", 10)

        ' For each service, look up its code from column 1 in lstSource. On a hit, tick it, copy
        ' quantity, price and result, and store "O" with the detail key, which btnOK_Click uses to
        ' tell existing rows from new ones.
        nCount = dtgDV.Rows.Count - 1
        For i = 0 To nCount
            SoLuong = dtgDV.Item(1, i).Value
            nKey = mGridView.FindItemByName(lstSource, SoLuong, "dtMADV")
            If nKey >= 0 Then
                dtgDV.Item(0, i).Value = 1
                dtgDV.Item("dtSoLuong", i).Value = lstSource.Rows(nKey).Cells("dtSoLuong").Value
                dtgDV.Item("dtDonGia", i).Value = lstSource.Rows(nKey).Cells("dtDonGia").Value
                dtgDV.Item("dtKetQua", i).Value = lstSource.Rows(nKey).Cells("dtKetQua").Value
                dtgDV.Item("dtOriginal", i).Value = "O"
                dtgDV.Item("dtMaPKCT", i).Value = lstSource.Rows(nKey).Cells("dtMAPKCT").Value
            End If
        Next
        ' The total is computed after the loop so that preselected rows are counted.
        DonGia = TinhTongTien()

        txtTongTien.Text = vConvert.FormatNumber(DonGia)
        If lstDichVu.Items.Count > 0 Then
            lstDichVu.Items(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Appends one grid row per service, with tick 0, formatted price and quantity "1".
    ''' </summary>
    Public Sub ReadDichVu()
        Dim sql As String, rs As DataTable, i As Integer
        sql = "SELECT MaDV,TenDV,1 as SoLuong,DonGia,TileLuongSP FROM DichVu"
        rs = vADO.OpenTable(sql, "DichVu", False)
        For i = 0 To rs.Rows.Count - 1
            dtgDV.Rows.Add(0, rs.Rows(i).Item("MADV"), rs.Rows(i).Item("TENDV"), vConvert.FormatNumber(rs.Rows(i).Item("DonGia")), "1")
        Next
    End Sub
    ''' <summary>
    ''' Returns MABSTH of the first detail row of MAPK whose MABSTH is not empty, or an empty string
    ''' when no row has one.
    ''' </summary>
    Public Function GetMABSTH() As String
        Dim rs As DataTable, text As String
        Dim MABSTH As String = ""
        Dim sql As String = "SELECT MABSTH FROM PhieuKhamCT WHERE MAPK=" & vStrings.vSQL(MAPK, "") & " AND MABSTH <> ''"
        rs = vADO.OpenTable(sql, "PK", False)
        If rs.Rows.Count > 0 Then MABSTH = rs.Rows(0)("MABSTH").ToString()
        Return MABSTH
    End Function


    ''' <summary>
    ''' Ticks each lstDichVu item whose column 0 matches a service code listed in NhomCV_CT for the
    ''' selected group. Codes with no matching item are skipped, and existing ticks stay as they
    ''' are.
    ''' </summary>
    Public Sub ReadNhomCV()
        Dim rs As DataTable, sql As String, i As Integer
        Dim MaNhomCV As String = cboMaNhomCV.SelectedValue
        Dim MADV As String, nItem As Integer
        sql = "SELECT * FROM NhomCV_CT WHERE MANHOMCV=" & vStrings.vSQL(MaNhomCV, "")
        rs = vADO.OpenTable(sql, "NhomCV_CT", False)
        For i = 0 To rs.Rows.Count - 1
            MADV = vConvert.CString(rs.Rows(i).Item("MADV"))
            nItem = mListView.FindItem(lstDichVu, MADV, 0)
            If nItem >= 0 Then lstDichVu.Items(nItem).Checked = True
        Next
    End Sub

    Public Sub ClearCheck()
        Dim i As Integer
        For i = 0 To dtgDV.Rows.Count - 1
            dtgDV.Item("dtCheck", i).Value = 0
        Next
    End Sub

    ''' <summary>
    ''' Sums quantity times price over ticked rows, treating an unreadable quantity as 0. Example:
    ''' ticked rows 2 x 50000 and 1 x 30000 give 130000.
    ''' </summary>
    Public Function TinhTongTien() As Double
        Dim i As Integer, DonGia As Double, nCount As Integer, vTongTien As Double
        nCount = dtgDV.Rows.Count - 1
        vTongTien = 0
        For i = 0 To nCount
            If dtgDV.Item("dtCheck", i).Value <> 0 Then
                DonGia = vConvert.ToNumber(dtgDV.Item("dtDonGia", i).Value)
                vTongTien += vConvert.CDouble(dtgDV.Item("dtSoLuong", i).Value, 0) * DonGia
            End If
        Next
        Return vTongTien
    End Function

    Private Sub frmDichVuLC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 Then
            btnOK_Click(sender, Nothing)
        End If
    End Sub

    Private Sub frmDichVuLC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        vForms.InitForm(Me)
        InitInfo()
    End Sub

    Private Sub lstDichVu_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lstDichVu.ItemChecked
        Dim TongTien As Double
        TongTien = TinhTongTien()
        txtTongTien.Text = vConvert.FormatNumber(TongTien)
    End Sub

    ''' <summary>
    ''' With an empty sNewID, inserts a detail row whose MAPKCT is the current largest for MAPK plus
    ''' one (largest 4 gives 5), with quantity 1 and status 0. Otherwise it updates the price and
    ''' result of row sNewID. Returns the new key on insert, and 0 when the statement fails, after
    ''' showing the error text.
    ''' </summary>
    Public Function WriteItem(ByVal madv As String, ByVal DonGia As Double, ByVal KetQua As String, ByVal TiLeSP As Double, ByVal TienSP As Double, ByVal sNewID As String) As Long
        Dim sql As String, ret As String, n As Long
        If sNewID = "" Then
            n = vSQL.MaxRecord("PhieuKhamCT", "MAPKCT", "MAPK=" & vStrings.vSQL(MAPK, "")) + 1
            sql = "INSERT INTO PHIEUKHAMCT(MAPK) VALUES(" & vStrings.vSQL(MAPK, "") & ")"
            sql = vSQL.SqlInsert(sql, "MAPKCT", n, 0, 10)
            sql = vSQL.SqlInsert(sql, "MADV", madv, 0, 10)
            sql = vSQL.SqlInsert(sql, "SoLuong", 1, 0, 10)
            sql = vSQL.SqlInsert(sql, "DonGia", DonGia, 0, 10)
            sql = vSQL.SqlInsert(sql, "KhauTru", 0, 0, 10)
            sql = vSQL.SqlInsert(sql, "MABSCD", "", 0, 10)
            sql = vSQL.SqlInsert(sql, "MABSTH", "", 0, 10)
            sql = vSQL.SqlInsert(sql, "TileLuongSP", TiLeSP, 0, 10)
            sql = vSQL.SqlInsert(sql, "TienSP", TienSP, 0, 10)
            sql = vSQL.SqlInsert(sql, "KetQua", KetQua, 0, 10)
            sql = vSQL.SqlInsert(sql, "TrangThai", 0, 0, 10)
        Else
            sql = "UPDATE PHIEUKHAMCT SET DonGia=" & DonGia & " WHERE MAPK=" & vStrings.vSQL(MAPK, "") & " AND MAPKCT=" & sNewID
            sql = vSQL.SqlUpdate(sql, "KetQua", KetQua, 0)
        End If

        ret = vADO.ExcuteSQL(sql, "")
        If ret <> "" Then
            n = 0
            msg.MgBox("Không thể lưu được dữ liệu. Lỗi là " & ret, Buttons.vbOKOnly, "Thông báo", IconValue.vbInformation, False)
        End If
        Return n
    End Function

    ''' <summary>
    ''' Writes the selected group's value into MABSTH on every detail row of MAPK; the returned
    ''' result text is not checked.
    ''' </summary>
    Public Sub UpdateCongTV()
        Dim sql As String, n As String
        sql = "UPDATE PhieuKhamCT SET MABSTH=" & vStrings.vSQL(cboMaNhomCV.SelectedValue, "") & " WHERE MAPK=" & vStrings.vSQL(MAPK, "")
        n = vADO.ExcuteSQL(sql, "")
    End Sub

    ''' <summary>
    ''' Returns the error text from the delete, where an empty string means success; btnOK_Click
    ''' relies on this.
    ''' </summary>
    Public Function DeleteItem(ByVal mapkct As Long) As String
        Dim sql As String, ret As String
        sql = "DELETE FROM PHIEUKHAMCT WHERE MAPK=" & vStrings.vSQL(MAPK, "") & " AND MAPKCT=" & mapkct
        ret = vADO.ExcuteSQL(sql, "")
        Return ret
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handles each row by case. A ticked row without "O" is inserted and appended to lstSource
    ''' with its new key. A ticked row with "O" has its result copied into lstSource and saved. An
    ''' unticked row with "O" is deleted, and removed from lstSource only when the delete reports no
    ''' error. Unticked new rows are ignored. The form closes afterwards in every case.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        On Error Resume Next
        Dim ntxtItem As Integer, i As Integer, nCount As Integer, MADV As String, TENDV As String, DonGia As Double, KetQua As String, ks As String, mapkct As Long, TILESP As Double, TIENSP As Double
        Dim sOK As String
        'Nhung cai nao destination ko co, source co chon thi add
        nCount = dtgDV.Rows.Count - 1
        For i = 0 To nCount
            ks = vConvert.CString(dtgDV.Item("dtOriginal", i).Value)
            ' The tick cell may hold a Boolean after a user click or the 1 set by InitInfo, so
            ' both values are tested.
            If dtgDV.Item(0, i).Value = True Or dtgDV.Item(0, i).Value = 1 Then 'Chon dich vu
                MADV = vConvert.CString(dtgDV.Item("dtMaDV", i).Value)
                TENDV = dtgDV.Item("dtTenDV", i).Value
                DonGia = vConvert.ToNumber(dtgDV.Item("dtDonGia", i).Value)
                KetQua = vConvert.CString(dtgDV.Item("dtKetQua", i).Value)
                If ks = "" Then 'Them moi
                    mapkct = WriteItem(MADV, DonGia, KetQua, TILESP, TIENSP, "")
                    mGridView.AddItem(lstSource, 0, lstSource.Rows.Count + 1, MADV, TENDV, 1, vConvert.FormatNumber(DonGia), vConvert.FormatNumber(DonGia), KetQua, mapkct, "O", 0, 0)
                Else 'Cap nhat
                    mapkct = dtgDV.Item("dtMaPKCT", i).Value
                    ntxtItem = mGridView.FindItemByName(lstSource, mapkct, "dtMAPKCT")
                    lstSource.Rows(ntxtItem).Cells("dtKetQua").Value = vConvert.CString(dtgDV.Item("dtKetQua", i).Value)
                    mapkct = WriteItem(MADV, DonGia, KetQua, TILESP, TIENSP, mapkct)
                End If
            Else 'Neu da tung chon va nay ko chon nua thi xoa no khoi destination
                If ks <> "" Then 'ko phai them moi
                    mapkct = dtgDV.Item("dtMaPKCT", i).Value
                    sOK = DeleteItem(mapkct)
                    If sOK = "" Then
                        ntxtItem = mGridView.FindItemByName(lstSource, mapkct, "dtMAPKCT")
                        mGridView.RemoveItem(lstSource, ntxtItem)
                    End If
                End If
            End If
        Next
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a non-empty selection clears the grid ticks before applying the group, so choosing the
    ''' blank entry keeps the current ticks.
    ''' </summary>
    Private Sub cboMaNhomCV_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMaNhomCV.SelectedIndexChanged
        If cboMaNhomCV.SelectedValue <> "" Then
            ClearCheck()
            ReadNhomCV()
        End If
    End Sub

    ''' <summary>
    ''' On Enter, the text is split on commas and each piece ticks the list item whose column 0
    ''' matches it; the box is emptied afterwards. Example: "A1,B2" checks both items if both are
    ''' present.
    ''' </summary>
    Private Sub txtMaSo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMaSo.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim Ds() As String, i As Integer, nItem As Integer
            Ds = Split(txtMaSo.Text, ",")
            If Ds.Length > 0 Then
                For i = 0 To Ds.Length - 1 Step 1
                    nItem = mListView.FindItem(lstDichVu, Ds(i), 0)
                    If nItem >= 0 Then
                        lstDichVu.Items(nItem).Checked = True
                    End If
                Next
            End If
            txtMaSo.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Column 5 accepts shorthand codes: BT, AT and DT, in any letter case, are replaced with full
    ''' result text when editing ends. Any other text stays as typed.
    ''' </summary>
    Private Sub dtgDV_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgDV.CellEndEdit
        On Error Resume Next
        If e.ColumnIndex = 5 Then
            Dim ks As String = vConvert.CString(dtgDV.Item(e.ColumnIndex, e.RowIndex).Value)
            Select Case ks.ToUpper
                Case "BT"
                    dtgDV.Item(e.ColumnIndex, e.RowIndex).Value = "Bình thường"
                Case "AT"
                    dtgDV.Item(e.ColumnIndex, e.RowIndex).Value = "Âm tính"
                Case "DT"
                    dtgDV.Item(e.ColumnIndex, e.RowIndex).Value = "Dương tính"
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Only changes in the tick column refresh the total; editing price or quantity does not.
    ''' </summary>
    Private Sub dtgDV_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgDV.CellValueChanged
        If e.ColumnIndex = 0 Then
            Dim TongTien As Double
            TongTien = TinhTongTien()
            txtTongTien.Text = vConvert.FormatNumber(TongTien)
        End If
    End Sub
End Class
