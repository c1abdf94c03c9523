''' <summary>
''' Shows a message by passing the text, buttons, title (default "Thông báo"), icon and
''' right-to-left flag to clsMsgbox.Message and returning its result.
''' </summary>
Public Module msg

	Public Function MgBox(ByVal Message As String,
Optional ByVal Button As Buttons = Buttons.vbOKOnly,
Optional ByVal Title As String = "Thông báo",
Optional ByVal icon As IconValue = IconValue.vbInformation, _
Optional ByVal RightToLeft As Boolean = False
) As MsgBoxResult
		Return clsMsgbox.Message(Message, Button, Title, icon, RightToLeft)

	End Function
End Module
