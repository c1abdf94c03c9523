' Danh sách NSD (ảnh 0) và nhóm NSD (ảnh 1)
Partial Friend Class frmUserList
    ''' <summary>
    ''' One list holds both users and groups, and the image index tells them apart: 0 for a user and
    ''' 1 for a group. The edit, delete and permission handlers all branch on it.
    ''' </summary>
    Private imgUser As New ImageList

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Two blank 16x16 bitmaps fill positions 0 and 1 so that both ImageIndex values are valid.
        ' They show nothing and serve only as type tags.
        imgUser.Images.Add(New System.Drawing.Bitmap(16, 16))
        imgUser.Images.Add(New System.Drawing.Bitmap(16, 16))
        lstUser.SmallImageList = imgUser
    End Sub

    ''' <summary>
    ''' Clears and refills the list with groups first, ordered by GroupID, then users ordered by
    ''' UserID. Each item gets its ID and then its name, with image 1 or 0 marking its type.
    ''' </summary>
    Public Sub ReadList()
        Dim r As DataRow
        lstUser.Items.Clear()
        For Each r In vADO.OpenTable("Select GroupID,GroupName From sys_Groups Order By GroupID", "Groups", False).Rows
            mListView.AddItem(lstUser, 1, CString(r("GroupID")), CString(r("GroupName")))
        Next
        For Each r In vADO.OpenTable("Select UserID,UserName From sys_Users Order By UserID", "Users", False).Rows
            mListView.AddItem(lstUser, 0, CString(r("UserID")), CString(r("UserName")))
        Next
    End Sub

    Private Sub frmUserList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm(Me)
        ReadList()
    End Sub

    Private Sub ShowUser(ByVal UserID As String)
        Dim f As New frmUser
        f.UserID = UserID
        ' The editor is handed the list itself. The list is not reread here after the dialog
        ' closes, so any change shows only if the editor makes it on these items.
        f.lstUser = lstUser
        f.ShowDialog()
    End Sub

    Private Sub ShowGroup(ByVal GroupID As String)
        Dim f As New frmGroup
        f.GroupID = GroupID
        f.lstUser = lstUser
        f.imgUser = imgUser
        f.ShowDialog()
    End Sub

    Private Sub cmdNewUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewUser.Click
        ' An empty UserID is what this form passes for the new-user case; cmdNewGroup does the
        ' same for groups.
        ShowUser("")
    End Sub

    Private Sub cmdNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewGroup.Click
        ShowGroup("")
    End Sub

    ''' <summary>
    ''' Double-clicking an item does the same as the Edit button. With nothing selected, nothing
    ''' happens.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click, lstUser.DoubleClick
        If lstUser.SelectedItems.Count = 0 Then Exit Sub
        If lstUser.SelectedItems(0).ImageIndex = 0 Then ShowUser(GetSelectItemText(lstUser)) Else ShowGroup(GetSelectItemText(lstUser))
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        If lstUser.SelectedItems.Count = 0 Then Exit Sub
        Dim sID As String = GetSelectItemText(lstUser), r As String
        If msg.MgBox("Bạn có chắc chắn muốn xoá " & sID & " không?", Buttons.vbYesNo, "Thông báo", IconValue.vbQuestion, False) <> MsgBoxResult.Yes Then Exit Sub
        ' The item is removed only when the delete call returns an empty string. Any other result
        ' leaves the list as it was, and no message is shown here.
        If lstUser.SelectedItems(0).ImageIndex = 0 Then r = New clsUsers().DeleteUser(sID) Else r = New clsUsers().DeleteGroup(sID)
        If r = "" Then lstUser.SelectedItems(0).Remove()
    End Sub

    Private Sub cmdPermission_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPermission.Click
        If lstUser.SelectedItems.Count = 0 Then Exit Sub
        Dim f As New frmPermission
        ' The permission form is told the object type, "U" for a user item or "G" for a group
        ' item, taken from the image index.
        f.ObjectType = IIf(lstUser.SelectedItems(0).ImageIndex = 0, "U", "G")
        f.ObjectID = GetSelectItemText(lstUser)
        f.ObjectName = GetSelectItemText(lstUser, 0, 1)
        f.ShowDialog()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
End Class
