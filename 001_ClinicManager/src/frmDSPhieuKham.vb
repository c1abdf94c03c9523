' Lists examination or surgery slips for a date range and optional status, and opens the editor,
' delete and search actions on the selected row. On load, InitInfo fills the filter controls and
' reads the editor setting, then ListData builds the query from those controls and fills
' lstPhieuKham. The new, edit and delete actions all locate the row's slip key through the column
' index mColId, so that index must match the column order given to ViewInfo. The editor form that
' opens is chosen by the stored sLoaiPK setting.
#Region " Imports "

Imports vLibrary.vSQL
Imports vLibrary.vStrings
Imports vLibrary.mListView
Imports vLibrary.vADO
Imports vLibrary.msg
Imports vLibrary.clsCombo
Imports vLibrary.vAppSetting
Imports vLibrary.vForms

#End Region


Public Class frmDSPhieuKham

#Region " Public Variables "
    ''' <summary>
    ''' Set by the caller before the form loads. "PK" gives the examination title and any other
    ''' value gives the surgery title. An empty value adds no slip-type condition in ListData.
    ''' </summary>
    Public LoaiPK As String
#End Region

#Region " Private Variables  "

    Private SqlFilter As String
    ''' <summary>
    ''' Index of the MaPK column in lstPhieuKham. The ViewInfo column order is SOPHIEU, HoTen, Tuoi,
    ''' NgayKham, TenCTV, SoTien, GiamTru, MaPK, TienCTV, so MaPK is the eighth column, index 7.
    ''' Reordering those columns requires changing this value.
    ''' </summary>
    Private mColId As Integer = 7
    ''' <summary>
    ''' Read from the PhieuKham/LoaiPK setting and defaulting to "". It selects which editor form
    ''' btnNew_Click and btnEdit_Click open.
    ''' </summary>
    Private sLoaiPK As String

#End Region

#Region " Form Load "

    ''' <summary>
    ''' Must run before ListData, which reads the date pickers and status combo that are initialised
    ''' here.
    ''' </summary>
    Public Sub InitInfo()
        txtNgayBD.Text = Today.Date.ToString
        txtNgayKT.Text = Today.Date.ToString
        txtTrangThai.SelectedIndex = 0
        ' The blank entry matches neither "MABN" nor "HoTen", so btnFilter_Click does nothing
        ' while it is selected.
        txtField.Items.Add(New vLibrary.ComboItem("", ""))
        txtField.Items.Add(New vLibrary.ComboItem("Mã bệnh nhân", "MABN"))
        txtField.Items.Add(New vLibrary.ComboItem("Tên bệnh nhân", "HoTen"))
        If LoaiPK = "PK" Then
            Me.Text = "Danh sách phiếu khám bệnh"
            lblTitle.Text = Me.Text
        Else
            Me.Text = "Danh sách phiếu phẫu thuật"
            lblTitle.Text = Me.Text
        End If
        'Đọc loại phiếu
        sLoaiPK = GetKeyValue("PhieuKham", "LoaiPK", "")
    End Sub

    Public Sub ListData()
        Dim sSQL, sFromDate, sToDate As String
        Dim TrangThai As Long
        ' GiamTru is a computed column, the sum of KhauTru and ChietKhau for each slip.
        sSQL = "SELECT MABN,HoTen,Tuoi,NgayKham,NhanVien.TenNV AS TenCTV,SoTien,KhauTru+ChietKhau as GiamTru,MAPK,TienCTV,SOPHIEU " & _
                " FROM PhieuKham LEFT JOIN NhanVien ON PHIEUKHAM.MACTV=NhanVien.MANV" & _
                " ORDER BY NgayKham,SOPHIEU,HoTen "
        If LoaiPK <> "" Then
            ' Single quotes in LoaiPK are doubled so the value stays inside its SQL string
            ' literal.
            sSQL = InsertPre(sSQL, "LoaiPK='" & Replace(LoaiPK, "'", "''") & "'")
        End If
        sFromDate = txtNgayBD.Value
        sToDate = txtNgayKT.Value
        ' The status combo has a leading "all" choice. Index 0 gives -1, which adds no status
        ' condition, and index 2 gives TrangThai=1.
        TrangThai = txtTrangThai.SelectedIndex - 1
        sSQL = InsertPre(sSQL, "NgayKham>=" & vStrings.vSQL(sFromDate, "D"))
        sSQL = InsertPre(sSQL, "NgayKham<=" & vStrings.vSQL(sToDate, "D"))
        If TrangThai >= 0 Then
            sSQL = InsertPre(sSQL, "TrangThai=" & TrangThai)
        End If
        ' The column order here fixes the value of mColId.
        mListView.ViewInfo(lstPhieuKham, sSQL, 0, "SOPHIEU", "HoTen", "Tuoi", "#NgayKham", "TenCTV", "+SoTien", _
                "+GiamTru", "MaPK", "+TienCTV")
        SqlFilter = sSQL
        ' The first row is selected so that F6, the Delete key and the menu actions have a target
        ' straight after a reload.
        If lstPhieuKham.Items.Count > 0 Then
            lstPhieuKham.Focus()
            lstPhieuKham.Items(0).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Removes the slip's detail rows first and deletes the header only if that first statement
    ''' returns "". The caller treats an empty result as success, and any other text as the error.
    ''' </summary>
    Public Function DeleteItem(ByVal itemid As String) As String
        Dim sSQL, Rs As String
        sSQL = "DELETE FROM PhieuKhamCT WHERE MaPK=" & vStrings.vSQL(itemid)
        Rs = ExcuteSQL(sSQL)
        If Rs = "" Then
            sSQL = "DELETE FROM PhieuKham WHERE MaPK=" & vStrings.vSQL(itemid)
            Rs = ExcuteSQL(sSQL)
        End If
        Return Rs
    End Function


#End Region


#Region " Form load/close "
    ''' <summary>
    ''' F4 creates a slip, F5 reloads the list and F6 edits the selected slip.
    ''' </summary>
    Private Sub frmDSPhieuKham_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F4
                btnNew_Click(sender, e)
            Case Keys.F5
                btnView_Click(sender, e)
            Case Keys.F6
                btnEdit_Click(sender, e)
        End Select
    End Sub

    Private Sub frmDSPhieuKham_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm(Me)
        InitInfo()
        ListData()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
#End Region

#Region ""
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        ListData()
    End Sub

    ''' <summary>
    ''' A TaoMoiPK permission of 0 stops the action before any form opens. An empty CurrentId makes
    ''' the editor start a new slip, and lstParent hands it this list.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        If cPhanQuyenCT.Items("TaoMoiPK").Value = 0 Then
            MgBox("Bạn không có quyền tạo mới phiếu khám bệnh", vLibrary.Buttons.vbOKOnly, "Thông báo", vLibrary.IconValue.vbInformation, False)
            Exit Sub
        End If

        Select Case sLoaiPK
            Case "PhieuKham1"
                Dim mmFrom As New frmPhieuKham1
                mmFrom.CurrentId = ""
                mmFrom.LoaiPK = LoaiPK
                mmFrom.StartPosition = FormStartPosition.CenterScreen
                mmFrom.lstParent = lstPhieuKham
                mmFrom.ShowDialog()
            Case "PhieuKhamXN" 'Phiếu khám kèm xét nghiệm-siêu âm...
                Dim sPhieuKham As New frmPhieuKham_XN
                sPhieuKham.CurrentId = ""
                sPhieuKham.LoaiPK = LoaiPK
                ' The PhieuKhamXN and default editors also receive sLoaiPK; the PhieuKham1 editor
                ' does not.
                sPhieuKham.sLoaiPK = sLoaiPK
                sPhieuKham.StartPosition = FormStartPosition.CenterScreen
                sPhieuKham.lstParent = lstPhieuKham
                sPhieuKham.ShowDialog()

            Case Else
                Dim mmFrom As New frmPhieuKham
                mmFrom.CurrentId = ""
                mmFrom.LoaiPK = LoaiPK
                mmFrom.StartPosition = FormStartPosition.CenterScreen
                mmFrom.lstParent = lstPhieuKham
                mmFrom.sLoaiPK = sLoaiPK
                mmFrom.ShowDialog()
        End Select
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim ItemId As String = ""
        If lstPhieuKham.SelectedIndices.Count > 0 Then
            ' The slip key comes from column mColId of the first selected row. With nothing
            ' selected, no editor opens and only focus is restored.
            ItemId = lstPhieuKham.SelectedItems(0).SubItems(mColId).Text
            Select Case sLoaiPK
                Case "PhieuKham1"
                    Dim mmFrom As New frmPhieuKham1
                    mmFrom.CurrentId = ItemId
                    mmFrom.LoaiPK = LoaiPK
                    mmFrom.StartPosition = FormStartPosition.CenterScreen
                    mmFrom.lstParent = lstPhieuKham
                    mmFrom.ShowDialog()

                Case "PhieuKhamXN" 'Phiếu khám kèm xét nghiệm-siêu âm...
                    Dim sPhieuKham As New frmPhieuKham_XN
                    sPhieuKham.CurrentId = ItemId
                    sPhieuKham.LoaiPK = LoaiPK
                    sPhieuKham.sLoaiPK = sLoaiPK
                    sPhieuKham.StartPosition = FormStartPosition.CenterScreen
                    sPhieuKham.lstParent = lstPhieuKham
                    sPhieuKham.ShowDialog()

                Case Else
                    Dim mmFrom As New frmPhieuKham
                    mmFrom.CurrentId = ItemId
                    mmFrom.LoaiPK = LoaiPK
                    mmFrom.StartPosition = FormStartPosition.CenterScreen
                    mmFrom.lstParent = lstPhieuKham
                    mmFrom.sLoaiPK = sLoaiPK
                    mmFrom.ShowDialog()
            End Select
        End If
        lstPhieuKham.Focus()
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order: a row must be selected, the XoaPK permission must be
    ''' non-zero, CheckLocked must not return 1, and the user must confirm. Only then does
    ''' DeleteItem run.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim resule As Long
        Dim Rs As String
        Dim ItemId As String
        If lstPhieuKham.SelectedItems.Count = 0 Then
            MgBox("Bạn chưa chọn bản ghi cần xoá", vLibrary.Buttons.vbOKOnly)
            Exit Sub
        End If
        If cPhanQuyenCT.Items("XoaPK").Value = 0 Then
            MgBox("Bạn không có quyền xoá phiếu khám bệnh")
            Exit Sub
        End If
        ItemId = lstPhieuKham.SelectedItems(0).SubItems(mColId).Text
        If CheckLocked("PHIEUKHAM", "MAPK", ItemId, "") = 1 Then
            Exit Sub
        End If
        resule = MgBox("Bạn có đồng ý xoá bản ghi đang chọn không", vLibrary.Buttons.vbYesNo)
        If resule <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        Rs = DeleteItem(ItemId)
        If Rs = "" Then
            MgBox("Phiếu khám đã được xoá")
            ' Only the selected row is removed from the list; the list is not reloaded from the
            ' database.
            mListView.RemoveItem(lstPhieuKham, lstPhieuKham.SelectedIndices(0))
            lstPhieuKham.Focus()
        End If

    End Sub

    Private Sub lstDichVu_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPhieuKham.DoubleClick
        btnEdit_Click(sender, e)
    End Sub

    Private Sub lstDichVu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstPhieuKham.KeyDown
        ' Passes Nothing as the event arguments, which btnDelete_Click never reads.
        If e.KeyCode = Keys.Delete Then btnDelete_Click(sender, Nothing)
    End Sub
#End Region

#Region " Menu Handle "

    Private Sub mnuNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        btnNew_Click(sender, e)
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        btnEdit_Click(sender, e)
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        btnDelete_Click(sender, e)
    End Sub

#End Region

#Region ""

    ''' <summary>
    ''' Searches only the rows already loaded, not the database. A patient-code search selects the
    ''' match found by FindItem. A name search starts from the row after the current selection, so
    ''' repeated clicks step through the matches.
    ''' </summary>
    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        Dim FieldName As String
        Dim SelectIndex As Integer
        Dim iIndex As Integer
        FieldName = GetCbItem(txtField)
        If FieldName = "MABN" Then
            SelectIndex = mListView.FindItem(lstPhieuKham, txtValue.Text.Trim)
            If SelectIndex >= 0 Then
                lstPhieuKham.Items(SelectIndex).Selected = True
            Else
                MgBox("Không tìm thấy bệnh nhân có mã " & txtValue.Text)
            End If
        End If
        If FieldName = "HoTen" Then
            If lstPhieuKham.SelectedItems.Count > 0 Then
                SelectIndex = lstPhieuKham.SelectedItems(0).Index
            Else
                SelectIndex = -1
            End If
            ' With row 3 selected the search starts at row 4, and with no selection it starts at
            ' row 0. When no match is found, selection returns to row 0, so the next search
            ' restarts near the top.
            iIndex = FindText(lstPhieuKham, txtValue.Text, SelectIndex + 1, 1)
            If iIndex >= 0 Then
                lstPhieuKham.Items(iIndex).Selected = True
            Else
                MgBox("Không tìm thấy bệnh nhân có tên là " & txtValue.Text)
                If lstPhieuKham.Items.Count > 0 Then
                    lstPhieuKham.Items(0).Selected = True
                End If
            End If
        End If
    End Sub

#End Region
End Class
