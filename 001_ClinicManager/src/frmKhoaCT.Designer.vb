<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKhoaCT
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstList = New System.Windows.Forms.CheckedListBox
        Me.btnLocked = New System.Windows.Forms.Button
        Me.btnUnLocked = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.txtNgayBD = New vLibrary.DateTextBox
        Me.lblNgayBD = New System.Windows.Forms.Label
        Me.lblNgayKT = New System.Windows.Forms.Label
        Me.txtNgayKT = New vLibrary.DateTextBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(40, 11)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(317, 29)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Khoá và mở khoá chứng từ"
        '
        'lstList
        '
        Me.lstList.FormattingEnabled = True
        Me.lstList.Location = New System.Drawing.Point(5, 84)
        Me.lstList.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstList.Name = "lstList"
        Me.lstList.Size = New System.Drawing.Size(385, 328)
        Me.lstList.TabIndex = 2
        '
        'btnLocked
        '
        Me.btnLocked.Location = New System.Drawing.Point(52, 425)
        Me.btnLocked.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnLocked.Name = "btnLocked"
        Me.btnLocked.Size = New System.Drawing.Size(100, 28)
        Me.btnLocked.TabIndex = 4
        Me.btnLocked.Text = "Khoá"
        Me.btnLocked.UseVisualStyleBackColor = True
        '
        'btnUnLocked
        '
        Me.btnUnLocked.Location = New System.Drawing.Point(153, 425)
        Me.btnUnLocked.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnUnLocked.Name = "btnUnLocked"
        Me.btnUnLocked.Size = New System.Drawing.Size(100, 28)
        Me.btnUnLocked.TabIndex = 5
        Me.btnUnLocked.Text = "Mở khoá"
        Me.btnUnLocked.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(257, 425)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(100, 28)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "Thoát"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'txtNgayBD
        '
        Me.txtNgayBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNgayBD.Location = New System.Drawing.Point(83, 50)
        Me.txtNgayBD.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtNgayBD.Name = "txtNgayBD"
        Me.txtNgayBD.Size = New System.Drawing.Size(96, 23)
        Me.txtNgayBD.TabIndex = 0
        Me.txtNgayBD.Text = "  /  /    "
        '
        'lblNgayBD
        '
        Me.lblNgayBD.AutoSize = True
        Me.lblNgayBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNgayBD.Location = New System.Drawing.Point(14, 53)
        Me.lblNgayBD.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNgayBD.Name = "lblNgayBD"
        Me.lblNgayBD.Size = New System.Drawing.Size(60, 17)
        Me.lblNgayBD.TabIndex = 8
        Me.lblNgayBD.Text = "Từ ngày"
        '
        'lblNgayKT
        '
        Me.lblNgayKT.AutoSize = True
        Me.lblNgayKT.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNgayKT.Location = New System.Drawing.Point(208, 53)
        Me.lblNgayKT.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNgayKT.Name = "lblNgayKT"
        Me.lblNgayKT.Size = New System.Drawing.Size(60, 17)
        Me.lblNgayKT.TabIndex = 10
        Me.lblNgayKT.Text = "Đến ngày"
        '
        'txtNgayKT
        '
        Me.txtNgayKT.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNgayKT.Location = New System.Drawing.Point(277, 50)
        Me.txtNgayKT.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNgayKT.Name = "txtNgayKT"
        Me.txtNgayKT.Size = New System.Drawing.Size(96, 23)
        Me.txtNgayKT.TabIndex = 1
        Me.txtNgayKT.Text = "  /  /    "
        '
        'frmKhoaCT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(395, 468)
        Me.Controls.Add(Me.lblNgayKT)
        Me.Controls.Add(Me.txtNgayKT)
        Me.Controls.Add(Me.lblNgayBD)
        Me.Controls.Add(Me.txtNgayBD)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnUnLocked)
        Me.Controls.Add(Me.btnLocked)
        Me.Controls.Add(Me.lstList)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmKhoaCT"
        Me.Text = "Khoá và mở khoá chứng từ"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstList As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnLocked As System.Windows.Forms.Button
    Friend WithEvents btnUnLocked As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents txtNgayBD As vLibrary.DateTextBox
    Friend WithEvents lblNgayBD As System.Windows.Forms.Label
    Friend WithEvents lblNgayKT As System.Windows.Forms.Label
    Friend WithEvents txtNgayKT As vLibrary.DateTextBox

End Class
