' Builds a daily sales listing report from examination records within a date range, either as one
' total per day or as totals per day and service. On load, the seller name and address are read
' from application settings and a service picker is set up. The preview and print buttons both
' call ShowReport, which fills temporary tables, writes an amount-in-words column row by row, then
' binds a dataset to a Crystal Reports template. On closing, the seller fields are written back
' only if they differ from the values kept in their Tag at load.
Imports vLibrary.vStrings
Imports vLibrary.vADO
Imports vLibrary.vForms
Imports ClinicManager.cGeneral
Public Class frmBCBangKe

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Public LoaiBC As String

    ''' <summary>
    ''' Service picker bound to txtTenDV; when its rId is not empty, it filters only the per-service
    ''' report.
    ''' </summary>
    Private WithEvents csMaDV As vLibrary.cSelItem

    Public Sub InitInfo()
        txtNgayBD.Text = Today.Date.ToString
        txtNgayKT.Text = Today.Date.ToString
        Dim sNguoiBH As String = vLibrary.vAppSetting.GetKeyValue("BKHangHoa", "NguoiBH", "")
        Dim sNoiBH As String = vLibrary.vAppSetting.GetKeyValue("BKHangHoa", "DiaChiBH", vLibrary.General.CompanyAddress)
        txtNguoiBH.Text = sNguoiBH
        txtNoiBH.Text = sNoiBH

        ' Tag keeps the loaded values so FormClosing can save just the fields the user changed.
        txtNguoiBH.Tag = txtNguoiBH.Text
        txtNoiBH.Tag = txtNoiBH.Text

        ' Index 0 picks the per-day template, and any other index picks the per-service one.
        txtMauBC.SelectedIndex = 0

        csMaDV = New vLibrary.cSelItem
        With csMaDV
            .SetTextSel(txtTenDV)
            .gSql = "SELECT MADV,TenDV FROM DichVu WHERE TrangThai=0 AND MADV"
            .iSql = "SELECT MADV,TenDV FROM DichVu WHERE TenDV"
        End With
    End Sub


    ''' <summary>
    ''' toPrinter is 0 from Preview and 1 from Print and is handed to PrintReport unchanged.
    ''' </summary>
    Public Sub ShowReport(ByVal toPrinter As Int32)
        Dim clsReport As New vLibrary.clsReport
        Me.Cursor = Cursors.WaitCursor
        Dim sSql, sTmp As String
        Dim i As Int32
        vLibrary.vSQL.CreateFile()
        Dim MADV, NgayKham As String
        Dim SoTien As Double
        Dim Temp As Long
        Dim tb As DataTable
        Dim ds As DataSet
        ' Each branch sets sTmp to a template file and sSql to the final query; both then go
        ' through the shared report code below.
        If txtMauBC.SelectedIndex = 0 Then
            ' Records with TrangThai 2 are left out; SoTienChu starts as an empty placeholder that
            ' the loop below fills.
            sSql = "SELECT NgayKham,SUM(SoTien) as TongTien,'' as SoTienChu FROM PhieuKham WHERE TrangThai <> 2 GROUP BY NgayKham "
            sSql = vLibrary.vSQL.InsertPre(sSql, "NgayKham>=" & vStrings.vSQL(txtNgayBD.Value, "D"))
            sSql = vLibrary.vSQL.InsertPre(sSql, "NgayKham<=" & vStrings.vSQL(txtNgayKT.Value, "D"))

            ' The totals go into the temporary table PhieuKhamTT so that each row's amount in
            ' words can be written into it.
            Temp = vLibrary.vSQL.SqlToTmpFile1(sSql, "PhieuKhamTT")
            sSql = "SELECT * FROM " & vLibrary.vSQL.TmpTable & "PhieuKhamTT"

            tb = OpenTable(sSql, "PhieuKhamTT")
            ' For each day, the total becomes words plus " đồng" and goes into the row with that
            ' date; for example, records of 100000 and 50000 on one day give one row with TongTien
            ' 150000.
            For i = 0 To tb.Rows.Count - 1
                SoTien = vLibrary.vConvert.CDouble(tb.Rows(i)("TongTien"))
                NgayKham = vLibrary.vDateTime.FormatDate(tb.Rows(i)("NgayKham"), "A")
                sSql = "UPDATE " & vLibrary.vSQL.TmpTable & "PhieuKhamTT SET SoTienChu='" & vLibrary.vConvert.NumToString1(SoTien) & " đồng' WHERE NgayKham=" & vStrings.vSQL(NgayKham, "D")
                ExcuteSQL(sSql)
            Next
            ' Each record is joined to its day's total so every line carries that day's amount in
            ' words; SoLuong and DonGia are fixed at 0 here.
            sSql = "SELECT MABN,P.NgayKham,HoTen,0 as SoLuong,0 as DonGia,SoTien as ThanhTien,SoTienChu FROM PhieuKham as P LEFT JOIN " & vLibrary.vSQL.TmpTable & "PhieuKhamTT as PTT  ON P.NgayKham=PTT.NgayKham WHERE P.TrangThai <> 2 ORDER BY MABN "
            sTmp = "BKBANLE.rpt"
            sSql = vLibrary.vSQL.InsertPre(sSql, "P.NgayKham>=" & vStrings.vSQL(txtNgayBD.Value, "D"))
            sSql = vLibrary.vSQL.InsertPre(sSql, "P.NgayKham<=" & vStrings.vSQL(txtNgayKT.Value, "D"))
        Else
            sTmp = "BKBANLE_DV.rpt"
            ' Totals are quantity times price per day and service; for example, 2 at 30000 plus 1
            ' at 40000 for one service on one day gives 100000.
            sSql = "SELECT NgayKham,MaDV,SUM(SoLuong*DonGia) as TongTien,'' as SoTienChu " & _
                   " FROM PhieuKhamCT LEFT JOIN PhieuKham ON PhieuKhamCT.MAPK=PhieuKham.MAPK WHERE PhieuKham.TrangThai <> 2 GROUP BY NgayKham,MADV "
            sSql = vLibrary.vSQL.InsertPre(sSql, "NgayKham>=" & vStrings.vSQL(txtNgayBD.Value, "D"))
            sSql = vLibrary.vSQL.InsertPre(sSql, "NgayKham<=" & vStrings.vSQL(txtNgayKT.Value, "D"))

            Temp = vLibrary.vSQL.SqlToTmpFile1(sSql, "PhieuKhamTT")
            sSql = "SELECT * FROM " & vLibrary.vSQL.TmpTable & "PhieuKhamTT"

            tb = OpenTable(sSql, "PhieuKhamTT")
            For i = 0 To tb.Rows.Count - 1
                SoTien = vLibrary.vConvert.CDouble(tb.Rows(i)("TongTien"))
                NgayKham = vLibrary.vDateTime.FormatDate(tb.Rows(i)("NgayKham"), "A")
                MADV = vLibrary.vConvert.CString(tb.Rows(i)("MADV"))
                ' MADV is part of the match so each day-and-service row gets its own words.
                sSql = "UPDATE " & vLibrary.vSQL.TmpTable & "PhieuKhamTT SET SoTienChu='" & vLibrary.vConvert.NumToString1(SoTien) & " đồng' WHERE NgayKham=" & vStrings.vSQL(NgayKham, "D") & " AND MADV='" & MADV & "'"
                ExcuteSQL(sSql)
            Next

            sSql = "SELECT MABN,NgayKham,HoTen,SoLuong,PC.DonGia, SoLuong*PC.DonGia as ThanhTien,'' as SoTienChu,PC.MADV,DV.TenDV " & _
                       "  FROM (PhieuKhamCT AS PC LEFT JOIN PhieuKham as P ON PC.MAPK=P.MAPK) LEFT JOIN DICHVU AS DV ON PC.MADV=DV.MADV " & _
                       " WHERE P.TrangThai <> 2 ORDER BY MABN,MAPKCT"
            ' An empty rId means every service is included.
            If csMaDV.rId <> "" Then
                sSql = vLibrary.vSQL.InsertPre(sSql, "PC.MADV=" & vStrings.vSQL(csMaDV.rId, ""))
            End If
            sSql = vLibrary.vSQL.InsertPre(sSql, "P.NgayKham>=" & vStrings.vSQL(txtNgayBD.Value, "D"))
            sSql = vLibrary.vSQL.InsertPre(sSql, "P.NgayKham<=" & vStrings.vSQL(txtNgayKT.Value, "D"))

            ' Detail lines go to the temporary table PhieuKhamCT, and the final query joins them
            ' to the totals by both service and date.
            Temp = vLibrary.vSQL.SqlToTmpFile1(sSql, "PhieuKhamCT")


            sSql = "SELECT MABN,PK.NgayKham,HoTen,SoLuong,PK.DonGia, SoLuong*PK.DonGia as ThanhTien,PT.SoTienChu,PK.MADV,PK.TenDV " & _
                    "  FROM " & vLibrary.vSQL.TmpTable & "PhieuKhamCT AS PK LEFT JOIN " & vLibrary.vSQL.TmpTable & "PhieuKhamTT as PT ON (PK.MADV=PT.MADV AND PK.NgayKham=PT.NgayKham)"
        End If
        ' The template is loaded from the PathData folder; the SoTienChu parameter is passed
        ' empty, and the amounts in words come from the data column.
        clsReport.LoadReport(PathData() & sTmp)

        ds = OpenDataSet(sSql, "BangKeDV")
        clsReport.SetDataSource(ds)
        clsReport.InitCrv()
        clsReport.SetParam("NguoiBH", txtNguoiBH.Text)
        clsReport.SetParam("DiaChiBH", txtNoiBH.Text)
        clsReport.SetParam("SoTienChu", "")
        clsReport.SetParam("vAdmin", vAdmin)
        clsReport.PrintReport(toPrinter)
        Me.Cursor = Cursors.Default
    End Sub

#Region "Process"


    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#End Region

    Private Sub frmBCBangKe_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Tag holds the value loaded in InitInfo, so unchanged text is not written again.
        If txtNguoiBH.Text <> txtNguoiBH.Tag Then
            vLibrary.vAppSetting.SetKeyValue("BKHangHoa", "NguoiBH", txtNguoiBH.Text)
        End If
        If txtNoiBH.Text <> txtNoiBH.Tag Then
            vLibrary.vAppSetting.SetKeyValue("BKHangHoa", "DiaChiBH", txtNoiBH.Text)
        End If
    End Sub


    Private Sub frmBCBangKe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm(Me)
        InitInfo()
    End Sub


    Private Sub txtMauBC_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMauBC.SelectedIndexChanged
        ' The service picker is enabled only for the per-service template, the only branch of
        ' ShowReport that reads csMaDV.
        If txtMauBC.SelectedIndex = 0 Then
            txtTenDV.Enabled = False
        Else
            txtTenDV.Enabled = True
        End If
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Call ShowReport(0)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Call ShowReport(1)
    End Sub
End Class
