''' <summary>
''' Wraps a Crystal Reports ReportDocument for loading, setup, data binding and output. LoadReport
''' creates and loads the document. InitCrv sets paper size and orientation, letting the report's
''' pSize and pOrient formulas override its arguments, then empties string parameters and fills the
''' company parameters. SetDataSource renames the DataSet's first table and its columns to match the
''' report's first table before binding. PrintReport either previews in frmCrView or prints, and
''' load errors and binding errors come back as message strings, with "" meaning success.
''' </summary>
Public Class clsReport
    ''' <summary>
    ''' Shared, so ReportName is one value for every clsReport instance; setting it on one changes
    ''' it for all.
    ''' </summary>
    Public Shared crReportName As String
    Private crReportDocument As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private dsName As DataSet
    Private mPrinterName As String

    Public Sub New()

    End Sub

    Public Property PrinterName() As String
        Get
            PrinterName = mPrinterName
        End Get
        Set(ByVal Value As String)
            mPrinterName = Value
        End Set
    End Property
#Region "CRYSTAL Report Object"
    Public Property ReportDocument() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Get
            ReportDocument = crReportDocument
        End Get
        Set(ByVal Value As CrystalDecisions.CrystalReports.Engine.ReportDocument)
            crReportDocument = Value
        End Set
    End Property

    Public Property Dataset() As DataSet
        Get
            Dataset = dsName
        End Get
        Set(ByVal Value As DataSet)
            dsName = Value
        End Set
    End Property

    Public Property ReportName() As String
        Get
            ReportName = crReportName
        End Get
        Set(ByVal Value As String)
            crReportName = Value
        End Set
    End Property

    Public Function LoadReport(ByVal rpFullPath As String) As String
        Try
            ' A document already supplied through ReportDocument is reused and loaded with the new
            ' file.
            If crReportDocument Is Nothing Then
                crReportDocument = New CrystalDecisions.CrystalReports.Engine.ReportDocument
            End If
            crReportDocument.Load(rpFullPath)
            LoadReport = ""
        Catch ex As Exception
            LoadReport = ex.Message
        End Try
    End Function

    Public Function SetDataSource(ByVal value As DataSet) As String
        Try
            dsName = value
            ' SyncTableName's returned message is not checked, so binding goes ahead even if
            ' renaming stopped partway.
            SyncTableName()
            crReportDocument.SetDataSource(dsName)
            SetDataSource = ""
        Catch ex As Exception
            SetDataSource = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' ToPrinter 0 opens a modal viewer titled with ReportName, 1 prints nCopy copies, and any
    ''' other value does nothing.
    ''' </summary>
    Public Sub PrintReport(Optional ByVal ToPrinter As Short = 0, Optional ByVal nCopy As Integer = 1, Optional ByVal MdiParent As System.Windows.Forms.Form = Nothing)
        Select Case ToPrinter
            Case 0
                Dim frmCrystalViewer As New frmCrView
                frmCrystalViewer.CrViewer.ReportSource = crReportDocument
                frmCrystalViewer.Text = ReportName
                frmCrystalViewer.ShowDialog()
                frmCrystalViewer.Dispose()
            Case 1
                ' Empty or Nothing falls back to the default printer reported by a new
                ' PrinterSettings.
                If mPrinterName = "" Or mPrinterName = Nothing Then
                    Dim PrinterSettings As New System.Drawing.Printing.PrinterSettings
                    crReportDocument.PrintOptions.PrinterName = PrinterSettings.PrinterName
                Else
                    crReportDocument.PrintOptions.PrinterName = mPrinterName
                End If

                'Kiem tra may in truoc khi in
                Try
                    ' Prints with collation off and both page bounds 0; a failure is shown as a
                    ' message instead of being thrown.
                    crReportDocument.PrintToPrinter(nCopy, False, 0, 0)
                Catch ex As Exception
                    MgBox("Không thể in được báo cáo. Lỗi là:" & ex.Message.ToString, Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
                End Try

        End Select

    End Sub

    Public Sub SetParam(ByVal prName As String, ByVal Value As String)
        Dim objPValue As CrystalDecisions.Shared.ParameterDiscreteValue


        Dim objPVs As CrystalDecisions.Shared.ParameterValues
        ' A parameter name absent from the report makes the apply line fail, and that failure is
        ' skipped silently.
        On Error Resume Next
        objPVs = New CrystalDecisions.Shared.ParameterValues
        objPValue = New CrystalDecisions.Shared.ParameterDiscreteValue

        objPVs.Clear()
        objPValue.Value = Value
        objPVs.Add(objPValue)
        ' A single discrete value replaces whatever values the parameter held.
        crReportDocument.DataDefinition.ParameterFields(prName).ApplyCurrentValues(objPVs)

    End Sub
    ''' <summary>
    ''' Same as the overload above, but on a given document, and Err.Clear leaves no error state
    ''' behind for the caller.
    ''' </summary>
    Public Sub SetParam(ByVal reportdocument As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal PrName As String, ByVal Value As String)
        Dim objPValue As CrystalDecisions.Shared.ParameterDiscreteValue


        Dim objPVs As CrystalDecisions.Shared.ParameterValues
        On Error Resume Next
        objPVs = New CrystalDecisions.Shared.ParameterValues
        objPValue = New CrystalDecisions.Shared.ParameterDiscreteValue
        objPVs.Clear()
        objPValue.Value = Value
        objPVs.Add(objPValue)
        reportdocument.DataDefinition.ParameterFields(PrName).ApplyCurrentValues(objPVs)
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Returns the formula text, or "" on any failure with the message placed in mError.
    ''' </summary>
    Public Function GetFolmulas(ByVal reportdocument As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal FmName As String, Optional ByRef mError As String = "") As String
        Dim rfFm As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinitions
        Try
            rfFm = reportdocument.DataDefinition.FormulaFields
            Return rfFm.Item(FmName).Text
        Catch ex As Exception
            mError = ex.Message
        End Try
        Return ""
    End Function

    Public Function GetFolmulas(ByVal FmName As String) As String
        Dim rfFm As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinitions

        rfFm = crReportDocument.DataDefinition.FormulaFields
        ' Without error handling, an unknown formula name throws to the caller.
        Return rfFm.Item(FmName).Text
    End Function

    Public Sub InitCrv(Optional ByVal pOrient As Long = 1, Optional ByVal rpName As String = "")
        Dim i As Integer

        Dim ptDir As CrystalDecisions.Shared.PaperOrientation
        Dim prmParam As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition
        ' pSize comes from the report's own pSize formula text; 0 selects A4, -1 the printer
        ' default, and any other value is cast to a PaperSize.
        Dim pSize As Integer = CIng(GetFolmulas(crReportDocument, "pSize", ""))
        Dim fm As Long
        Dim prmValues As CrystalDecisions.Shared.ParameterValues

        On Error Resume Next

        fm = CIng(GetFolmulas(crReportDocument, "pOrient", ""))

        ' The report formula wins, and pOrient is used only when the formula yields 0. Example:
        ' formula absent and pOrient 2 gives fm 2, so Landscape; 1 gives Portrait and 0 the
        ' default.
        If fm = 0 Then fm = pOrient

        ptDir = IIf(fm = 0, CrystalDecisions.Shared.PaperOrientation.DefaultPaperOrientation, IIf(fm = 1, CrystalDecisions.Shared.PaperOrientation.Portrait, CrystalDecisions.Shared.PaperOrientation.Landscape))

        crReportDocument.PrintOptions.PaperSize = IIf(pSize = 0, CrystalDecisions.Shared.PaperSize.PaperA4, IIf(pSize = -1, CrystalDecisions.Shared.PaperSize.DefaultPaperSize, pSize))
        ReportName = rpName
        crReportDocument.PrintOptions.PaperOrientation = ptDir

        With crReportDocument
            ' Each string-typed parameter gets an empty value set, clearing values left from a
            ' previous run; other types keep theirs.
            For i = 0 To .DataDefinition.ParameterFields.Count - 1
                prmParam = .DataDefinition.ParameterFields(i)
                If prmParam.ValueType = CrystalDecisions.Shared.FieldValueType.StringField Then
                    prmValues = New CrystalDecisions.Shared.ParameterValues
                    prmValues.Clear()
                    prmParam.ApplyCurrentValues(prmValues)
                End If
            Next
        End With

        ' Set after the clearing loop so these values survive it; reports lacking these parameters
        ' are skipped by SetParam's error handling.
        SetParam("CompanyName", CompanyName)
        SetParam("CompanyAddress", CompanyAddress)
        SetParam("CompanyTaxCode", CompanyTaxCode)
        SetParam("CompanyTel", CompanyTel)

    End Sub

    Private Function SyncTableName() As String
        Dim str2 As String
        Dim i As Integer
        Dim str3 As String
        Try
            ' Only the first table is matched: its name is copied, then columns are renamed by
            ' position with a case-insensitive compare. Example: report field "CustName" leaves
            ' column "custname" alone but renames a column "Name". If the DataSet has fewer
            ' columns than the report has fields, the exception stops the loop and its message is
            ' returned.
            dsName.Tables(0).TableName = crReportDocument.Database.Tables(0).Name
            For i = 0 To crReportDocument.Database.Tables(0).Fields.Count - 1
                str2 = crReportDocument.Database.Tables(0).Fields(i).Name
                str3 = dsName.Tables(0).Columns.Item(i).ColumnName
                If UCase(str2) <> UCase(str3) Then
                    dsName.Tables(0).Columns.Item(i).ColumnName = str2
                End If
            Next
        Catch ex As Exception
            Return ex.Message
        End Try
        Return ""

    End Function

#End Region


End Class
