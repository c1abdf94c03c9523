' Stands in for the Microsoft Jet / Access OLE DB engine: a connection to an .mdb database, which
' here is a SQLite file (made from the .sql script of the same name when it does not exist yet).

Public Class JetException
    Inherits DbException

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(ByVal message As String, ByVal inner As Exception)
        MyBase.New(message, inner)
    End Sub
End Class

Public Class JetConnection
    Inherits DbConnection

    Private _cs As String = ""
    Private _file As String = ""
    Private _catalog As String = ""
    Private _dateCols As HashSet(Of String)
    Private ReadOnly _attached As New Dictionary(Of String, String)
    Friend Inner As SqliteConnection
    Friend Tx As JetTransaction

    Public Sub New()
    End Sub

    Public Sub New(ByVal connectionString As String)
        Me.ConnectionString = connectionString
    End Sub

    ''' <summary>"Data Source" is the file, or the folder when "Initial Catalog" names the file;
    ''' other keys (Provider, UID, PWD, Integrated Security...) are ignored.</summary>
    Public Overrides Property ConnectionString As String
        Get
            Return _cs
        End Get
        Set(ByVal value As String)
            If State <> ConnectionState.Closed Then Throw New InvalidOperationException("The connection is open.")
            _cs = If(value, "")
            Dim b As New DbConnectionStringBuilder()
            b.ConnectionString = _cs
            Dim src = "", cat = ""
            If b.ContainsKey("Data Source") Then src = CStr(b("Data Source"))
            If b.ContainsKey("Initial Catalog") Then cat = CStr(b("Initial Catalog"))
            _catalog = cat
            _file = src
            If cat <> "" Then _file = src.TrimEnd("/"c, "\"c) & "/" & cat
        End Set
    End Property

    Public Overrides ReadOnly Property Database As String
        Get
            Return If(_catalog <> "", _catalog, Path.GetFileName(_file))
        End Get
    End Property

    Public Overrides ReadOnly Property DataSource As String
        Get
            Return _file
        End Get
    End Property

    Public Overrides ReadOnly Property ServerVersion As String
        Get
            ' A closed connection gives "" here, where OleDbConnection throws
            ' InvalidOperationException when ServerVersion is read before Open.
            Return If(Inner Is Nothing, "", Inner.ServerVersion)
        End Get
    End Property

    Public Overrides ReadOnly Property State As ConnectionState
        Get
            Return If(Inner Is Nothing, ConnectionState.Closed, Inner.State)
        End Get
    End Property

    Protected Overrides ReadOnly Property DbProviderFactory As DbProviderFactory
        Get
            Return JetFactory.Instance
        End Get
    End Property

    Friend Shared Function NormalizePath(ByVal p As String) As String
        Return Path.GetFullPath(p.Trim().Replace("\", "/"))
    End Function

    Public Overrides Sub Open()
        If State = ConnectionState.Open Then Throw New InvalidOperationException("The connection is already open.")
        If _file.Trim() = "" Then Throw New JetException("No database file is named in the connection string.")
        Dim file = NormalizePath(_file)
        Dim script = Path.ChangeExtension(file, ".sql")
        Dim create = Not IO.File.Exists(file)
        If create AndAlso Not IO.File.Exists(script) Then Throw New JetException("Could not find file '" & file & "'.")
        ' Pooling is off, so each Open opens the file anew, where OleDbConnection pools
        ' connections by default.
        Dim b As New SqliteConnectionStringBuilder With {.DataSource = file, .Pooling = False,
            .Mode = If(create, SqliteOpenMode.ReadWriteCreate, SqliteOpenMode.ReadWrite)}
        Dim cn As New SqliteConnection(b.ToString())
        Try
            cn.Open()
            Register(cn)
            Using check = cn.CreateCommand()
                check.CommandText = "SELECT count(*) FROM sqlite_master"
                check.ExecuteScalar()
            End Using
        Catch ex As SqliteException
            cn.Dispose()
            Throw New JetException("Unrecognized database format '" & file & "'. " & ex.Message, ex)
        End Try
        Inner = cn
        _file = file
        OnStateChange(New StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open))
        If create Then
            Try
                Using tx = BeginTransaction(), cmd = CreateCommand()
                    Dim lines = IO.File.ReadAllLines(script, Encoding.UTF8)
                    cmd.CommandText = String.Join(vbLf, Array.FindAll(lines, Function(l) Not l.TrimStart().StartsWith("--")))
                    cmd.ExecuteNonQuery()
                    tx.Commit()
                End Using
            Catch ex As Exception
                ' A failed script leaves no file behind, so the next Open runs the script again
                ' rather than opening a half-made database.
                Close()
                IO.File.Delete(file)
                Throw New JetException("Could not make '" & file & "' from '" & script & "': " & ex.Message, ex)
            End Try
        End If
    End Sub

    Public Overrides Sub Close()
        If Inner Is Nothing Then Return
        If Tx IsNot Nothing Then Tx.Dispose()
        Inner.Dispose()
        Inner = Nothing
        _attached.Clear()
        _dateCols = Nothing
        OnStateChange(New StateChangeEventArgs(ConnectionState.Open, ConnectionState.Closed))
    End Sub

    Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
        Throw New NotSupportedException("Set the connection string instead.")
    End Sub

    Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
        If Inner Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
        If Tx IsNot Nothing Then Throw New InvalidOperationException("A transaction is already open on this connection.")
        ' Unspecified becomes Serializable here, where OleDbConnection.BeginTransaction starts
        ' ReadCommitted when no level is given.
        Tx = New JetTransaction(Me, Inner.BeginTransaction(If(isolationLevel = IsolationLevel.Unspecified, IsolationLevel.Serializable, isolationLevel)))
        Return Tx
    End Function

    Protected Overrides Function CreateDbCommand() As DbCommand
        Return New JetCommand With {.Connection = Me}
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then Close()
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>Attaches another database file (a temporary-table file such as a copy of
    ''' TmpFile.mdb) and gives the schema name to write in its place.</summary>
    Friend Function AttachFile(ByVal name As String) As String
        Dim file = NormalizePath(name), schemaName As String = Nothing
        If file = _file Then Return "main"
        If _attached.TryGetValue(file, schemaName) Then Return schemaName
        If Not IO.File.Exists(file) Then
            Using maker As New JetConnection("Data Source=" & file)
                maker.Open()
            End Using
        End If
        schemaName = "jetdb" & (_attached.Count + 1).ToString(CultureInfo.InvariantCulture)
        Using cmd = Inner.CreateCommand()
            cmd.CommandText = "ATTACH DATABASE @f AS " & schemaName
            cmd.Parameters.AddWithValue("@f", file)
            cmd.ExecuteNonQuery()
        End Using
        _attached(file) = schemaName
        _dateCols = Nothing
        Return schemaName
    End Function

    ''' <summary>Names of the columns declared as dates in any table of the open databases.</summary>
    Friend Function DateColumns() As HashSet(Of String)
        If _dateCols IsNot Nothing Then Return _dateCols
        Dim res As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Dim schemas As New List(Of String) From {"main"}
        schemas.AddRange(_attached.Values)
        For Each s In schemas
            Using cmd = Inner.CreateCommand()
                cmd.Transaction = If(Tx Is Nothing, Nothing, Tx.Inner)
                cmd.CommandText = "SELECT p.name, p.type FROM " & s & ".sqlite_master AS m JOIN pragma_table_info(m.name, '" & s & "') AS p WHERE m.type = 'table'"
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        If JetDataReader.TypeOfDecl(r.GetString(1)) Is GetType(DateTime) Then res.Add(r.GetString(0))
                    End While
                End Using
            End Using
        Next
        _dateCols = res
        Return res
    End Function

    Friend Sub SchemaChanged()
        _dateCols = Nothing
    End Sub

    ''' <summary>Column names of a table in order, for INSERT without a column list; with
    ''' numbersOnly, those of its number columns, into which Jet converts text.</summary>
    Friend Function TableColumns(ByVal schema As String, ByVal table As String, Optional ByVal numbersOnly As Boolean = False) As List(Of String)
        Dim res As New List(Of String)
        Using cmd = Inner.CreateCommand()
            cmd.Transaction = If(Tx Is Nothing, Nothing, Tx.Inner)
            cmd.CommandText = "SELECT name, type FROM pragma_table_info(@t, @s)"
            cmd.Parameters.AddWithValue("@t", table)
            cmd.Parameters.AddWithValue("@s", schema)
            Using r = cmd.ExecuteReader()
                While r.Read()
                    Dim ty = JetDataReader.TypeOfDecl(r.GetString(1))
                    If Not numbersOnly OrElse ty Is GetType(Double) OrElse ty Is GetType(Integer) Then res.Add(r.GetString(0))
                End While
            End Using
        End Using
        Return res
    End Function
End Class

Public Class JetTransaction
    Inherits DbTransaction

    Private ReadOnly _conn As JetConnection
    Friend Inner As SqliteTransaction

    Friend Sub New(ByVal conn As JetConnection, ByVal inner As SqliteTransaction)
        _conn = conn
        Me.Inner = inner
    End Sub

    Protected Overrides ReadOnly Property DbConnection As DbConnection
        Get
            Return If(Inner Is Nothing, Nothing, _conn)
        End Get
    End Property

    Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
        Get
            Return If(Inner Is Nothing, IsolationLevel.Unspecified, Inner.IsolationLevel)
        End Get
    End Property

    Public Overrides Sub Commit()
        Inner.Commit()
        Finish()
    End Sub

    Public Overrides Sub Rollback()
        Inner.Rollback()
        Finish()
    End Sub

    Private Sub Finish()
        If Inner IsNot Nothing Then Inner.Dispose()
        Inner = Nothing
        If _conn.Tx Is Me Then _conn.Tx = Nothing
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Inner IsNot Nothing Then Finish()
        MyBase.Dispose(disposing)
    End Sub
End Class
