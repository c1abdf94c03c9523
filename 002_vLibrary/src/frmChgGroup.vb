' Lets a user move members into or out of one group: lstUsers shows users outside the group and
' lstMembers shows its members, built-in users cannot be selected, and sys_Users is written only
' when OK is confirmed. The caller sets GroupID, GroupName and imgUser before showing the form,
' because Load reads them to fill the label, icons and both lists. An enabled OK button marks
' unsaved moves, and closing in that state offers to save them.
Option Strict Off
Option Explicit On 

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmChgGroup
    Public GroupID As String
    Public GroupName As String
    Public imgUser As System.Windows.Forms.ImageList

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Public Sub InitInfo()
        lstUsers.SmallImageList = imgUser
        lstMembers.SmallImageList = imgUser
        ' Gọi hàm "Đọc" các user của chương trình
        mUsers.ReadUsers(lstUsers, "GroupID <> " & vStrings.vSQL(GroupID, ""))
        mUsers.ReadUsers(lstMembers, "GroupID = " & vStrings.vSQL(GroupID, ""))
    End Sub

    ' Hàm thay đổi nhóm cho các thành viên
    Public Function UpdateChgGroup() As String
        Dim tStr As String, aStr As String = ""
        Dim GroupMaster As String
        Dim cMember As String


        ' The strings from column 0 are spliced straight after "In", so GetSelectedString must
        ' return a ready SQL list; an empty string skips that update.
        GroupMaster = mListView.GetSelectedString(lstUsers, 0)
        cMember = mListView.GetSelectedString(lstMembers, 0)

        If cMember <> "" Then
            ' Users now in lstMembers get GroupID; the GroupId <> filter leaves existing members
            ' unchanged.
            tStr = "Update sys_Users Set GroupID=" & vStrings.vSQL(GroupID, "") & " Where UserId In " & cMember & " And GroupId <> " & vStrings.vSQL(GroupID, "")
            aStr = ExcuteSQL(tStr, "")
        End If
        ' Runs only if the first update succeeded or was skipped; users in lstUsers who still
        ' carry this GroupID get an empty group, which removes them.
        If aStr = "" And GroupMaster <> "" Then
            tStr = "Update sys_Users Set GroupID='' Where UserId In " & GroupMaster & " And GroupId = " & vStrings.vSQL(GroupID, "")
            aStr = ExcuteSQL(tStr, "")
        End If
        If aStr <> "" Then
            MgBox("Không thể thay đổi được nhóm. Lỗi là:" & aStr, vbOKOnly, "Thông báo", IconValue.vbNone, False)
        End If

        UpdateChgGroup = aStr

    End Function
    Private Sub frmChgGroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm(Me)

        lblGroupName.Text = "Nhóm :" & GroupID & " - " & GroupName
        InitInfo()
        cmdOK.Enabled = False
    End Sub

    ' Hàm cấm việc loại bỏ một thành viên xây dựng sẵn
    Private Sub lstUsers_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstUsers.ItemCheck, lstMembers.ItemCheck
        Dim tListView As System.Windows.Forms.ListView = CType(sender, System.Windows.Forms.ListView)
        Dim UserId As String
        UserId = tListView.Items(e.Index).Text
        ' When a built-in user goes from unchecked to checked, NewValue is forced back to
        ' Unchecked, so built-in users can never be moved.
        If (mUsers.CheckObjectBuitIn(UserId, "USER") <> "") And e.CurrentValue = System.Windows.Forms.CheckState.Unchecked Then
            MgBox("Không được thay đổi nhóm cho thành viên xây dựng sẵn", vbOKOnly, "Thông báo", IconValue.vbNone, False)
            e.NewValue = System.Windows.Forms.CheckState.Unchecked
        End If
    End Sub

    Private Sub cmdAddMember_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddMember.Click, cmdReMember.Click
        Dim tSource As ListView, tTarget As ListView, ans As Long
        ' One handler serves both buttons; the late-bound sender name, compared in upper case,
        ' picks the direction.
        tSource = IIf(UCase(sender.name) = "CMDADDMEMBER", lstUsers, lstMembers)
        tTarget = IIf(UCase(sender.name) = "CMDADDMEMBER", lstMembers, lstUsers)
        If tSource.CheckedItems.Count = 0 Then
            MgBox("Bạn chưa chọn các thành viên.", vbOKOnly, "Thông báo", IconValue.vbNone, False)
            Exit Sub
        End If
        ans = MgBox("Bạn có đồng ý thay đổi nhóm cho các thành viên được chọn không?", vbYesNo, "Thông báo", IconValue.vbNone, False)
        If ans <> vbYes Then Exit Sub

        mListView.MoveItem(tSource, tTarget, "'" & mUsers.BuiltInUser & "'")
        ' Enabling OK records that there are unsaved moves, which the Closed handler checks.
        cmdOK.Enabled = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim ans As Long, aStr As String
        ans = MgBox("Bạn có đồng ý thay đổi nhóm cho các thành viên không?. Nếu thay đổi các thành viên này sẽ bị thay đổi quyền hạn", vbYesNo, "Cảnh báo", IconValue.vbNone, False)
        If ans <> vbYes Then Exit Sub


        aStr = UpdateChgGroup()
        If aStr = "" Then
            ' Disabling OK before Close stops the Closed handler from asking to save again.
            cmdOK.Enabled = False
            MgBox("Các thành viên đã được thay đổi nhóm", vbOKOnly, "Thông báo", IconValue.vbNone, False)
            Me.Close()
        End If
    End Sub

    Private Sub frmChgGroup_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Dim ans As Long
        If cmdOK.Enabled = True Then
            ans = MgBox("Bạn có ghi lại sự thay đổi các thành viên không?", vbYesNo, "Thông báo", IconValue.vbNone, False)
            If ans = vbYes Then
                ' Reuses the OK handler, which asks for confirmation a second time before writing.
                cmdOK_Click(cmdOK, e)
            End If
        End If
    End Sub
End Class
