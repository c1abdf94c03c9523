' Stands in for CrystalDecisions.Windows.Forms.CrystalReportViewer: given a ReportDocument as its
' ReportSource, it shows the report file's name, each parameter with its value (and each formula
' with its text) and the rows of every table of the report's data set in a grid, one tab a table
' when there are several.
Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private mReportSource As Object
        Private ReadOnly lblReport As New Label
        Private ReadOnly txtParameters As New TextBox
        Private ReadOnly pnlData As New Panel

        Public Sub New()
            MyBase.New()
            lblReport.Dock = DockStyle.Top
            lblReport.Height = 24
            lblReport.TextAlign = ContentAlignment.MiddleLeft
            lblReport.Font = New Font(Me.Font, FontStyle.Bold)
            lblReport.Name = "lblReport"

            txtParameters.Dock = DockStyle.Top
            txtParameters.Multiline = True
            txtParameters.ReadOnly = True
            txtParameters.ScrollBars = ScrollBars.Vertical
            txtParameters.Height = 96
            txtParameters.Name = "txtParameters"

            pnlData.Dock = DockStyle.Fill
            pnlData.Name = "pnlData"

            ' The last added is docked first: the name on top, the parameters below it, the rows
            ' in the rest.
            Me.Controls.Add(pnlData)
            Me.Controls.Add(txtParameters)
            Me.Controls.Add(lblReport)
            Me.Size = New Size(640, 480)
        End Sub

        ''' <summary>
        ''' A ReportDocument to show; a String is shown as a report file's name with nothing else.
        ''' </summary>
        Public Property ReportSource As Object
            Get
                Return mReportSource
            End Get
            Set(ByVal value As Object)
                mReportSource = value
                ShowReport()
            End Set
        End Property

        Private Sub ShowReport()
            While pnlData.Controls.Count > 0
                Dim c As Control = pnlData.Controls(0)
                pnlData.Controls.Remove(c)
                c.Dispose()
            End While
            lblReport.Text = ""
            txtParameters.Text = ""

            If TypeOf mReportSource Is String Then
                lblReport.Text = "Report: " & CStr(mReportSource)
                Return
            End If
            Dim doc As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(mReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            If doc Is Nothing Then Return

            lblReport.Text = "Report: " & doc.FileName
            txtParameters.Text = String.Join(vbCrLf, doc.ParameterAndFormulaLines())

            Dim ds As DataSet = doc.DataSource
            If ds Is Nothing OrElse ds.Tables.Count = 0 Then Return
            If ds.Tables.Count = 1 Then
                pnlData.Controls.Add(NewGrid(ds.Tables(0)))
            Else
                Dim tabs As New TabControl
                tabs.Dock = DockStyle.Fill
                tabs.Name = "tabTables"
                For Each t As DataTable In ds.Tables
                    Dim page As New TabPage(t.TableName)
                    page.Controls.Add(NewGrid(t))
                    tabs.TabPages.Add(page)
                Next
                pnlData.Controls.Add(tabs)
            End If
        End Sub

        Private Shared Function NewGrid(ByVal table As DataTable) As DataGridView
            Dim grid As New DataGridView
            grid.Dock = DockStyle.Fill
            grid.Name = "grd" & table.TableName
            grid.ReadOnly = True
            grid.AllowUserToAddRows = False
            grid.AllowUserToDeleteRows = False
            grid.DataSource = table
            Return grid
        End Function
    End Class

End Namespace
