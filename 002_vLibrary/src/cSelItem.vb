''' <summary>
''' Binds a lookup to a name text box and an optional code text box. Pressing Enter, or the KeyEnter
''' key, in the name box builds a LIKE search or a stored-procedure call from iSql and shows
''' frmSelItem with it. It then fetches the chosen row through gSql and fills rId, rName and both
''' boxes. Typing a code into the code box runs the same gSql lookup during validation. Change is
''' raised only when the resolved id differs from the one held before, and SetTextSel must be called
''' first because every handler works through the boxes passed in.
''' </summary>
Public Class cSelItem

    Public Event Change()

    Private WithEvents TxtSel As System.Windows.Forms.TextBox
    Private WithEvents txtSelID As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Holds the id that was current when the last lookup started; cleared with the selection.
    ''' </summary>
    Private rChanged As String
    Private mOrderBy As String
    Public iSql As String
    Public gSql As String
    ''' <summary>
    ''' The current selection: the gSql result's first column goes into rId and its second into
    ''' rName, so gSql must return id first and name second.
    ''' </summary>
    Public rId, rName As String
    ''' <summary>
    ''' Zero means iSql and gSql are SQL text ending just before a comparison; nonzero passes them
    ''' to AddParam with the typed value as parameter 1.
    ''' </summary>
    Public SQLStoreProc As Long = 0
    ' PreFix: ký tự đại diện đặt trước chuỗi gõ vào khi tìm; KeyEnter: phím mở danh sách chọn như Enter
    Public PreFix As String = ""
    ''' <summary>
    ''' Compared with e.KeyCode, so it holds a Keys value; 0 turns the extra key off.
    ''' </summary>
    Public KeyEnter As Long = 0

    Public Property OrderBy() As String
        Set(ByVal Value As String)
            mOrderBy = Value
        End Set
        Get
            Return mOrderBy
        End Get
    End Property

    Private Sub txtSel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSel.KeyDown
        ' Feeds character 13 to the KeyPress handler, so the extra key opens the same selection
        ' dialog as Enter.
        If KeyEnter <> 0 And e.KeyCode = KeyEnter Then txtSel_KeyPress(sender, New System.Windows.Forms.KeyPressEventArgs(ChrW(13)))
    End Sub

    Private Sub txtSel_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtSel.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        Dim Cmd As String = ""

        Dim oldTxt As String
        Dim oldtxtID As String

        Dim Rs As DataTable = New DataTable

        oldTxt = rName
        oldtxtID = rId
        rChanged = oldtxtID

        ' An unchanged name skips the lookup, so Enter on a confirmed selection does not reopen
        ' the dialog.
        If KeyAscii = 13 And TxtSel.Text <> rName Then

            Dim iId As String
            Dim frmSelItem As New frmSelItem
            If SQLStoreProc = 0 Then
                ' PreFix is joined to the typed text before vSQL quotes it; for example, PreFix
                ' "%" and text "ab" pass "%ab".
                Cmd = iSql & "  Like " & vStrings.vSQL(PreFix & CString(TxtSel.Text), "LR")
                If OrderBy <> "" Then
                    Cmd = Cmd & " Order by  " & OrderBy
                End If
            Else
                Cmd = AddParam(iSql, 1, TxtSel.Text)
            End If
            frmSelItem.Tbl = Cmd
            frmSelItem.ShowDialog()
            ' The Id is read before Dispose; an empty Id means the dialog closed without a choice.
            iId = frmSelItem.Id
            frmSelItem.Dispose()

            If iId <> "" Then

                If SQLStoreProc = 0 Then
                    Cmd = gSql & " = " & vStrings.vSQL(iId, "S")
                Else
                    Cmd = AddParam(gSql, 1, iId)
                End If

                Rs = OpenTable(Cmd, "SEL", False)

                If Rs.Rows.Count > 0 Then
                    rName = CString(Rs.Rows(0).Item(1))
                    rId = CString(Rs.Rows(0).Item(0))
                    TxtSel.Text = rName
                    If Not txtSelID Is Nothing Then txtSelID.Text = rId
                    SendKeyTab()
                    If oldtxtID <> rId Then RaiseEvent Change()
                Else
                    MgBox("Lỗi cú pháp. Lỗi là:" & Err.Description, Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
                End If

            Else
                ' On no choice the box reverts to the last resolved name, and rId is left as it
                ' was.
                TxtSel.Text = oldTxt
            End If
        End If
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    ''' <summary>
    ''' Resets the selection and both boxes without raising Change.
    ''' </summary>
    Public Sub Clear()
        rId = ""
        rName = ""
        rChanged = ""
        TxtSel.Text = ""
        If Not txtSelID Is Nothing Then txtSelID.Text = ""

    End Sub

    Public Sub SetTextSel(ByRef tSel As System.Windows.Forms.TextBox)
        ' Assigning the WithEvents field hooks this class's handlers to the given box.
        TxtSel = tSel

    End Sub

    Public Sub SetTextSelID(ByRef tSelID As System.Windows.Forms.TextBox)
        txtSelID = tSelID
    End Sub

    ''' <summary>
    ''' Emptying the name box drops rId and rName but leaves the code box text and raises no Change;
    ''' Cancel passes through unchanged.
    ''' </summary>
    Private Sub TxtSel_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles TxtSel.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        If CString(TxtSel.Text) = "" Then
            rId = ""
            rName = ""
            rChanged = ""
        End If

        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtSelID_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtSelID.Validating
        Dim Cancel As Boolean = eventArgs.Cancel

        Dim Rs As DataTable = New DataTable
        Dim strCmd As String

        ' Only a code differing from the resolved id triggers a lookup.
        If txtSelID.Text <> rId Then
            Dim ckvalue As String = rId
            rChanged = rId

            If SQLStoreProc = 0 Then
                strCmd = gSql & " = " & vStrings.vSQL(txtSelID.Text, "S")
            Else
                strCmd = AddParam(gSql, 1, txtSelID.Text)
            End If

            Rs = OpenTable(strCmd, "SEL", False)

            If Rs.Rows.Count > 0 Then
                rName = CString(Rs.Rows(0).Item(1))
                rId = CString(Rs.Rows(0).Item(0))
                TxtSel.Text = rName
                txtSelID.Text = rId
                If ckvalue <> rId Then RaiseEvent Change()
                SendKeyTab()
            ElseIf txtSelID.Text <> "" Then
                MgBox("Mã số " & txtSelID.Text & " không có trong danh mục", Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
                Cancel = True
            End If
        End If
        ' An empty code clears the selection and the name box, again without Change.
        If CString(txtSelID.Text) = "" Then
            rId = ""
            rName = ""
            rChanged = ""
            TxtSel.Text = ""
        End If

        eventArgs.Cancel = Cancel
    End Sub
End Class
