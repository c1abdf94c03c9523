' Các hàm dùng chung cho NSD và nhóm NSD
Public Module mUsers
    Public Const BuiltInUser As String = "Administrator"
    Public Const BuiltInGroup As String = "Administrators"

    Public Function GetGroupID(ByVal UserID As String) As String
        Dim tbl As DataTable = vADO.OpenTable("Select GroupID From sys_Users Where UserID=" & vStrings.vSQL(UserID, ""), "Users", False)
        If tbl.Rows.Count = 0 Then Return ""
        Return vConvert.CString(tbl.Rows(0)("GroupID"))
    End Function

    ' Trả về lý do nếu ObjectID là NSD ("USER") hoặc nhóm ("GROUP") có sẵn, ngược lại ""
    Public Function CheckObjectBuitIn(ByVal ObjectID As String, ByVal ObjectType As String) As String
        If UCase(ObjectType) = "USER" And UCase(ObjectID) = UCase(BuiltInUser) Then Return "NSD " & BuiltInUser & " là NSD có sẵn của hệ thống"
        If UCase(ObjectType) = "GROUP" And UCase(ObjectID) = UCase(BuiltInGroup) Then Return "Nhóm " & BuiltInGroup & " là nhóm có sẵn của hệ thống"
        Return ""
    End Function

    Public Function ReadUsers(ByVal lvw As ListView, ByVal Filter As String) As String
        Return mListView.ViewInfo(lvw, "Select * From sys_Users Where " & Filter & " Order By UserID", 0, "UserID", "Description", "GroupID")
    End Function

    ' Trả về ký tự không hợp lệ đầu tiên trong tên, "" nếu hợp lệ
    Public Function CheckCharValid(ByVal Name As String) As String
        For Each c As Char In Name
            If "'/\|[]:<>+=;,?#%".IndexOf(c) >= 0 Then Return c
        Next
        Return ""
    End Function

    Public Function EncodePassword(ByVal Password As String) As String
        Using sha As SHA1 = SHA1.Create()
            Return Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(Password)))
        End Using
    End Function
End Module
