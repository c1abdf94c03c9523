' Locks or unlocks voucher tables over a date range. Each checked list entry names a table and its
' date column, and both buttons pass these to LockPhieu. LockPhieu rewrites the per-day KHOACT
' records for that voucher type, then sets the Locked flag on the table's rows in the range.
Imports vLibrary

Partial Public Class frmKhoaCT
    ''' <summary>
    ''' Each entry carries the description shown to the user, the table name used in SQL, and the
    ''' date column that bounds the range.
    ''' </summary>
    Private Sub frmKhoaCT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lstList.Items.Add(New clsTable("Phiếu khám bệnh", "PHIEUKHAM", "NGAYKHAM"))
        lstList.Items.Add(New clsTable("Phiếu thu chi", "PHIEUTHU", "NGAYPS"))
        txtNgayBD.Text = Date.Today
        txtNgayKT.Text = Date.Today
    End Sub
    Public Function LockPhieu(ByVal mLocked As Long, ByVal sName As String, ByVal fName As String) As Long
        Dim SQL As String
        ' Clearing the range first keeps repeated locks from duplicating KHOACT rows, and leaves
        ' no rows for the range when unlocking.
        SQL = "DELETE FROM KHOACT WHERE NGAYKHOA>=" & vStrings.vSQL(txtNgayBD.Value, "D") & " AND NGAYKHOA<=" & vStrings.vSQL(txtNgayKT.Value, "D") & " AND LoaiPhieu='" & sName & "'"
        vADO.ExcuteSQL(SQL, "")
        If mLocked = 1 Then
            Dim i, nDays As Integer
            ' The range is inclusive: if the end date is two days after the start, nDays is 2 and
            ' the loop inserts three rows, each stamped with the current user.
            nDays = CInt(DateDiff("d", txtNgayBD.Text, txtNgayKT.Text))
            For i = 0 To nDays
                SQL = "INSERT INTO KHOACT(LoaiPhieu,NgayKhoa,IDUSER) VALUES('" & sName & "'," & vStrings.vSQL(FormatDate(DateAdd("d", i, txtNgayBD.Text), "A"), "D") & ",'" & vPermission.uid & "')"
                vADO.ExcuteSQL(SQL, "")
            Next
        End If
        ' mLocked is 1 to lock and 0 to unlock, and that value is written to every row whose date
        ' column falls in the range.
        SQL = "UPDATE " & sName & " SET Locked=" & mLocked & " WHERE " & fName & ">=" & vStrings.vSQL(txtNgayBD.Value, "D") & " AND " & fName & "<=" & vStrings.vSQL(txtNgayKT.Value, "D")
        vADO.ExcuteSQL(SQL, "")
    End Function
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnLocked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocked.Click
        Dim strResult As String
        Dim mItemCheck As clsTable
        Dim mTextKetQua As String
        Dim sName As String
        mTextKetQua = ""
        For Each mItemCheck In lstList.CheckedItems
            sName = mItemCheck.Name
            strResult = CStr(LockPhieu(1, sName, mItemCheck.FieldName))
            ' LockPhieu assigns no return value, so it yields 0 and each checked description joins
            ' the comma-separated list.
            If strResult = "0" Then
                mTextKetQua = IIf(mTextKetQua = "", mItemCheck.Desciption, mTextKetQua & "," & mItemCheck.Desciption)
            End If
        Next
        msg.MgBox("Các " & mTextKetQua & " đã được khoá thành công.", Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
    End Sub

    Private Sub btnUnLocked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnLocked.Click
        Dim strResult As String
        Dim mItemCheck As clsTable
        Dim mTextKetQua As String
        Dim sName As String
        mTextKetQua = ""
        For Each mItemCheck In lstList.CheckedItems
            sName = mItemCheck.Name
            strResult = CStr(LockPhieu(0, sName, mItemCheck.FieldName))
            If strResult = "0" Then
                mTextKetQua = IIf(mTextKetQua = "", mItemCheck.Desciption, mTextKetQua & "," & mItemCheck.Desciption)
            End If
        Next
        ' Same message as locking, but it reports the unlocked types.
        msg.MgBox("Các " & mTextKetQua & " đã được mở khoá thành công.", Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
    End Sub
End Class
