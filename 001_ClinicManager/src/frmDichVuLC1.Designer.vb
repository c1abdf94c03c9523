<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDichVuLC1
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
        Me.clMAPKCT = New System.Windows.Forms.ColumnHeader
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblTongTien = New System.Windows.Forms.Label
        Me.txtTongTien = New System.Windows.Forms.TextBox
        Me.lblNhomCV = New System.Windows.Forms.Label
        Me.cboMaNhomCV = New System.Windows.Forms.ComboBox
        Me.lblMaSo = New System.Windows.Forms.Label
        Me.txtMaSo = New System.Windows.Forms.TextBox
        Me.dtgDV = New System.Windows.Forms.DataGridView
        Me.dtCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.dtMaDV = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtTenDV = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtDonGia = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtSoLuong = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtKetQua = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtOriginal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtMaPKCT = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.dtgDV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstDichVu
        '
        Me.lstDichVu.CheckBoxes = True
        Me.lstDichVu.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clMaDV, Me.clTenDV, Me.clSoLuong, Me.clDonGia, Me.clTiLe, Me.clOriginal, Me.clMAPKCT})
        Me.lstDichVu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDichVu.FullRowSelect = True
        Me.lstDichVu.GridLines = True
        Me.lstDichVu.LabelEdit = True
        Me.lstDichVu.Location = New System.Drawing.Point(3, 62)
        Me.lstDichVu.Name = "lstDichVu"
        Me.lstDichVu.Size = New System.Drawing.Size(745, 269)
        Me.lstDichVu.TabIndex = 1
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
        'clMAPKCT
        '
        Me.clMAPKCT.Width = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(254, 29)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Lựa chọn các dịch vụ"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(590, 531)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(85, 21)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "Đồ&ng ý (F5)"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(678, 531)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(70, 21)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "&Bỏ qua"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblTongTien
        '
        Me.lblTongTien.AutoSize = True
        Me.lblTongTien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTongTien.Location = New System.Drawing.Point(405, 533)
        Me.lblTongTien.Name = "lblTongTien"
        Me.lblTongTien.Size = New System.Drawing.Size(73, 16)
        Me.lblTongTien.TabIndex = 4
        Me.lblTongTien.Text = "Tổng tiền"
        '
        'txtTongTien
        '
        Me.txtTongTien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTongTien.Location = New System.Drawing.Point(484, 531)
        Me.txtTongTien.Name = "txtTongTien"
        Me.txtTongTien.Size = New System.Drawing.Size(100, 22)
        Me.txtTongTien.TabIndex = 5
        Me.txtTongTien.TabStop = False
        '
        'lblNhomCV
        '
        Me.lblNhomCV.AutoSize = True
        Me.lblNhomCV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNhomCV.Location = New System.Drawing.Point(270, 9)
        Me.lblNhomCV.Name = "lblNhomCV"
        Me.lblNhomCV.Size = New System.Drawing.Size(119, 16)
        Me.lblNhomCV.TabIndex = 6
        Me.lblNhomCV.Text = "Nhóm &công việc"
        '
        'cboMaNhomCV
        '
        Me.cboMaNhomCV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMaNhomCV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMaNhomCV.FormattingEnabled = True
        Me.cboMaNhomCV.Location = New System.Drawing.Point(395, 5)
        Me.cboMaNhomCV.Name = "cboMaNhomCV"
        Me.cboMaNhomCV.Size = New System.Drawing.Size(348, 24)
        Me.cboMaNhomCV.TabIndex = 0
        '
        'lblMaSo
        '
        Me.lblMaSo.AutoSize = True
        Me.lblMaSo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaSo.Location = New System.Drawing.Point(270, 32)
        Me.lblMaSo.Name = "lblMaSo"
        Me.lblMaSo.Size = New System.Drawing.Size(100, 16)
        Me.lblMaSo.TabIndex = 7
        Me.lblMaSo.Text = "Mã công việc"
        '
        'txtMaSo
        '
        Me.txtMaSo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaSo.Location = New System.Drawing.Point(395, 31)
        Me.txtMaSo.Name = "txtMaSo"
        Me.txtMaSo.Size = New System.Drawing.Size(347, 22)
        Me.txtMaSo.TabIndex = 1
        '
        'dtgDV
        '
        Me.dtgDV.AllowUserToAddRows = False
        Me.dtgDV.AllowUserToDeleteRows = False
        Me.dtgDV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgDV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtCheck, Me.dtMaDV, Me.dtTenDV, Me.dtDonGia, Me.dtSoLuong, Me.dtKetQua, Me.dtOriginal, Me.dtMaPKCT})
        Me.dtgDV.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgDV.Location = New System.Drawing.Point(4, 62)
        Me.dtgDV.Name = "dtgDV"
        Me.dtgDV.Size = New System.Drawing.Size(741, 463)
        Me.dtgDV.TabIndex = 8
        '
        'dtCheck
        '
        Me.dtCheck.HeaderText = ""
        Me.dtCheck.Name = "dtCheck"
        Me.dtCheck.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtCheck.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dtCheck.Width = 30
        '
        'dtMaDV
        '
        Me.dtMaDV.HeaderText = "Mã số"
        Me.dtMaDV.Name = "dtMaDV"
        Me.dtMaDV.ReadOnly = True
        Me.dtMaDV.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtMaDV.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtMaDV.Width = 50
        '
        'dtTenDV
        '
        Me.dtTenDV.HeaderText = "Tên dịch vụ"
        Me.dtTenDV.Name = "dtTenDV"
        Me.dtTenDV.ReadOnly = True
        Me.dtTenDV.Width = 300
        '
        'dtDonGia
        '
        Me.dtDonGia.HeaderText = "Đơn giá"
        Me.dtDonGia.Name = "dtDonGia"
        Me.dtDonGia.ReadOnly = True
        '
        'dtSoLuong
        '
        Me.dtSoLuong.HeaderText = "Số lượng"
        Me.dtSoLuong.Name = "dtSoLuong"
        '
        'dtKetQua
        '
        Me.dtKetQua.HeaderText = "Kết Quả"
        Me.dtKetQua.Name = "dtKetQua"
        Me.dtKetQua.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtKetQua.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dtOriginal
        '
        Me.dtOriginal.HeaderText = ""
        Me.dtOriginal.Name = "dtOriginal"
        Me.dtOriginal.Visible = False
        '
        'dtMaPKCT
        '
        Me.dtMaPKCT.HeaderText = ""
        Me.dtMaPKCT.Name = "dtMaPKCT"
        Me.dtMaPKCT.ReadOnly = True
        Me.dtMaPKCT.Visible = False
        '
        'frmDichVuLC1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(753, 555)
        Me.Controls.Add(Me.dtgDV)
        Me.Controls.Add(Me.txtMaSo)
        Me.Controls.Add(Me.lblMaSo)
        Me.Controls.Add(Me.cboMaNhomCV)
        Me.Controls.Add(Me.lblNhomCV)
        Me.Controls.Add(Me.txtTongTien)
        Me.Controls.Add(Me.lblTongTien)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstDichVu)
        Me.Name = "frmDichVuLC1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lựa chọn các dịch vụ"
        CType(Me.dtgDV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstDichVu As System.Windows.Forms.ListView
    Friend WithEvents clMaDV As System.Windows.Forms.ColumnHeader
    Friend WithEvents clTenDV As System.Windows.Forms.ColumnHeader
    Friend WithEvents clSoLuong As System.Windows.Forms.ColumnHeader
    Friend WithEvents clDonGia As System.Windows.Forms.ColumnHeader
    Friend WithEvents clTiLe As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblTongTien As System.Windows.Forms.Label
    Friend WithEvents txtTongTien As System.Windows.Forms.TextBox
    Friend WithEvents lblNhomCV As System.Windows.Forms.Label
    Friend WithEvents cboMaNhomCV As System.Windows.Forms.ComboBox
    Friend WithEvents clOriginal As System.Windows.Forms.ColumnHeader
    Friend WithEvents clMAPKCT As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblMaSo As System.Windows.Forms.Label
    Friend WithEvents txtMaSo As System.Windows.Forms.TextBox
    Friend WithEvents dtgDV As System.Windows.Forms.DataGridView
    Friend WithEvents dtCheck As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtMaDV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtTenDV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtDonGia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtSoLuong As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtKetQua As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtOriginal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtMaPKCT As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
