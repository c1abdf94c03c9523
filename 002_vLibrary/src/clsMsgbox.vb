' Hộp thông báo dùng chung, gọi qua msg.MgBox
Public Class clsMsgbox
    Public Shared Function Message(ByVal Text As String, Optional ByVal Button As Buttons = Buttons.vbOKOnly, Optional ByVal Title As String = "Thông báo", Optional ByVal Icon As IconValue = IconValue.vbNone, Optional ByVal RightToLeft As Boolean = False) As MsgBoxResult
        ' Button and Icon are cast to MsgBoxStyle and combined with Or, so their numeric values
        ' act directly as MsgBoxStyle flags; RightToLeft adds right-to-left reading on top.
        Dim style As MsgBoxStyle = CType(Button, MsgBoxStyle) Or CType(Icon, MsgBoxStyle)
        If RightToLeft Then style = style Or MsgBoxStyle.MsgBoxRtlReading
        Return MsgBox(Text, style, Title)
    End Function
End Class
