' Stands in for CrystalDecisions.CrystalReports.Engine.ReportDocument: it keeps the report file's
' name, the data set, the parameters, the formulas and the print options. The .rpt file is neither
' read nor written. PrintToPrinter writes the report as plain text to standard output.
Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Private mFileName As String = ""
        Private mDataSource As DataSet
        Private mDataDefinition As New DataDefinition
        Private mDatabase As New Database
        Private mPrintOptions As New PrintOptions

        ''' <summary>
        ''' Keeps the name and starts the report afresh: no parameters, formulas, tables or data,
        ''' default print options. The file is not opened, so it need not exist.
        ''' </summary>
        Public Sub Load(ByVal filename As String)
            mFileName = If(filename, "")
            mDataSource = Nothing
            mDataDefinition = New DataDefinition
            mDatabase = New Database
            mPrintOptions = New PrintOptions
        End Sub

        ''' <summary>
        ''' The name given to Load, as given; "" before.
        ''' </summary>
        Public ReadOnly Property FileName As String
            Get
                Return mFileName
            End Get
        End Property

        ''' <summary>
        ''' The report's rows: the data set itself (not a copy).
        ''' </summary>
        Public Sub SetDataSource(ByVal dataSet As DataSet)
            mDataSource = dataSet
        End Sub

        ''' <summary>
        ''' The report's rows from one table: a data set holding a copy of it.
        ''' </summary>
        Public Sub SetDataSource(ByVal dataTable As DataTable)
            If dataTable Is Nothing Then
                mDataSource = Nothing
            Else
                Dim ds As New DataSet
                ds.Tables.Add(dataTable.Copy())
                mDataSource = ds
            End If
        End Sub

        ''' <summary>
        ''' The data set given to SetDataSource, or Nothing.
        ''' </summary>
        Public ReadOnly Property DataSource As DataSet
            Get
                Return mDataSource
            End Get
        End Property

        Public ReadOnly Property DataDefinition As DataDefinition
            Get
                Return mDataDefinition
            End Get
        End Property

        Public ReadOnly Property Database As Database
            Get
                Return mDatabase
            End Get
        End Property

        Public ReadOnly Property PrintOptions As PrintOptions
            Get
                Return mPrintOptions
            End Get
        End Property

        ''' <summary>
        ''' Writes the report to standard output as plain text: the file's name, the printer, the
        ''' copies, the pages (0 and 0 for all), the paper, each parameter and formula, and the rows
        ''' of each table of the data set, columns separated by tabs. A report never loaded throws.
        ''' </summary>
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            If mFileName = "" Then Throw New InvalidOperationException("No report is loaded.")
            Dim sb As New StringBuilder
            sb.AppendLine("=== Report: " & mFileName)
            sb.AppendLine("Printer: " & mPrintOptions.PrinterName)
            sb.AppendLine("Copies: " & nCopies.ToString() & If(collated, " (collated)", ""))
            If startPageN = 0 AndAlso endPageN = 0 Then
                sb.AppendLine("Pages: all")
            Else
                sb.AppendLine("Pages: " & startPageN.ToString() & " to " & endPageN.ToString())
            End If
            sb.AppendLine("Paper: " & mPrintOptions.PaperSize.ToString() & ", " & mPrintOptions.PaperOrientation.ToString())
            For Each line As String In ParameterAndFormulaLines()
                sb.AppendLine(line)
            Next
            If mDataSource Is Nothing Then
                sb.AppendLine("No data")
            Else
                For Each t As DataTable In mDataSource.Tables
                    sb.AppendLine("Table " & t.TableName & ": " & t.Rows.Count.ToString() & " rows")
                    Dim cells As New List(Of String)
                    For Each c As DataColumn In t.Columns
                        cells.Add(c.ColumnName)
                    Next
                    sb.AppendLine(String.Join(vbTab, cells))
                    For Each r As DataRow In t.Rows
                        If r.RowState = DataRowState.Deleted Then Continue For
                        cells.Clear()
                        For Each v As Object In r.ItemArray
                            cells.Add(CellText(v))
                        Next
                        sb.AppendLine(String.Join(vbTab, cells))
                    Next
                Next
            End If
            sb.AppendLine("=== End of report")
            Console.Out.Write(sb.ToString())
            Console.Out.Flush()
        End Sub

        ''' <summary>
        ''' "Parameter name: values" for each parameter, then "Formula name: text" for each formula,
        ''' as the viewer and PrintToPrinter show them.
        ''' </summary>
        Friend Function ParameterAndFormulaLines() As List(Of String)
            Dim lines As New List(Of String)
            With mDataDefinition
                For i As Integer = 0 To .ParameterFields.Count - 1
                    lines.Add("Parameter " & .ParameterFields(i).Name & ": " & .ParameterFields(i).ValueText())
                Next
                For Each f As FormulaFieldDefinition In .FormulaFields.All
                    lines.Add("Formula " & f.Name & ": " & f.Text)
                Next
            End With
            Return lines
        End Function

        ''' <summary>
        ''' A value as one line of text: "" for Nothing and DBNull; tabs and line breaks become
        ''' spaces.
        ''' </summary>
        Friend Shared Function CellText(ByVal value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            Return Convert.ToString(value).Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ").Replace(vbTab, " ")
        End Function
    End Class

End Namespace
