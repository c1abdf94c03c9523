' Một loại chứng từ để khoá theo ngày: mô tả, tên bảng và trường ngày
Public Class clsTable
    Public Desciption As String
    Public Name As String
    Public FieldName As String

    Public Sub New(ByVal Desciption As String, ByVal Name As String, ByVal FieldName As String)
        Me.Desciption = Desciption
        Me.Name = Name
        Me.FieldName = FieldName
    End Sub

    Public Overrides Function ToString() As String
        Return Desciption
    End Function
End Class
