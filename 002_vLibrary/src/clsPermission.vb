''' <summary>
''' Holds an object's type and ID and turns its stored permission masks into a list of per-task
''' grants. GetPermission left-joins every task to this object's permission row for the task's
''' group, optionally filtered by the IsMenu argument, and reruns a fixed-zero query when nothing
''' comes back. For each row it tests the task's bit in the group mask and adds a clsTask to the
''' returned clsTasks, carrying the 1-based bit position, the key, the description and a 0 or 1
''' Value. Both fields must be set, through the two-argument constructor or the properties, before
''' it is called.
''' </summary>
Public Class clsPermission
    Private mObjectType As String
    Private mObjectID As String

    Public Property ObjectType() As String
        Get
            ObjectType = mObjectType
        End Get
        Set(ByVal Value As String)
            mObjectType = Value
        End Set
    End Property

    Public Property ObjectId() As String
        Get
            ObjectId = mObjectID
        End Get
        Set(ByVal Value As String)
            mObjectID = Value
        End Set
    End Property

    ''' <summary>
    ''' The permission is a bit mask per task group, and BitPos (1-based) picks the bit. Example:
    ''' BitPos 3 with Permission 5 (binary 101) gives 5 And 4 = 4, so Value is 1.
    ''' </summary>
    Public Function GetPermission(Optional ByVal IsMenu As Integer = -1) As clsTasks
        Dim rs As System.Data.DataTable = Nothing, n As Integer
        Dim BitPos, Permission As Long, blnView As Boolean, OK As Boolean = False
        Dim Mess As String = ""
        Dim Task As New clsTasks
        Dim MTask As clsTask
        Dim value As Long, strGroupID As String
        ' The object filters sit in the ON clause, so a task with no matching permission row is
        ' still returned by the left join rather than dropped, and ordering by BitPos keeps the
        ' returned collection in bit order.
        Dim SQL As String = "Select sys_Tasks.*,sys_Permission.Permission from sys_Tasks left join " & _
                "  sys_Permission On (sys_Tasks.TaskGroupID=sys_Permission.TaskGroupID  and " & _
                "ObjectId=" & vStrings.vSQL(ObjectId) & " and ObjectType=" & vStrings.vSQL(mObjectType) & ") ORDER BY BitPos"

        ' IsMenu -1 means no filter.
        If IsMenu >= 0 Then SQL = vSQL.InsertPre(SQL, "IsMenu=" & IsMenu)
        rs = vADO.OpenTable(SQL, "Tasks")
        ' With no rows, every task is reloaded with Permission 0, so everything is denied.
        If rs.Rows.Count = 0 Then
            SQL = "Select sys_Tasks.*,0 as Permission from sys_Tasks"
            If IsMenu >= 0 Then SQL = vSQL.InsertPre(SQL, "IsMenu=" & IsMenu)
            rs = vADO.OpenTable(SQL, "Tasks")
        End If
        '---------------------------------------------------------
        ' Mac dinh khong cho truy cap
        '---------------------------------------------------------
        If rs.Rows.Count > 0 Then
            For n = 0 To rs.Rows.Count - 1
                ' Stored bit positions are 1-based, and subtracting one gives the exponent, so
                ' BitPos 1 tests mask 1 and BitPos 4 tests mask 8.
                BitPos = CIng(rs.Rows(n).Item("BitPos")) - 1
                Permission = CIng(rs.Rows(n).Item("Permission"))
                ' 2 ^ BitPos yields a Double, hence the conversion to Long before masking; with
                ' Permission 6 (binary 110) and exponent 0, 6 And 1 = 0.
                value = Permission And CType(2 ^ BitPos, Long)
                strGroupID = CString(rs.Rows(n).Item("TaskGroupID"))
                MTask = New clsTask
                ' Adds one back so the task keeps the table's 1-based position.
                MTask.BitPos = BitPos + 1
                MTask.Description = CString(rs.Rows(n).Item("Description"))
                MTask.TaskGroupID = strGroupID
                MTask.TaskKey = CString(rs.Rows(n).Item("TaskKey"))
                ' Any nonzero masked result collapses to 1, whichever bit it is.
                MTask.Value = IIf(value = 0, 0, 1)
                Task.Add(MTask)
            Next
        End If
        ' An empty collection comes back when both queries find no rows.
        GetPermission = Task
    End Function

    Public Sub New(ByVal vID As String, ByVal vType As String)
        mObjectID = vID
        mObjectType = vType
    End Sub

    Public Sub New()
    End Sub
End Class
