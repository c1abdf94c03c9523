Imports System.Configuration

' Thiết lập riêng của NSD (GetSetting/SaveSetting) và appSettings của tệp cấu hình chương trình
Public Module vAppSetting
    Public Function GetKeyValue(ByVal Section As String, ByVal Key As String, Optional ByVal DefaultValue As String = "") As String
        Return GetSetting(Application.ProductName, Section, Key, DefaultValue)
    End Function

    Public Sub SetKeyValue(ByVal Section As String, ByVal Key As String, ByVal Value As Object, Optional ByVal AppName As String = "")
        SaveSetting(IIf(AppName = "", Application.ProductName, AppName), Section, Key, CStr(Value))
    End Sub

    Public Function GetAppSetting(ByVal Key As String) As String
        Return ConfigurationManager.AppSettings(Key) & ""
    End Function
End Module
