' Stands in for the Microsoft Jet / Access OLE DB engine: the provider factory (invariant name
' "JetStandIn"), its data adapter and its command builder.

Public NotInheritable Class JetFactory
    Inherits DbProviderFactory

    Public Shared ReadOnly Instance As New JetFactory()

    Private Sub New()
    End Sub

    Public Overrides Function CreateConnection() As DbConnection
        Return New JetConnection()
    End Function

    Public Overrides Function CreateCommand() As DbCommand
        Return New JetCommand()
    End Function

    Public Overrides Function CreateParameter() As DbParameter
        Return New JetParameter()
    End Function

    Public Overrides Function CreateDataAdapter() As DbDataAdapter
        Return New JetDataAdapter()
    End Function

    Public Overrides Function CreateCommandBuilder() As DbCommandBuilder
        Return New JetCommandBuilder()
    End Function
End Class

Public Class JetDataAdapter
    Inherits DbDataAdapter

    ''' <summary>
    ''' Only RowUpdating is declared: OleDbDataAdapter also raises a RowUpdated event after each
    ''' row, which this adapter never raises.
    ''' </summary>
    Public Event RowUpdating As EventHandler(Of RowUpdatingEventArgs)

    Protected Overrides Function CreateRowUpdatingEvent(ByVal dataRow As DataRow, ByVal command As IDbCommand, ByVal statementType As StatementType, ByVal tableMapping As DataTableMapping) As RowUpdatingEventArgs
        Return New RowUpdatingEventArgs(dataRow, command, statementType, tableMapping)
    End Function

    Protected Overrides Function CreateRowUpdatedEvent(ByVal dataRow As DataRow, ByVal command As IDbCommand, ByVal statementType As StatementType, ByVal tableMapping As DataTableMapping) As RowUpdatedEventArgs
        Return New RowUpdatedEventArgs(dataRow, command, statementType, tableMapping)
    End Function

    Protected Overrides Sub OnRowUpdating(ByVal value As RowUpdatingEventArgs)
        RaiseEvent RowUpdating(Me, value)
    End Sub
End Class

''' <summary>Writes INSERT/UPDATE/DELETE for a one-table SELECT, with ? placeholders and [names]
''' as OleDbCommandBuilder does.</summary>
Public Class JetCommandBuilder
    Inherits DbCommandBuilder

    Public Sub New()
        QuotePrefix = "["
        QuoteSuffix = "]"
    End Sub

    ''' <summary>
    ''' The body is empty, while OleDbCommandBuilder sets each parameter's OleDbType from the
    ''' schema's ProviderType.
    ''' </summary>
    Protected Overrides Sub ApplyParameterInfo(ByVal parameter As DbParameter, ByVal row As DataRow, ByVal statementType As StatementType, ByVal whereClause As Boolean)
    End Sub

    Protected Overloads Overrides Function GetParameterName(ByVal parameterOrdinal As Integer) As String
        Return "p" & parameterOrdinal.ToString(CultureInfo.InvariantCulture)
    End Function

    Protected Overloads Overrides Function GetParameterName(ByVal parameterName As String) As String
        Return "@" & parameterName
    End Function

    Protected Overrides Function GetParameterPlaceholder(ByVal parameterOrdinal As Integer) As String
        Return "?"
    End Function

    Protected Overrides Sub SetRowUpdatingHandler(ByVal adapter As DbDataAdapter)
        Dim a = CType(adapter, JetDataAdapter)
        ' called with the old adapter (still DataAdapter) to unhook, then with the new one
        If adapter Is DataAdapter Then
            RemoveHandler a.RowUpdating, AddressOf OnRowUpdating
        Else
            AddHandler a.RowUpdating, AddressOf OnRowUpdating
        End If
    End Sub

    Private Sub OnRowUpdating(ByVal sender As Object, ByVal e As RowUpdatingEventArgs)
        RowUpdatingHandler(e)
    End Sub
End Class
