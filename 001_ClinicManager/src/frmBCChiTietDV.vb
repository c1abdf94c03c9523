' Builds a detailed service report from the exam detail lines, filtered by prescribing doctor,
' performing doctor, patient type, date range and an optional service. InitInfo fills the filter
' controls on load. ListData turns the current filters into one SQL query, shows the rows in
' lstDichVu with a total row, and keeps the query in SqlFilter. The print handler calls ListData
' first, then passes that query to the CHITIET_DV report together with heading parameters.
' Choosing a service changes the name column from service name to patient name, both on screen and
' in print.
Imports vLibrary.mListView
Imports vLibrary.vADO
Imports vLibrary.vMsg
Imports vLibrary.vConvert
Imports vLibrary.vStrings
Imports vLibrary.vForms
Imports vLibrary.vSQL

Public Class frmBCChiTietDV
    ''' <summary>
    ''' Service picker bound to txtTenDV; an empty rId means no service is chosen, and that decides
    ''' both the service filter and which name column is shown.
    ''' </summary>
    Private WithEvents csMaDV As vLibrary.cSelItem
    Private SqlFilter As String

   #Region "Init Form"
    Sub InitInfo()
        ReadCmb(txtMaBSCD, "SELECT MANV,TenNV FROM NhanVien WHERE MaChucVu='BS'", "TenNV", "MANV", "(Tất cả)")
        ReadCmb(txtMaBSTH, "SELECT MANV,TenNV FROM NhanVien WHERE MaChucVu='BS'", "TenNV", "MANV", "(Tất cả)")
        ReadCmb(txtLoaiBN, "SELECT * FROM LoaiBN", "TenLoaiBN", "MaLoaiBN", "(Cả hai)")

        csMaDV = New vLibrary.cSelItem
        csMaDV.SetTextSel(txtTenDV)
        ' The code lookup only accepts services with TrangThai 0, while the name lookup has no
        ' status condition.
        csMaDV.gSql = "SELECT MADV,TenDV FROM DichVu WHERE TrangThai=0 AND MADV"
        csMaDV.iSql = "SELECT MADV,TenDV FROM DichVu WHERE TenDV"

        txtNgayBD.Text = Today.ToString
        txtNgayKT.Text = Today.ToString
        txtLoaiBN.SelectedIndex = 0
    End Sub

    Sub ListData()
        Dim lSql, NameFld, lIds As String
        Dim lMoneys As Double = 0
        Dim lSubTotal1 As Double = 0

        lSql = "SELECT MABN, NGAYKHAM, HOTEN, TenDV, PC.MADV, PC.SoLuong, PC.DonGia, PC.SoLuong*PC.DonGia" & _
                " AS SoTien, NV1.TenNV AS TenBSCD, MABSCD, NV2.TenNV AS TenBSTH, MABSTH, PC.TiLeLuongSP, PC.TiLeLuongCD " & _
                " FROM (((PhieuKhamCT AS PC LEFT JOIN PhieuKham AS PK ON PC.MAPK=PK.MAPK)" & _
                " LEFT JOIN DichVu AS DV  ON PC.MADV=DV.MADV) LEFT JOIN NhanVien AS NV1 ON PC.MABSCD=NV1.MANV) LEFT JOIN NhanVien AS NV2 " & _
                " ON PC.MABSTH=NV2.MANV WHERE PK.TrangThai <> 2 ORDER BY NgayKham,MABN "

        lIds = csMaDV.rId
        ' When a service is chosen, every row is that same service, so the name column shows the
        ' patient instead.
        NameFld = IIf(lIds = "", "TenDV", "HoTen")
        lstDichVu.Columns(2).Text = IIf(lIds = "", "Tên dịch vụ", "Tên bệnh nhân")
        If lIds <> "" Then
            ' A filter is added only when its control holds a value; an empty selection means all
            ' values.
            lSql = InsertPre(lSql, "PC.MADV=" & vStrings.vSQL(lIds, ""), "")
        End If
        If txtMaBSCD.SelectedValue <> "" Then _
            lSql = InsertPre(lSql, "MABSCD=" & vStrings.vSQL(txtMaBSCD.SelectedValue, ""), "")
        If txtMaBSTH.SelectedValue <> "" Then _
            lSql = InsertPre(lSql, "MABSTH=" & vStrings.vSQL(txtMaBSTH.SelectedValue, ""), "")

        ' Both date bounds are always applied and inclusive, so equal start and end dates select a
        ' single day.
        lSql = InsertPre(lSql, "NgayKham>=" & vStrings.vSQL(txtNgayBD.Value, "D"), "")
        lSql = InsertPre(lSql, "NgayKham<=" & vStrings.vSQL(txtNgayKT.Value, "D"), "")
        If txtLoaiBN.SelectedValue <> "" Then
            lSql = InsertPre(lSql, "MaLoaiBN=" & vStrings.vSQL(txtLoaiBN.SelectedValue, ""), "")
        End If

        mListView.ViewInfo(lstDichVu, lSql, 0, "MaBN", "NgayKham", NameFld, "+SoLuong", _
                "+DonGia", "+SoTien", "TenBSCD", "+TileLuongCD", "TenBSTH", "+TileLuongSP")
        ' Printing reuses this query and rebuilds it first, so the report shows the rows for the
        ' current filter settings.
        SqlFilter = lSql

        ' The total row is added only when the query returned rows.
        If lstDichVu.Items.Count > 0 Then
            lstDichVu.Focus()
            lstDichVu.Items(0).Selected = True

            ' Index 5 is SoTien in the ViewInfo field order (MaBN 0, NgayKham 1, name 2, SoLuong
            ' 3, DonGia 4, SoTien 5), so reordering those fields means changing this index and the
            ' AddItem positions below it.
            lMoneys = mListView.SummaryColumn(lstDichVu, 5)
            mListView.AddItem(lstDichVu, 0, "", "", "Tổng tiền", "", "", FormatNumber(lMoneys))
        End If
    End Sub

#End Region

#Region "Init events"

    Private Sub frmDSDichVu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call InitForm(Me)
        Call InitInfo()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Call ListData()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim lReport As New vLibrary.clsReport
        Dim ds As DataSet
        Dim lReportName, lSelect, rFilter As String
        ' A single space is sent to the report when no doctor is chosen.
        Dim BSCD As String = " "
        Dim BSTH As String = " "
        Dim NgayIn As System.DateTime
        Dim lNgay As String
        lReportName = "TENDV"
        Call ListData()
        rFilter = SqlFilter

        If txtMaBSCD.SelectedValue <> "" Then BSCD = txtMaBSCD.Text
        If txtMaBSTH.SelectedValue <> "" Then BSTH = txtMaBSTH.Text
        ' FldName tells the report which name column to print and mirrors the NameFld switch in
        ' ListData.
        If csMaDV.rId <> "" Then lReportName = "HOTEN"
        ' A one-day range gets a single-date heading; any other range gets a from–to heading.
        If txtNgayBD.Value = txtNgayKT.Value Then
            NgayIn = CDate(txtNgayBD.Text)
            lNgay = "Ngày " & SetId(NgayIn.Day, 2) & " tháng " & SetId(NgayIn.Month, 2) & " năm " & NgayIn.Year.ToString
        Else
            lNgay = "Từ ngày " + txtNgayBD.VNDate & " Đến ngày " + txtNgayKT.VNDate
        End If
        Me.Cursor = Cursors.WaitCursor
        lReport.LoadReport(PathData() & "CHITIET_DV.rpt")
        ds = OpenDataSet(rFilter, "CTDichVu", False)
        lReport.SetDataSource(ds)
        lReport.InitCrv(1, "")
        lReport.SetParam("TenBSCD", BSCD)
        lReport.SetParam("TenBSTH", BSTH)
        lReport.SetParam("lNgay", lNgay)
        lReport.SetParam("FldName", lReportName)
        lReport.SetParam("vAdmin", vAdmin)

        Me.Cursor = Cursors.Default
        lReport.PrintReport(0, 1, Nothing)
    End Sub
#End Region

End Class
