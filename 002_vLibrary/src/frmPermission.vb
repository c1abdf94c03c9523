' Edits the task permissions of one user or group, shown as a tree of task groups and their tasks.
' On load, InitInfo sets the caption and ReadInfo builds the tree: ReadTaskGroups must run first,
' because ReadTasks finds each task's parent node in mNotes. Checking a node that has children
' checks all of them, and checking a task copies its state into mTasks. On save, each group's
' checked tasks become one bit mask, written as one sys_Permission row per group.
Option Strict Off
Option Explicit On
Friend Class frmPermission
    Public ObjectType As String  ' U/G
    ' The username of user or group
    Public ObjectID As String
    Public ObjectName As String

    ''' <summary>
    ''' Maps each TaskGroupId to its group TreeNode, so tasks can find their parent and AfterCheck
    ''' can tell group nodes from task nodes.
    ''' </summary>
    Private mNotes As New Hashtable
    Private mTasks As New clsTasks
    ''' <summary>
    ''' One entry per group; WriteData overwrites its Value with the mask computed from the tree.
    ''' </summary>
    Private mTaskGroups As New clsTasks
    Private mPermission As System.Collections.ICollection

    Public Sub InitInfo()
        Dim vGroupId As Long = 0
        lblDescription.Text = IIf(ObjectType = "U", "Thành viên:", "Nhóm:") & ObjectID & "-" & ObjectName
    End Sub

    Public Function ReadTaskGroups() As String
        Dim strSql As String = "Select * from sys_TaskGroups ORDER BY OrderNumber"
        Dim RetVal As String = ""
        Dim DS As New DataTable
        DS = vADO.OpenTable(strSql, "TaskGroups", False)
        If (DS.Rows.Count > 0) Then
            Dim i As Integer
            For i = 0 To (DS.Rows.Count - 1)
                Dim mNote As New TreeNode
                mNote.Text = vConvert.CString(DS.Rows(i)("TaskGroupName"))
                mNote.Tag = vConvert.CString(DS.Rows(i)("TaskGroupId"))
                ' Assumes trTask already has a root node; groups are added beneath it.
                trTask.Nodes(0).Nodes.Add(mNote)
                ' Hashtable.Add throws on a repeated key, so a duplicate TaskGroupId in
                ' sys_TaskGroups raises here.
                mNotes.Add(mNote.Tag, mNote)
                Dim vTaskGroup As New clsTask
                vTaskGroup.Description = mNote.Text
                vTaskGroup.TaskGroupID = mNote.Tag
                vTaskGroup.TaskKey = mNote.Tag
                vTaskGroup.Value = 0
                mTaskGroups.Add(vTaskGroup, "", Nothing, Nothing)
            Next
        End If
        Return RetVal
    End Function

    Public Function ReadTasks() As String
        Dim vObj As New clsPermission(ObjectID, ObjectType)
        mTasks = vObj.GetPermission(-1)
        Dim i As Long
        Dim vCount As Long = mTasks.Count

        For i = 1 To vCount
            Dim mNote As New TreeNode
            Dim mParent As TreeNode
            mNote.Text = mTasks.Items(i).Description

            mNote.Tag = mTasks.Items(i).TaskKey
            Dim value As Long = mTasks.Items(i).Value
            ' Any nonzero stored value shows the task as checked.
            mNote.Checked = IIf(value = 0, 0, 1)

            Dim TaskGroupID As String = mTasks.Items(i).TaskGroupID
            ' A TaskGroupID not loaded by ReadTaskGroups gives Nothing here, so the Add below
            ' would fail.
            mParent = mNotes(TaskGroupID)
            mParent.Nodes.Add(mNote)
        Next
        Return ""
    End Function


    Public Function ReadInfo() As String
        ReadTaskGroups()
        ReadTasks()
        trTask.ExpandAll()
        Return ""
    End Function

    Public Function GetPermission(ByVal TaskGroupID As String) As Long
        Dim vRetVal As Long = 0
        Dim mNote As TreeNode
        mNote = mNotes(TaskGroupID)
        Dim vCount As Long
        vCount = mNote.GetNodeCount(False)
        Dim i As Integer
        Dim vPos As Integer
        For i = 1 To vCount
            ' mTasks is looked up by the node's Tag, which holds the TaskKey; BitPos is 1-based,
            ' so it is shifted to a 0-based exponent.
            vPos = mTasks.Items(mNote.Nodes(i - 1).Tag).BitPos - 1
            ' A checked Boolean converts to -1, so subtracting it adds the bit. For example,
            ' checked tasks with BitPos 1 and 3 give 1 + 4 = 5.
            vRetVal = vRetVal - mNote.Nodes(i - 1).Checked * System.Math.Pow(2, vPos)
        Next
        Return vRetVal
    End Function


    Public Function WritePermission(ByVal TaskGroupID As String, ByVal vPermission As Long) As String
        Dim vCount As Long = 0
        Dim DS As New DataTable
        Dim RetVal As String
        Dim strSQL As String = "Select * from sys_Permission " & _
                "Where TaskGroupid=" & vStrings.vSQL(TaskGroupID, "") & _
                " And ObjectID=" & vStrings.vSQL(ObjectID, "") & _
                " And ObjectType=" & vStrings.vSQL(ObjectType, "")

        DS = vADO.OpenTable(strSQL, "Permissions", False)
        ' The presence of an existing row for this group and object decides between UPDATE and
        ' INSERT.
        If (DS.Rows.Count > 0) Then vCount = 1
        If vCount = 1 Then
            strSQL = "Update sys_Permission Set Permission=" & vPermission & _
                        " Where TaskGroupid=" & vStrings.vSQL(TaskGroupID, "") & _
                        " And ObjectID=" & vStrings.vSQL(ObjectID, "") & _
                        " And ObjectType=" & vStrings.vSQL(ObjectType, "")
        Else
            strSQL = "Insert Into sys_Permission(TaskGroupId) Values(" & vStrings.vSQL(TaskGroupID, "") & ")"
            strSQL = vSQL.SqlInsert(strSQL, "ObjectId", ObjectID, 0, 10)
            strSQL = vSQL.SqlInsert(strSQL, "ObjectType", ObjectType, 0, 10)
            strSQL = vSQL.SqlInsert(strSQL, "Permission", vPermission, 0, 3)
        End If
        ' An empty result means success; WriteData treats any other text as an error message.
        RetVal = vADO.ExcuteSQL(strSQL, "")
        Return RetVal
    End Function

    ' Duyet tung TaskGroupId
    Public Function WriteData() As String
        Dim RetVal As String = ""
        Dim i As Long, vCount As Long
        vCount = mTaskGroups.Count
        For i = 1 To vCount
            ' The mask is rebuilt from the tree's check states, not from the Values held in
            ' mTasks.
            mTaskGroups.Items(i).Value = GetPermission(mTaskGroups.Items(i).TaskGroupID)
            Dim r As String = WritePermission(mTaskGroups.Items(i).TaskGroupID, mTaskGroups.Items(i).Value)
            ' A failure does not stop the loop: later groups are still written, and the caller
            ' gets a generic error text.
            If r <> "" Then
                msg.MgBox(r, Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
                RetVal = "Không thể ghi được dữ liệu"
            End If
        Next
        Return RetVal
    End Function

    Public Function CheckAllItem(ByVal mNote As TreeNode, ByVal vCheck As Boolean) As Long
        Dim vRetVal As Long = 0
        Dim vCount As Long
        vCount = mNote.GetNodeCount(False)
        Dim i As Integer


        ' Each assignment raises AfterCheck for the child, so the change cascades through
        ' descendants and updates task Values.
        For i = 0 To vCount - 1
            mNote.Nodes(i).Checked = vCheck
        Next

        Return vRetVal
    End Function


    Private Sub fPermission_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        vForms.InitForm(Me)
        InitInfo()
        ReadInfo()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub trTask_AfterCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trTask.AfterCheck

        ' Only leaf nodes reach the first branch. A group with no tasks is also a leaf, so the
        ' mNotes test keeps group nodes out of mTasks.
        If e.Node.GetNodeCount(True) = 0 Then
            If e.Node.Tag <> "" AndAlso mNotes(e.Node.Tag) IsNot e.Node Then
                mTasks.Items(e.Node.Tag).Value = e.Node.Checked
            End If
        Else
            CheckAllItem(e.Node, e.Node.Checked)
        End If
    End Sub

    Private Sub cmdWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWrite.Click
        Dim r As String = WriteData()
        ' The confirmation appears only when every group was written without an error.
        If r = "" Then msg.MgBox("Dữ liệu đã được ghi", Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
    End Sub
End Class
