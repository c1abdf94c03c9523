' Edits one row of sys_Groups and lists the users who belong to it. The caller sets GroupID (empty
' means a new group) and lstUser before showing the form. Load then either fills the fields
' through ReadInfo or clears them through AddNew. Saving runs InvalidInput and then WriteData,
' which inserts or updates the group; when an existing group's ID changes, UpdateMembers moves its
' users in sys_Users to the new ID. The member list is reloaded from sys_Users by group ID when
' the form loads and again after frmChgGroup closes.
Partial Friend Class frmGroup
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Key of the group being edited. An empty value puts the form in add mode, and WriteData uses
    ''' it to choose between insert and update.
    ''' </summary>
    Public GroupID As String
    Public imgUser As System.Windows.Forms.ImageList
    ''' <summary>
    ''' List owned by the calling form; each successful save adds the group's row to it.
    ''' </summary>
    Public lstUser As System.Windows.Forms.ListView

    Function ReadInfo(ByVal GroupID As String) As String
        Dim sSQL As String, tbView As DataTable
        sSQL = "Select * From sys_Groups Where GroupId=" & vStrings.vSQL(GroupID, "")
        tbView = New DataTable
        tbView = vADO.OpenTable(sSQL, "Groups", False)
        ' When no row matches, the fields keep whatever they held, and the function returns an
        ' empty string either way.
        If tbView.Rows.Count > 0 Then
            txtGroupID.ReadOnly = True
            txtGroupID.Text = CStr(tbView.Rows(0).Item("GroupID"))
            txtGroupName.Text = CStr(tbView.Rows(0).Item("GroupName"))
            ' The button is disabled after the two Text assignments because those assignments
            ' raise TextChanged, which re-enables it. The user's first edit turns it back on.
            cmdWrite.Enabled = False
        End If
        Return ""
    End Function

    Sub AddNew()
        GroupID = ""
        txtGroupID.Text = ""
        txtGroupName.Text = ""
        ' Members can only be managed once the group exists in the database.
        grpMembers.Enabled = False
        txtGroupID.Focus()
    End Sub

    Function InvalidInput() As String
        Dim sError As String
        sError = ""
        If mUsers.CheckCharValid(txtGroupID.Text) <> "" Then
            sError = "Tên của nhóm không được chứa các ký tự '/\|[]:<>+=;,?#%"
            txtGroupID.Focus()
        End If
        ' This check runs after the character check, so an empty ID shows the missing-name message
        ' instead of the invalid-character one.
        If vConvert.CString(txtGroupID.Text) = "" Then
            sError = "Bạn chưa nhập tên của nhóm"
            txtGroupID.Focus()
        End If
        ' Returns the message that was shown, or an empty string when the input is acceptable;
        ' cmdWrite_Click stops on any non-empty result.
        If sError <> "" Then
            msg.MgBox(sError, Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
        End If
        Return sError
    End Function
    Function WriteData(ByVal GroupID As String) As String
        Dim sSQL As String, SQLError As String
        SQLError = ""
        Try
            ' An empty original key means the group is new, so both columns are inserted.
            ' Otherwise the row is found by its old key, and its ID may be renamed.
            If GroupID = "" Then
                sSQL = "Insert Into sys_Groups(GroupId) Values(" & vStrings.vSQL(txtGroupID.Text, "") & ")"
                sSQL = vSQL.SqlInsert(sSQL, "GroupName", txtGroupName.Text, 0L, 10L)
            Else
                sSQL = "Update sys_Groups Set GroupId=" & vStrings.vSQL(txtGroupID.Text, "") & " Where GroupID=" & vStrings.vSQL(GroupID, "")
                sSQL = vSQL.SqlUpdate(sSQL, "GroupName", txtGroupName.Text, 0L)
            End If
            SQLError = vADO.ExcuteSQL(sSQL, " nhóm ")
        Catch ex As Exception
            SQLError = "Không thể ghi được thông tin nhóm vào CSDL. Lỗi là:" & ex.Message.ToString
        End Try
        If SQLError <> "" Then
            msg.MgBox(SQLError, Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
        Else
            ' The comparison ignores case, so renaming "ADMIN" to "admin" leaves sys_Users
            ' untouched. A real rename moves every member to the new ID.
            If GroupID <> "" And GroupID.ToUpper <> txtGroupID.Text.ToUpper Then
                SQLError = UpdateMembers(GroupID, txtGroupID.Text)
            End If
            If SQLError <> "" Then
                msg.MgBox(SQLError, Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
            Else
                msg.MgBox("Dữ liệu đã được ghi.", Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
            End If
        End If
        ' An empty string signals success; a database or member-update error is returned after it
        ' has been shown.
        Return SQLError
    End Function
    Function UpdateMembers(ByVal GroupID As String, ByVal GroupNewID As String) As String
        Dim sSQL As String, sError As String
        sSQL = "Update sys_Users Set GroupId=" & vStrings.vSQL(GroupNewID, "") & " Where GroupId=" & vStrings.vSQL(GroupID, "")
        sError = vADO.ExcuteSQL(sSQL, "")
        Return sError
    End Function

    Private Sub frmGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        vForms.InitForm(Me)
        lstUsers.SmallImageList = imgUser
        If Me.GroupID <> "" Then
            ReadInfo(GroupID)
            mUsers.ReadUsers(Me.lstUsers, "GroupId=" & vStrings.vSQL(GroupID, ""))
        Else
            AddNew()
        End If
    End Sub

    Private Sub cmdWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWrite.Click
        Dim Result As String
        If InvalidInput() <> "" Then
            Exit Sub
        End If
        Result = WriteData(Me.GroupID)
        If Result = "" Then
            ' Adds the saved ID and name to the caller's list. A new group then gets a blank form
            ' for the next entry, while an edit closes the form.
            mListView.AddToListView(Me.lstUser, Me.GroupID, 1L, 0L, New String() {txtGroupID.Text, txtGroupName.Text})
            If Me.GroupID = "" Then
                AddNew()
            Else
                Me.Close()
            End If
        End If
    End Sub


    Private Sub txtGroup_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroupID.TextChanged, txtGroupName.TextChanged
        cmdWrite.Enabled = True
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim myForm As New frmChgGroup

        myForm.GroupID = Me.GroupID
        myForm.GroupName = txtGroupName.Text
        myForm.imgUser = imgUser

        myForm.ShowDialog()
        myForm.Dispose()
        ' The list is cleared before reloading so members are not listed twice after frmChgGroup
        ' changes them.
        lstUsers.Items.Clear()
        mUsers.ReadUsers(lstUsers, "GroupId=" & vStrings.vSQL(GroupID, ""))
    End Sub
End Class
