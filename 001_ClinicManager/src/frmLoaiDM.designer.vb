<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLoaiDM
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpList = New System.Windows.Forms.GroupBox()
        Me.lstLoaiDM = New System.Windows.Forms.ListView()
        Me.clMaLoaiDV = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clTenLoaiDV = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.gpDetail = New System.Windows.Forms.GroupBox()
        Me.txtTenDM = New System.Windows.Forms.TextBox()
        Me.txtMaDM = New System.Windows.Forms.TextBox()
        Me.lblTenDV = New System.Windows.Forms.Label()
        Me.lblMaDV = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.gpCommand = New System.Windows.Forms.GroupBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.grpList.SuspendLayout()
        Me.gpDetail.SuspendLayout()
        Me.gpCommand.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpList
        '
        Me.grpList.Controls.Add(Me.lstLoaiDM)
        Me.grpList.Location = New System.Drawing.Point(5, 11)
        Me.grpList.Margin = New System.Windows.Forms.Padding(4)
        Me.grpList.Name = "grpList"
        Me.grpList.Padding = New System.Windows.Forms.Padding(4)
        Me.grpList.Size = New System.Drawing.Size(286, 402)
        Me.grpList.TabIndex = 0
        Me.grpList.TabStop = False
        Me.grpList.Text = "Danh sách"
        '
        'lstLoaiDM
        '
        Me.lstLoaiDM.AllowColumnReorder = True
        Me.lstLoaiDM.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clMaLoaiDV, Me.clTenLoaiDV})
        Me.lstLoaiDM.FullRowSelect = True
        Me.lstLoaiDM.GridLines = True
        Me.lstLoaiDM.HideSelection = False
        Me.lstLoaiDM.Location = New System.Drawing.Point(4, 20)
        Me.lstLoaiDM.Margin = New System.Windows.Forms.Padding(4)
        Me.lstLoaiDM.Name = "lstLoaiDM"
        Me.lstLoaiDM.Size = New System.Drawing.Size(279, 373)
        Me.lstLoaiDM.TabIndex = 0
        Me.lstLoaiDM.UseCompatibleStateImageBehavior = False
        Me.lstLoaiDM.View = System.Windows.Forms.View.Details
        '
        'clMaLoaiDV
        '
        Me.clMaLoaiDV.Text = "Mã số"
        Me.clMaLoaiDV.Width = 68
        '
        'clTenLoaiDV
        '
        Me.clTenLoaiDV.Text = "Tên loại dịch vụ"
        Me.clTenLoaiDV.Width = 204
        '
        'gpDetail
        '
        Me.gpDetail.Controls.Add(Me.txtTenDM)
        Me.gpDetail.Controls.Add(Me.txtMaDM)
        Me.gpDetail.Controls.Add(Me.lblTenDV)
        Me.gpDetail.Controls.Add(Me.lblMaDV)
        Me.gpDetail.Location = New System.Drawing.Point(297, 76)
        Me.gpDetail.Margin = New System.Windows.Forms.Padding(4)
        Me.gpDetail.Name = "gpDetail"
        Me.gpDetail.Padding = New System.Windows.Forms.Padding(4)
        Me.gpDetail.Size = New System.Drawing.Size(459, 203)
        Me.gpDetail.TabIndex = 1
        Me.gpDetail.TabStop = False
        Me.gpDetail.Text = "Chi tiết"
        '
        'txtTenDM
        '
        Me.txtTenDM.Location = New System.Drawing.Point(142, 80)
        Me.txtTenDM.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTenDM.Name = "txtTenDM"
        Me.txtTenDM.Size = New System.Drawing.Size(312, 22)
        Me.txtTenDM.TabIndex = 1
        '
        'txtMaDM
        '
        Me.txtMaDM.Location = New System.Drawing.Point(142, 37)
        Me.txtMaDM.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaDM.Name = "txtMaDM"
        Me.txtMaDM.Size = New System.Drawing.Size(177, 22)
        Me.txtMaDM.TabIndex = 0
        '
        'lblTenDV
        '
        Me.lblTenDV.AutoSize = True
        Me.lblTenDV.Location = New System.Drawing.Point(6, 85)
        Me.lblTenDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTenDV.Name = "lblTenDV"
        Me.lblTenDV.Size = New System.Drawing.Size(77, 16)
        Me.lblTenDV.TabIndex = 1
        Me.lblTenDV.Text = "Tên dịch vụ"
        '
        'lblMaDV
        '
        Me.lblMaDV.AutoSize = True
        Me.lblMaDV.Location = New System.Drawing.Point(6, 42)
        Me.lblMaDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaDV.Name = "lblMaDV"
        Me.lblMaDV.Size = New System.Drawing.Size(72, 16)
        Me.lblMaDV.TabIndex = 0
        Me.lblMaDV.Text = "Mã dịch vụ"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(449, 20)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(152, 29)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Loại dịch vụ"
        '
        'gpCommand
        '
        Me.gpCommand.Controls.Add(Me.btnExit)
        Me.gpCommand.Controls.Add(Me.btnDelete)
        Me.gpCommand.Controls.Add(Me.btnSave)
        Me.gpCommand.Controls.Add(Me.btnNew)
        Me.gpCommand.Location = New System.Drawing.Point(297, 297)
        Me.gpCommand.Margin = New System.Windows.Forms.Padding(4)
        Me.gpCommand.Name = "gpCommand"
        Me.gpCommand.Padding = New System.Windows.Forms.Padding(4)
        Me.gpCommand.Size = New System.Drawing.Size(462, 49)
        Me.gpCommand.TabIndex = 3
        Me.gpCommand.TabStop = False
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(359, 14)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(100, 28)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "Thoát"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(255, 14)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(100, 28)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "Xoá (Del)"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(151, 14)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 28)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "&Ghi (F6)"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(46, 14)
        Me.btnNew.Margin = New System.Windows.Forms.Padding(4)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(100, 28)
        Me.btnNew.TabIndex = 1
        Me.btnNew.Text = "&Mới (F4)"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(298, 361)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(37, 16)
        Me.lblMsg.TabIndex = 4
        Me.lblMsg.Text = "Msg"
        '
        'frmLoaiDM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(761, 419)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.gpCommand)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.gpDetail)
        Me.Controls.Add(Me.grpList)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "frmLoaiDM"
        Me.Text = "Loại dịch vụ"
        Me.grpList.ResumeLayout(False)
        Me.gpDetail.ResumeLayout(False)
        Me.gpDetail.PerformLayout()
        Me.gpCommand.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpList As System.Windows.Forms.GroupBox
    Friend WithEvents lstLoaiDM As System.Windows.Forms.ListView
    Friend WithEvents gpDetail As System.Windows.Forms.GroupBox
    Friend WithEvents txtTenDM As System.Windows.Forms.TextBox
    Friend WithEvents txtMaDM As System.Windows.Forms.TextBox
    Friend WithEvents lblTenDV As System.Windows.Forms.Label
    Friend WithEvents lblMaDV As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents gpCommand As System.Windows.Forms.GroupBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents clMaLoaiDV As System.Windows.Forms.ColumnHeader
    Friend WithEvents clTenLoaiDV As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblMsg As System.Windows.Forms.Label
End Class
