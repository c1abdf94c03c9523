<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBCBangKe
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
        Me.lblNgayKT = New System.Windows.Forms.Label
        Me.lblNgayBD = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblNguoiBH = New System.Windows.Forms.Label
        Me.txtNguoiBH = New System.Windows.Forms.TextBox
        Me.lblDiaChiBH = New System.Windows.Forms.Label
        Me.txtNoiBH = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTenDV = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtMauBC = New System.Windows.Forms.ComboBox
        Me.btnPreview = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.txtNgayKT = New vLibrary.DateTextBox
        Me.txtNgayBD = New vLibrary.DateTextBox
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
        Me.lblTitle.Text = "Bảng kê bán lẻ hàng hoá, dịch vụ"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNguoiBH
        '
        Me.lblNguoiBH.AutoSize = True
        Me.lblNguoiBH.Location = New System.Drawing.Point(12, 151)
        Me.lblNguoiBH.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNguoiBH.Name = "lblNguoiBH"
        Me.lblNguoiBH.Size = New System.Drawing.Size(103, 16)
        Me.lblNguoiBH.TabIndex = 11
        Me.lblNguoiBH.Text = "Người bán hàng"
        '
        'txtNguoiBH
        '
        Me.txtNguoiBH.Location = New System.Drawing.Point(121, 148)
        Me.txtNguoiBH.Name = "txtNguoiBH"
        Me.txtNguoiBH.Size = New System.Drawing.Size(303, 22)
        Me.txtNguoiBH.TabIndex = 4
        '
        'lblDiaChiBH
        '
        Me.lblDiaChiBH.AutoSize = True
        Me.lblDiaChiBH.Location = New System.Drawing.Point(12, 180)
        Me.lblDiaChiBH.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDiaChiBH.Name = "lblDiaChiBH"
        Me.lblDiaChiBH.Size = New System.Drawing.Size(88, 16)
        Me.lblDiaChiBH.TabIndex = 13
        Me.lblDiaChiBH.Text = "Nơi bán hàng"
        '
        'txtNoiBH
        '
        Me.txtNoiBH.Location = New System.Drawing.Point(121, 177)
        Me.txtNoiBH.Name = "txtNoiBH"
        Me.txtNoiBH.Size = New System.Drawing.Size(303, 22)
        Me.txtNoiBH.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 124)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 16)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Tên dịch vụ"
        '
        'txtTenDV
        '
        Me.txtTenDV.Location = New System.Drawing.Point(120, 120)
        Me.txtTenDV.Name = "txtTenDV"
        Me.txtTenDV.Size = New System.Drawing.Size(303, 22)
        Me.txtTenDV.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 95)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Báo cáo theo"
        '
        'txtMauBC
        '
        Me.txtMauBC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtMauBC.FormattingEnabled = True
        Me.txtMauBC.Items.AddRange(New Object() {"Báo cáo theo phiếu", "Báo cáo theo dịch vụ"})
        Me.txtMauBC.Location = New System.Drawing.Point(119, 91)
        Me.txtMauBC.Name = "txtMauBC"
        Me.txtMauBC.Size = New System.Drawing.Size(303, 24)
        Me.txtMauBC.TabIndex = 2
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(123, 223)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(75, 23)
        Me.btnPreview.TabIndex = 6
        Me.btnPreview.Text = "&Xem"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(204, 223)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 7
        Me.btnPrint.Text = "&In"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(285, 223)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 8
        Me.btnExit.Text = "Thoát"
        Me.btnExit.UseVisualStyleBackColor = True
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
        'frmBCBangKe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(431, 277)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.txtMauBC)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtTenDV)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtNoiBH)
        Me.Controls.Add(Me.lblDiaChiBH)
        Me.Controls.Add(Me.txtNguoiBH)
        Me.Controls.Add(Me.lblNguoiBH)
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
        Me.Name = "frmBCBangKe"
        Me.Text = "Bảng kê ban lẻ"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtNgayKT As vLibrary.DateTextBox
    Friend WithEvents lblNgayKT As System.Windows.Forms.Label
    Friend WithEvents txtNgayBD As vLibrary.DateTextBox
    Friend WithEvents lblNgayBD As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblNguoiBH As System.Windows.Forms.Label
    Friend WithEvents txtNguoiBH As System.Windows.Forms.TextBox
    Friend WithEvents lblDiaChiBH As System.Windows.Forms.Label
    Friend WithEvents txtNoiBH As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTenDV As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMauBC As System.Windows.Forms.ComboBox
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
End Class
