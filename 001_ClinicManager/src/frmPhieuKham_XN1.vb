' Declares a partial Windows Forms form class: its constructor builds the controls through
' InitializeComponent, and its Dispose override releases the designer's component container. The
' WithEvents fields hold combo boxes, labels, text boxes, vLibrary.NumberTextBox inputs, a group
' box, two buttons, a tooltip and a column header. The public fields CurrentId, lstParent, LoaiPK
' and sLoaiPK are left for the code that opens the form to set. The private fields hold per-form
' state and start at their defaults.
Imports System.Runtime.InteropServices
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPhieuKham_XN1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent runs before anything else, so the control fields are assigned before any
    ''' later code uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the container
        ' throws.
        Try
            ' The container is disposed only on an explicit Dispose (disposing True), and only if
            ' it was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, Handles clauses bind to whatever control is currently
    ''' assigned, and reassigning a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents txtMaBSTH As System.Windows.Forms.ComboBox
    Friend WithEvents lblMaBSTH As System.Windows.Forms.Label
    Friend WithEvents txtMaBSCD As System.Windows.Forms.ComboBox
    Friend WithEvents lblMaBSCD As System.Windows.Forms.Label
    Friend WithEvents txtTiLeLuongSP As vLibrary.NumberTextBox
    Friend WithEvents lblTiTleLuongSP As System.Windows.Forms.Label
    Friend WithEvents txtTiLeLuongCD As vLibrary.NumberTextBox
    Friend WithEvents lblTiLeLuongCD As System.Windows.Forms.Label
    Friend WithEvents txtGhiChuDV As System.Windows.Forms.TextBox
    Friend WithEvents lblGhiChuDV As System.Windows.Forms.Label
    Friend WithEvents grpSummary As System.Windows.Forms.GroupBox
    Friend WithEvents btnLock As System.Windows.Forms.Button
    Friend WithEvents txtChietKhau As vLibrary.NumberTextBox
    Friend WithEvents lblChietKhauPT As System.Windows.Forms.Label
    Friend WithEvents txtChietKhauTL As vLibrary.NumberTextBox
    Friend WithEvents lblChietKhau As System.Windows.Forms.Label
    Friend WithEvents txtTongKhauTru As vLibrary.NumberTextBox
    Friend WithEvents lblTongGiamTru As System.Windows.Forms.Label
    Friend WithEvents txtTongTien As vLibrary.NumberTextBox
    Friend WithEvents lblTongTien As System.Windows.Forms.Label
    Friend WithEvents txtTongTienDV As vLibrary.NumberTextBox
    Friend WithEvents lblTongTienDV As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents clGiamTru As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtSoPhieu As System.Windows.Forms.TextBox
    Friend WithEvents btnPrintRQ As System.Windows.Forms.Button
    Friend WithEvents txtTienSP As vLibrary.NumberTextBox
    Friend WithEvents txtTienCD As vLibrary.NumberTextBox
    Friend WithEvents txtMaCTV As System.Windows.Forms.ComboBox
    Friend WithEvents lblMaCTV As System.Windows.Forms.Label
    Friend WithEvents txtTienCTV As vLibrary.NumberTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMABN As System.Windows.Forms.TextBox
    Friend WithEvents txtKetQua As System.Windows.Forms.TextBox
    Friend WithEvents lblKetQua As System.Windows.Forms.Label
    Friend WithEvents txtTDVT As System.Windows.Forms.TextBox
    Friend WithEvents lblTDVT As System.Windows.Forms.Label
#End Region

    ''' <summary>
    ''' None of these are set here, so strings and lstParent stay Nothing until assigned.
    ''' </summary>
    Public CurrentId As String
    Public lstParent As ListView
    Public LoaiPK As String
    Public sLoaiPK As String
    ''' <summary>
    ''' mHasChange starts False. CurrentDetailId and SoBanInPK start at 0, and dtLuongCD stays
    ''' Nothing until set.
    ''' </summary>
    Private mHasChange As Boolean = False
    Private CurrentDetailId As Long
    Private dtLuongCD As DataTable
    Private ReportName As String
    Private MABSTH As String
    Private SoBanInPK As Integer
End Class
