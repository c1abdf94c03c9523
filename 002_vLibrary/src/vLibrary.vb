' Shared helpers for a Windows Forms MDI application: a keyed form collection, lookups and display
' helpers for MDI child forms, combo-box filling from SQL queries, and login and user dialogs.
' vForms keeps the MDI parent in the shared MDIForm field. FindForm, ActiveForm, InitForm and
' vPermission.ShowUsers read that field, so it has to be set before any of them is called. Both
' combo fillers get their rows from vADO.OpenTable.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.ComponentModel

#Region "vFormCollection :"
Public Class vFormCollection
    ''' <summary>
    ''' This is a Visual Basic Collection, so integer positions are 1-based and keys are looked up
    ''' by string.
    ''' </summary>
    Private mForms As New Collection

    Default Property Items(ByVal index As Integer) As Form
        Get
            Return CType(mForms.Item(index), Form)
        End Get
        Set(ByVal Value As Form)
            ' Add with a Before argument inserts the new form at position index. The old item
            ' shifts to index + 1 and is removed next, so the replacement keeps the same position.
            mForms.Add(Value, , index)
            mForms.Remove(index + 1)
        End Set
    End Property

    Default Property Items(ByVal key As String) As Form
        Get
            Return CType(mForms.Item(key), Form)
        End Get
        Set(ByVal Value As Form)
            ' The old entry is removed before the add, so the key is free when it is reused. The
            ' replacement goes to the end of the collection, not to the old position.
            mForms.Remove(key)
            mForms.Add(Value, key)
        End Set
    End Property


    Public Sub Add(ByVal mform As Form, Optional ByVal Key As String = "", Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing)
        ' If no key is given, the form's Name becomes the key. Adding a second form with the same
        ' Name and no explicit key fails with a duplicate-key error.
        mForms.Add(mform, IIf(Key = "", mform.Name, Key), Before, After)
    End Sub

    Public Sub Remove(ByVal Index As Integer)
        mForms.Remove(Index)
    End Sub

    Public Sub Remove(ByVal Key As String)
        mForms.Remove(Key)
    End Sub

    Public ReadOnly Property Count() As Long
        Get
            Return mForms.Count
        End Get
    End Property

    Public ReadOnly Property Length() As Long
        Get
            Return mForms.Count
        End Get
    End Property
End Class
#End Region

#Region "VForms :"
Public Class vForms
    ''' <summary>
    ''' Shared MDI parent used by FindForm, ActiveForm, InitForm and vPermission.ShowUsers. It must
    ''' be assigned before any of them is called.
    ''' </summary>
    Public Shared MDIForm As Form
    Public Shared Sub fKeyPress(ByVal eventSender As Object, ByVal e As KeyPressEventArgs)
        ' Character code 13 is Enter, which is passed to SendKeyTab.
        If Asc(e.KeyChar) = 13 Then SendKeyTab()
    End Sub
    Public Shared Sub fClosing(ByVal sender As Object, ByVal e As CancelEventArgs)
        Try
        Catch ex As Exception

        End Try
     
    End Sub
    ''' <summary>
    ''' Returns the zero-based position in MDIForm.MdiChildren of the first child with the same Name
    ''' as frm whose handle equals frm's handle or whose caption equals text. Returns -1 if there is
    ''' no such child.
    ''' </summary>
    Public Shared Function FindForm(ByVal frm As Form, Optional ByVal text As String = "") As Long
        Dim lFind As Long = -1
        Dim cntFrm As Form() = MDIForm.MdiChildren
        If cntFrm.Length > 0 Then
            Dim i As Integer
            For i = 0 To cntFrm.Length - 1
                If cntFrm(i).Name = frm.Name And _
                    (cntFrm(i).Handle.ToString = frm.Handle.ToString Or cntFrm(i).Text = text) Then
                    lFind = i
                    Exit For
                End If
            Next
        End If
        Return lFind
    End Function
    ''' <summary>
    ''' Comparison is case-insensitive. The result is 1-based, for example children [frmA, frmB]
    ''' with fName "FRMB" give 2. The result is -1 when nothing matches.
    ''' </summary>
    Public Shared Function ActiveForm(ByVal fName As String, Optional ByVal text As String = "") As Long
        Dim cntFrm As Form() = MDIForm.MdiChildren
        Dim index As Long
        Dim lFind As Long = -1

        For index = 0 To cntFrm.Length - 1
            If text <> "" Then
                If UCase(cntFrm(index).Name) = UCase(fName) And UCase(cntFrm(index).Text) = UCase(text) Then
                    lFind = index + 1
                    Exit For
                Else
                    Continue For
                End If
            Else
                If UCase(cntFrm(index).Name) = UCase(fName) Then
                    lFind = index + 1
                    Exit For
                End If
            End If
        Next

        ' lFind is 1 or more only after a match. In that case Exit For has left index on the
        ' matching child, which is then restored from minimized and focused.
        If lFind >= 0 Then
            If cntFrm(index).WindowState = FormWindowState.Minimized Then cntFrm(index).WindowState = FormWindowState.Normal
            cntFrm(index).Focus()
        End If
        Return lFind
    End Function

    Public Shared Sub ShowForm(ByVal frm As Form, ByVal MdiParent As Form, Optional ByVal text As String = "")
        frm.MdiParent = MdiParent
        If text <> "" Then frm.Text = text
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.Show()
    End Sub

    Function GetForm(ByVal formName As String, ByVal MdiParent As Form) As Form
        If (Not MdiParent Is Nothing) Then
            Dim mForm As Object
            For Each mForm In MdiParent.MdiChildren
                ' Name is read late-bound on an Object variable.
                If mForm.Name = formName Then
                    Return CType(mForm, Form)
                End If
            Next
        End If
        Return Nothing
    End Function
    Function GetForm(ByVal formName As String, ByVal MdiParent As Form, ByVal PropertyName As String, ByVal value As Object) As Form
        If (Not MdiParent Is Nothing) Then
            Dim mForm As Object
            For Each mForm In MdiParent.MdiChildren
                ' CallByName reads the named property at run time. For example, PropertyName "Tag"
                ' and value 5 return the first child with that name whose Tag equals 5.
                If mForm.Name = formName And CallByName(mForm, PropertyName, CallType.Get) = value Then
                    Return CType(mForm, Form)
                End If
            Next
        End If
        Return Nothing
    End Function
    Sub StartPosition(ByVal form As Form, ByVal SPosition As FormStartPosition)
        ' Y holds the horizontal coordinate and X the vertical one, which matches the order passed
        ' to SetDesktopLocation below.
        Dim X, Y As Integer
        Y = form.Location.X
        X = form.Location.Y

        Select Case SPosition
            Case FormStartPosition.CenterParent, FormStartPosition.CenterScreen

                If form.MdiParent Is Nothing Then
                    Y = (Screen.PrimaryScreen.Bounds.Width - form.Width) / 2
                    X = (Screen.PrimaryScreen.WorkingArea.Height - form.Height) / 2
                Else
                    ' For a 1000x800 MDI parent and a 400x300 form, this gives X = 250 and Y =
                    ' 300, so the form is placed at (300, 250).
                    X = (form.MdiParent.Size.Height - form.Height) / 2
                    Y = (form.MdiParent.Size.Width - form.Width) / 2
                End If
            ' Only the centring cases move the form. All other positions return without changing
            ' its location.
            Case FormStartPosition.WindowsDefaultLocation, FormStartPosition.WindowsDefaultBounds
                Exit Sub
            Case Else
                Exit Sub
        End Select
        form.SetDesktopLocation(Y, X)
    End Sub
    Public Shared Sub SendKeyTab()
        ' SendKeys queues keystrokes to whichever window has focus when this runs.
        SendKeys.Send("{TAB }")
    End Sub
    Public Shared Sub InitForm(ByVal frm As Form)
        Dim i As Integer
        i = 0

        ' KeyPreview lets the form receive KeyPress before its controls do, so fKeyPress also sees
        ' Enter typed inside a text box. Each call adds the handlers again, so a form should be
        ' initialised only once.
        frm.KeyPreview = True
        AddHandler frm.KeyPress, New KeyPressEventHandler(AddressOf fKeyPress)
        AddHandler frm.Closing, New CancelEventHandler(AddressOf fClosing)
        frm.Icon = MDIForm.Icon
        Dim ct As Control, ctChild As Control
        For Each ct In frm.Controls()
            If ct.Controls.Count > 0 Then
                For Each ctChild In ct.Controls
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Fills the custom combo row by row. Without field names, column 1 is the display text and
    ''' column 0 the value. The return value is always an empty string.
    ''' </summary>
    Public Shared Function ReadCmb(ByVal cmb As clsCombo, ByVal Sql As String, Optional ByVal fDisplay As String = "", Optional ByVal fValue As String = "") As String
        Dim mTmp As String = ""
        Dim mfDisplay As String = ""
        Dim mfValue As String = ""

        Dim tblCbo As New DataTable
        Dim i As Long
        tblCbo = vADO.OpenTable(Sql, "Dicts", False)

        If tblCbo.Rows.Count > 0 Then
            For i = 0 To tblCbo.Rows.Count - 1
                If fDisplay = "" Then
                    mfDisplay = tblCbo.Rows(i).Item(1)
                Else
                    mfDisplay = tblCbo.Rows(i).Item(fDisplay)
                End If
                If fValue = "" Then
                    mfValue = tblCbo.Rows(i).Item(0)
                Else
                    mfValue = tblCbo.Rows(i).Item(fValue)
                End If
                cmb.AddItem(mfDisplay, mfValue, -1)
            Next
        End If
        Return mTmp
    End Function
    ''' <summary>
    ''' Binds the combo to the query result instead of adding items. Returns "" on success or the
    ''' exception message after showing it to the user.
    ''' </summary>
    Public Shared Function ReadCmb(ByVal cmb As ComboBox, ByVal sql As String, Optional ByVal fDisplay As String = "", Optional ByVal fValue As String = "", Optional ByVal EmptyValue As String = "") As String
        Dim errMsg As String = ""
        Try

            Dim tbl As DataTable = vADO.OpenTable(sql, "lstCat", False)
            Dim strDisplay, strValue As String
            If fDisplay = "" Then
                strDisplay = tbl.Columns(1).ColumnName
            Else
                strDisplay = fDisplay
            End If
            If fValue = "" Then
                strValue = tbl.Columns(0).ColumnName
            Else
                strValue = fValue
            End If
            ' The extra row has EmptyValue as its display text and an empty value. Because the
            ' view is then sorted by display text, its place in the list depends on that sort.
            If EmptyValue <> "" Then
                Dim r = tbl.NewRow
                r(strDisplay) = EmptyValue
                r(strValue) = ""
                tbl.Rows.Add(r)
            End If

            cmb.DisplayMember = strDisplay
            cmb.ValueMember = strValue
            ' The sort is set on DefaultView before binding, and the combo binds through that
            ' view, so the items appear in display-text order.
            tbl.DefaultView.Sort = strDisplay
            cmb.DataSource = tbl
        Catch ex As Exception
            msg.MgBox("Không thể mở được bảng. Lỗi " & ex.Message, Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
            errMsg = ex.Message
        End Try
        Return errMsg
    End Function
End Class
#End Region

#Region "vPermission :"
Public Class vPermission
    Public Shared uid As String = ""
    Public Shared pwd As String = ""

    ''' <summary>
    ''' The dialog is modal, so UserID and PWD are read only after it closes. They are kept in the
    ''' shared uid and pwd fields for later use.
    ''' </summary>
    Function ShowLogin() As String
        Dim fLogin As New frmLogin
        fLogin.ShowDialog()
        uid = fLogin.UserID
        pwd = fLogin.PWD
        Return fLogin.UserID
    End Function
    Function ChangePassword(ByVal UserID As String) As String
        Dim fChgPwd As New frmChgPass
        fChgPwd.UserID = UserID
        fChgPwd.ShowDialog()
        ' The result is always an empty string, whatever happens in the dialog.
        Return ""
    End Function
    Sub ShowUsers()
        Dim frm As New frmUserList
        ' The user list opens as a child of the shared MDI parent, so vForms.MDIForm must already
        ' be set.
        frm.MdiParent = vForms.MDIForm
        frm.Show()

    End Sub
End Class
#End Region
