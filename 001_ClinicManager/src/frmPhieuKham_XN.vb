' Declares the controls of a Windows Form together with the state the form keeps between calls.
' The controls are group boxes, panels, labels, plain text boxes, combo boxes, vLibrary number and
' date text boxes, buttons, a TabControl with two TabPage fields, a ToolTip, and a DataGridView
' with eleven text-column fields. The constructor calls InitializeComponent before anything else.
' Dispose releases the designer's component container and then always hands off to the base Form.
' The public fields at the end let code outside the form pass values in or read them back, and the
' private fields hold state the form's own code shares.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPhieuKham_XN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Everything else in the form relies on InitializeComponent running first, so any setup added
    ''' to this constructor that reads or changes controls must come after that call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form still disposes itself even if releasing the
        ' component container throws.
        Try
            ' The container is released only on an explicit Dispose call, where disposing is True;
            ' on the finalizer path other managed objects may already be gone, so they are left
            ' alone.
            If disposing Then
                ' The container can be Nothing when no container-owned components such as ToolTip1
                ' were added, and this check avoids calling Dispose on Nothing.
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            ' This runs on both the disposing and finalizer paths, so the Form releases its own
            ' window resources whatever happened above.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, Handles clauses elsewhere in the class can
    ''' bind to them, and assigning a new control to a field moves those handlers to the new
    ''' instance.
    ''' </summary>
    Friend WithEvents grpDichVu As System.Windows.Forms.GroupBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents grpDetail As System.Windows.Forms.GroupBox
    Friend WithEvents txtGhiChu As System.Windows.Forms.TextBox
    Friend WithEvents lblGhiChu As System.Windows.Forms.Label
    Friend WithEvents txtHoTen As System.Windows.Forms.TextBox
    Friend WithEvents lblHoTen As System.Windows.Forms.Label
    Friend WithEvents lblMaBN As System.Windows.Forms.Label
    Friend WithEvents txtTuoi As vLibrary.NumberTextBox
    Friend WithEvents lblTuoi As System.Windows.Forms.Label
    Friend WithEvents txtDiaChi As System.Windows.Forms.TextBox
    Friend WithEvents lblDiaChi As System.Windows.Forms.Label
    Friend WithEvents txtNgayKham As vLibrary.DateTextBox
    Friend WithEvents lblNgayKham As System.Windows.Forms.Label
    Friend WithEvents txtGioiTinh As System.Windows.Forms.ComboBox
    Friend WithEvents lblGioiTinh As System.Windows.Forms.Label
    Friend WithEvents txtNoiDung As System.Windows.Forms.TextBox
    Friend WithEvents lblNoiDung As System.Windows.Forms.Label
    Friend WithEvents txtHinhThucDT As System.Windows.Forms.ComboBox
    Friend WithEvents lblHinhThucDT As System.Windows.Forms.Label
    Friend WithEvents txtNgayTD As vLibrary.DateTextBox
    Friend WithEvents lblNgayTD As System.Windows.Forms.Label
    Friend WithEvents txtNgayKT As vLibrary.DateTextBox
    Friend WithEvents lblNgayKT As System.Windows.Forms.Label
    Friend WithEvents txtTrangThai As System.Windows.Forms.ComboBox
    Friend WithEvents lblTrangThai As System.Windows.Forms.Label
    Friend WithEvents grpCommand As System.Windows.Forms.Panel
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    ''' <summary>
    ''' The TabControl and its two TabPage fields are separate members, so code can refer to either
    ''' page directly rather than through the control's TabPages collection.
    ''' </summary>
    Friend WithEvents tblDichVu As System.Windows.Forms.TabControl
    Friend WithEvents pDichVu As System.Windows.Forms.TabPage
    Friend WithEvents pDetail As System.Windows.Forms.TabPage
    Friend WithEvents grpCommand1 As System.Windows.Forms.Panel
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents txtSoLuong As vLibrary.NumberTextBox
    Friend WithEvents lblSoLuong As System.Windows.Forms.Label
    Friend WithEvents txtTenDV As System.Windows.Forms.TextBox
    Friend WithEvents txtMaDV As System.Windows.Forms.TextBox
    Friend WithEvents lblTenDV As System.Windows.Forms.Label
    Friend WithEvents lblMaDV As System.Windows.Forms.Label
    Friend WithEvents txtDonGia As vLibrary.NumberTextBox
    Friend WithEvents lblDonGia As System.Windows.Forms.Label
    Friend WithEvents lblTitleDV As System.Windows.Forms.Label
    Friend WithEvents txtKhauTruTL As vLibrary.NumberTextBox
    Friend WithEvents lblGiamTru As System.Windows.Forms.Label
    Friend WithEvents lblGiamTruPT As System.Windows.Forms.Label
    Friend WithEvents txtKhauTru As vLibrary.NumberTextBox
    Friend WithEvents txtThanhTien As vLibrary.NumberTextBox
    Friend WithEvents lblThanhTien As System.Windows.Forms.Label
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
    Friend WithEvents txtSoPhieu As System.Windows.Forms.TextBox
    Friend WithEvents btnPrintRQ As System.Windows.Forms.Button
    Friend WithEvents txtTienSP As vLibrary.NumberTextBox
    Friend WithEvents txtTienCD As vLibrary.NumberTextBox
    Friend WithEvents txtMaCTV As System.Windows.Forms.ComboBox
    Friend WithEvents lblMaCTV As System.Windows.Forms.Label
    Friend WithEvents txtTienCTV As vLibrary.NumberTextBox
    Friend WithEvents lblTienCTV As System.Windows.Forms.Label
    Friend WithEvents txtMABN As System.Windows.Forms.TextBox
    Friend WithEvents txtKetQua As System.Windows.Forms.TextBox
    Friend WithEvents lblKetQua As System.Windows.Forms.Label
    Friend WithEvents txtTDVT As System.Windows.Forms.TextBox
    Friend WithEvents lblTDVT As System.Windows.Forms.Label
    ''' <summary>
    ''' Each grid column also has its own field, so code can reach a column through the field
    ''' instead of by index or name, and reordering the columns does not change what those fields
    ''' point to.
    ''' </summary>
    Friend WithEvents dtgDichVu As System.Windows.Forms.DataGridView
    Friend WithEvents btnSelDichVu As System.Windows.Forms.Button
    Friend WithEvents dtTT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtMaDV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtTenDV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtSoLuong As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtDonGia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtThanhTien As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtKetQua As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtMaPKCT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtOriginal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtKhauTru As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtTienSP As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' These fields are Public so outside code can set or read them, and nothing here gives them a
    ''' value, so CurrentId, LoaiPK, sLoaiPK and lstParent all start as Nothing until assigned.
    ''' </summary>
    Public CurrentId As String
    Public lstParent As System.Windows.Forms.ListView
    Public LoaiPK As String
    Public sLoaiPK As String
    ''' <summary>
    ''' The change flag starts at False, so a freshly built form reports no pending change until its
    ''' own code sets the flag.
    ''' </summary>
    Private mHasChange As Boolean = False
    ''' <summary>
    ''' As a Long with no initializer, this starts at 0 until the form's code assigns it.
    ''' </summary>
    Private CurrentDetailId As Long
    ''' <summary>
    ''' This table reference starts as Nothing, so any code that reads it before it has been filled
    ''' needs to check for Nothing.
    ''' </summary>
    Private dtLuongCD As System.Data.DataTable
    Private ReportName As String
    Private MABSTH As String
    ''' <summary>
    ''' As an Integer with no initializer, this starts at 0 until it is assigned.
    ''' </summary>
    Private SoBanInPK As Integer
End Class
