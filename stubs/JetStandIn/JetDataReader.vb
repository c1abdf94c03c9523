' Stands in for the Microsoft Jet / Access OLE DB engine: the rows of a query, typed as Jet gives
' them (dates as Date, money as Double, Yes/No as Boolean), read from SQLite and kept in memory.

Friend Class JetColumn
    Public Name As String
    Public Decl As String
    Public Schema As String
    Public Table As String
    Public Column As String
    Public NotNull As Boolean
    Public IsKey As Boolean
    Public AutoInc As Boolean
    Public FieldType As Type = GetType(Object)

    Private Shared ReadOnly PlainRx As New Regex("^[\p{L}_][\p{L}\p{N}_ ]*$")

    Public Shared Function IsPlainName(ByVal s As String) As Boolean
        Return s IsNot Nothing AndAlso PlainRx.IsMatch(s)
    End Function

    ''' <summary>The type to declare for this column in a table made by SELECT ... INTO.</summary>
    Public Function CreateType() As String
        Dim names As New Dictionary(Of Type, String) From {{GetType(DateTime), "DATETIME"}, {GetType(Boolean), "BIT"},
            {GetType(Double), "DOUBLE"}, {GetType(Integer), "INTEGER"}, {GetType(Long), "INTEGER"}, {GetType(String), "TEXT"}}
        Dim t = If(Decl, "")
        If t = "" AndAlso names.ContainsKey(FieldType) Then t = names(FieldType)
        If FieldType Is GetType(String) Then t &= " COLLATE NOCASE"
        Return t
    End Function
End Class

Public Class JetDataReader
    Inherits DbDataReader

    Private ReadOnly _cols As List(Of JetColumn)
    Private ReadOnly _rows As List(Of Object())
    Private ReadOnly _affected As Integer
    Private _pos As Integer = -1
    Private _closed As Boolean
    Friend CloseConnection As JetConnection

    Friend Sub New(ByVal cols As List(Of JetColumn), ByVal rows As List(Of Object()), ByVal affected As Integer)
        _cols = cols
        _rows = rows
        _affected = affected
        For i = 0 To cols.Count - 1
            Dim c = cols(i), t = TypeOfDecl(c.Decl)
            If t Is GetType(Integer) AndAlso rows.Exists(Function(r) TypeOf r(i) Is Long AndAlso (CLng(r(i)) > Integer.MaxValue OrElse CLng(r(i)) < Integer.MinValue)) Then t = GetType(Long)
            c.FieldType = If(t, Infer(i))
            For Each r In rows
                r(i) = ConvertTo(r(i), c.FieldType)
            Next
        Next
    End Sub

    Friend ReadOnly Property Columns As List(Of JetColumn)
        Get
            Return _cols
        End Get
    End Property

    ''' <summary>The .NET type Jet gives for a declared column type; Nothing when not declared.</summary>
    Friend Shared Function TypeOfDecl(ByVal decl As String) As Type
        If String.IsNullOrEmpty(decl) Then Return Nothing
        Select Case decl.Split("("c, " "c)(0).Trim().ToUpperInvariant()
            Case "DATETIME", "DATE" : Return GetType(DateTime)
            Case "BIT", "YESNO", "LOGICAL" : Return GetType(Boolean)
            ' Jet's Currency and Numeric columns reach OleDbDataReader as Decimal and REAL as
            ' Single, but this stub types all six of these names as Double.
            Case "DOUBLE", "FLOAT", "REAL", "CURRENCY", "MONEY", "NUMERIC" : Return GetType(Double)
            ' Through OleDb a Jet BYTE column reads as Byte and SMALLINT as Int16, with only
            ' INTEGER, LONG, INT and COUNTER giving Int32, while this stub gives Integer for all
            ' six.
            Case "INTEGER", "LONG", "COUNTER", "INT", "SMALLINT", "BYTE" : Return GetType(Integer)
            Case "TEXT", "VARCHAR", "CHAR", "MEMO" : Return GetType(String)
        End Select
        Return Nothing
    End Function

    ''' <summary>An expression column takes its type from all its values: ISO date text is a Date,
    ''' whole numbers that fit are Integer, any fraction makes Double.</summary>
    Private Function Infer(ByVal i As Integer) As Type
        Dim hasInt = False, hasReal = False, hasText = False, allIso = True, big = False
        For Each r In _rows
            Dim v = r(i)
            If TypeOf v Is Long Then
                hasInt = True
                If CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue Then big = True
            ElseIf TypeOf v Is Double Then
                hasReal = True
            ElseIf TypeOf v Is String Then
                hasText = True
                If Not IsIso(CStr(v)) Then allIso = False
            End If
        Next
        If hasText Then Return If(allIso AndAlso Not hasInt AndAlso Not hasReal, GetType(DateTime), GetType(String))
        If hasReal Then Return GetType(Double)
        If hasInt Then Return If(big, GetType(Long), GetType(Integer))
        Return GetType(Object)
    End Function

    Private Shared Function ConvertTo(ByVal v As Object, ByVal t As Type) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
        Dim x As Double
        Dim isNum = TypeOf v Is Long OrElse TypeOf v Is Double
        If t Is GetType(DateTime) Then
            Dim d As DateTime
            If ToDate(v, d) Then Return d
            Return DBNull.Value
        ElseIf t Is GetType(Boolean) Then
            If isNum Then Return Convert.ToDouble(v) <> 0
            Select Case CStr(v).Trim().ToUpperInvariant()
                Case "TRUE", "-1", "1", "YES" : Return True
                Case "FALSE", "0", "NO" : Return False
            End Select
            Return DBNull.Value
        ElseIf t Is GetType(Double) OrElse t Is GetType(Integer) OrElse t Is GetType(Long) Then
            If isNum Then
                x = Convert.ToDouble(v)
            ElseIf Not (TypeOf v Is String AndAlso Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture, x)) Then
                Return DBNull.Value
            End If
            If t Is GetType(Double) Then Return x
            If t Is GetType(Long) Then Return If(TypeOf v Is Long, CLng(v), CLng(Math.Round(x)))
            If x > Integer.MaxValue OrElse x < Integer.MinValue Then Return DBNull.Value
            Return CInt(Math.Round(x))
        ElseIf t Is GetType(String) Then
            If TypeOf v Is Double Then Return CDbl(v).ToString("R", CultureInfo.InvariantCulture)
            Return Convert.ToString(v, CultureInfo.InvariantCulture)
        End If
        Return v
    End Function

    Private Function Cur(ByVal i As Integer) As Object
        If _pos < 0 OrElse _pos >= _rows.Count Then Throw New InvalidOperationException("No current row.")
        Return _rows(_pos)(i)
    End Function

    Public Overrides Function Read() As Boolean
        ' A closed reader gives False here, whereas OleDbDataReader.Read throws
        ' InvalidOperationException once the reader is closed.
        If _closed Then Return False
        _pos += 1
        Return _pos < _rows.Count
    End Function

    Public Overrides Function NextResult() As Boolean
        _pos = _rows.Count
        Return False
    End Function

    Public Overrides Sub Close()
        If _closed Then Return
        _closed = True
        If CloseConnection IsNot Nothing Then CloseConnection.Close()
    End Sub

    Public Overrides ReadOnly Property Depth As Integer
        Get
            Return 0
        End Get
    End Property

    Public Overrides ReadOnly Property FieldCount As Integer
        Get
            Return _cols.Count
        End Get
    End Property

    Public Overrides ReadOnly Property HasRows As Boolean
        Get
            Return _rows.Count > 0
        End Get
    End Property

    Public Overrides ReadOnly Property IsClosed As Boolean
        Get
            Return _closed
        End Get
    End Property

    Public Overrides ReadOnly Property RecordsAffected As Integer
        Get
            Return _affected
        End Get
    End Property

    Default Public Overloads Overrides ReadOnly Property Item(ByVal ordinal As Integer) As Object
        Get
            Return GetValue(ordinal)
        End Get
    End Property

    Default Public Overloads Overrides ReadOnly Property Item(ByVal name As String) As Object
        Get
            Return GetValue(GetOrdinal(name))
        End Get
    End Property

    Public Overrides Function GetName(ByVal ordinal As Integer) As String
        Return _cols(ordinal).Name
    End Function

    Public Overrides Function GetOrdinal(ByVal name As String) As Integer
        Dim i = _cols.FindIndex(Function(c) String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase))
        If i < 0 Then Throw New IndexOutOfRangeException(name)
        Return i
    End Function

    Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
        Return _cols(ordinal).FieldType
    End Function

    Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
        Return If(String.IsNullOrEmpty(_cols(ordinal).Decl), _cols(ordinal).FieldType.Name, _cols(ordinal).Decl)
    End Function

    Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
        Return Cur(ordinal)
    End Function

    Public Overrides Function GetValues(ByVal values As Object()) As Integer
        Dim n = Math.Min(values.Length, _cols.Count)
        For i = 0 To n - 1
            values(i) = Cur(i)
        Next
        Return n
    End Function

    Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
        Return TypeOf Cur(ordinal) Is DBNull
    End Function

    Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
        Return Convert.ToBoolean(Cur(ordinal))
    End Function

    Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
        Return Convert.ToByte(Cur(ordinal))
    End Function

    Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
        Return Convert.ToChar(Cur(ordinal))
    End Function

    Public Overrides Function GetDateTime(ByVal ordinal As Integer) As DateTime
        Return Convert.ToDateTime(Cur(ordinal))
    End Function

    Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
        Return Convert.ToDecimal(Cur(ordinal))
    End Function

    Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
        Return Convert.ToDouble(Cur(ordinal))
    End Function

    Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
        Return Convert.ToSingle(Cur(ordinal))
    End Function

    Public Overrides Function GetGuid(ByVal ordinal As Integer) As Guid
        Return New Guid(Convert.ToString(Cur(ordinal)))
    End Function

    Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
        Return Convert.ToInt16(Cur(ordinal))
    End Function

    Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
        Return Convert.ToInt32(Cur(ordinal))
    End Function

    Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
        Return Convert.ToInt64(Cur(ordinal))
    End Function

    Public Overrides Function GetString(ByVal ordinal As Integer) As String
        Return Convert.ToString(Cur(ordinal))
    End Function

    Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer As Byte(), ByVal bufferOffset As Integer, ByVal length As Integer) As Long
        Dim b = CType(Cur(ordinal), Byte())
        If buffer Is Nothing Then Return b.Length
        Dim n = CInt(Math.Max(0, Math.Min(length, b.Length - dataOffset)))
        Array.Copy(b, dataOffset, buffer, bufferOffset, n)
        Return n
    End Function

    Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer As Char(), ByVal bufferOffset As Integer, ByVal length As Integer) As Long
        Dim s = GetString(ordinal)
        If buffer Is Nothing Then Return s.Length
        Dim n = CInt(Math.Max(0, Math.Min(length, s.Length - dataOffset)))
        s.CopyTo(CInt(dataOffset), buffer, bufferOffset, n)
        Return n
    End Function

    Public Overrides Function GetEnumerator() As IEnumerator
        Return New DbEnumerator(Me, False)
    End Function

    ''' <summary>What DbCommandBuilder needs: base table and column, key and type of each column.</summary>
    Public Overrides Function GetSchemaTable() As DataTable
        ' Only these columns are built, while OleDbDataReader's schema table also carries
        ' NumericPrecision, NumericScale, BaseCatalogName and others; IsUnique, IsRowVersion,
        ' IsLong and IsHidden are fixed at False here rather than read from the provider.
        Dim t As New DataTable("SchemaTable")
        For Each n In {"ColumnName", "BaseSchemaName", "BaseTableName", "BaseColumnName", "DataTypeName"}
            t.Columns.Add(n, GetType(String))
        Next
        For Each n In {"ColumnOrdinal", "ColumnSize", "ProviderType"}
            t.Columns.Add(n, GetType(Integer))
        Next
        For Each n In {"AllowDBNull", "IsKey", "IsUnique", "IsAutoIncrement", "IsReadOnly", "IsExpression", "IsRowVersion", "IsLong", "IsHidden"}
            t.Columns.Add(n, GetType(Boolean))
        Next
        t.Columns.Add("DataType", GetType(Type))
        For i = 0 To _cols.Count - 1
            Dim c = _cols(i), m = Regex.Match(If(c.Decl, ""), "\((\d+)"), isExpr = c.Table Is Nothing
            t.Rows.Add(c.Name, If(isExpr OrElse c.Schema = "main", Nothing, c.Schema), c.Table, c.Column, GetDataTypeName(i),
                       i, If(m.Success, CInt(m.Groups(1).Value), -1), CInt(Type.GetTypeCode(c.FieldType)),
                       Not c.NotNull, c.IsKey, False, c.AutoInc, isExpr, isExpr, False, False, False, c.FieldType)
        Next
        Return t
    End Function
End Class
