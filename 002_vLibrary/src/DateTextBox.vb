' A masked text box for dates typed as dd/mm/yyyy. The underlying text is kept as a ten-character
' template "  /  /    " with slashes at 1-based positions 3 and 6, and digits overwrite template
' cells instead of being inserted. Each text change runs EVChange to pad the text, then CheckValid
' to restore the slashes and blank out non-digits, then raises Change. KeyDown and KeyPress cancel
' the default editing, rewrite cells in place and move the caret over the slashes. Text, Value,
' VNDate and CheckDateValid read the template back through GetDatePr or the library's FormatDate
' and CheckDate.
Option Explicit On

<System.Drawing.ToolboxBitmap(GetType(NumberTextBox), "CDROM01.ICO")> _
Public Class DateTextBox
    Inherits System.Windows.Forms.TextBox
    Private snKey As String = "1234567890"
    Public Event Change()

    ''' <summary>
    ''' Pads short text with spaces and the missing slashes, chosen by the current length. Writing
    ''' MyBase.Text re-raises TextChanged, so this runs again until the text reaches ten characters.
    ''' For example, "12/0" (m=4) gets " /   " appended, giving nine characters, and the nested call
    ''' adds the last space. The caret goes back to m, the first padded cell.
    ''' </summary>
    Public Sub EVChange()
        Dim m As Integer
        Dim s As String = ""
        m = Len(MyBase.Text)
        If m >= 10 Then Exit Sub
        If m >= 6 Then
            s = New String(" "c, 10 - m)
        ElseIf m >= 3 Then
            s = New String(" "c, 5 - m) & "/   "
        Else
            s = New String(" "c, 2 - m) & "/  /   "
        End If
        If s <> "" Then
            MyBase.Text = MyBase.Text & s
            Me.SelectionStart = m
        End If
    End Sub

    ''' <summary>
    ''' Reads day, month and year by fixed position. Errors are swallowed, and the result stays
    ''' empty if any part fails to convert or the DateSerial line fails. DateSerial rolls over out-of-range parts:
    ''' 31/02/2021 gives 3 March 2021.
    ''' </summary>
    Public Function GetDatePr(ByVal s As String) As String
        On Error Resume Next
        Dim i, j, k As Long
        Dim s1 As String = s
        GetDatePr = ""
        ' Fixed positions: "05/11/2021" gives day 5, month 11 and year 2021. CStr formats the
        ' result in the current culture.
        i = CLng(Mid(s1, 1, 2))
        j = CLng(Mid(s1, 4, 2))
        k = CLng(Mid(s1, 7, 4))
        If Err.Number <> 0 Then Exit Function
        GetDatePr = CStr(DateSerial(CInt(k), CInt(j), CInt(i)))
    End Function

    ''' <summary>
    ''' Receives one character from CheckValid and accepts a digit or a space, which marks an empty
    ''' cell.
    ''' </summary>
    Public Function CheckKey(ByRef Key As String) As Boolean
        Dim ret As Boolean = False
        If InStr(snKey, Key) > 0 Or Key = " " Then
            ret = True
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Forces positions 3 and 6 to "/" and every other position to a digit or a space. Text is
    ''' written back only when something changed, so the TextChanged raised by that write finds
    ''' nothing to fix and the recursion stops. The caret is saved first because assigning Text
    ''' moves it.
    ''' </summary>
    Public Sub CheckValid()
        Dim s As String = MyBase.Text
        Dim i, m As Integer
        Dim b As Boolean
        m = Len(s)
        b = False
        Dim locSelectStart As Integer = Me.SelectionStart
        For i = 1 To m
            If i = 3 Or i = 6 Then
                If Mid(s, i, 1) <> "/" Then
                    Mid(s, i, 1) = "/"
                    b = True
                End If
            ElseIf Not CheckKey(Mid(s, i, 1)) Then
                Mid(s, i, 1) = " "
                b = True
            End If
        Next
        If b Then
            MyBase.Text = s
            If locSelectStart >= 0 Then Me.SelectionStart = locSelectStart
        End If
    End Sub

    ''' <summary>
    ''' Value and VNDate both run the raw template through CheckDate and then FormatDate. They
    ''' differ only in the format argument: "A" here, an empty string in VNDate.
    ''' </summary>
    Public ReadOnly Property Value() As Object
        Get
            Dim s As String = MyBase.Text
            Dim p As String = ""
            Dim e As String = ""
            Return FormatDate(CheckDate(s, p, e), "A", "")
        End Get
    End Property

    Public ReadOnly Property VNDate() As Object
        Get
            Dim s As String = MyBase.Text
            Dim p As String = ""
            Dim e As String = ""
            Return FormatDate(CheckDate(s, p, e), "", "")
        End Get
    End Property

    ''' <summary>
    ''' Shadows TextBox.Text. Reading returns "" for the blank template, otherwise GetDatePr's date
    ''' string, which is also "" when the parts do not convert. Writing stores FormatDate's output
    ''' and falls back to the blank template when that output is empty.
    ''' </summary>
    Public Overloads Property Text() As String
        Get
            If MyBase.Text <> "  /  /    " Then
                Return GetDatePr(MyBase.Text)
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            Dim s As String = Value
            MyBase.Text = FormatDate(s, "", "")
            If MyBase.Text = "" Then MyBase.Text = "  /  /    "
        End Set
    End Property

    Public ReadOnly Property CheckDateValid() As String
        Get
            Dim msg As String = ""
            Dim s As String
            ' Only the message from CheckDate's third argument is returned; the checked date in s
            ' is discarded.
            s = CheckDate(MyBase.Text, "", msg)
            Return msg
        End Get
    End Property

    Private Sub DateTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.TextChanged
        ' Padding must come first so that positions 3 and 6 exist when CheckValid checks them.
        EVChange()
        CheckValid()
        RaiseEvent Change()
    End Sub

    Private Sub DateTextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        Me.SelectionStart = 0
    End Sub

    Private Sub DateTextBox_KeyDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim i As Integer
        Dim s As String
        ' Setting KeyCode to 0 marks the key as consumed, and the last line then cancels the
        ' TextBox's own edit. SelectionStart is 0-based and Mid is 1-based, so cell j = i+1 is the
        ' first selected character; the slashes are never blanked.
        If KeyCode = System.Windows.Forms.Keys.Delete And Me.SelectionLength > 0 Then
            KeyCode = 0
            Dim j As Integer
            i = Me.SelectionStart
            s = MyBase.Text
            For j = i + 1 To i + Me.SelectionLength
                If j <> 3 And j <> 6 Then Mid(s, j, 1) = " "
            Next
            MyBase.Text = s
            Me.SelectionStart = i
        End If
        ' In the day and month fields, caret 0 or 3 shifts the second digit left and blanks it,
        ' and caret 1 or 4 blanks the cell. In the year field (6–9), the rest of the year shifts
        ' left by one and the last cell is blanked. Caret 2 or 5, just before a slash, does
        ' nothing.
        If KeyCode = System.Windows.Forms.Keys.Delete And Me.SelectionLength = 0 Then
            KeyCode = 0
            i = Me.SelectionStart
            Select Case i
                Case 0, 3, 6, 7, 8, 9
                    s = MyBase.Text
                    If i < 5 Then
                        Mid(s, i + 1, 1) = Mid(s, i + 2, 1)
                        Mid(s, i + 2, 1) = " "
                    Else
                        Mid(s, i + 1, 4) = Mid(s, i + 2, 4)
                        Mid(s, Len(s), 1) = " "
                    End If
                    MyBase.Text = s
                    Me.SelectionStart = i
                Case 1, 4
                    s = MyBase.Text
                    Mid(s, i + 1, 1) = " "
                    MyBase.Text = s
                    Me.SelectionStart = i
            End Select
        End If
        ' Day and month cells are blanked in place; in the year, the cells from the caret shift
        ' left and the last is blanked. With the caret just after a slash (3 or 6), it only steps
        ' back over it. From 4 or 7 the caret lands two places back, next to the slash.
        If KeyCode = System.Windows.Forms.Keys.Back Then
            KeyCode = 0
            i = Me.SelectionStart
            Select Case i
                Case 1, 2, 4, 5, 7, 8, 9, 10
                    s = MyBase.Text
                    If i < 7 Then
                        Mid(s, i, 1) = " "
                    Else
                        Mid(s, i, 4) = Mid(s, i + 1, 4)
                        Mid(s, Len(s), 1) = " "
                    End If
                    MyBase.Text = s
                    Me.SelectionStart = i - 1
                    If i = 7 Or i = 4 Then
                        Me.SelectionStart = i - 2
                    End If
                Case 3, 6
                    Me.SelectionStart = i - 1
            End Select
        End If
        i = Me.SelectionStart
        ' Arrow keys jump over the slash: caret 3 goes to 1, and caret 1 goes to 3.
        If KeyCode = System.Windows.Forms.Keys.Left And (i = 3 Or i = 6) Then
            KeyCode = 0
            Me.SelectionStart = i - 2
        End If
        If KeyCode = System.Windows.Forms.Keys.Right And (i = 1 Or i = 4) Then
            KeyCode = 0
            Me.SelectionStart = i + 2
        End If
        If KeyCode = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub DateTextBox_KeyPress(ByVal sender As Object, ByVal EventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(EventArgs.KeyChar)
        On Error Resume Next
        Dim x As Integer
        x = KeyAscii
        ' Every printable character and backspace is marked handled, so the TextBox never inserts
        ' text itself. Digits are written here by overwriting the cell at the caret. They are
        ' refused when the caret is before a slash (2 or 5) or at the end (10).
        If KeyAscii >= 32 Then KeyAscii = 0
        If KeyAscii = 8 Then KeyAscii = 0
        Dim i As Integer = Me.SelectionStart
        If (x >= 48 And x <= 57) And i <> 2 And i <> 5 And i < 10 Then
            Dim s As String = MyBase.Text
            Mid(s, i + 1, 1) = Chr(x)
            MyBase.Text = s
            ' After the first digit of the day or month, the caret skips past the slash.
            If i = 1 Or i = 4 Then
                Me.SelectionStart = i + 2
            Else
                Me.SelectionStart = i + 1
            End If
        End If
        Err.Clear()
        If KeyAscii = 0 Then EventArgs.Handled = True
    End Sub

    Public Sub New()
        MyBase.Text = "  /  /    "
    End Sub

    Protected Overrides Sub OnCreateControl()
        ' The blank template is not a date, so it is cleared here; the resulting TextChanged pads
        ' it back to the template.
        If Not IsDate(MyBase.Text) Then
            MyBase.Text = ""
        End If
    End Sub
End Class
