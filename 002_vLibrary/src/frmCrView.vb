''' <summary>
''' The report viewer window: clsReport.PrintReport sets CrViewer.ReportSource and the caption,
''' then shows it modally. Escape closes it.
''' </summary>
Partial Public Class frmCrView

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmCrView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then Me.Close()
    End Sub
End Class
