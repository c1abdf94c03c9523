<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelItem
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

    Friend WithEvents CmdQuit As System.Windows.Forms.Button
    Friend WithEvents CmdSel As System.Windows.Forms.Button
    Friend WithEvents TxtSelH As System.Windows.Forms.TextBox
    Friend WithEvents FrDetail As System.Windows.Forms.GroupBox
    Friend WithEvents lv1IP As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CmdQuit = New System.Windows.Forms.Button()
        Me.CmdSel = New System.Windows.Forms.Button()
        Me.TxtSelH = New System.Windows.Forms.TextBox()
        Me.FrDetail = New System.Windows.Forms.GroupBox()
        Me.lv1IP = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FrDetail.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmdQuit
        '
        Me.CmdQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdQuit.BackColor = System.Drawing.SystemColors.Control
        Me.CmdQuit.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdQuit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdQuit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdQuit.Location = New System.Drawing.Point(334, 370)
        Me.CmdQuit.Name = "CmdQuit"
        Me.CmdQuit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdQuit.Size = New System.Drawing.Size(55, 24)
        Me.CmdQuit.TabIndex = 3
        Me.CmdQuit.Text = "&Thoát"
        Me.CmdQuit.UseVisualStyleBackColor = False
        '
        'CmdSel
        '
        Me.CmdSel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdSel.BackColor = System.Drawing.SystemColors.Control
        Me.CmdSel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdSel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdSel.Location = New System.Drawing.Point(270, 370)
        Me.CmdSel.Name = "CmdSel"
        Me.CmdSel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdSel.Size = New System.Drawing.Size(55, 24)
        Me.CmdSel.TabIndex = 2
        Me.CmdSel.Text = "&Chọn"
        Me.CmdSel.UseVisualStyleBackColor = False
        '
        'TxtSelH
        '
        Me.TxtSelH.AcceptsReturn = True
        Me.TxtSelH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSelH.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSelH.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSelH.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSelH.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSelH.Location = New System.Drawing.Point(88, 8)
        Me.TxtSelH.MaxLength = 0
        Me.TxtSelH.Name = "TxtSelH"
        Me.TxtSelH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSelH.Size = New System.Drawing.Size(302, 24)
        Me.TxtSelH.TabIndex = 0
        '
        'FrDetail
        '
        Me.FrDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FrDetail.BackColor = System.Drawing.SystemColors.Control
        Me.FrDetail.Controls.Add(Me.lv1IP)
        Me.FrDetail.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FrDetail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrDetail.Location = New System.Drawing.Point(8, 32)
        Me.FrDetail.Name = "FrDetail"
        Me.FrDetail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrDetail.Size = New System.Drawing.Size(382, 330)
        Me.FrDetail.TabIndex = 1
        Me.FrDetail.TabStop = False
        Me.FrDetail.Text = "Danh sách"
        '
        'lv1IP
        '
        Me.lv1IP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lv1IP.BackColor = System.Drawing.SystemColors.Window
        Me.lv1IP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lv1IP.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lv1IP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lv1IP.ItemHeight = 14
        Me.lv1IP.Location = New System.Drawing.Point(4, 18)
        Me.lv1IP.Name = "lv1IP"
        Me.lv1IP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lv1IP.Size = New System.Drawing.Size(373, 298)
        Me.lv1IP.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(75, 14)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Tên danh mục"
        '
        'frmSelItem
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.CmdQuit
        Me.ClientSize = New System.Drawing.Size(398, 400)
        Me.Controls.Add(Me.CmdQuit)
        Me.Controls.Add(Me.CmdSel)
        Me.Controls.Add(Me.TxtSelH)
        Me.Controls.Add(Me.FrDetail)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Name = "frmSelItem"
        Me.Text = "Lựa chọn phần tử"
        Me.FrDetail.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
