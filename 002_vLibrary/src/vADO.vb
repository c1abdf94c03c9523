' Truy cập CSDL qua ADO.NET trung lập: nhà cung cấp lấy theo khoá "Provider" của App.config.
Public Module vADO
    ''' <summary>
    ''' ServerName is used only when there is no ConnectionString app setting; it then becomes the
    ''' Data Source of the default string.
    ''' </summary>
    Public ServerName As String = ""

    Public Function PathData() As String
        ' A path already held in General.PathData is returned first; otherwise GetPathData is
        ' called each time.
        If General.PathData <> "" Then Return General.PathData
        Return General.GetPathData()
    End Function

    Public Function GetConnectionString() As String
        Dim s As String = vAppSetting.GetAppSetting("ConnectionString")
        ' With no setting and ServerName "SRV", the result is "Data Source=SRV;Initial
        ' Catalog=ClinicManager.mdb;".
        If s = "" Then s = "Data Source=" & ServerName & ";Initial Catalog=ClinicManager.mdb;"
        Return s
    End Function

    ' Lấy giá trị của khoá Key trong chuỗi kết nối, "" nếu không có
    Public Function GetAttribute(ByVal ConnectionString As String, ByVal Key As String) As String
        ' DbConnectionStringBuilder parses the string and matches keys without regard to case, so
        ' "data source" finds "Data Source". A malformed string throws when it is assigned.
        Dim b As New DbConnectionStringBuilder
        b.ConnectionString = ConnectionString
        If b.ContainsKey(Key) Then Return b(Key).ToString()
        Return ""
    End Function

    Public Sub SaveAppSetting(ByVal Key As String, ByVal Value As String)
        ' The running program's config file is opened through a file map so that the change can be
        ' written to disk.
        Dim map As New ExeConfigurationFileMap With {.ExeConfigFilename = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile}
        Dim cfg As Configuration = ConfigurationManager.OpenMappedExeConfiguration(map, ConfigurationUserLevel.None)
        If cfg.AppSettings.Settings(Key) Is Nothing Then
            cfg.AppSettings.Settings.Add(Key, Value)
        Else
            cfg.AppSettings.Settings(Key).Value = Value
        End If
        cfg.Save(ConfigurationSaveMode.Modified)
        ' GetAppSetting reads Saved before the config, so the new value takes effect in this run
        ' as well.
        vAppSetting.Saved(Key) = Value
    End Sub

    Public Function Factory() As DbProviderFactory
        ' The Provider setting must be the invariant name of a registered provider, or GetFactory
        ' throws. Every connection, adapter and command builder here comes from this factory.
        Return DbProviderFactories.GetFactory(vAppSetting.GetAppSetting("Provider"))
    End Function

    Public Function OpenConnection(Optional ByVal ConnectionString As String = "") As DbConnection
        Dim cn As DbConnection = Factory().CreateConnection()
        ' An empty argument means the application's own connection string.
        cn.ConnectionString = IIf(ConnectionString = "", GetConnectionString(), ConnectionString)
        cn.Open()
        Return cn
    End Function

    Private Function CreateAdapter(ByVal cn As DbConnection, ByVal Sql As String) As DbDataAdapter
        Dim da As DbDataAdapter = Factory().CreateDataAdapter()
        da.SelectCommand = cn.CreateCommand()
        da.SelectCommand.CommandText = Sql
        Return da
    End Function

    Public Function OpenTable(ByVal Sql As String, ByVal TableName As String, Optional ByVal ShowError As Boolean = True) As DataTable
        ' OpenDataSet adds the table before filling it, so this returns a table even when the
        ' query fails, usually an empty one, rather than Nothing.
        Return OpenDataSet(Sql, TableName, ShowError).Tables(TableName)
    End Function

    Public Function OpenDataSet(ByVal Sql As String, ByVal TableName As String, Optional ByVal ShowError As Boolean = True) As DataSet
        Dim ds As New DataSet
        ds.Tables.Add(TableName)
        Try
            ' Each call opens and closes its own connection, and no connection is kept between
            ' calls.
            Using cn As DbConnection = OpenConnection()
                CreateAdapter(cn, Sql).Fill(ds, TableName)
            End Using
        Catch ex As Exception
            ' The error is shown only when ShowError is True. Either way the data set is returned
            ' with whatever rows were filled, often none.
            If ShowError Then msg.MgBox("Không thể mở được bảng " & TableName & ". Lỗi là: " & ex.Message, Buttons.vbOKOnly, "Thông báo", IconValue.vbCritical)
        End Try
        Return ds
    End Function

    ' Thực hiện câu lệnh, trả về "" nếu thành công, ngược lại là nội dung lỗi
    Public Function ExcuteSQL(ByVal Sql As String, Optional ByVal Description As String = "") As String
        ' Errors come back as text instead of being thrown. An empty string means the command ran.
        Try
            Using cn As DbConnection = OpenConnection(), cmd As DbCommand = cn.CreateCommand()
                cmd.CommandText = Sql
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Return ex.Message
        End Try
        Return ""
    End Function

    Public Function ExcuteScalar(ByVal Sql As String, ByRef ErrorText As String, Optional ByVal Description As String = "") As Object
        ' ErrorText is cleared first so the caller can test it for "" afterwards. On failure it
        ' holds the exception message and the result is Nothing.
        ErrorText = ""
        Try
            Using cn As DbConnection = OpenConnection(), cmd As DbCommand = cn.CreateCommand()
                cmd.CommandText = Sql
                ' Returning inside Using still disposes the command and closes the connection.
                Return cmd.ExecuteScalar()
            End Using
        Catch ex As Exception
            ErrorText = ex.Message
        End Try
        Return Nothing
    End Function

    ' Ghi các thay đổi của bảng TableName trong ds về CSDL, Sql là câu lệnh chọn của bảng
    Public Function SaveData(ByVal Sql As String, ByVal ds As DataSet, ByVal TableName As String) As String
        Try
            Using cn As DbConnection = OpenConnection()
                Dim da As DbDataAdapter = CreateAdapter(cn, Sql)
                ' The command builder, once tied to the adapter, generates the insert, update and
                ' delete commands from Sql. Sql must therefore select from a single table and
                ' include its key columns.
                Dim cb As DbCommandBuilder = Factory().CreateCommandBuilder()
                cb.DataAdapter = da
                ' Only rows whose RowState marks a change are sent. Errors are returned as text,
                ' as in ExcuteSQL.
                da.Update(ds, TableName)
            End Using
        Catch ex As Exception
            Return ex.Message
        End Try
        Return ""
    End Function

    Public Function GetErrorString(ByVal ErrorText As String, Optional ByVal Description As String = "") As String
        ' Description is placed before the error text with no separator, so "Save failed: " and
        ' "timeout" give "Save failed: timeout".
        Return Description & ErrorText
    End Function
End Module
