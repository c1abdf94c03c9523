Imports System.Data.SqlClient
''' <summary>
''' Lets the user add a new user account or edit an existing one, with a user group picked from a
''' combo box. The caller sets UserID (empty to add a new user, or the ID of the user to edit) and
''' lstUser before showing the form. Load fills the group list, then either loads that user's row or
''' clears the fields. Write validates the input, saves through clsUsers.AddUser, and adds the row
''' to lstUser. In add mode it then clears the fields for another entry; in edit mode it closes the
''' form.
''' </summary>
Friend Class frmUser
    Public UserID As String, lstUser As System.Windows.Forms.ListView
    ''' <summary>
    ''' Wraps the txtGroupIDIP combo box once SetTCombo is called, and its Value holds the selected
    ''' GroupID.
    ''' </summary>
    Private WithEvents txtGroupID As clsCombo
    Public Sub New()
        MyBase.New()
        txtGroupID = New clsCombo
        treeView1 = New System.Windows.Forms.TreeView
        listView1 = New System.Windows.Forms.ListView
        splitter1 = New System.Windows.Forms.Splitter
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    Public Sub InitInfo()
        txtGroupID.SetTCombo(txtGroupIDIP)
        ' The blank first item lets a user be saved with no group selected.
        txtGroupID.AddItem("", "", 0)
        ReadCmb(txtGroupID, "Select GroupId,GroupName From sys_Groups order by GroupID", "", "")
    End Sub
    Public Function ReadInfo(ByVal UserID As String) As String
        Dim StrSQL As String, tblList As DataTable
        StrSQL = "Select * From sys_Users Where UserId=" & vStrings.vSQL(UserID, "")
        tblList = Nothing
        tblList = OpenTable(StrSQL, "Users", False)
        If tblList.Rows.Count > 0 Then
            ' A built-in user keeps its group locked, because the group combo box is disabled.
            If CheckObjectBuitIn(UserID, "USER") <> "" Then txtGroupIDIP.Enabled = False
            ' The ID becomes read-only in edit mode, and the original ID still goes to WriteData
            ' through the UserID field.
            txtUserID.ReadOnly = True
            txtUserID.Text = tblList.Rows(0)("UserId")
            txtUserName.Text = tblList.Rows(0)("UserName")
            txtDescription.Text = CString(tblList.Rows(0)("Description"))
            txtGroupID.Value = CString(tblList.Rows(0)("GroupID"))
            txtGroupID.Tag = txtGroupID.Value
            txtPassword.Text = CString(tblList.Rows(0)("Password"))
            txtConfirm.Text = CString(tblList.Rows(0)("Password"))
            ' The password fields are locked in edit mode, so the stored password is sent back
            ' unchanged when the user is written.
            txtPassword.Enabled = False
            txtConfirm.Enabled = False
            ' This must come after the fields are filled, because setting their Text raises
            ' TextChanged, and that handler turns Write back on.
            cmdWrite.Enabled = False
        End If
        ' This always returns an empty string; if no row matches, the fields are left as they
        ' were.
        Return ""
    End Function
    Public Sub AddNew()
        txtUserID.Text = ""
        txtUserName.Text = ""
        txtDescription.Text = ""
        txtGroupID.Text = ""
        txtPassword.Text = ""
        txtConfirm.Text = ""
        txtUserID.Focus()
    End Sub
    'Kiem tra du lieu nhap
    Public Function InvalidInput() As String
        Dim strErr As String = ""
        ' The checks run in order, so an empty ID replaces the bad-character message, and the
        ' passwords are compared only when the ID passed both checks.
        If CheckCharValid(txtUserID.Text) <> "" Then
            strErr = "Tên người sử dụng không được chứa các ký tự '/\|[]:<>+=;,?#%"
            txtUserID.Focus()
        End If
        If CString(txtUserID.Text) = "" Then
            strErr = "Bạn chưa nhập tên NSD"
            txtUserID.Focus()
        End If
        If strErr = "" And txtPassword.Text <> txtConfirm.Text Then
            strErr = "Mật khẩu và khẳng định lại mật khẩu chưa khớp"
            txtPassword.Focus()
        End If
        If strErr <> "" Then MgBox(strErr, Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
        ' An empty string means the input is valid; otherwise the message already shown is
        ' returned.
        Return strErr
    End Function
    'Ghi du lieu
    Public Function WriteData(ByVal UserID As String) As String
        Dim UserClass As clsUsers
        Dim strID As String
        strID = ""
        UserClass = New clsUsers
        Try
            ' A non-empty return from AddUser, or the text of any exception it throws, is treated
            ' as the error message.
            strID = UserClass.AddUser(UserID, txtUserID.Text, txtUserName.Text, txtDescription.Text, txtGroupID.Value, txtPassword.Text)
        Catch ex As Exception
            strID = "Không thể ghi được thông tin NSD vào CSDL. Lỗi là:" & ex.Message.ToString
        End Try
        If strID <> "" Then MgBox(strID, Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False) Else MgBox("Dữ liệu đã được ghi.", Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
        Return strID
    End Function
    Private Sub frmUser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm(Me)
        InitInfo()
        ' A non-empty UserID means edit mode, and an empty one means add mode.
        If UserID <> "" Then ReadInfo(UserID) Else AddNew()
    End Sub
    Private Sub cmdWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWrite.Click
        If InvalidInput() <> "" Then Exit Sub
        If WriteData(UserID) = "" Then
            ' The list view gets the saved ID and name only after a successful write.
            AddToListView(lstUser, UserID, 0, 0, New String() {txtUserID.Text, txtUserName.Text})
            ' In add mode the fields are cleared for the next entry; in edit mode the form closes.
            If UserID = "" Then AddNew() Else Me.Close()
        End If
    End Sub
    Private Sub txtUser_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserName.TextChanged, txtDescription.TextChanged, txtUserID.TextChanged
        cmdWrite.Enabled = True
    End Sub
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
    Private Sub txtGroupIDIP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGroupIDIP.SelectedIndexChanged
        cmdWrite.Enabled = True
        If UserID = "" Then Exit Sub
    End Sub
    Private Sub txtGroupID_Changed() Handles txtGroupID.Changed
    End Sub
End Class
