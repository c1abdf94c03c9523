<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPhieuThu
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
        Me.gpCommand = New System.Windows.Forms.GroupBox()
        Me.btnLock = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.grpDetail = New System.Windows.Forms.GroupBox()
        Me.lblSoTien1 = New System.Windows.Forms.Label()
        Me.txtDiaChi = New System.Windows.Forms.TextBox()
        Me.txtTenKH = New System.Windows.Forms.TextBox()
        Me.lblDiaChi = New System.Windows.Forms.Label()
        Me.lblTenKH = New System.Windows.Forms.Label()
        Me.lblNgayPS = New System.Windows.Forms.Label()
        Me.lblSoTien = New System.Windows.Forms.Label()
        Me.txtMaNV = New System.Windows.Forms.ComboBox()
        Me.lblMaNV = New System.Windows.Forms.Label()
        Me.txtGhiChu = New System.Windows.Forms.TextBox()
        Me.lblGhiChu = New System.Windows.Forms.Label()
        Me.txtNoiDung = New System.Windows.Forms.TextBox()
        Me.txtSoCT = New System.Windows.Forms.TextBox()
        Me.lblTenNV = New System.Windows.Forms.Label()
        Me.lblSoCT = New System.Windows.Forms.Label()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.txtMaKet = New System.Windows.Forms.ComboBox()
        Me.lblMaKet = New System.Windows.Forms.Label()
        Me.txtSoTien1 = New vLibrary.NumberTextBox()
        Me.txtNgayPS = New vLibrary.DateTextBox()
        Me.txtSoTien = New vLibrary.NumberTextBox()
        Me.gpCommand.SuspendLayout()
        Me.grpDetail.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpCommand
        '
        Me.gpCommand.Controls.Add(Me.btnLock)
        Me.gpCommand.Controls.Add(Me.btnPrint)
        Me.gpCommand.Controls.Add(Me.btnExit)
        Me.gpCommand.Controls.Add(Me.btnHelp)
        Me.gpCommand.Controls.Add(Me.btnSave)
        Me.gpCommand.Controls.Add(Me.btnNew)
        Me.gpCommand.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.gpCommand.Location = New System.Drawing.Point(6, 319)
        Me.gpCommand.Margin = New System.Windows.Forms.Padding(4)
        Me.gpCommand.Name = "gpCommand"
        Me.gpCommand.Padding = New System.Windows.Forms.Padding(4)
        Me.gpCommand.Size = New System.Drawing.Size(533, 40)
        Me.gpCommand.TabIndex = 1
        Me.gpCommand.TabStop = False
        '
        'btnLock
        '
        Me.btnLock.Location = New System.Drawing.Point(267, 13)
        Me.btnLock.Margin = New System.Windows.Forms.Padding(4)
        Me.btnLock.Name = "btnLock"
        Me.btnLock.Size = New System.Drawing.Size(75, 23)
        Me.btnLock.TabIndex = 4
        Me.btnLock.Text = "Khoá"
        Me.btnLock.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(190, 13)
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "&In (F9)"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(420, 13)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "&Thoát"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(343, 13)
        Me.btnHelp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(75, 23)
        Me.btnHelp.TabIndex = 2
        Me.btnHelp.Text = "&Giúp"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(113, 13)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "&Ghi (F6)"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(36, 13)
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
        Me.lblTitle.Location = New System.Drawing.Point(235, 9)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(122, 29)
        Me.lblTitle.TabIndex = 5
        Me.lblTitle.Text = "Phiếu thu"
        '
        'grpDetail
        '
        Me.grpDetail.Controls.Add(Me.txtMaKet)
        Me.grpDetail.Controls.Add(Me.lblMaKet)
        Me.grpDetail.Controls.Add(Me.txtSoTien1)
        Me.grpDetail.Controls.Add(Me.lblSoTien1)
        Me.grpDetail.Controls.Add(Me.txtDiaChi)
        Me.grpDetail.Controls.Add(Me.txtTenKH)
        Me.grpDetail.Controls.Add(Me.lblDiaChi)
        Me.grpDetail.Controls.Add(Me.lblTenKH)
        Me.grpDetail.Controls.Add(Me.txtNgayPS)
        Me.grpDetail.Controls.Add(Me.lblNgayPS)
        Me.grpDetail.Controls.Add(Me.txtSoTien)
        Me.grpDetail.Controls.Add(Me.lblSoTien)
        Me.grpDetail.Controls.Add(Me.txtMaNV)
        Me.grpDetail.Controls.Add(Me.lblMaNV)
        Me.grpDetail.Controls.Add(Me.txtGhiChu)
        Me.grpDetail.Controls.Add(Me.lblGhiChu)
        Me.grpDetail.Controls.Add(Me.txtNoiDung)
        Me.grpDetail.Controls.Add(Me.txtSoCT)
        Me.grpDetail.Controls.Add(Me.lblTenNV)
        Me.grpDetail.Controls.Add(Me.lblSoCT)
        Me.grpDetail.Location = New System.Drawing.Point(6, 44)
        Me.grpDetail.Name = "grpDetail"
        Me.grpDetail.Size = New System.Drawing.Size(533, 267)
        Me.grpDetail.TabIndex = 0
        Me.grpDetail.TabStop = False
        '
        'lblSoTien1
        '
        Me.lblSoTien1.AutoSize = True
        Me.lblSoTien1.Location = New System.Drawing.Point(283, 167)
        Me.lblSoTien1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSoTien1.Name = "lblSoTien1"
        Me.lblSoTien1.Size = New System.Drawing.Size(105, 16)
        Me.lblSoTien1.TabIndex = 23
        Me.lblSoTien1.Text = "Số tiền phát sinh"
        '
        'txtDiaChi
        '
        Me.txtDiaChi.Location = New System.Drawing.Point(137, 136)
        Me.txtDiaChi.Margin = New System.Windows.Forms.Padding(4)
        Me.txtDiaChi.Name = "txtDiaChi"
        Me.txtDiaChi.Size = New System.Drawing.Size(388, 22)
        Me.txtDiaChi.TabIndex = 5
        '
        'txtTenKH
        '
        Me.txtTenKH.Location = New System.Drawing.Point(137, 107)
        Me.txtTenKH.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTenKH.Name = "txtTenKH"
        Me.txtTenKH.Size = New System.Drawing.Size(388, 22)
        Me.txtTenKH.TabIndex = 4
        '
        'lblDiaChi
        '
        Me.lblDiaChi.AutoSize = True
        Me.lblDiaChi.Location = New System.Drawing.Point(20, 139)
        Me.lblDiaChi.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDiaChi.Name = "lblDiaChi"
        Me.lblDiaChi.Size = New System.Drawing.Size(48, 16)
        Me.lblDiaChi.TabIndex = 21
        Me.lblDiaChi.Text = "Địa chỉ"
        '
        'lblTenKH
        '
        Me.lblTenKH.AutoSize = True
        Me.lblTenKH.Location = New System.Drawing.Point(20, 110)
        Me.lblTenKH.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTenKH.Name = "lblTenKH"
        Me.lblTenKH.Size = New System.Drawing.Size(47, 16)
        Me.lblTenKH.TabIndex = 20
        Me.lblTenKH.Text = "Họ tên"
        '
        'lblNgayPS
        '
        Me.lblNgayPS.AutoSize = True
        Me.lblNgayPS.Location = New System.Drawing.Point(225, 25)
        Me.lblNgayPS.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNgayPS.Name = "lblNgayPS"
        Me.lblNgayPS.Size = New System.Drawing.Size(41, 16)
        Me.lblNgayPS.TabIndex = 19
        Me.lblNgayPS.Text = "Ngày"
        '
        'lblSoTien
        '
        Me.lblSoTien.AutoSize = True
        Me.lblSoTien.Location = New System.Drawing.Point(20, 167)
        Me.lblSoTien.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSoTien.Name = "lblSoTien"
        Me.lblSoTien.Size = New System.Drawing.Size(96, 16)
        Me.lblSoTien.TabIndex = 11
        Me.lblSoTien.Text = "Số tiền thực thu"
        '
        'txtMaNV
        '
        Me.txtMaNV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtMaNV.FormattingEnabled = True
        Me.txtMaNV.Location = New System.Drawing.Point(137, 50)
        Me.txtMaNV.Name = "txtMaNV"
        Me.txtMaNV.Size = New System.Drawing.Size(388, 24)
        Me.txtMaNV.TabIndex = 2
        '
        'lblMaNV
        '
        Me.lblMaNV.AutoSize = True
        Me.lblMaNV.Location = New System.Drawing.Point(20, 56)
        Me.lblMaNV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaNV.Name = "lblMaNV"
        Me.lblMaNV.Size = New System.Drawing.Size(76, 16)
        Me.lblMaNV.TabIndex = 9
        Me.lblMaNV.Text = "Người nhận"
        '
        'txtGhiChu
        '
        Me.txtGhiChu.Location = New System.Drawing.Point(137, 221)
        Me.txtGhiChu.Margin = New System.Windows.Forms.Padding(4)
        Me.txtGhiChu.Name = "txtGhiChu"
        Me.txtGhiChu.Size = New System.Drawing.Size(388, 22)
        Me.txtGhiChu.TabIndex = 9
        '
        'lblGhiChu
        '
        Me.lblGhiChu.AutoSize = True
        Me.lblGhiChu.Location = New System.Drawing.Point(20, 224)
        Me.lblGhiChu.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGhiChu.Name = "lblGhiChu"
        Me.lblGhiChu.Size = New System.Drawing.Size(52, 16)
        Me.lblGhiChu.TabIndex = 8
        Me.lblGhiChu.Text = "Ghi chú"
        '
        'txtNoiDung
        '
        Me.txtNoiDung.Location = New System.Drawing.Point(137, 79)
        Me.txtNoiDung.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNoiDung.Name = "txtNoiDung"
        Me.txtNoiDung.Size = New System.Drawing.Size(388, 22)
        Me.txtNoiDung.TabIndex = 3
        '
        'txtSoCT
        '
        Me.txtSoCT.Location = New System.Drawing.Point(137, 22)
        Me.txtSoCT.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSoCT.Name = "txtSoCT"
        Me.txtSoCT.Size = New System.Drawing.Size(83, 22)
        Me.txtSoCT.TabIndex = 0
        '
        'lblTenNV
        '
        Me.lblTenNV.AutoSize = True
        Me.lblTenNV.Location = New System.Drawing.Point(20, 83)
        Me.lblTenNV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTenNV.Name = "lblTenNV"
        Me.lblTenNV.Size = New System.Drawing.Size(62, 16)
        Me.lblTenNV.TabIndex = 5
        Me.lblTenNV.Text = "Nội dung"
        '
        'lblSoCT
        '
        Me.lblSoCT.AutoSize = True
        Me.lblSoCT.Location = New System.Drawing.Point(20, 25)
        Me.lblSoCT.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSoCT.Name = "lblSoCT"
        Me.lblSoCT.Size = New System.Drawing.Size(46, 16)
        Me.lblSoCT.TabIndex = 4
        Me.lblSoCT.Text = "Số CT"
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(12, 370)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(37, 16)
        Me.lblMsg.TabIndex = 7
        Me.lblMsg.Text = "Msg"
        '
        'txtMaKet
        '
        Me.txtMaKet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtMaKet.FormattingEnabled = True
        Me.txtMaKet.Location = New System.Drawing.Point(138, 192)
        Me.txtMaKet.Name = "txtMaKet"
        Me.txtMaKet.Size = New System.Drawing.Size(388, 24)
        Me.txtMaKet.TabIndex = 8
        '
        'lblMaKet
        '
        Me.lblMaKet.AutoSize = True
        Me.lblMaKet.Location = New System.Drawing.Point(20, 196)
        Me.lblMaKet.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaKet.Name = "lblMaKet"
        Me.lblMaKet.Size = New System.Drawing.Size(51, 16)
        Me.lblMaKet.TabIndex = 25
        Me.lblMaKet.Text = "Két tiền"
        '
        'txtSoTien1
        '
        Me.txtSoTien1.Location = New System.Drawing.Point(391, 164)
        Me.txtSoTien1.Name = "txtSoTien1"
        Me.txtSoTien1.Separator = "."
        Me.txtSoTien1.Size = New System.Drawing.Size(134, 22)
        Me.txtSoTien1.TabIndex = 7
        '
        'txtNgayPS
        '
        Me.txtNgayPS.Location = New System.Drawing.Point(342, 22)
        Me.txtNgayPS.Name = "txtNgayPS"
        Me.txtNgayPS.Size = New System.Drawing.Size(100, 22)
        Me.txtNgayPS.TabIndex = 2
        Me.txtNgayPS.Text = "  /  /    "
        '
        'txtSoTien
        '
        Me.txtSoTien.Location = New System.Drawing.Point(137, 164)
        Me.txtSoTien.Name = "txtSoTien"
        Me.txtSoTien.Separator = "."
        Me.txtSoTien.Size = New System.Drawing.Size(134, 22)
        Me.txtSoTien.TabIndex = 6
        '
        'frmPhieuThu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(545, 395)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.grpDetail)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.gpCommand)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "frmPhieuThu"
        Me.Text = "Phiếu thu chi"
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
    Friend WithEvents txtNoiDung As System.Windows.Forms.TextBox
    Friend WithEvents txtSoCT As System.Windows.Forms.TextBox
    Friend WithEvents lblTenNV As System.Windows.Forms.Label
    Friend WithEvents lblSoCT As System.Windows.Forms.Label
    Friend WithEvents txtSoTien As vLibrary.NumberTextBox
    Friend WithEvents lblSoTien As System.Windows.Forms.Label
    Friend WithEvents txtMaNV As System.Windows.Forms.ComboBox
    Friend WithEvents lblMaNV As System.Windows.Forms.Label
    Friend WithEvents lblNgayPS As System.Windows.Forms.Label
    Friend WithEvents txtNgayPS As vLibrary.DateTextBox
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents txtTenKH As System.Windows.Forms.TextBox
    Friend WithEvents lblDiaChi As System.Windows.Forms.Label
    Friend WithEvents lblTenKH As System.Windows.Forms.Label
    Friend WithEvents txtDiaChi As System.Windows.Forms.TextBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnLock As System.Windows.Forms.Button
    Friend WithEvents txtSoTien1 As vLibrary.NumberTextBox
    Friend WithEvents lblSoTien1 As System.Windows.Forms.Label
    Friend WithEvents txtMaKet As System.Windows.Forms.ComboBox
    Friend WithEvents lblMaKet As System.Windows.Forms.Label
End Class
