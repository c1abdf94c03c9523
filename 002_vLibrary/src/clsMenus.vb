' Holds clsMenu entries in a keyed VB Collection, fills it from a MenuStrip, and then sets each
' entry's Permission from the stored permissions of a user or group. ScanMenu walks the strip's
' top-level items and ScanMenuItem recurses through every drop-down level, adding one entry per
' descendant keyed by its Name. GetPermission addresses entries by task key, so it relies on that
' scan having run first. Positions are 1-based.
Imports System.Windows.Forms
Imports System.Math
Public Class clsMenus
    Private mMenus As New Collection
    Private mConnectString As String

    Public ReadOnly Property Count() As Long
        Get
            Count = mMenus.Count
        End Get
    End Property

    Default Public Property Items(ByVal Index As Long) As clsMenu
        Get
            Items = mMenus(Index)
        End Get
        Set(ByVal Value As clsMenu)
            ' Replaces in place: once the entry at Index is removed, the new one is inserted
            ' before the entry that moved into that slot, or appended if Index was the last
            ' position. For example, with 3 entries and Index 3 the count drops to 2, 3 > 2, so
            ' the entry is appended back at 3.
            mMenus.Remove(CInt(Index))
            If Index > mMenus.Count Then
                mMenus.Add(Value, Value.Key)
            Else
                mMenus.Add(Value, Value.Key, CInt(Index))
            End If
        End Set
    End Property

    Default Public Property Items(ByVal Key As String) As clsMenu
        Get
            Items = mMenus(Key)
        End Get
        Set(ByVal Value As clsMenu)
            ' Replacing by key removes and then appends, so the entry moves to the end.
            mMenus.Remove(Key)
            mMenus.Add(Value, Key)
        End Set
    End Property

    Public Sub Add(ByVal mValue As clsMenu, Optional ByVal Key As String = "", Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing)
        ' Without an explicit key the menu's own Key is used; a duplicate key makes Collection.Add
        ' throw.
        mMenus.Add(mValue, IIf(Key = "", mValue.Key, Key), Before, After)
    End Sub

    Public Sub Remove(ByVal Index As Integer)
        mMenus.Remove(Index)
    End Sub

    Public Sub Remove(ByVal Key As String)
        mMenus.Remove(Key)
    End Sub

    Public Sub ScanMenuItem(ByVal mMenu As ToolStripMenuItem)
        Dim lngCount As Long, PrMenu As ToolStripMenuItem
        Dim nCount As Integer, vMenu As clsMenu, lngSub As Long
        Dim mKey As String

        lngCount = mMenu.DropDownItems.Count
        ' Errors are resumed, so an entry whose key already exists is not added and the walk
        ' continues.
        On Error Resume Next
        For nCount = 0 To lngCount - 1
            PrMenu = mMenu.DropDownItems(nCount)
            lngSub = PrMenu.DropDownItems.Count() : mKey = PrMenu.Name
            ' Top-level items passed from ScanMenu are not added themselves, only their drop-down
            ' descendants. Each descendant is granted permission 1 and linked to its parent by
            ' name.
            vMenu = New clsMenu(PrMenu)
            vMenu.Key = mKey
            vMenu.ParentKey = mMenu.Name
            vMenu.Permission = 1
            Me.Add(vMenu)
            If lngSub > 0 Then
                Call ScanMenuItem(PrMenu)
            End If
        Next
    End Sub

    Public Sub ScanMenu(ByVal mMenu As MenuStrip)
        Dim n1, n2 As Integer

        n2 = mMenu.Items.Count
        For n1 = 0 To n2 - 1
            ScanMenuItem(mMenu.Items(n1))
        Next
    End Sub

    Public Function GetPos(ByVal mMenu As System.Windows.Forms.MenuItem) As String
        Dim pMenu As System.Windows.Forms.ToolStripMenuItem = Nothing
        Dim Pos As String = ""
        GetPos = Pos
    End Function

    Public Function GetPermission(ByVal UserID As String, Optional ByVal vType As String = "U") As String
        Dim rs As System.Data.DataTable, n As Integer, pos As Long, nCount As Long
        Dim TaskP As clsPermission, PerUsers As clsTasks = Nothing
        Dim Task As clsTask, Ret As String
        Dim mGroupID As String

        On Error Resume Next
        '---------------------------------------------------------
        ' Mac dinh khong cho truy cap
        '---------------------------------------------------------
        mGroupID = mUsers.GetGroupID(UserID)

        ' Administrator va Administrators duoc phep truy cap het
        ' Voi H1 C1

        If vType = "U" Then
            TaskP = New clsPermission(mGroupID, "G")
            PerUsers = TaskP.GetPermission()
        End If

        ' Every entry starts denied, or allowed for the Administrators group or the Administrator
        ' account. Menus with no stored task keep that default.
        nCount = Me.Count
        For n = 1 To nCount
            Me.Items(n).Permission = 0
            If UCase(mGroupID) = "ADMINISTRATORS" Or UserID.ToUpper() = "ADMINISTRATOR" Then
                Me.Items(n).Permission = 1
            End If
        Next

        ' Doc danh sach cac Task
        ' Quyen han su dung he thong cac bang
        TaskP = New clsPermission(UserID, vType)
        With TaskP.GetPermission()
            nCount = .Count
            For n = 1 To nCount
                Task = .Items(n)
                If vType = "U" Then
                    ' For a user, the user's value is combined by Or with the group's value for
                    ' the same task. If the group lacks that task, or no menu has that key, the
                    ' error is resumed and the statement has no effect.
                    Me.Items(Task.TaskKey).Permission = Task.Value Or PerUsers.Items(Task.TaskKey).Value
                Else
                    Me.Items(Task.TaskKey).Permission = Task.Value
                End If
                If UCase(mGroupID) = "ADMINISTRATORS" Or UserID.ToUpper() = "ADMINISTRATOR" Then
                    Me.Items(Task.TaskKey).Permission = 1
                End If
            Next
        End With
        '---------------------------------------------------------
        Err.Clear()
        GetPermission = ""
    End Function

    Public Function WriteMenuItem(ByVal vMenu As clsMenu) As String
        Dim s As String = ""

        WriteMenuItem = s
    End Function

    Private Function DeleteTasks() As String
        Dim Mess As String
        Dim SQL As String

        ' Clears both task tables; the messages from ExcuteSQL are joined with spaces and trimmed.
        SQL = "Delete From sys_Tasks"
        Mess = ExcuteSQL(SQL)

        SQL = ("Delete From sys_TaskGroups")
        Mess = Mess & "  " & ExcuteSQL(SQL)

        DeleteTasks = Mess.Trim()
    End Function

    Public Function WriteMenuToData() As String
        Dim Sql As String, Mess As String
        Dim nIdx As Long

        Mess = ""
        nIdx = 0

        WriteMenuToData = Mess.Trim()
    End Function
End Class
