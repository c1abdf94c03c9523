' Implements a pick-from-list dialog. Before showing it, the caller sets Tbl to a SQL query and
' Flter to an initial search text. On load, ReadInfo runs the query and fills the list, passing
' column 1 and then column 0 of each row to AddItem. Typing in the search box jumps to the first
' item whose text starts with the typed prefix, ignoring case, and the arrow and page keys step
' through the list. Only the Select button keeps Id after closing; any other close clears it, so
' an empty Id tells the caller the dialog was cancelled.
Imports vLibrary.vSQL
Imports vLibrary.msg
Imports vLibrary.General
Imports vLibrary.vStrings
Imports System.Data
Imports System.Data.SqlClient
Imports vLibrary.vADO

Public Class frmSelItem
    ''' <summary>
    ''' Id returns the chosen value, and Tbl is the query text passed to ReadInfo, not a table name.
    ''' </summary>
    Public Id As String, TextID As String, Tbl As String, Flter As String
    Private StateUnl As Boolean
    Private WithEvents lv1 As clsCombo

    ''' <summary>
    ''' Performs a linear scan comparing uppercased prefixes and returns the first match or -1.
    ''' Example: for St "ab" and items "Xy","ABC" it returns 1. An empty St matches every item, so
    ''' it returns 0 when the list is not empty.
    ''' </summary>
    Public Function FindString(ByRef St As String) As Integer
        Dim LLoop As Integer, SL As Integer, irslt As Integer = -1, iLen As Integer
        SL = lv1.ListCount
        iLen = Len(St)
        If SL > 0 Then
            For LLoop = 0 To SL - 1
                If vStrings.Left(UCase(lv1.List(LLoop)), iLen) = UCase(St) Then
                    irslt = LLoop
                    Return irslt
                End If
            Next
        End If
        FindString = irslt
    End Function

    ''' <summary>
    ''' Returns the row count. When there are no rows it returns 0 without clearing the list, so
    ''' earlier items remain. Each row needs at least two columns.
    ''' </summary>
    Public Function ReadInfo(ByRef Sql As String) As Integer
        Dim DTab As New DataTable
        Dim LLoop As Long
        DTab = OpenTable(Sql, "SEL")
        If DTab.Rows.Count <= 0 Then
            ReadInfo = 0
            Exit Function
        End If
        lv1.Clear()
        For LLoop = 0 To DTab.Rows.Count - 1
            lv1.AddItem(CType(DTab.Rows(LLoop).Item(1), String), CType(DTab.Rows(LLoop).Item(0), String))
        Next
        ReadInfo = DTab.Rows.Count
    End Function

    Private Sub CmdQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdQuit.Click
        StateUnl = False
        Close()
    End Sub
    Private Sub CmdSel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdSel.Click
        StateUnl = True
        Close()
    End Sub
    ''' <summary>
    ''' Enter is turned into a Tab so focus moves to the next control.
    ''' </summary>
    Private Sub FmSelHang_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Enter Then
            vForms.SendKeyTab()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub FmSelHang_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        CenterToScreen()
        ' Any error during loading is skipped, so a failing query leaves an empty list instead of
        ' raising an error.
        On Error Resume Next
        lv1 = New clsCombo
        lv1.SetTCombo(lv1IP)
        ReadInfo(Tbl)
        ' These are read before ListIndex is set below; later selection changes update Id through
        ' the SelectedIndexChanged handler.
        Id = lv1.Value
        TextID = lv1.Text
        StateUnl = False
        If lv1.ListCount > 0 Then
            lv1.ListIndex = 0
        End If
        ' Assigning the text fires TextChanged, which jumps to the first item matching the filter.
        TxtSelH.Text = Flter
        lv1IP.Focus()
        Err.Clear()
    End Sub

    Private Sub FmSelHang_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Closing through Quit or the window frame leaves StateUnl False, which resets Id as the
        ' cancel signal.
        If Not StateUnl Then Id = ""
    End Sub
    Private Sub Lv1ip_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lv1IP.SelectedIndexChanged
        If lv1.ListCount > 0 Then
            Id = lv1(lv1.ListIndex)
            Tag = lv1.Text
        End If
    End Sub
    Private Sub TxtSelH_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TxtSelH.TextChanged
        Dim iHang As Integer
        iHang = FindString(TxtSelH.Text)
        If iHang >= 0 Then
            lv1.ListIndex = iHang
        End If
    End Sub
    Private Sub TxtSelH_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TxtSelH.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
     
        ' Stepping past the first or last item raises an error; the jump to ErrSet ignores it and
        ' the selection stays where it was.
        On Error GoTo ErrSet
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Next
                lv1IP.SelectedIndex = lv1IP.SelectedIndex + 1
            Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Prior
                lv1IP.SelectedIndex = lv1IP.SelectedIndex - 1
        End Select
        
ErrSet:
    End Sub
End Class
