' Hệ thống: đăng nhập, đổi NSD, mật khẩu, quản lý NSD và quyền
Public Class UserTests
    Inherits TestData

    Private Function TryLogin(ByVal User As String, ByVal Password As String, ByVal d As Dialogs) As vLibrary.frmLogin
        ' The login form is shown non-modally, so cmdOK runs at once without a message loop; the
        ' returned form lets the caller check Visible and UserID.
        Dim f As New vLibrary.frmLogin
        f.Show()
        f.txtUserID.Text = User
        f.txtPassword.Text = Password
        Click(f, "cmdOK_Click")
        Return f
    End Function

    ' The enabled entries of the four menus that rights govern
    Private Function EnabledItems() As String()
        Dim enabled As New List(Of String)
        ' Only the first four top-level menus are read, and only menu items, so separators are
        ' skipped.
        For i = 0 To 3
            For Each m As ToolStripItem In CType(Main.mnuMain.Items(i), ToolStripMenuItem).DropDownItems
                If m.Enabled AndAlso TypeOf m Is ToolStripMenuItem Then enabled.Add(m.Name)
            Next
        Next
        Return enabled.ToArray()
    End Function

    <Fact> Public Sub LoginAtStartEnablesMenusAndShowsUser()
        ' The base constructor already logged in as Administrator.
        Assert.Equal("Administrator", vPermission.uid)
        Assert.Equal("NSD:Administrator", Main.stUser.Text)
        Assert.True(Main.mnuQuanLyNSD.Enabled)
        Assert.True(Main.mnuBCLuongTH.Enabled)
    End Sub

    <Fact> Public Sub WrongPasswordGivesMessageAndDialogStays()
        Using d As New Dialogs(DialogResult.OK)
            Dim f = TryLogin("Administrator", "sai", d)
            ' Exactly one message, and it contains the phrase checked.
            Assert.Contains("không hợp lệ", d.Messages.Single())
            Assert.True(f.Visible)
            ' UserID stays empty when the login fails.
            Assert.Equal("", f.UserID)
        End Using
    End Sub

    <Fact> Public Sub PlainGroupUserGetsExactlyTheGrantedMenu()
        Using New Dialogs(DialogResult.OK)
            Dim g As New vLibrary.frmGroup With {.lstUser = New ListView}
            g.Show()
            g.txtGroupID.Text = "NHOM1"
            g.txtGroupName.Text = "Nhóm 1"
            Click(g, "cmdWrite_Click")
            ' AddUser returns an empty string on success; nv1 is put into NHOM1 with password 123.
            Assert.Equal("", New vLibrary.clsUsers().AddUser("", "nv1", "Nhân viên 1", "", "NHOM1", "123"))
            ' The rights form is opened for object type G and the new group.
            Dim p As New vLibrary.frmPermission With {.ObjectType = "G", .ObjectID = "NHOM1"}
            p.Show()
            ' Tasks sit two levels under the root node; only the node tagged mnuNhanVien is
            ' ticked.
            For Each grp As TreeNode In p.trTask.Nodes(0).Nodes
                For Each t As TreeNode In grp.Nodes
                    If t.Tag = "mnuNhanVien" Then t.Checked = True
                Next
            Next
            Click(p, "cmdWrite_Click")
        End Using
        ' Changing user runs the login dialog, answered as nv1.
        Using New Dialogs(OnDialog:=Sub(f) Login(f, "nv1", "123"))
            CallOn(Main, "mnuThayDoiNSD_Click", Main, EventArgs.Empty)
        End Using
        Assert.Equal("nv1", vPermission.uid)
        ' Across the four menus only the granted item is enabled.
        Assert.Equal({"mnuNhanVien"}, EnabledItems())
    End Sub

    <Fact> Public Sub WithoutAUserOnlyLoginReopenAndExitStayEnabled()
        ' Logging in again, then at the start, each cancelled after a login as Administrator
        For Each handler In {"mnuThayDoiNSD_Click", "frmMain_Load"}
            Using New Dialogs(OnDialog:=Sub(f) Login(f, "Administrator", "admin"))
                CallOn(Main, "mnuThayDoiNSD_Click", Main, EventArgs.Empty)
            End Using
            ' cmdExit cancels the login, leaving no user.
            Using New Dialogs(OnDialog:=Sub(f) Click(f, "cmdExit_Click"))
                CallOn(Main, handler, Main, EventArgs.Empty)
            End Using
            ' The status bar keeps the prefix with an empty name.
            Assert.Equal("NSD:", Main.stUser.Text)
            Assert.Equal({"mnuDangNhap", "mnuOpenDatabase", "mnuKetThuc"}, EnabledItems())
            ' The previous user's detail rights go with him: the toolbar's new slip is refused
            Using d As New Dialogs(DialogResult.OK, Sub(f) f.Close())
                CallOn(Main, "ToolbarMain_ItemClicked", Main.ToolbarMain, New ToolStripItemClickedEventArgs(Main.tblPhieuKham))
                Assert.Equal({"Bạn không có quyền tạo mới phiếu khám bệnh"}, d.Messages.ToArray())
            End Using
        Next
    End Sub

    <Fact> Public Sub BuiltInUserIsNotDeleted()
        Using d As New Dialogs(DialogResult.OK)
            ' DeleteUser returns a non-empty text when it refuses, and shows one message.
            Assert.NotEqual("", New vLibrary.clsUsers().DeleteUser("Administrator"))
            Assert.Single(d.Messages)
        End Using
        Assert.Equal(1, CInt(Scalar("Select Count(*) From sys_Users Where UserID='Administrator'")))
    End Sub

    <Fact> Public Sub ChangedPasswordLogsInAndOldOneNoLonger()
        Using d As New Dialogs(DialogResult.OK)
            ' UserID is set before Show so the form changes that user's password.
            Dim c As New vLibrary.frmChgPass With {.UserID = "Administrator"}
            c.Show()
            c.txtOldPassword.Text = "admin"
            c.txtNewPassword.Text = "moi123"
            c.txtConfirm.Text = "moi123"
            Click(c, "cmdOK_Click")
            ' The new password logs in and yields the user; the old one leaves UserID empty.
            Assert.Equal("Administrator", TryLogin("Administrator", "moi123", d).UserID)
            Assert.Equal("", TryLogin("Administrator", "admin", d).UserID)
        End Using
    End Sub

    <Fact> Public Sub WrongOldPasswordOrUnequalNewOnesAreRefused()
        Using d As New Dialogs(DialogResult.OK)
            Dim c As New vLibrary.frmChgPass With {.UserID = "Administrator"}
            c.Show()
            c.txtOldPassword.Text = "sai"
            Click(c, "cmdOK_Click")
            c.txtOldPassword.Text = "admin"
            c.txtNewPassword.Text = "a"
            c.txtConfirm.Text = "b"
            Click(c, "cmdOK_Click")
            ' Two messages, one per refused attempt, while the form stays open.
            Assert.Equal(2, d.Messages.Count)
            Assert.True(c.Visible)
        End Using
        ' The stored password is still the encoded admin, so neither attempt changed it.
        Assert.Equal(1, CInt(Scalar("Select Count(*) From sys_Users Where Password='" & vLibrary.mUsers.EncodePassword("admin") & "'")))
    End Sub

    Private Shared Sub SelectItem(ByVal l As ListView, ByVal Text As String)
        ' The selection is cleared first so only the named item is selected; Single fails if the
        ' text is missing or repeated.
        l.SelectedItems.Clear()
        l.Items.Cast(Of ListViewItem).Single(Function(x) x.Text = Text).Selected = True
    End Sub

    ' Edits the group from the user list, ticks the users among its non-members in frmChgGroup, adds them and saves
    Private Shared Function ChangeMembers(ByVal l As vLibrary.frmUserList, ByVal Group As String, ByVal ParamArray Users() As String) As String()
        ' Stays Nothing if frmChgGroup never appears.
        Dim members As String() = Nothing
        SelectItem(l.lstUser, Group)
        ' Three watchers nest: the outer takes the group editor opened by cmdEdit, the middle
        ' takes frmChgGroup opened by cmdAdd, and the innermost answers its confirmations with
        ' Yes.
        Using New Dialogs(OnDialog:=Sub(f)
                                        Using New Dialogs(OnDialog:=Sub(c)
                                                                        Dim cg = CType(c, vLibrary.frmChgGroup)
                                                                        Using New Dialogs(DialogResult.Yes)
                                                                            For Each i As ListViewItem In cg.lstUsers.Items
                                                                                ' Each listed non-member is ticked only when its
                                                                                ' name is in Users.
                                                                                i.Checked = Users.Contains(i.Text)
                                                                            Next
                                                                            cg.cmdAddMember.PerformClick()
                                                                            ' Members are read after cmdAddMember and before
                                                                            ' cmdOK, showing who was actually added.
                                                                            members = cg.lstMembers.Items.Cast(Of ListViewItem).Select(Function(x) x.Text).ToArray()
                                                                            cg.cmdOK.PerformClick()
                                                                        End Using
                                                                    End Sub)
                                            Click(f, "cmdAdd_Click")
                                        End Using
                                        ' Closing the group editor ends cmdEdit's modal loop.
                                        f.Close()
                                    End Sub)
            Click(l, "cmdEdit_Click")
        End Using
        Return members
    End Function

    <Fact> Public Sub BuiltInUserStaysInAdministratorsAndKeepsEveryRight()
        Exec("INSERT INTO sys_Groups (GroupID, GroupName) VALUES ('NHOM2', 'Nhóm 2')")
        Assert.Equal("", New vLibrary.clsUsers().AddUser("", "nv1", "Nhân viên 1", "", "", "123"))
        CallOn(Main, "mnuQuanLyNSD_Click", Main, EventArgs.Empty)
        Dim l = Main.MdiChildren.OfType(Of vLibrary.frmUserList).Single()
        ' Administrator is ticked too, but only nv1 reaches the members.
        Assert.Equal({"nv1"}, ChangeMembers(l, "NHOM2", "Administrator", "nv1"))
        ' Administrator stays in Administrators while nv1 moves to NHOM2.
        Assert.Equal("Administrators|NHOM2", Scalar("SELECT A.GroupID+'|'+B.GroupID FROM sys_Users A, sys_Users B WHERE A.UserID='Administrator' AND B.UserID='nv1'"))
        Using New Dialogs(OnDialog:=Sub(f) Login(f, "Administrator", "admin"))
            CallOn(Main, "mnuThayDoiNSD_Click", Main, EventArgs.Empty)
        End Using
        ' After the new login every entry of the rights collection is 1; it is indexed from 1,
        ' hence the range from 1 to Count.
        Dim rights = ClinicManager.cGeneral.cPhanQuyenCT
        Assert.True(rights.Count > 0 AndAlso Enumerable.Range(1, CInt(rights.Count)).All(Function(i) rights(i).Value = 1))
    End Sub

    <Fact> Public Sub UserListAddsAUserMovesItIntoAGroupAndDeletesIt()
        CallOn(Main, "mnuQuanLyNSD_Click", Main, EventArgs.Empty)
        Dim l = Main.MdiChildren.OfType(Of vLibrary.frmUserList).Single()
        Using New Dialogs(OnDialog:=Sub(f)
                                        Dim u = CType(f, vLibrary.frmUser)
                                        u.txtUserID.Text = "nv2"
                                        u.txtUserName.Text = "Nhân viên 2"
                                        Using New Dialogs(DialogResult.OK)
                                            ' OK answers the message shown on writing the user.
                                            Click(u, "cmdWrite_Click")
                                        End Using
                                        u.Close()
                                    End Sub)
            Click(l, "cmdNewUser_Click")
        End Using
        ChangeMembers(l, "Administrators", "nv2")
        Assert.Equal("Administrators", Scalar("SELECT GroupID FROM sys_Users WHERE UserID='nv2'"))
        SelectItem(l.lstUser, "nv2")
        ' Yes confirms the deletion.
        Using New Dialogs(DialogResult.Yes)
            Click(l, "cmdDelete_Click")
        End Using
        ' nv2 is gone from both the list and sys_Users.
        Assert.DoesNotContain("nv2", l.lstUser.Items.Cast(Of ListViewItem).Select(Function(x) x.Text))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM sys_Users WHERE UserID='nv2'")))
    End Sub
End Class
