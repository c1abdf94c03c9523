' A TextBox that accepts only numeric keystrokes and shows its number with a group separator and a
' decimal mark, "." and "," by default. KeyPress filters each typed character against the current
' text and caret, the Text setter and Leave reformat the whole value, and Value reads it back
' through ToNumber. Enter records the number on focus so that Leave raises Changed only when the
' number differs.
Imports System.Windows

<System.Drawing.ToolboxBitmap(GetType(vLibrary.NumberTextBox), "CDROM01.ICO")> _
Public Class NumberTextBox
    Inherits System.Windows.Forms.TextBox
    Private sSeparator As String
    Private sDecimal As String
    ''' <summary>
    ''' Raw string last passed to the Text setter when it was numeric; the reformatting in Leave
    ''' does not update it.
    ''' </summary>
    Private mTag As String
    Public Event Change()
    Private mText As String
    ''' <summary>
    ''' Number held when focus arrived; Leave compares against it to decide whether to raise
    ''' Changed.
    ''' </summary>
    Private mOld
    Public Event Changed()
    Public Property Separator() As String
        Get
            Separator = sSeparator
        End Get
        Set(ByVal Value As String)
            sSeparator = Value
        End Set
    End Property
    Public ReadOnly Property Value() As Double
        Get
            Dim Ret As Double

            Ret = ToNumber(MyBase.Text)
            Value = Ret
        End Get
    End Property

    Public Overrides Property Text() As String
        Get
            Text = MyBase.Text
        End Get
        Set(ByVal vValue As String)
            ' Non-numeric input clears the box; numeric input is run through FormatNumber only
            ' when a group separator is set.
            If IsNumeric(vValue) Then
                If sSeparator <> "" Then
                    mText = FormatNumber(vValue)
                Else
                    mText = vValue
                End If
                mTag = CStr(vValue)
            Else
                mText = ""
            End If
            MyBase.Text = mText
        End Set
    End Property

    Private Sub NumberTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short
        Dim nPos, iSep2 As Long
        Dim vText As String
        Dim vXX As String
        Dim txt As TextBox

        KeyAscii = Asc(e.KeyChar)
        iSep2 = 0

        ' Convert into TextBox
        txt = CType(sender, TextBox)
        nPos = txt.SelectionStart

        vText = Chr(KeyAscii)
        ' Characters other than digits, both marks and signs are dropped, but control keys (code
        ' below 32) such as Backspace pass this first test.
        If InStr("1234567890,.-+", vText) <= 0 And KeyAscii >= 32 Then
            KeyAscii = 0
        Else
            ' Only allow "-" or "+" in first position.
            vXX = vStrings.Left(txt.Text, 1)
            ' When the text already starts with a sign, no key is accepted with the caret at the
            ' start, control keys included.
            If (vXX = "+" Or vXX = "-") And nPos = 0 Then
                KeyAscii = 0
                vText = ""
            End If

            ' Data nhập hiện thời
            Select Case vText
                Case "+", "-"
                    If nPos > 0 Then
                        KeyAscii = 0
                    End If
                Case sDecimal
                    ' Example with the defaults: text "1.234", caret at 5, typing ",": there is no
                    ' comma yet, no "." after the caret, and the character before the caret is
                    ' "4", so the key is accepted. At caret 1 the "." at position 2 lies after the
                    ' caret, so the comma is refused.
                    If InStr(txt.Text, sDecimal) > 0 Or nPos = 0 Then ' Only place decimal point once.
                        KeyAscii = 0
                    ElseIf InStr(CInt(nPos + 1), txt.Text, ".") > 0 Then
                        KeyAscii = 0
                    Else
                        vXX = Mid(txt.Text, nPos, 1)
                        If vXX = sSeparator Then
                            KeyAscii = 0
                        End If
                    End If
                Case sSeparator
                    iSep2 = InStr(txt.Text, sDecimal)
                    ' Refused after the decimal mark or at the start, and below, next to another
                    ' separator or decimal mark. Mid is 1-based, so Mid(text, nPos, 1) is the
                    ' character just before the caret.
                    If (iSep2 > 0 And nPos >= iSep2) Or nPos = 0 Then ' Only place decimal point once.
                        KeyAscii = 0
                    Else
                        vXX = Mid(txt.Text, nPos, 1)
                        If vXX <> sSeparator And vXX <> sDecimal Then
                            vXX = Mid(txt.Text, nPos + 1, 1)
                        End If
                        If vXX = sSeparator Or vXX = sDecimal Then
                            KeyAscii = 0
                        End If
                    End If
            End Select
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub NumberTextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        mOld = ToNumber(MyBase.Text)
    End Sub

    Private Sub NumberTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged

    End Sub

    Private Sub NumberTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        If MyBase.Text <> "" Then
            If sSeparator = "" Then
                MyBase.Text = Value
            Else
                MyBase.Text = FormatNumber(Value)
            End If
        End If
        ' Changed fires only when the value differs from the one recorded on Enter. The new value
        ' is then stored, so a second Leave without edits raises nothing.
        If mOld <> Value Then
            mOld = Value
            RaiseEvent Changed()
        End If
    End Sub

    Public Sub New()
        sSeparator = "."
        sDecimal = ","
    End Sub
End Class
