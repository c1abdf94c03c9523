''' <summary>
''' Icon codes 16, 32, 48 and 64, with 0 meaning no icon.
''' </summary>
Public Enum IconValue
    vbNone = 0
    vbCritical = 16
    vbInformation = 64
    vbExclamation = 48
    vbQuestion = 32
End Enum
