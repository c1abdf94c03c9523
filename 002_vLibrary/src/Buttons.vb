''' <summary>
''' Names six dialog button-set codes, numbered 0 through 5.
''' </summary>
Public Enum Buttons
    vbOKOnly = 0
    vbOKCancel = 1
    vbAbortRetryIgnore = 2
    vbYesNoCancel = 3
    vbYesNo = 4
    vbRetryCancel = 5
End Enum
