Option Strict Off
Option Explicit On 

Imports VB = Microsoft.VisualBasic
Public Class clsUsers

    Public Sub New()
        MyBase.New()
    End Sub

    ' Tất cả các hàm của lớp này sẽ trả về một chuỗi rỗng "" hoặc System.DBNull.Value
    ' nếu việc thực hiện hàm là thành công. Ngược lại, sẽ trả về một chuỗi (hoặc
    ' đối tượng) miêu tả lý do không thành công
    Public Function AddUser(ByVal OldUserID As String, ByVal UserID As String, ByVal UserName As String, ByVal Description As String, ByVal GroupID As String, ByVal Password As String) As String
        ' Returns "" on success, otherwise a message; exceptions are caught and returned as text,
        ' never rethrown.
        Dim tStr As String, aStr As String = ""
        Try
            ' An empty OldUserID means a new row. Otherwise the row keyed by OldUserID is updated,
            ' and its UserId may be renamed to UserID.
            If OldUserID = "" Then  'Phần thêm mới
                tStr = "Insert Into sys_Users(UserId) Values(" & vStrings.vSQL(UserID, "") & ")"
                tStr = SqlInsert(tStr, "UserName", UserName, 0, 10)
                tStr = SqlInsert(tStr, "Description", Description, 0, 10)
                tStr = SqlInsert(tStr, "GroupID", GroupID, 0, 10)
                ' Password được mã hoá trước khi ghi vào CSDL
                tStr = SqlInsert(tStr, "[Password]", EncodePassword(Password), 0, 10)
            Else                   'Phần sửa đổi
                tStr = "Update sys_Users Set UserId=" & vStrings.vSQL(UserID, "") & " Where UserID=" & vStrings.vSQL(OldUserID, "")
                tStr = SqlUpdate(tStr, "UserName", UserName, 0)
                tStr = SqlUpdate(tStr, "Description", Description, 0)
                tStr = SqlUpdate(tStr, "GroupID", GroupID, 0)
            End If
            aStr = ExcuteSQL(tStr, " NSD ")

        Catch ex As Exception
            aStr = "Không thể ghi được thông tin NSD vào CSDL. Lỗi là:" & ex.Message.ToString
        End Try

        AddUser = aStr

    End Function

    ' Xoá một USER trong  sys_Users
    Public Function DeleteUser(ByVal UserId As String) As String
        Dim tStr As String, aStr As String = ""
        tStr = "Delete From sys_Users Where UserID=" & vStrings.vSQL(UserId, "")
        ' A non-empty result from CheckObjectBuitIn blocks the delete, and that text is shown and
        ' returned.
        aStr = mUsers.CheckObjectBuitIn(UserId, "USER")
        If aStr = "" Then        ' Không tìm thấy, xoá nó đi
            aStr = ExcuteSQL(tStr, "")
        End If
        If aStr <> "" Then
            MgBox(aStr & " nên không thể xoá", vbCritical, "Thông báo", IconValue.vbNone, False)
        End If

        DeleteUser = aStr
    End Function

    ' Xoá một nhóm
    Public Function DeleteGroup(ByVal GroupId As String) As String
        Dim tStr As String, aStr As String = ""
        tStr = "Delete From sys_Groups Where GroupId=" & vStrings.vSQL(GroupId, "")
        ' Built-in groups are refused the same way as built-in users.
        aStr = mUsers.CheckObjectBuitIn(GroupId, "GROUP")
        If aStr = "" Then        ' Không tìm thấy, xoá nó đi
            aStr = ExcuteSQL(tStr, "")
        End If

        If aStr <> "" Then
            MgBox(aStr & " nên không thể xoá.", vbCritical, "Thông báo", IconValue.vbNone, False)
        End If
        DeleteGroup = aStr

    End Function

    ' Hàm "Đọc" EmployeeID có gán với một số  User nào đó
    Public Function GetEmployeeID(ByVal UserId As String, Optional ByVal Tbl As String = "Employees", _
                                    Optional ByVal fName As String = "UserName", Optional ByVal FEmpID As String = "EmployeeID") As String
        Dim sSQL As String, aStr As String = ""
        Dim rs As DataTable = New DataTable
        ' Tbl and fName are placed in the SQL as names, not quoted values, so they must be real
        ' table and column names.
        sSQL = "Select * from " & Tbl & " Where " & fName & "=" & vStrings.vSQL(UserId, "")

        rs = OpenTable(sSQL, Tbl, False)
        ' With no matching row the result is ""; with several rows only the first is read.
        If rs.Rows.Count > 0 Then
            aStr = rs.Rows(0)(FEmpID)
        End If

        GetEmployeeID = aStr
    End Function

    ' Hàm thay đổi Password của User có mã UserID
    Public Function ChangePassword(ByVal UserID As String, ByVal sPassword As String) As String
        Dim tStr As String, aStr As String

        ' sPassword is stored exactly as passed, without the EncodePassword call that AddUser
        ' applies.
        tStr = "Update sys_Users Set Password=" & vStrings.vSQL(sPassword, "") & "Where UserID=" & vStrings.vSQL(UserID, "")
        aStr = ExcuteSQL(tStr, "")

        ChangePassword = aStr
    End Function
End Class
