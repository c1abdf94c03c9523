<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNhomCV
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
        Me.lstDichVu = New System.Windows.Forms.ListView
        Me.clMaDV = New System.Windows.Forms.ColumnHeader
        Me.clTenDV = New System.Windows.Forms.ColumnHeader
        Me.clSoLuong = New System.Windows.Forms.ColumnHeader
        Me.clDonGia = New System.Windows.Forms.ColumnHeader
        Me.clTiLe = New System.Windows.Forms.ColumnHeader
        Me.clOriginal = New System.Windows.Forms.ColumnHeader
        Me.lblTitle = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblTongTien = New System.Windows.Forms.Label
        Me.txtTongTien = New System.Windows.Forms.TextBox
        Me.lblTenNhomCV = New System.Windows.Forms.Label
        Me.cboTenNhomCV = New System.Windows.Forms.ComboBox
        Me.lblMaNhomCV = New System.Windows.Forms.Label
        Me.txtMaNhomCV = New System.Windows.Forms.TextBox
        Me.btnNew = New System.Windows.Forms.Button
        Me.txtTenNhomCV = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'lstDichVu
        '
        Me.lstDichVu.CheckBoxes = True
        Me.lstDichVu.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clMaDV, Me.clTenDV, Me.clSoLuong, Me.clDonGia, Me.clTiLe, Me.clOriginal})
        Me.lstDichVu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDichVu.FullRowSelect = True
        Me.lstDichVu.GridLines = True
        Me.lstDichVu.LabelEdit = True
        Me.lstDichVu.Location = New System.Drawing.Point(5, 62)
        Me.lstDichVu.Name = "lstDichVu"
        Me.lstDichVu.Size = New System.Drawing.Size(745, 473)
        Me.lstDichVu.TabIndex = 3
        Me.lstDichVu.UseCompatibleStateImageBehavior = False
        Me.lstDichVu.View = System.Windows.Forms.View.Details
        '
        'clMaDV
        '
        Me.clMaDV.Text = "Mã số"
        Me.clMaDV.Width = 91
        '
        'clTenDV
        '
        Me.clTenDV.Text = "Tên dịch vụ"
        Me.clTenDV.Width = 263
        '
        'clSoLuong
        '
        Me.clSoLuong.Text = "Số lượng"
        Me.clSoLuong.Width = 142
        '
        'clDonGia
        '
        Me.clDonGia.Text = "Đơn giá"
        Me.clDonGia.Width = 113
        '
        'clTiLe
        '
        Me.clTiLe.Text = "Tỉ lệ hưởng"
        Me.clTiLe.Width = 122
        '
        'clOriginal
        '
        Me.clOriginal.Text = "Mã gốc"
        Me.clOriginal.Width = 0
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(6, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(119, 16)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.Text = "Nhóm công việc"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(425, 540)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(70, 24)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Ghi"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(498, 540)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(70, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "&Bỏ qua"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblTongTien
        '
        Me.lblTongTien.AutoSize = True
        Me.lblTongTien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTongTien.Location = New System.Drawing.Point(569, 544)
        Me.lblTongTien.Name = "lblTongTien"
        Me.lblTongTien.Size = New System.Drawing.Size(73, 16)
        Me.lblTongTien.TabIndex = 4
        Me.lblTongTien.Text = "Tổng tiền"
        '
        'txtTongTien
        '
        Me.txtTongTien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTongTien.Location = New System.Drawing.Point(648, 541)
        Me.txtTongTien.Name = "txtTongTien"
        Me.txtTongTien.Size = New System.Drawing.Size(100, 22)
        Me.txtTongTien.TabIndex = 6
        Me.txtTongTien.TabStop = False
        '
        'lblTenNhomCV
        '
        Me.lblTenNhomCV.AutoSize = True
        Me.lblTenNhomCV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTenNhomCV.Location = New System.Drawing.Point(403, 36)
        Me.lblTenNhomCV.Name = "lblTenNhomCV"
        Me.lblTenNhomCV.Size = New System.Drawing.Size(76, 16)
        Me.lblTenNhomCV.TabIndex = 6
        Me.lblTenNhomCV.Text = "Tên nhóm"
        '
        'cboTenNhomCV
        '
        Me.cboTenNhomCV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTenNhomCV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTenNhomCV.FormattingEnabled = True
        Me.cboTenNhomCV.Location = New System.Drawing.Point(129, 5)
        Me.cboTenNhomCV.Name = "cboTenNhomCV"
        Me.cboTenNhomCV.Size = New System.Drawing.Size(262, 24)
        Me.cboTenNhomCV.TabIndex = 0
        '
        'lblMaNhomCV
        '
        Me.lblMaNhomCV.AutoSize = True
        Me.lblMaNhomCV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaNhomCV.Location = New System.Drawing.Point(403, 8)
        Me.lblMaNhomCV.Name = "lblMaNhomCV"
        Me.lblMaNhomCV.Size = New System.Drawing.Size(70, 16)
        Me.lblMaNhomCV.TabIndex = 7
        Me.lblMaNhomCV.Text = "Mã nhóm"
        '
        'txtMaNhomCV
        '
        Me.txtMaNhomCV.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaNhomCV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaNhomCV.Location = New System.Drawing.Point(477, 5)
        Me.txtMaNhomCV.Name = "txtMaNhomCV"
        Me.txtMaNhomCV.ReadOnly = True
        Me.txtMaNhomCV.Size = New System.Drawing.Size(121, 22)
        Me.txtMaNhomCV.TabIndex = 1
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(353, 540)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(70, 24)
        Me.btnNew.TabIndex = 5
        Me.btnNew.Text = "Tạo mới"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'txtTenNhomCV
        '
        Me.txtTenNhomCV.BackColor = System.Drawing.SystemColors.Window
        Me.txtTenNhomCV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTenNhomCV.Location = New System.Drawing.Point(477, 33)
        Me.txtTenNhomCV.Name = "txtTenNhomCV"
        Me.txtTenNhomCV.Size = New System.Drawing.Size(271, 22)
        Me.txtTenNhomCV.TabIndex = 2
        '
        'frmNhomCV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(753, 570)
        Me.Controls.Add(Me.txtTenNhomCV)
        Me.Controls.Add(Me.btnNew)
        Me.Controls.Add(Me.txtMaNhomCV)
        Me.Controls.Add(Me.lblMaNhomCV)
        Me.Controls.Add(Me.cboTenNhomCV)
        Me.Controls.Add(Me.lblTenNhomCV)
        Me.Controls.Add(Me.txtTongTien)
        Me.Controls.Add(Me.lblTongTien)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lstDichVu)
        Me.Name = "frmNhomCV"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Danh sách nhóm công việc"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstDichVu As System.Windows.Forms.ListView
    Friend WithEvents clMaDV As System.Windows.Forms.ColumnHeader
    Friend WithEvents clTenDV As System.Windows.Forms.ColumnHeader
    Friend WithEvents clSoLuong As System.Windows.Forms.ColumnHeader
    Friend WithEvents clDonGia As System.Windows.Forms.ColumnHeader
    Friend WithEvents clTiLe As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblTongTien As System.Windows.Forms.Label
    Friend WithEvents txtTongTien As System.Windows.Forms.TextBox
    Friend WithEvents lblTenNhomCV As System.Windows.Forms.Label
    Friend WithEvents cboTenNhomCV As System.Windows.Forms.ComboBox
    Friend WithEvents clOriginal As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblMaNhomCV As System.Windows.Forms.Label
    Friend WithEvents txtMaNhomCV As System.Windows.Forms.TextBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents txtTenNhomCV As System.Windows.Forms.TextBox
End Class
