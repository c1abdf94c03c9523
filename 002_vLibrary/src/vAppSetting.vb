' Thiết lập riêng của NSD (GetSetting/SaveSetting) và appSettings của tệp cấu hình chương trình
Public Module vAppSetting
    Public Function GetKeyValue(ByVal Section As String, ByVal Key As String, Optional ByVal DefaultValue As String = "") As String
        Return GetSetting(Application.ProductName, Section, Key, DefaultValue)
    End Function

    Public Sub SetKeyValue(ByVal Section As String, ByVal Key As String, ByVal Value As Object, Optional ByVal AppName As String = "")
        SaveSetting(IIf(AppName = "", Application.ProductName, AppName), Section, Key, CStr(Value))
    End Sub

    ' Giá trị đã ghi trong lần chạy này (ConfigurationManager giữ bản đọc lúc khởi động)
    Friend Saved As New Collections.Generic.Dictionary(Of String, String)

    Public Function GetAppSetting(ByVal Key As String) As String
        If Saved.ContainsKey(Key) Then Return Saved(Key)
        Return ConfigurationManager.AppSettings(Key) & ""
    End Function
End Module
