' Builds one of three clinic reports from a single date-range form, chosen by the public LoaiBC
' field. On load, InitInfo fills the patient-type combo and sets the dates, caption and enabled
' filters for that mode. The Preview and Print buttons then dispatch to ShowReportLK, ShowDSBHYT
' or ShowReport, passing 0 or 1 as the printer flag. Each report method builds SQL text, passes
' its filter conditions to vSQL.InsertPre, opens a DataSet through vADO, and binds it with caption
' parameters to a clsReport loaded from vADO.PathData. ShowReport and ShowReportLK also hand their
' DataSet to ReadPhieuKhamCT, which merges detail rows into it before binding.
Imports vLibrary
Imports VB = Microsoft.VisualBasic
Public Class frmBangKe_DV

    ''' <summary>
    ''' Mode selector: "LK" gives the appointment list, "BHYT" the insurance payment list, and any
    ''' other value, Nothing included, the daily service listing. It is read when the form loads and
    ''' again on each button click, so it must be set before the form is shown.
    ''' </summary>
    Public LoaiBC As String
    Sub InitInfo()
        txtNgayBD.Text = Today.Date
        txtNgayKT.Text = Today.Date
        vForms.ReadCmb(txtMaLoaiBN, "SELECT MaLoaiBN,TenLoaiBN FROM LoaiBN ORDER BY TenLoaiBN", "TenLoaiBN", "MaLoaiBN", "(Tất cả)")
        txtMaLoaiBN.SelectedIndex = 0
        txtMaLoaiBN.SelectedIndex = 0
        txtGioHanhChinh.SelectedIndex = 0
        ' LK moves both dates to tomorrow and disables the patient-type and shift filters, which
        ' the appointment query does not use.
        If LoaiBC = "LK" Then
            txtMaLoaiBN.Enabled = False
            txtGioHanhChinh.Enabled = False
            Me.Text = "Lịch hẹn khám"
            txtNgayBD.Text = DateAdd(DateInterval.Day, 1, Today.Date)
            txtNgayKT.Text = DateAdd(DateInterval.Day, 1, Today.Date)
        Else
            Me.Text = "Bảng kê dịch vụ theo ngày"
        End If
        ' This check follows the LK/Else block, so in BHYT mode the caption is first set to the
        ' service-listing title and then overwritten here.
        If LoaiBC = "BHYT" Then
            Me.Text = "Danh sách thanh toán bảo hiểm"
            txtMaLoaiBN.SelectedIndex = 1
            txtMaLoaiBN.Enabled = False
            txtGioHanhChinh.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Produces one row per exam (GROUP BY PK.MAPK). MIN picks header fields that repeat on every
    ''' joined detail row of that exam. Each SUM(IIF(...)) totals SOLUONG*DONGIA into one column by
    ''' MALOAIDV group, so two XN lines of 2×50000 and 1×30000 give XN = 130000. MAU, TTPT and
    ''' THUOCK are always 0. NAMSINH is the exam year minus Tuoi.
    ''' </summary>
    Sub ShowDSBHYT(ByVal toPrinter As Long)
        Dim r As New clsReport
        Dim rpt, lNgay As String
        Dim sSQL As String
        Dim ds As DataSet
        sSQL = "SELECT MIN(PK.HOTEN) AS HOTEN, MIN(IIF(GIOITINH=0,'Nam','Nữ')) AS GT, MIN(YEAR(PK.NGAYKHAM)-Tuoi) AS NAMSINH, MIN(SOTHEBHYT) AS THEBHYT," & _
            " MIN(PK.NGAYKHAM) AS NGAYKHAM, MIN(PK.MABENH) AS MABENH," & _
            " SUM(IIF(MALOAIDV IN ('XN'),SOLUONG*PC.DONGIA,0)) AS XN," & _
            " SUM(IIF(MALOAIDV IN ('SA','XQ'),SOLUONG*PC.DONGIA,0)) AS CDHA," & _
            " SUM(IIF(MALOAIDV IN ('DP','DTR'),SOLUONG*PC.DONGIA,0)) AS THUOC," & _
            " 0 AS MAU," & _
            " 0 AS TTPT," & _
            " SUM(IIF(MALOAIDV IN ('VT','VTYT'),SOLUONG*PC.DONGIA,0)) AS VTYT," & _
            " SUM(IIF(MALOAIDV IN ('DVKT','DVKTCAO'),SOLUONG*PC.DONGIA,0)) AS DVKT," & _
            " 0 AS THUOCK," & _
            " SUM(IIF(MALOAIDV IN ('KB'),SOLUONG*PC.DONGIA,0)) AS TKHAM " & _
            " FROM (PHIEUKHAM AS PK LEFT JOIN PHIEUKHAMCT AS PC ON PK.MAPK=PC.MAPK)" & _
            " LEFT JOIN DICHVU AS DV ON PC.MADV=DV.MADV GROUP BY PK.MAPK"
        ' Insurance patients are always forced here, whatever the combo shows. Both date bounds
        ' are inclusive.
        sSQL = vSQL.InsertPre(sSQL, "PK.MALOAIBN='BH'", "")
        sSQL = vSQL.InsertPre(sSQL, "PK.NGAYKHAM>=" & vSQL.vSQl(txtNgayBD.Value, "D"), "")
        sSQL = vSQL.InsertPre(sSQL, "PK.NGAYKHAM<=" & vSQL.vSQl(txtNgayKT.Value, "D"), "")
        rpt = "BC_TTBHYT.rpt"
        lNgay = "Từ ngày " + txtNgayBD.VNDate & " Đến ngày " + txtNgayKT.VNDate
        r.LoadReport(vADO.PathData & rpt)
        ds = vADO.OpenDataSet(sSQL, "BangKeDV", False)
        r.SetDataSource(ds)
        r.InitCrv(2, "")
        r.SetParam("lNgay", lNgay)
        r.SetParam("vAdmin", vAdmin)
        r.PrintReport(toPrinter, 1, Nothing)
    End Sub
    ''' <summary>
    ''' Requires ds.Tables(0) to have MAPK, TenDV, TienSP and TienBS columns. MAPK is made the
    ''' primary key so Rows.Find can locate the header row for each detail row. For every detail
    ''' row, the service name is appended to a comma-separated list, TienSP is added to TienSP, and
    ''' TienCD to TienBS. Example: details A (10000, 0) and B (5000, 2000) on one exam give "A, B",
    ''' 15000 and 2000. With On Error Resume Next, a failing statement is skipped rather than ending
    ''' the loop.
    ''' </summary>
    Sub ReadPhieuKhamCT(ByVal ds As DataSet)
        On Error Resume Next
        Dim R As DataRow
        Dim lMAPK, lMADV, lTENDV As String
        Dim nTienSP, nTienCD As Double
        Dim i, n As Integer
        Dim sSQL As String
        Dim dt As DataTable
        sSQL = "SELECT PC.MAPK,PC.MADV,TenDV,TienSP,TienCD " & _
            " FROM (PHIEUKHAMCT AS PC LEFT JOIN PHIEUKHAM AS P ON PC.MAPK=P.MAPK) " & _
            " LEFT JOIN DICHVU AS D ON PC.MADV=D.MADV " & _
            "ORDER BY P.NGAYKHAM,P.MABN "
        ' These use the same date, type and shift filters as ShowReport, so the detail rows cover
        ' the same set of exams as the header table.
        sSQL = vSQL.InsertPre(sSQL, "P.NgayKham>=" & vStrings.vSQL(txtNgayBD.Value, "D"), "")
        sSQL = vSQL.InsertPre(sSQL, "P.NgayKham<=" & vStrings.vSQL(txtNgayKT.Value, "D"), "")
        If txtMaLoaiBN.SelectedIndex > 0 Then
            sSQL = vSQL.InsertPre(sSQL, "P.MaLoaiBN=" & "'" & Replace(CStr(txtMaLoaiBN.SelectedValue), "'", "''") & "'", "")
        End If
        If txtGioHanhChinh.SelectedIndex > 0 Then
            ' The shift combo is offset by one. Index 1 matches stored value 0 and index 2 matches
            ' value 1, while index 0 adds no filter.
            sSQL = vSQL.InsertPre(sSQL, "P.GioHanhChinh=" & txtGioHanhChinh.SelectedIndex - 1, "")
        End If
        dt = vADO.OpenTable(sSQL, "BangKe_CT", False)
        n = dt.Rows.Count - 1
        Dim drTable As DataTable = ds.Tables(0)
        Dim arrPK(0) As DataColumn
        arrPK(0) = ds.Tables(0).Columns("MAPK")
        drTable.PrimaryKey = arrPK
        For i = 0 To n
            lMAPK = dt.Rows(i)("MAPK")
            ' This holds the service name (TenDV), not the code, so the list that is built is made
            ' of names.
            lMADV = dt.Rows(i)("TenDV")
            nTienSP = vConvert.CDouble(dt.Rows(i)("TienSP"), 0)
            nTienCD = vConvert.CDouble(dt.Rows(i)("TienCD"), 0)
            R = ds.Tables(0).Rows.Find(lMAPK)
            If Not dt Is Nothing Then
                lTENDV = vConvert.CString(R("TenDV"))
                If lTENDV = "" Then
                    lTENDV = lMADV
                Else
                    lTENDV = lTENDV + ", " + lMADV
                End If
                R("TenDV") = lTENDV
                R("TienSP") = vConvert.CDouble(R("TienSP"), 0) + nTienSP
                R("TienBS") = vConvert.CDouble(R("TienBS"), 0) + nTienCD
            End If
        Next
    End Sub
    ''' <summary>
    ''' Selects one row per PhieuKham with empty TenDV and zero TienSP/TienBS placeholder columns.
    ''' ReadPhieuKhamCT fills these placeholders, and it must run before SetDataSource.
    ''' </summary>
    Sub ShowReport(ByVal toPrinter As Integer)
        Dim sSQL As String = "", rpt As String
        Dim r As New clsReport, ds As DataSet
        Dim lNgay As String, dDate As Date, i As Integer = 0
        ' Errors in any step do not raise, so the cursor reset at the end still runs.
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        Dim LoaiPhieu = ""
        rpt = "BK_DichVu.rpt"
        sSQL = "SELECT MAPK,MABN,NgayKham,HoTen,Tuoi,IIF(P.GioiTinh=0,'Nam','Nữ') AS GioiTinh,DiaChi,NoiDung," & _
            " MaLoaiBN,SoTheBHYT,'' as TenDV,SoTien as TongTien,ChietKhau,0 as TienSP,0 as TienBS,GioHanhChinh " & _
            " FROM PhieuKham as P"
        sSQL = vSQL.InsertPre(sSQL, "P.NgayKham>=" & vStrings.vSQL(txtNgayBD.Value, "D"), "")
        sSQL = vSQL.InsertPre(sSQL, "P.NgayKham<=" & vStrings.vSQL(txtNgayKT.Value, "D"), "")
        If txtMaLoaiBN.SelectedIndex > 0 Then
            sSQL = vSQL.InsertPre(sSQL, "MaLoaiBN=" & "'" & Replace(CStr(txtMaLoaiBN.SelectedValue), "'", "''") & "'", "")
        End If
        If txtGioHanhChinh.SelectedIndex > 0 Then
            sSQL = vSQL.InsertPre(sSQL, "GioHanhChinh=" & txtGioHanhChinh.SelectedIndex - 1, "")
        End If
        ' When start equals end, the caption names a single day built from the date's parts.
        ' Otherwise it is a range using VNDate.
        If txtNgayBD.Value = txtNgayKT.Value Then
            dDate = txtNgayBD.Text
            lNgay = "Ngày " & vStrings.SetId(dDate.Day, 2) & " tháng " & vStrings.SetId(dDate.Month, 2) & " năm " & dDate.Year.ToString
        Else
            lNgay = "Từ ngày " + txtNgayBD.VNDate & " Đến ngày " + txtNgayKT.VNDate
        End If
        ds = vADO.OpenDataSet(sSQL, "BangKe_KB", False)
        Call ReadPhieuKhamCT(ds)
        r.LoadReport(vADO.PathData & rpt)
        r.SetDataSource(ds)
        r.InitCrv(2, "")
        r.SetParam("lNgay", lNgay)
        r.SetParam("LoaiPhieu", LoaiPhieu)
        r.SetParam("LoaiBN", txtMaLoaiBN.Text)
        r.SetParam("GioHanhChinh", txtGioHanhChinh.Text)
        r.SetParam("vAdmin", vAdmin)
        r.PrintReport(toPrinter, 1, Nothing)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Lists follow-up appointments whose NgayKhamKT falls in the inclusive range, ordered by date,
    ''' patient and ID. Only the date filters apply.
    ''' </summary>
    Sub ShowReportLK(ByVal toPrinter As Integer)
        Dim sSQL As String = ""
        Dim r As New clsReport
        Dim ds As DataSet
        Dim lNgay As String, dDate As Date, i As Integer
        i = 2
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        Dim rpt = "LichKham.rpt"
        sSQL = "SELECT BC.MABN,TENBN,GioiTinh,Tuoi,DiaChi,DienThoai,NgayKhamKT,LyDoKham  " + _
            " FROM BENHNHANCT as BC LEFT JOIN BENHNHAN AS B ON  BC.MABN=B.MABN " + _
            " ORDER BY NGAYKHAMKT,BC.MABN,ID"
        sSQL = vSQL.InsertPre(sSQL, "BC.NgayKhamKT>=" & vStrings.vSQL(txtNgayBD.Value, "D"), "")
        sSQL = vSQL.InsertPre(sSQL, "BC.NgayKhamKT<=" & vStrings.vSQL(txtNgayKT.Value, "D"), "")
        If txtNgayBD.Value = txtNgayKT.Value Then
            dDate = txtNgayBD.Text
            lNgay = "Ngày " & vStrings.SetId(dDate.Day, 2) & " tháng " & vStrings.SetId(dDate.Month, 2) & " năm " & dDate.Year.ToString
        Else
            lNgay = "Từ ngày " + txtNgayBD.VNDate & " Đến ngày " + txtNgayKT.VNDate
        End If
        ds = vADO.OpenDataSet(sSQL, "LichKham", False)
        Call ReadPhieuKhamCT(ds)
        r.LoadReport(vADO.PathData & rpt)
        r.SetDataSource(ds)
        r.InitCrv(2, "")
        r.SetParam("lNgay", lNgay)
        r.SetParam("vAdmin", vAdmin)
        r.PrintReport(toPrinter, 1, Nothing)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Calls InitInfo, so LoaiBC must already be set when the form loads.
    ''' </summary>
    Private Sub frmBCLuong_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        vForms.InitForm(Me)
        InitInfo()
    End Sub

    ''' <summary>
    ''' Preview passes 0 as toPrinter. Print passes 1. Both use the same LoaiBC dispatch.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Select Case LoaiBC
            Case "LK"
                ShowReportLK(0)
            Case "BHYT"
                ShowDSBHYT(0)
            Case Else
                ShowReport(0)
        End Select
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Select Case LoaiBC
            Case "LK"
                ShowReportLK(1)
            Case "BHYT"
                ShowDSBHYT(1)
            Case Else
                ShowReport(1)
        End Select
    End Sub
End Class
