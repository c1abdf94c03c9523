' Declares a Windows Forms form partial class that holds its designer-created controls as
' WithEvents fields, plus plain fields for per-form state such as an identifier, a parent
' ListView, type strings, a change flag, a lock value, a DataTable and a print count. The
' constructor builds the controls, and Dispose releases the component container before handing off
' to the base form.
Imports vLibrary.Library
Imports vLibrary.Data
Imports vLibrary.ControlUtils
Imports ClinicManager.Bll
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPhieuKham
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses on these controls attach their event handlers automatically
    ''' whenever a control instance is assigned to the field.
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

    ''' <summary>
    ''' These fields are Public, so code that creates the form can set them before showing it.
    ''' </summary>
    Public CurrentId As String
    Public lstParent As System.Windows.Forms.ListView
    Public LoaiPK As String
    Public sLoaiPK As String
    ''' <summary>
    ''' Starts as False, so a freshly created form begins with no recorded change.
    ''' </summary>
    Dim mHasChange As Boolean = False
    Dim CurrentDetailId As Long
    Dim mLocked As Long
    Dim dtLuongCD As DataTable
    Dim ReportName As String
    Dim MABSTH As String
    Dim SoBanInPK As Integer

    ''' <summary>
    ''' InitializeComponent must run first so that the WithEvents control fields are populated
    ''' before any caller or handler reads them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block guarantees MyBase.Dispose still runs even if disposing the container
        ' throws.
        Try
            ' The container can be Nothing, and disposing False means a finalizer call, where
            ' managed objects are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
