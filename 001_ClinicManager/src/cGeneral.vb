' Module-level helpers that check whether vouchers or voucher dates are locked, toggle a record's
' Locked flag, test whether the current user is an administrator, and generate the next prefixed
' ID. Each database check builds its SQL text and goes through the vLibrary helpers OpenTable,
' ExcuteScalar or ExcuteSQL. The four-argument CheckLocked chains the checks: first the record's
' own flag, then the date lock from CheckLockedDate. LockRecord and SetCmdLocked together keep a
' caller's lock value and its button caption in step. The public fields hold state shared across
' forms.
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports vLibrary
Imports vLibrary.vConvert
Imports vLibrary.General
Imports vLibrary.vPermission
Imports vLibrary.msg
Imports vLibrary.vADO
Imports vLibrary.vDateTime
Imports vLibrary.vStrings
Imports System.Data.SqlClient
Module cGeneral
    Public ComputerName As String = System.Windows.Forms.SystemInformation.ComputerName
    Public Function GetDefaultPrinter() As String
        Dim p As New PrinterSettings
        Return p.PrinterName
    End Function
    Public Sub TrialMsg()
        Call MgBox("Chức năng này không có trong bản dùng thử.")
    End Sub
    Public Function ShowSplash(ByVal msg As String, ByVal parent As Form) As Form
        Dim myForm As New frmSplash
        myForm.Message = msg
        myForm.StartPosition = FormStartPosition.CenterScreen
        myForm.Show(parent)
        Return myForm
    End Function

    ''' <summary>
    ''' Works on a lock value the caller has already loaded: any nonzero value shows the message and
    ''' is returned unchanged.
    ''' </summary>
    Function CheckLocked(ByVal Locked As Integer) As Integer
        If Locked <> 0 Then Call MgBox("Chứng từ này đã bị khoá, không thể thêm, sửa, xoá. ")
        Return Locked
    End Function
    Public Function CheckLocked(ByVal sName As String, ByVal sField As String, ByVal sId As String, Optional ByVal mType As String = "") As Integer
        'Kiem tra xem một phiếu có bị khoá hay không
        On Error Resume Next
        Dim sSQL, mStr As String
        mStr = ""
        ' Sums Locked over every row matching the key, so the result counts locked rows, not just
        ' a flag.
        sSQL = "SELECT SUM(Locked) FROM " & sName & " WHERE " & sField & "=" & vStrings.vSQL(sId, mType)
        CheckLocked = CInt(ExcuteScalar(sSQL, mStr))
        ' The message appears only for a sum of exactly 1; a sum of 2 is returned silently.
        If CheckLocked = 1 Then Call MgBox("Phiếu này đã bị khoá nên không thể thêm, xoá, sửa.")
    End Function

    ''' <summary>
    ''' A date is locked when KHOACT holds a row for this voucher type whose NGAYKHOA equals the
    ''' given date.
    ''' </summary>
    Function CheckLockedDate(ByVal tbl As String, ByVal mNgay As String) As Long
        Dim rows As DataTable
        CheckLockedDate = 0
        On Error Resume Next
        '- Kiem tra xem chung tu nay cua ngay co bi khoa hay khong
        '- Neu bi khoa thi khong cho phep nguoi dung duoc luu, sua, xoa du lieu
        '- Th Locked: 0-Chua bi khoa; 1- Da bi khoa

        Dim sSQL As String = "Select COUNT(*) FROM KHOACT WHERE LoaiPhieu='" & _
            tbl & "' AND NGAYKHOA=" & vLibrary.vSQL.vSQl(FormatDate(mNgay, "A"), "D")
        rows = OpenTable(sSQL, "KHOACT")

        ' The count from the first result row becomes the return value, so any nonzero count means
        ' locked.
        CheckLockedDate = CIng(rows.Rows(0).Item(0))
        If CheckLockedDate <> 0 Then
            MgBox("Chứng từ ngày " & FormatDate(mNgay) & " đã bị khoá nên không thể thêm xoá, sửa.")
        End If
    End Function

    ''' <summary>
    ''' Flips Locked between 0 and 1 for one record. The ByRef mLocked and the button change only
    ''' when the update succeeds and showmsg is True.
    ''' </summary>
    Public Sub LockRecord(ByRef mLocked As Long, ByVal TblName As String, ByVal fName As String, ByVal Id As String, _
        ByVal cmd As Button, Optional ByVal mType As String = "", Optional ByVal showmsg As Boolean = True)
        Dim errmsg, msg, sSQL As String
        Dim m As String
        'm - Mô tả khóa/mở khóa chứng từ/ Locked/ Mở khóa
        m = CStr(IIf(mLocked = 0, "khoá", "mở khoá"))

        ' Unlocking (mLocked = 1) is refused unless frmMain.mnuKhoaSo is enabled, which serves as
        ' the permission test.
        If mLocked = 1 And frmMain.mnuKhoaSo.Enabled = False Then
            MgBox("Bạn không có quyền mở khoá chứng từ.", , , IconValue.vbCritical)
            Exit Sub
        End If

        msg = "Bạn có đồng ý " & m & " chứng từ này?"
        ' An empty Id means the voucher has not been saved yet, so there is no row to update.
        If Id = "" Then
            MgBox("Bạn chưa lưu chứng từ nên không thể " & m & " chứng từ")
            Exit Sub
        End If

        Dim mKh As Long
        If showmsg Then
            mKh = MgBox(msg, Buttons.vbYesNo)
            If mKh <> vbYes Then Exit Sub
        End If

        On Error Resume Next
        ' 1 - mLocked flips the flag: 0 gives 1 and 1 gives 0.
        sSQL = "Update " & TblName & " set Locked=" & 1 - mLocked & " where " & fName & "=" & vLibrary.vSQL.vSQl(Id, mType)
        errmsg = ExcuteSQL(sSQL)

        If errmsg = "" Then
            If showmsg Then
                msg = "Chứng từ được " & m & " thành công"
                SetCmdLocked(1 - mLocked, cmd)
                mLocked = 1 - mLocked
                MgBox(msg)
            End If
        Else
            msg = "Có lỗi xảy ra khi thực hiện " & m & " chứng từ này. Lỗi là:" & errmsg
            MgBox(msg)
        End If
    End Sub

    ''' <summary>
    ''' Sets the caption from the lock state; only the unlocked branch also enables the button.
    ''' </summary>
    Public Sub SetCmdLocked(ByVal mLocked As Long, ByVal cmd As Button)
        If mLocked = 0 Then
            cmd.Text = "Khoá CT"
            cmd.Enabled = True
        Else
            cmd.Text = "Mở khoá"
        End If
    End Sub

    Public Function CheckLocked(ByVal Locked As Integer, ByVal tbl As String, ByVal Id As String, ByVal txtNgay As DateTextBox) As Integer
        Dim kh As Integer = 0
        If CheckLocked(Locked) <> 0 Then
            kh = 1
            Return 1
        End If

        ' The date lock is checked only for a new record (empty Id) or when the date text differs
        ' from the value kept in Tag.
        If (Id = "" Or txtNgay.Text <> txtNgay.Tag) _
            AndAlso CheckLockedDate(tbl, txtNgay.Text) <> 0 Then
            Return 1
        End If
        Return kh
    End Function
    Public Function CheckAdmin() As Integer
        Dim rows As DataTable
        CheckAdmin = 0
        On Error Resume Next
        ' Reads the current uid's group; the return is 1 only when GroupId is ADMINISTRATORS,
        ' compared in upper case.
        Dim sSQL As String = "SELECT * FROM sys_Users WHERE UserId='" & Replace(uid, "'", "''") & "'"
        rows = OpenTable(sSQL, "Users")
        ' Lấy groupid của userid
        Dim GroupID As String = CString(rows.Rows(0)("GroupId"))
        If GroupID.ToUpper = "ADMINISTRATORS" Then
            CheckAdmin = 1
        End If
    End Function
    Public cPhanQuyenCT As vLibrary.clsTasks
    Public vAdmin As Integer
    Public mLoaiPK As String

    Public PathReport As String

    ''' <summary>
    ''' Returns sPC followed by a numeric suffix of width n. sPC is the computer name plus sOther
    ''' when sPreFix is "PC", and sOther alone otherwise.
    ''' </summary>
    Public Function MaxID1(ByVal tbl As String, ByVal fn As String, Optional ByVal NextStep As Long = 1, _
                           Optional ByVal sOther As String = "", Optional ByVal n As Long = 8, _
                           Optional ByVal sPreFix As String = "PC") As String
        'Ham lay gia tri lon nhat
        Dim rows As DataTable
        Dim sSQL, sPC, sLen As String
        Dim kMaxRec As String = CStr(0)
        Dim MaxInt As Long = 0

        If sPreFix = "PC" Then
            sPC = vLibrary.vSQL.GetComputerName() & sOther
        Else
            sPC = sOther
        End If

        '---Xac dinh chieu dai cua sPc trong MAXID1 SELECT Max(Right(ID, Len(ID) - 10)) 10 la do dai cua chuoi sPC
        sLen = CStr(Len(sPC))
        ' Keeps only IDs that start with sPC and have exactly n characters after it, then takes
        ' the largest of those suffixes.
        sSQL = "Select Max(Right(" & fn & ", len(" & fn & ")-" & sLen & ")) From " & tbl
        sSQL &= "  Where (Left(" & fn & ",Len(" & fn & ")-" & n & ")='" & sPC & "')"
        sSQL &= "And(Left(" & fn & "," & sLen & ")='" & sPC & "') And Len(" & fn & ") > " & n

        rows = OpenTable(sSQL, "MAXID")

        ' When no row comes back and SQL_SvrType is 0, rows with a null or empty key are deleted
        ' and the query is run again.
        If rows.Rows.Count = 0 And SQL_SvrType = 0 Then
            ExcuteSQL("Delete from " & tbl & " Where (isnull(" & fn & ")=true) or (len(" & fn & ")<=0)")
            rows = OpenTable(sSQL, "MAXID")
        End If

        If rows.Rows.Count > 0 Then
            ' Example: with a largest suffix of 7 and NextStep 1, the new number is 8. With no
            ' row, kMaxRec stays "0".
            kMaxRec = CStr(CDouble(rows.Rows(0).Item(0), 0) + NextStep)
        End If
        kMaxRec = sPC & SetId(kMaxRec, n)
        Return kMaxRec
    End Function
End Module
