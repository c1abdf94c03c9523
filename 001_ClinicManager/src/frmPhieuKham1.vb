' Declares the controls and form-level state of a Windows Forms form whose layout is built by
' InitializeComponent, which the constructor calls. Numeric inputs use vLibrary.NumberTextBox, and
' the other inputs are standard text boxes and combo boxes. CurrentId, lstParent and LoaiPK are
' public, so code outside the form can assign them. The private fields hold state that other
' members of this partial class share. Dispose releases the designer component container before
' the base form cleans up.
Imports System.Data.SqlClient
Imports vLibrary
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPhieuKham1
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' None of the control fields below has an initializer, so each stays Nothing until
    ''' InitializeComponent runs. Nothing may touch them before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the component container
        ' throws.
        Try
            ' Managed components are released only when disposing is True. The Nothing check
            ' covers a form that never created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtDonGia As vLibrary.NumberTextBox
    Friend WithEvents lblDonGia As System.Windows.Forms.Label
    Friend WithEvents lblTitleDV As System.Windows.Forms.Label
    Friend WithEvents txtKhauTruTL As vLibrary.NumberTextBox
    Friend WithEvents lblGiamTru As System.Windows.Forms.Label
    Friend WithEvents lblGiamTruPT As System.Windows.Forms.Label
    Friend WithEvents txtKhauTru As vLibrary.NumberTextBox
    Friend WithEvents txtThanhTien As vLibrary.NumberTextBox
    Friend WithEvents lblThanhTien As System.Windows.Forms.Label
    ''' <summary>
    ''' Although its name starts with txt, this is a ComboBox, as are txtMaBSCD and txtGioHanhChinh.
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
    Friend WithEvents txtMaBN As System.Windows.Forms.TextBox
    Friend WithEvents btnPrintRQ As System.Windows.Forms.Button
    Friend WithEvents txtTienSP As vLibrary.NumberTextBox
    Friend WithEvents txtTienCD As vLibrary.NumberTextBox
    Friend WithEvents txtGioHanhChinh As System.Windows.Forms.ComboBox
    Friend WithEvents txtSoPhieu As System.Windows.Forms.TextBox
    Friend WithEvents txtMABENH As System.Windows.Forms.TextBox

#End Region

    Public CurrentId As String
    Public lstParent As ListView
    Public LoaiPK As String
    ''' <summary>
    ''' Starts False, so a new form reports no change until some other member sets it.
    ''' </summary>
    Private mHasChange As Boolean = False
    ''' <summary>
    ''' Holds 0 until something assigns it, since Long fields default to zero.
    ''' </summary>
    Private CurrentDetailId As Long
    ' Bảng lưu tạm thời các tỉ lệ hệ số chức danh
    Private dtLuongCD As DataTable
    Private ReportName As String
    ''' <summary>
    ''' Defaults to 0 until assigned.
    ''' </summary>
    Private SoBanInPK As Integer
    ''' <summary>
    ''' This is an Integer rather than a Boolean, so it can hold more than two states. It starts at
    ''' 0.
    ''' </summary>
    Private mLocked As Integer

End Class
