<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLuongCD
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
        Dim dataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim dataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.dtgLuongCD = New System.Windows.Forms.DataGridView
        Me.clMaBS = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clTenBS = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.clTiLe = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clNgayTD = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clGhiChu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.grpCommand = New System.Windows.Forms.GroupBox
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        CType(Me.dtgLuongCD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCommand.SuspendLayout()
        Me.SuspendLayout()
        '
        'dtgLuongCD
        '
        Me.dtgLuongCD.AllowUserToOrderColumns = True
        Me.dtgLuongCD.AllowUserToResizeRows = False
        Me.dtgLuongCD.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgLuongCD.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clMaBS, Me.clTenBS, Me.clTiLe, Me.clNgayTD, Me.clGhiChu})
        Me.dtgLuongCD.Location = New System.Drawing.Point(5, 12)
        Me.dtgLuongCD.Name = "dtgLuongCD"
        Me.dtgLuongCD.ShowCellErrors = False
        Me.dtgLuongCD.ShowRowErrors = False
        Me.dtgLuongCD.Size = New System.Drawing.Size(746, 401)
        Me.dtgLuongCD.TabIndex = 0
        '
        'clMaBS
        '
        Me.clMaBS.DataPropertyName = "MaBS"
        Me.clMaBS.HeaderText = "Mã BS"
        Me.clMaBS.Name = "clMaBS"
        '
        'clTenBS
        '
        Me.clTenBS.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.clTenBS.HeaderText = "Tên bác sĩ"
        Me.clTenBS.Name = "clTenBS"
        Me.clTenBS.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clTenBS.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.clTenBS.Width = 200
        '
        'clTiLe
        '
        Me.clTiLe.DataPropertyName = "TiLe"
        dataGridViewCellStyle2.Format = "N2"
        dataGridViewCellStyle2.NullValue = Nothing
        Me.clTiLe.DefaultCellStyle = dataGridViewCellStyle2
        Me.clTiLe.HeaderText = "Tỉ lệ(%)"
        Me.clTiLe.Name = "clTiLe"
        '
        'clNgayTD
        '
        Me.clNgayTD.DataPropertyName = "NgayTD"
        dataGridViewCellStyle1.Format = "dd/MM/yyyy"
        dataGridViewCellStyle1.NullValue = Nothing
        Me.clNgayTD.DefaultCellStyle = dataGridViewCellStyle1
        Me.clNgayTD.HeaderText = "Ngày áp dụng"
        Me.clNgayTD.Name = "clNgayTD"
        '
        'clGhiChu
        '
        Me.clGhiChu.DataPropertyName = "GhiChu"
        Me.clGhiChu.HeaderText = "Ghi chú"
        Me.clGhiChu.Name = "clGhiChu"
        Me.clGhiChu.Width = 200
        '
        'grpCommand
        '
        Me.grpCommand.Controls.Add(Me.btnExit)
        Me.grpCommand.Controls.Add(Me.btnHelp)
        Me.grpCommand.Controls.Add(Me.btnSave)
        Me.grpCommand.Location = New System.Drawing.Point(501, 412)
        Me.grpCommand.Name = "grpCommand"
        Me.grpCommand.Size = New System.Drawing.Size(249, 38)
        Me.grpCommand.TabIndex = 1
        Me.grpCommand.TabStop = False
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(168, 14)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 2
        Me.btnExit.Text = "Thoát"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(87, 14)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(75, 23)
        Me.btnHelp.TabIndex = 1
        Me.btnHelp.Text = "Giúp"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(6, 14)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Ghi(F6)"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'frmLuongCD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(757, 454)
        Me.Controls.Add(Me.dtgLuongCD)
        Me.Controls.Add(Me.grpCommand)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmLuongCD"
        Me.Text = "Tỉ lệ lương chỉnh định"
        CType(Me.dtgLuongCD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCommand.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dtgLuongCD As System.Windows.Forms.DataGridView
    Friend WithEvents clMaBS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clTenBS As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clTiLe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clNgayTD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clGhiChu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grpCommand As System.Windows.Forms.GroupBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
End Class
