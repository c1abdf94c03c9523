' Stands in for the Microsoft Jet / Access OLE DB engine: a command in Jet SQL with positional ?
' parameters, run on SQLite after JetSql has rewritten it.

Public Class JetCommand
    Inherits DbCommand

    Private _conn As JetConnection
    Private ReadOnly _params As New JetParameterCollection()

    Public Overrides Property CommandText As String = ""
    Public Overrides Property CommandTimeout As Integer = 30
    Public Overrides Property CommandType As CommandType = CommandType.Text
    Public Overrides Property DesignTimeVisible As Boolean
    Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.None

    Protected Overrides Property DbConnection As DbConnection
        Get
            Return _conn
        End Get
        Set(ByVal value As DbConnection)
            _conn = CType(value, JetConnection)
        End Set
    End Property

    Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
        Get
            Return _params
        End Get
    End Property

    ' Commands run in the connection's open transaction, whatever this is set to.
    Protected Overrides Property DbTransaction As DbTransaction

    ''' <summary>
    ''' Cancel does nothing here, where OleDbCommand asks the provider to stop the running command.
    ''' </summary>
    Public Overrides Sub Cancel()
    End Sub

    ''' <summary>
    ''' Prepare does nothing here, where OleDbCommand prepares the command at the provider; each run
    ''' is rewritten and prepared afresh.
    ''' </summary>
    Public Overrides Sub Prepare()
    End Sub

    Protected Overrides Function CreateDbParameter() As DbParameter
        Return New JetParameter()
    End Function

    Public Overrides Function ExecuteNonQuery() As Integer
        Return CInt(Run(False, CommandBehavior.Default))
    End Function

    Public Overrides Function ExecuteScalar() As Object
        Using r = ExecuteDbDataReader(CommandBehavior.Default)
            If r.FieldCount > 0 AndAlso r.Read() Then Return r.GetValue(0)
        End Using
        Return Nothing
    End Function

    Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
        Return CType(Run(True, behavior), DbDataReader)
    End Function

    ''' <summary>Runs each statement of the text in turn (a statement is rewritten only when the ones
    ''' before it have run, so a script can use the tables it has just made).</summary>
    Private Function Run(ByVal wantReader As Boolean, ByVal behavior As CommandBehavior) As Object
        If _conn Is Nothing OrElse _conn.State <> ConnectionState.Open Then Throw New InvalidOperationException("The command needs an open connection.")
        Dim parts = JetSql.Split(CommandText)
        ' Empty text gives JetException here, where OleDbCommand throws InvalidOperationException
        ' for text that is not set.
        If parts.Count = 0 Then Throw New JetException("The command text is empty.")
        Dim total = 0, reader As JetDataReader = Nothing
        Try
            ' Jet takes one statement per command and rejects text after it; here the text can
            ' hold several, run in order, with their counts summed.
            For i = 0 To parts.Count - 1
                Dim st = JetSql.Translate(parts(i), _conn)
                If st.IntoTable <> "" Then
                    total += SelectInto(st)
                ElseIf wantReader AndAlso i = parts.Count - 1 Then
                    reader = Query(st, (behavior And CommandBehavior.SchemaOnly) <> 0)
                Else
                    Using c = MakeCommand(st, st.Sql)
                        ' Negative counts add nothing, so a SELECT run through ExecuteNonQuery
                        ' gives 0 here, where OleDbCommand gives -1.
                        total += Math.Max(0, c.ExecuteNonQuery())
                    End Using
                End If
                If st.IsDdl Then _conn.SchemaChanged()
            Next
        Catch ex As SqliteException
            Throw New JetException(ex.Message, ex)
        End Try
        If Not wantReader Then Return total
        If reader Is Nothing Then reader = New JetDataReader(New List(Of JetColumn), New List(Of Object()), total)
        If (behavior And CommandBehavior.CloseConnection) <> 0 Then reader.CloseConnection = _conn
        Return reader
    End Function

    Private Function MakeCommand(ByVal st As JetStatement, ByVal sql As String) As SqliteCommand
        Dim c = _conn.Inner.CreateCommand()
        c.CommandText = sql
        c.CommandTimeout = CommandTimeout
        ' OleDbCommand throws when its connection has a pending transaction that the command is
        ' not enlisted in; this one joins that transaction without a check.
        If _conn.Tx IsNot Nothing Then c.Transaction = _conn.Tx.Inner
        For Each n In New HashSet(Of Integer)(st.Params)
            If n >= _params.Count Then Throw New JetException("No value given for one or more required parameters.")
            ' Only the value binds: DbType, Size and Direction are ignored, where OleDb converts
            ' each value to its parameter's type.
            c.Parameters.AddWithValue("@p" & (n + 1).ToString(CultureInfo.InvariantCulture), ToSqlite(_params(n).Value, st.DateParams.Contains(n)))
        Next
        Return c
    End Function

    Private Shared Function ToSqlite(ByVal v As Object, ByVal isDate As Boolean) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
        If TypeOf v Is DateTime Then Return ToIso(CDate(v))
        If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
        If TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return Convert.ToDouble(v)
        Dim d As DateTime
        If isDate AndAlso TypeOf v Is String AndAlso ParseDate(CStr(v), False, d) Then Return ToIso(d)
        Return v
    End Function

    ''' <summary>Runs a SELECT and keeps its rows; the reader types each column from its declared
    ''' type (the metadata comes from SQLite's prepared statement).</summary>
    Private Function Query(ByVal st As JetStatement, ByVal schemaOnly As Boolean) As JetDataReader
        Dim cols = Describe(st.Sql)
        Dim rows As New List(Of Object()), affected = -1
        If Not schemaOnly Then
            ' All rows are read into memory before the reader is returned, unlike OleDbDataReader,
            ' which fetches rows as it is read.
            Using c = MakeCommand(st, st.Sql), r = c.ExecuteReader()
                While r.Read()
                    Dim vals(r.FieldCount - 1) As Object
                    r.GetValues(vals)
                    rows.Add(vals)
                End While
                affected = r.RecordsAffected
            End Using
        End If
        Return New JetDataReader(cols, rows, affected)
    End Function

    Private Function Describe(ByVal sql As String) As List(Of JetColumn)
        Dim db = _conn.Inner.Handle, stmt As sqlite3_stmt = Nothing, tail As String = Nothing
        If raw.sqlite3_prepare_v2(db, sql, stmt, tail) <> raw.SQLITE_OK Then Throw New JetException(raw.sqlite3_errmsg(db).utf8_to_string())
        Dim cols As New List(Of JetColumn)
        Try
            For i = 0 To raw.sqlite3_column_count(stmt) - 1
                Dim c As New JetColumn With {
                    .Name = raw.sqlite3_column_name(stmt, i).utf8_to_string(),
                    .Decl = raw.sqlite3_column_decltype(stmt, i).utf8_to_string(),
                    .Schema = raw.sqlite3_column_database_name(stmt, i).utf8_to_string(),
                    .Table = raw.sqlite3_column_table_name(stmt, i).utf8_to_string(),
                    .Column = raw.sqlite3_column_origin_name(stmt, i).utf8_to_string()}
                If Not JetColumn.IsPlainName(c.Name) Then c.Name = "Expr" & (1000 + i).ToString(CultureInfo.InvariantCulture)
                If c.Table IsNot Nothing Then
                    Dim dataType As String = Nothing, coll As String = Nothing
                    Dim notNull, pk, auto As Integer
                    raw.sqlite3_table_column_metadata(db, c.Schema, c.Table, c.Column, dataType, coll, notNull, pk, auto)
                    c.NotNull = notNull <> 0 : c.IsKey = pk <> 0 : c.AutoInc = auto <> 0
                End If
                cols.Add(c)
            Next
        Finally
            stmt.Dispose()
        End Try
        Return cols
    End Function

    ''' <summary>SELECT ... INTO t: makes t with the columns' Jet types, then fills it.</summary>
    Private Function SelectInto(ByVal st As JetStatement) As Integer
        Dim defs As New List(Of String)
        Using r = Query(st, False)
            For Each c In r.Columns
                defs.Add("""" & c.Name.Replace("""", """""") & """ " & c.CreateType())
            Next
        End Using
        Using c = MakeCommand(st, "CREATE TABLE " & st.IntoTable & " (" & String.Join(", ", defs) & ")")
            c.ExecuteNonQuery()
        End Using
        _conn.SchemaChanged()
        Using c = MakeCommand(st, "INSERT INTO " & st.IntoTable & " " & st.Sql)
            Return c.ExecuteNonQuery()
        End Using
    End Function
End Class

Public Class JetParameter
    Inherits DbParameter

    Public Overrides Property DbType As DbType = DbType.Object
    Public Overrides Property Direction As ParameterDirection = ParameterDirection.Input
    Public Overrides Property IsNullable As Boolean
    Public Overrides Property ParameterName As String = ""
    Public Overrides Property Size As Integer
    Public Overrides Property SourceColumn As String = ""
    Public Overrides Property SourceColumnNullMapping As Boolean
    Public Overrides Property SourceVersion As DataRowVersion = DataRowVersion.Current

    Public Overrides Property Value As Object

    Public Overrides Sub ResetDbType()
        DbType = DbType.Object
    End Sub
End Class

''' <summary>Parameters bind by position, as with OLE DB; names are kept only for lookup.</summary>
Public Class JetParameterCollection
    Inherits DbParameterCollection

    Private ReadOnly _list As New List(Of JetParameter)

    Public Overrides ReadOnly Property Count As Integer
        Get
            Return _list.Count
        End Get
    End Property

    Public Overrides ReadOnly Property SyncRoot As Object
        Get
            Return _list
        End Get
    End Property

    Public Overrides Function Add(ByVal value As Object) As Integer
        ' Nothing is stored as given, where OleDbParameterCollection throws ArgumentNullException
        ' for it.
        _list.Add(CType(value, JetParameter))
        Return _list.Count - 1
    End Function

    Public Overrides Sub AddRange(ByVal values As Array)
        For Each v In values
            Add(v)
        Next
    End Sub

    Public Overrides Sub Clear()
        _list.Clear()
    End Sub

    Public Overloads Overrides Function Contains(ByVal value As Object) As Boolean
        Return _list.Contains(TryCast(value, JetParameter))
    End Function

    Public Overloads Overrides Function Contains(ByVal value As String) As Boolean
        Return IndexOf(value) >= 0
    End Function

    Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
        CType(_list, ICollection).CopyTo(array, index)
    End Sub

    Public Overrides Function GetEnumerator() As IEnumerator
        Return _list.GetEnumerator()
    End Function

    Protected Overloads Overrides Function GetParameter(ByVal index As Integer) As DbParameter
        Return _list(index)
    End Function

    Protected Overloads Overrides Function GetParameter(ByVal parameterName As String) As DbParameter
        Dim i = IndexOf(parameterName)
        If i < 0 Then Throw New IndexOutOfRangeException("No parameter named " & parameterName & ".")
        Return _list(i)
    End Function

    Public Overloads Overrides Function IndexOf(ByVal value As Object) As Integer
        Return _list.IndexOf(TryCast(value, JetParameter))
    End Function

    Public Overloads Overrides Function IndexOf(ByVal parameterName As String) As Integer
        Return _list.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
    End Function

    Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
        _list.Insert(index, CType(value, JetParameter))
    End Sub

    Public Overrides Sub Remove(ByVal value As Object)
        _list.Remove(CType(value, JetParameter))
    End Sub

    Public Overloads Overrides Sub RemoveAt(ByVal index As Integer)
        _list.RemoveAt(index)
    End Sub

    Public Overloads Overrides Sub RemoveAt(ByVal parameterName As String)
        _list.RemoveAt(IndexOf(parameterName))
    End Sub

    Protected Overloads Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
        _list(index) = CType(value, JetParameter)
    End Sub

    Protected Overloads Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As DbParameter)
        _list(IndexOf(parameterName)) = CType(value, JetParameter)
    End Sub
End Class
