<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLuongSP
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
        Me.gpCommand = New System.Windows.Forms.GroupBox
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.lblTitle = New System.Windows.Forms.Label
        Me.grpDetail = New System.Windows.Forms.GroupBox
        Me.lblNgayTD = New System.Windows.Forms.Label
        Me.lblTileLuongSP = New System.Windows.Forms.Label
        Me.txtGhiChu = New System.Windows.Forms.TextBox
        Me.lblGhiChu = New System.Windows.Forms.Label
        Me.txtTenDV = New System.Windows.Forms.TextBox
        Me.txtMaDV = New System.Windows.Forms.TextBox
        Me.lblTenNV = New System.Windows.Forms.Label
        Me.lblMaDV = New System.Windows.Forms.Label
        Me.lblMsg = New System.Windows.Forms.Label
        Me.txtNgayTD = New vLibrary.DateTextBox
        Me.txtTiLeLuongSP = New vLibrary.NumberTextBox
        Me.gpCommand.SuspendLayout()
        Me.grpDetail.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpCommand
        '
        Me.gpCommand.Controls.Add(Me.btnExit)
        Me.gpCommand.Controls.Add(Me.btnHelp)
        Me.gpCommand.Controls.Add(Me.btnSave)
        Me.gpCommand.Controls.Add(Me.btnNew)
        Me.gpCommand.Location = New System.Drawing.Point(6, 243)
        Me.gpCommand.Margin = New System.Windows.Forms.Padding(4)
        Me.gpCommand.Name = "gpCommand"
        Me.gpCommand.Padding = New System.Windows.Forms.Padding(4)
        Me.gpCommand.Size = New System.Drawing.Size(477, 40)
        Me.gpCommand.TabIndex = 1
        Me.gpCommand.TabStop = False
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(323, 13)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "&Thoát"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(246, 13)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(75, 23)
        Me.btnHelp.TabIndex = 2
        Me.btnHelp.Text = "&Giúp"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(169, 13)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "&Ghi (F6)"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(92, 13)
        Me.btnNew.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(75, 23)
        Me.btnNew.TabIndex = 1
        Me.btnNew.Text = "&Mới (F4)"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(211, 9)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(98, 29)
        Me.lblTitle.TabIndex = 5
        Me.lblTitle.Text = "Dịch vụ"
        '
        'grpDetail
        '
        Me.grpDetail.Controls.Add(Me.txtNgayTD)
        Me.grpDetail.Controls.Add(Me.lblNgayTD)
        Me.grpDetail.Controls.Add(Me.txtTiLeLuongSP)
        Me.grpDetail.Controls.Add(Me.lblTileLuongSP)
        Me.grpDetail.Controls.Add(Me.txtGhiChu)
        Me.grpDetail.Controls.Add(Me.lblGhiChu)
        Me.grpDetail.Controls.Add(Me.txtTenDV)
        Me.grpDetail.Controls.Add(Me.txtMaDV)
        Me.grpDetail.Controls.Add(Me.lblTenNV)
        Me.grpDetail.Controls.Add(Me.lblMaDV)
        Me.grpDetail.Location = New System.Drawing.Point(6, 44)
        Me.grpDetail.Name = "grpDetail"
        Me.grpDetail.Size = New System.Drawing.Size(477, 186)
        Me.grpDetail.TabIndex = 0
        Me.grpDetail.TabStop = False
        '
        'lblNgayTD
        '
        Me.lblNgayTD.AutoSize = True
        Me.lblNgayTD.Location = New System.Drawing.Point(252, 82)
        Me.lblNgayTD.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNgayTD.Name = "lblNgayTD"
        Me.lblNgayTD.Size = New System.Drawing.Size(93, 16)
        Me.lblNgayTD.TabIndex = 19
        Me.lblNgayTD.Text = "Ngày áp dụng"
        '
        'lblTileLuongSP
        '
        Me.lblTileLuongSP.AutoSize = True
        Me.lblTileLuongSP.Location = New System.Drawing.Point(20, 82)
        Me.lblTileLuongSP.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTileLuongSP.Name = "lblTileLuongSP"
        Me.lblTileLuongSP.Size = New System.Drawing.Size(91, 16)
        Me.lblTileLuongSP.TabIndex = 15
        Me.lblTileLuongSP.Text = "Tỉ lệ lương SP"
        '
        'txtGhiChu
        '
        Me.txtGhiChu.Location = New System.Drawing.Point(137, 107)
        Me.txtGhiChu.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGhiChu.Name = "txtGhiChu"
        Me.txtGhiChu.Size = New System.Drawing.Size(332, 22)
        Me.txtGhiChu.TabIndex = 4
        '
        'lblGhiChu
        '
        Me.lblGhiChu.AutoSize = True
        Me.lblGhiChu.Location = New System.Drawing.Point(20, 110)
        Me.lblGhiChu.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGhiChu.Name = "lblGhiChu"
        Me.lblGhiChu.Size = New System.Drawing.Size(52, 16)
        Me.lblGhiChu.TabIndex = 8
        Me.lblGhiChu.Text = "Ghi chú"
        '
        'txtTenDV
        '
        Me.txtTenDV.Location = New System.Drawing.Point(137, 50)
        Me.txtTenDV.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTenDV.Name = "txtTenDV"
        Me.txtTenDV.Size = New System.Drawing.Size(332, 22)
        Me.txtTenDV.TabIndex = 1
        '
        'txtMaDV
        '
        Me.txtMaDV.Location = New System.Drawing.Point(137, 22)
        Me.txtMaDV.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaDV.Name = "txtMaDV"
        Me.txtMaDV.Size = New System.Drawing.Size(177, 22)
        Me.txtMaDV.TabIndex = 0
        '
        'lblTenNV
        '
        Me.lblTenNV.AutoSize = True
        Me.lblTenNV.Location = New System.Drawing.Point(20, 54)
        Me.lblTenNV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTenNV.Name = "lblTenNV"
        Me.lblTenNV.Size = New System.Drawing.Size(77, 16)
        Me.lblTenNV.TabIndex = 5
        Me.lblTenNV.Text = "Tên dịch vụ"
        '
        'lblMaDV
        '
        Me.lblMaDV.AutoSize = True
        Me.lblMaDV.Location = New System.Drawing.Point(20, 25)
        Me.lblMaDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaDV.Name = "lblMaDV"
        Me.lblMaDV.Size = New System.Drawing.Size(45, 16)
        Me.lblMaDV.TabIndex = 4
        Me.lblMaDV.Text = "Mã số"
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(9, 295)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(37, 16)
        Me.lblMsg.TabIndex = 7
        Me.lblMsg.Text = "Msg"
        '
        'txtNgayTD
        '
        Me.txtNgayTD.Location = New System.Drawing.Point(369, 79)
        Me.txtNgayTD.Name = "txtNgayTD"
        Me.txtNgayTD.Size = New System.Drawing.Size(100, 22)
        Me.txtNgayTD.TabIndex = 3
        Me.txtNgayTD.Text = "  /  /    "
        '
        'txtTiLeLuongSP
        '
        Me.txtTiLeLuongSP.Location = New System.Drawing.Point(137, 79)
        Me.txtTiLeLuongSP.Name = "txtTiLeLuongSP"
        Me.txtTiLeLuongSP.Separator = "."
        Me.txtTiLeLuongSP.Size = New System.Drawing.Size(107, 22)
        Me.txtTiLeLuongSP.TabIndex = 2
        '
        'frmLuongSP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(489, 325)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.grpDetail)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.gpCommand)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "frmLuongSP"
        Me.Text = "Dịch vụ"
        Me.gpCommand.ResumeLayout(False)
        Me.grpDetail.ResumeLayout(False)
        Me.grpDetail.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gpCommand As System.Windows.Forms.GroupBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents grpDetail As System.Windows.Forms.GroupBox
    Friend WithEvents txtGhiChu As System.Windows.Forms.TextBox
    Friend WithEvents lblGhiChu As System.Windows.Forms.Label
    Friend WithEvents txtTenDV As System.Windows.Forms.TextBox
    Friend WithEvents txtMaDV As System.Windows.Forms.TextBox
    Friend WithEvents lblTenNV As System.Windows.Forms.Label
    Friend WithEvents lblMaDV As System.Windows.Forms.Label
    Friend WithEvents txtTiLeLuongSP As vLibrary.NumberTextBox
    Friend WithEvents lblTileLuongSP As System.Windows.Forms.Label
    Friend WithEvents lblNgayTD As System.Windows.Forms.Label
    Friend WithEvents txtNgayTD As vLibrary.DateTextBox
    Friend WithEvents lblMsg As System.Windows.Forms.Label
End Class
