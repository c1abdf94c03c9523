Partial Class DataControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnFirst As System.Windows.Forms.Button
    Friend WithEvents btnPre As System.Windows.Forms.Button
    Friend WithEvents txtPosition As System.Windows.Forms.TextBox
    Friend WithEvents btnLast As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnFirst = New System.Windows.Forms.Button
        Me.btnPre = New System.Windows.Forms.Button
        Me.txtPosition = New System.Windows.Forms.TextBox
        Me.btnLast = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnFirst
        '
        Me.btnFirst.Location = New System.Drawing.Point(0, 0)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(48, 23)
        Me.btnFirst.TabIndex = 0
        Me.btnFirst.Text = "<<"
        '
        'btnPre
        '
        Me.btnPre.Location = New System.Drawing.Point(53, 0)
        Me.btnPre.Name = "btnPre"
        Me.btnPre.Size = New System.Drawing.Size(48, 23)
        Me.btnPre.TabIndex = 1
        Me.btnPre.Text = "<"
        '
        'txtPosition
        '
        Me.txtPosition.Location = New System.Drawing.Point(108, 0)
        Me.txtPosition.Name = "txtPosition"
        Me.txtPosition.Size = New System.Drawing.Size(124, 20)
        Me.txtPosition.TabIndex = 2
        Me.txtPosition.Text = ""
        '
        'btnLast
        '
        Me.btnLast.Location = New System.Drawing.Point(296, 0)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(48, 23)
        Me.btnLast.TabIndex = 4
        Me.btnLast.Text = ">>"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(240, 0)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(48, 23)
        Me.btnNext.TabIndex = 3
        Me.btnNext.Text = ">"
        '
        'DataControl
        '
        Me.Controls.Add(Me.btnLast)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.txtPosition)
        Me.Controls.Add(Me.btnPre)
        Me.Controls.Add(Me.btnFirst)
        Me.Name = "DataControl"
        Me.Size = New System.Drawing.Size(344, 24)
        Me.ResumeLayout(False)

    End Sub

End Class
