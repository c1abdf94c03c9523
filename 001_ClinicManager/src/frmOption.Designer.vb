<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOption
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
        Me.lblCompanyName = New System.Windows.Forms.Label
        Me.txtCompanyName = New System.Windows.Forms.TextBox
        Me.txtCompanyAddress = New System.Windows.Forms.TextBox
        Me.lblDiaChi = New System.Windows.Forms.Label
        Me.txtCompanyTel = New System.Windows.Forms.TextBox
        Me.lblCompanyTel = New System.Windows.Forms.Label
        Me.txtCompanyTaxCode = New System.Windows.Forms.TextBox
        Me.lblCompanyTaxCode = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtSoBanInPK = New System.Windows.Forms.TextBox
        Me.lblSoBanInPK = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblCompanyName
        '
        Me.lblCompanyName.AutoSize = True
        Me.lblCompanyName.Location = New System.Drawing.Point(11, 57)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(71, 16)
        Me.lblCompanyName.TabIndex = 0
        Me.lblCompanyName.Text = "Tên đơn vị"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Location = New System.Drawing.Point(157, 54)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(412, 22)
        Me.txtCompanyName.TabIndex = 1
        '
        'txtCompanyAddress
        '
        Me.txtCompanyAddress.Location = New System.Drawing.Point(157, 82)
        Me.txtCompanyAddress.Name = "txtCompanyAddress"
        Me.txtCompanyAddress.Size = New System.Drawing.Size(412, 22)
        Me.txtCompanyAddress.TabIndex = 3
        '
        'lblDiaChi
        '
        Me.lblDiaChi.AutoSize = True
        Me.lblDiaChi.Location = New System.Drawing.Point(11, 85)
        Me.lblDiaChi.Name = "lblDiaChi"
        Me.lblDiaChi.Size = New System.Drawing.Size(48, 16)
        Me.lblDiaChi.TabIndex = 2
        Me.lblDiaChi.Text = "Địa chỉ"
        '
        'txtCompanyTel
        '
        Me.txtCompanyTel.Location = New System.Drawing.Point(157, 110)
        Me.txtCompanyTel.Name = "txtCompanyTel"
        Me.txtCompanyTel.Size = New System.Drawing.Size(183, 22)
        Me.txtCompanyTel.TabIndex = 5
        '
        'lblCompanyTel
        '
        Me.lblCompanyTel.AutoSize = True
        Me.lblCompanyTel.Location = New System.Drawing.Point(11, 113)
        Me.lblCompanyTel.Name = "lblCompanyTel"
        Me.lblCompanyTel.Size = New System.Drawing.Size(67, 16)
        Me.lblCompanyTel.TabIndex = 4
        Me.lblCompanyTel.Text = "Điện thoại"
        '
        'txtCompanyTaxCode
        '
        Me.txtCompanyTaxCode.Location = New System.Drawing.Point(423, 110)
        Me.txtCompanyTaxCode.Name = "txtCompanyTaxCode"
        Me.txtCompanyTaxCode.Size = New System.Drawing.Size(146, 22)
        Me.txtCompanyTaxCode.TabIndex = 7
        '
        'lblCompanyTaxCode
        '
        Me.lblCompanyTaxCode.AutoSize = True
        Me.lblCompanyTaxCode.Location = New System.Drawing.Point(346, 113)
        Me.lblCompanyTaxCode.Name = "lblCompanyTaxCode"
        Me.lblCompanyTaxCode.Size = New System.Drawing.Size(73, 16)
        Me.lblCompanyTaxCode.TabIndex = 6
        Me.lblCompanyTaxCode.Text = "Mã số thuế"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(439, 340)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "Ghi"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(516, 340)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Bỏ qua"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(176, 12)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(156, 29)
        Me.lblTitle.TabIndex = 10
        Me.lblTitle.Text = "Đặt cấu hình"
        '
        'txtSoBanInPK
        '
        Me.txtSoBanInPK.Location = New System.Drawing.Point(157, 138)
        Me.txtSoBanInPK.Name = "txtSoBanInPK"
        Me.txtSoBanInPK.Size = New System.Drawing.Size(183, 22)
        Me.txtSoBanInPK.TabIndex = 8
        '
        'lblSoBanInPK
        '
        Me.lblSoBanInPK.AutoSize = True
        Me.lblSoBanInPK.Location = New System.Drawing.Point(11, 141)
        Me.lblSoBanInPK.Name = "lblSoBanInPK"
        Me.lblSoBanInPK.Size = New System.Drawing.Size(137, 16)
        Me.lblSoBanInPK.TabIndex = 11
        Me.lblSoBanInPK.Text = "Số bản in Phiếu khám"
        '
        'frmOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(593, 366)
        Me.Controls.Add(Me.txtSoBanInPK)
        Me.Controls.Add(Me.lblSoBanInPK)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtCompanyTaxCode)
        Me.Controls.Add(Me.lblCompanyTaxCode)
        Me.Controls.Add(Me.txtCompanyTel)
        Me.Controls.Add(Me.lblCompanyTel)
        Me.Controls.Add(Me.txtCompanyAddress)
        Me.Controls.Add(Me.lblDiaChi)
        Me.Controls.Add(Me.txtCompanyName)
        Me.Controls.Add(Me.lblCompanyName)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "frmOption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Các tùy chọn"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents txtCompanyAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblDiaChi As System.Windows.Forms.Label
    Friend WithEvents txtCompanyTel As System.Windows.Forms.TextBox
    Friend WithEvents lblCompanyTel As System.Windows.Forms.Label
    Friend WithEvents txtCompanyTaxCode As System.Windows.Forms.TextBox
    Friend WithEvents lblCompanyTaxCode As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtSoBanInPK As System.Windows.Forms.TextBox
    Friend WithEvents lblSoBanInPK As System.Windows.Forms.Label
End Class
