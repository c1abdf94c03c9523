<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBangKe_DV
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
        Me.lblNgayKT = New System.Windows.Forms.Label()
        Me.lblNgayBD = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblTenBS = New System.Windows.Forms.Label()
        Me.txtGioHanhChinh = New System.Windows.Forms.ComboBox()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.lblLoaiBN = New System.Windows.Forms.Label()
        Me.txtMaLoaiBN = New System.Windows.Forms.ComboBox()
        Me.txtNgayKT = New vLibrary.DateTextBox()
        Me.txtNgayBD = New vLibrary.DateTextBox()
        Me.SuspendLayout()
        '
        'lblNgayKT
        '
        Me.lblNgayKT.AutoSize = True
        Me.lblNgayKT.Location = New System.Drawing.Point(220, 65)
        Me.lblNgayKT.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNgayKT.Name = "lblNgayKT"
        Me.lblNgayKT.Size = New System.Drawing.Size(65, 16)
        Me.lblNgayKT.TabIndex = 9
        Me.lblNgayKT.Text = "Đến ngày"
        '
        'lblNgayBD
        '
        Me.lblNgayBD.AutoSize = True
        Me.lblNgayBD.Location = New System.Drawing.Point(12, 65)
        Me.lblNgayBD.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNgayBD.Name = "lblNgayBD"
        Me.lblNgayBD.Size = New System.Drawing.Size(57, 16)
        Me.lblNgayBD.TabIndex = 8
        Me.lblNgayBD.Text = "Từ ngày"
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(0, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(431, 33)
        Me.lblTitle.TabIndex = 10
        Me.lblTitle.Text = "Bảng kê dịch vụ theo ngày"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTenBS
        '
        Me.lblTenBS.AutoSize = True
        Me.lblTenBS.Location = New System.Drawing.Point(12, 125)
        Me.lblTenBS.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTenBS.Name = "lblTenBS"
        Me.lblTenBS.Size = New System.Drawing.Size(98, 16)
        Me.lblTenBS.TabIndex = 17
        Me.lblTenBS.Text = "Giờ khám bệnh"
        '
        'txtGioHanhChinh
        '
        Me.txtGioHanhChinh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtGioHanhChinh.FormattingEnabled = True
        Me.txtGioHanhChinh.Items.AddRange(New Object() {"0-Tất cả", "1-Giờ hành chính", "2-Ngoài giờ hành chính"})
        Me.txtGioHanhChinh.Location = New System.Drawing.Point(119, 121)
        Me.txtGioHanhChinh.Name = "txtGioHanhChinh"
        Me.txtGioHanhChinh.Size = New System.Drawing.Size(303, 24)
        Me.txtGioHanhChinh.TabIndex = 3
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(123, 195)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(75, 23)
        Me.btnPreview.TabIndex = 6
        Me.btnPreview.Text = "&Xem"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(204, 195)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 7
        Me.btnPrint.Text = "&In"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(285, 195)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 8
        Me.btnExit.Text = "Thoát"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'lblLoaiBN
        '
        Me.lblLoaiBN.AutoSize = True
        Me.lblLoaiBN.Location = New System.Drawing.Point(12, 94)
        Me.lblLoaiBN.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLoaiBN.Name = "lblLoaiBN"
        Me.lblLoaiBN.Size = New System.Drawing.Size(99, 16)
        Me.lblLoaiBN.TabIndex = 19
        Me.lblLoaiBN.Text = "Loại bệnh nhân"
        '
        'txtMaLoaiBN
        '
        Me.txtMaLoaiBN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtMaLoaiBN.FormattingEnabled = True
        Me.txtMaLoaiBN.Items.AddRange(New Object() {"Phiếu khám chữa bệnh", "Phiếu phẫu thuật", "Cả hai"})
        Me.txtMaLoaiBN.Location = New System.Drawing.Point(120, 90)
        Me.txtMaLoaiBN.Name = "txtMaLoaiBN"
        Me.txtMaLoaiBN.Size = New System.Drawing.Size(303, 24)
        Me.txtMaLoaiBN.TabIndex = 2
        '
        'txtNgayKT
        '
        Me.txtNgayKT.Location = New System.Drawing.Point(314, 62)
        Me.txtNgayKT.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNgayKT.Name = "txtNgayKT"
        Me.txtNgayKT.Size = New System.Drawing.Size(81, 22)
        Me.txtNgayKT.TabIndex = 1
        Me.txtNgayKT.Text = "  /  /    "
        '
        'txtNgayBD
        '
        Me.txtNgayBD.Location = New System.Drawing.Point(119, 62)
        Me.txtNgayBD.Margin = New System.Windows.Forms.Padding(4)
        Me.txtNgayBD.Name = "txtNgayBD"
        Me.txtNgayBD.Size = New System.Drawing.Size(89, 22)
        Me.txtNgayBD.TabIndex = 0
        Me.txtNgayBD.Text = "  /  /    "
        '
        'frmBangKe_DV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(431, 230)
        Me.Controls.Add(Me.txtMaLoaiBN)
        Me.Controls.Add(Me.lblLoaiBN)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.txtGioHanhChinh)
        Me.Controls.Add(Me.lblTenBS)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtNgayKT)
        Me.Controls.Add(Me.lblNgayKT)
        Me.Controls.Add(Me.txtNgayBD)
        Me.Controls.Add(Me.lblNgayBD)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "frmBangKe_DV"
        Me.Text = "Bảng kê dịch vụ theo ngày"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtNgayKT As vLibrary.DateTextBox
    Friend WithEvents lblNgayKT As System.Windows.Forms.Label
    Friend WithEvents txtNgayBD As vLibrary.DateTextBox
    Friend WithEvents lblNgayBD As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblTenBS As System.Windows.Forms.Label
    Friend WithEvents txtGioHanhChinh As System.Windows.Forms.ComboBox
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblLoaiBN As System.Windows.Forms.Label
    Friend WithEvents txtMaLoaiBN As System.Windows.Forms.ComboBox
End Class
