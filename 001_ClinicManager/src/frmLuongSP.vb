' Adds or edits one row of TiLeLuongSP, identified by a text key made of MaDV, an underscore and
' NgayTD. On load, CurrentId decides the mode: empty clears the fields for a new row, otherwise
' ViewItem fills them from the database. Saving runs ValidControl, then SaveData, then updates the
' caller's lstParent list. CurrentId and btnNew.Enabled together mark the mode: a disabled btnNew
' with an empty CurrentId means an unsaved new row.
Imports vLibrary
Partial Public Class frmLuongSP
    Public CurrentId As String
    Public lstParent As System.Windows.Forms.ListView
    ''' <summary>
    ''' SQL key expression that ViewItem compares against itemid; the UPDATE in SaveData repeats it
    ''' without the L alias.
    ''' </summary>
    Private strId As String = "L.MaDV + '_' + str(L.NgayTD)"

    Public Sub InitInfo()
        Dim sSQL As String = ""  'Chua cau SQL cho cac Edit                
    End Sub
    Public Sub ClearControl()
        txtMaDV.Text = ""
        txtMaDV.Enabled = True
        txtTenDV.Text = ""
        txtTiLeLuongSP.Text = ""
        txtGhiChu.Text = ""
        ' A new row defaults its change date to today.
        txtNgayTD.Text = Today.Date.ToString()

        CurrentId = ""
        txtMaDV.Focus()
        btnNew.Enabled = False
        lblMsg.Text = "Thêm mới dịch vụ"

        Call csDichVu.SetTextSelID(txtMaDV)
        Call csDichVu.SetTextSel(txtTenDV)

        ' Each query ends at WHERE on MADV or TenDV with no condition attached here; both are
        ' reset on every clear.
        csDichVu.gSql = "SELECT MADV,TenDV FROM DichVu WHERE MADV"
        csDichVu.iSql = "SELECT MADV,TenDV FROM DichVu WHERE TenDV"
    End Sub
    ''' <summary>
    ''' Checks run in order, and bValid stops later checks, so only the first failing field gets the
    ''' message and focus. FormClosing passes False to test silently.
    ''' </summary>
    Public Function ValidControl(Optional ShowMsg As Boolean = True) As Boolean
        Dim bValid As Boolean = True
        Dim sMsg As String = ""

        If txtMaDV.Text = "" Then
            sMsg = "Bạn chưa nhập mã dịch vụ, hãy kiểm tra lại."
            txtMaDV.Focus()
            bValid = False
        End If
        If txtNgayTD.Value = "" And bValid Then
            sMsg = "Bạn chưa nhập ngày thay đổi, hãy kiểm tra lại."
            txtNgayTD.Focus()
            bValid = False
        End If

        If ShowMsg And Not bValid Then
            msg.MgBox(sMsg, Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
        End If

        Return bValid
    End Function

    'Dung khi can sua, xóa một record nào đó. Sử dụng khi khởi tạo form
    'Neu sua mot record thi nham vao control ID, lay ID vua nhan de query gia tri
    'Sau do cho vao cac control de sua chua
    Public Sub ViewItem(ByVal itemid As String)
        Dim sSQL As String = ""              'Chua cau query 
        Dim dTbl As DataTable = Nothing       'Chua gia tri de truyen vao

        ' The LEFT JOIN keeps rate rows whose service is missing from DichVu; only the first
        ' returned row is used.
        sSQL = "SELECT L.MADV, TenDV, TiLe,L.NgayTD,L.GhiChu  FROM TiLeLuongSP as L LEFT JOIN DICHVU ON L.MADV=DichVu.MADV WHERE " & strId & "=" & vStrings.vSQL(itemid, "")
        dTbl = vADO.OpenTable(sSQL, "LuongSP", False)

        ' With no matching row the fields and CurrentId stay as they were, but btnNew is still
        ' enabled below.
        If dTbl.Rows.Count > 0 Then
            txtMaDV.Text = vConvert.CString(dTbl.Rows(0).Item("MaDV").ToString())
            txtTenDV.Text = vConvert.CString(dTbl.Rows(0).Item("TenDV").ToString())
            ' The rate is turned into a Double and back into text before display.
            txtTiLeLuongSP.Text = CStr(vConvert.CDouble(dTbl.Rows(0).Item("TiLe").ToString(), 0))
            txtGhiChu.Text = vConvert.CString(dTbl.Rows(0).Item("GhiChu").ToString())
            txtNgayTD.Text = vConvert.CString(dTbl.Rows(0).Item("NgayTD").ToString())

            CurrentId = itemid
            ' The code is locked while editing because it is part of the row key.
            txtMaDV.Enabled = False

            lblMsg.Text = "Sửa đổi danh mục"
        End If
        btnNew.Enabled = True
    End Sub

    'Dung de luu lai du lieu
    'Neu itemid="" => them moi 1 record
    'Neu itemid<>'' => sua 1 record        
    Public Function SaveData(ByVal itemid As String) As Boolean
        ' Starts as success and turns False only when ExcuteSQL returns non-empty error text.
        SaveData = True

        Dim sSQL As String = ""  'Chua cau SQL
        Dim sError As String       'Chua ma nguyen nhan khi khong excute duoc Cau sql

        If itemid = "" Then
            ' The INSERT starts with MaDV alone, and SqlInsert calls add the remaining columns one
            ' at a time.
            sSQL = "INSERT INTO TiLeLuongSP(MaDV) VALUES(" & vStrings.vSQL(txtMaDV.Text, "") & ")"
            sSQL = vSQL.SqlInsert(sSQL, "TiLe", txtTiLeLuongSP.Value, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "GhiChu", txtGhiChu.Text, 0, 10)
            sSQL = vSQL.SqlInsert(sSQL, "NgayTD", txtNgayTD.Text, 0, 10)
        Else
            ' The UPDATE finds the row by the same MaDV plus NgayTD key that ViewItem uses.
            sSQL = "UPDATE TiLeLuongSP SET TiLe=" & vStrings.vSQL(txtTiLeLuongSP.Value, "") & "WHERE MADV+'_'+ str(NgayTD) =" & vStrings.vSQL(itemid, "")
            sSQL = vSQL.SqlUpdate(sSQL, "GhiChu", txtGhiChu.Text, 0)
            ' On edit, NgayTD takes the typed date, so the key built from MADV and NgayTD
            ' changes when that date is changed.
            sSQL = vSQL.SqlUpdate(sSQL, "NgayTD", txtNgayTD.Text, 0)
        End If
        sError = vADO.ExcuteSQL(sSQL, "")
        If sError <> "" Then
            SaveData = False
            msg.MgBox("Không thể lưu được dữ liệu. Lỗi là:" & vADO.GetErrorString(sError, ""), Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
        End If
    End Function

    'BEGIN EVENT 
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    Private Sub frmLuongSP_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Offers to save only for an unsaved new row whose fields pass silent validation; an
        ' edited row closes without asking.
        If Not btnNew.Enabled And CurrentId = "" And ValidControl(False) Then
            Dim intReturn As Long
            intReturn = msg.MgBox("Bạn có ghi lại dữ liệu vừa nhập không?", Buttons.vbYesNo, "Thông báo", IconValue.vbNone, False)
            If intReturn = MsgBoxResult.Yes Then
                Call btnSave_Click(sender, e)
            End If
        End If
    End Sub
    Private Sub frmLuongSP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F4
                ' F4 works only while btnNew is enabled, matching the button. F6 always tries to
                ' save.
                If btnNew.Enabled Then Call btnNew_Click(sender, e)
            Case Keys.F6 : Call btnSave_Click(sender, e)
        End Select
    End Sub
    Private Sub frmLuongSP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call vForms.InitForm(Me)
        Call InitInfo()

        ' Callers must set CurrentId, and lstParent for list updates, before the form loads.
        If CurrentId = "" Then
            Call ClearControl()
        Else
            Call ViewItem(CurrentId)
        End If
    End Sub
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Call ClearControl()
        btnNew.Enabled = False
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim iSel As Integer = -1
        Dim bReturn As Boolean

        If Not ValidControl(True) Then Exit Sub
        bReturn = SaveData(CurrentId)

        If bReturn Then
            ' A disabled btnNew means the row was new, so the message reports an add rather than
            ' an edit.
            lblMsg.Text = IIf(btnNew.Enabled, "Đã được sửa thành công", "Đã thêm thành công")
            ' iSel stays -1 for a new row, or when the key is not in the list, so the row is added
            ' instead of modified.
            If CurrentId <> "" Then iSel = mListView.FindItem(lstParent, CurrentId, 5)
            If iSel >= 0 Then
                Call mListView.ModifyItem(lstParent, iSel, txtMaDV.Text.Trim(), txtTenDV.Text.Trim(), txtTiLeLuongSP.Text, CStr(txtNgayTD.VNDate))
            Else
                Call mListView.AddItem(lstParent, 0, txtMaDV.Text.Trim(), txtTenDV.Text.Trim(), txtTiLeLuongSP.Text, CStr(txtNgayTD.VNDate), txtGhiChu.Text, txtMaDV.Text & "_" & txtNgayTD.Text)
            End If
            If CurrentId = "" Then btnNew.Focus()
            ' After a save CurrentId holds the row's key, so the next save becomes an UPDATE and
            ' closing no longer prompts.
            CurrentId = vConvert.CString(txtMaDV.Text & "_" & txtNgayTD.Text)
            btnNew.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Shared selector set up in ClearControl for the code and name boxes.
    ''' </summary>
    Dim csDichVu As New cSelItem
End Class
