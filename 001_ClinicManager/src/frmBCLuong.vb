' Builds staff payroll reports from exam detail lines over a date range and sends them to a report
' for preview or printing. The caller sets LoaiBC before the form loads, because Load calls
' InitInfo, which picks titles, enabled filters and combo items from it. Values up to 2 go to
' ShowReport, which builds one grouped query, narrows it with InsertPre filters and passes it to
' BCLUONG.rpt. Any other value goes to ShowBangLuong, which unions several aggregates into a
' temporary BangLuong table, re-sums them per staff member and patient type, and feeds
' BANGLUONG_TH.rpt.
Imports vLibrary.vForms
Imports vLibrary.vDateTime
Imports vLibrary.vSQL
Imports vLibrary.vStrings
Imports vLibrary.vADO
Public Class frmBCLuong
    ''' <summary>
    ''' Selects the report variant: 0 to 3 are handled explicitly, and the button handlers send
    ''' anything above 2 to ShowBangLuong.
    ''' </summary>
    Public LoaiBC As Integer
    ''' <summary>
    ''' Bound to txtTenDV; its rId is the service filter read by ShowReport, and an empty rId means
    ''' no service filter.
    ''' </summary>
    Private WithEvents csMaDV As vLibrary.cSelItem
    ''' <summary>
    ''' Its Value is empty for the "(Cả hai)" item, which means no patient-type filter; "CONGGOP"
    ''' exists only when LoaiBC is 3.
    ''' </summary>
    Private WithEvents clsLoaiBN As vLibrary.clsCombo

    Public Sub InitInfo()


        txtNgayBD.Text = FirstDM(Today.Date)
        txtNgayKT.Text = LastDM(Today.Date)

        clsLoaiBN = New vLibrary.clsCombo
        clsLoaiBN.SetTCombo(txtLoaiBN)

        ReadCmb(txtTenBS, "SELECT MANV,TenNV FROM NhanVien WHERE MaChucVu='BS'", "TenNV", "MANV", "(Tất cả)")
        ReadCmb(clsLoaiBN, "SELECT * FROM LoaiBN", "TenLoaiBN", "MaLoaiBN")
        ' The empty value on this item lets both report methods skip the MaLoaiBN condition.
        clsLoaiBN.AddItem("(Cả hai)", "", 0)
        txtLoaiBN.SelectedIndex = 0
        txtTenBS.SelectedIndex = 0


        'Init Su Kien
        csMaDV = New vLibrary.cSelItem
        With csMaDV
            .SetTextSel(txtTenDV)
            .gSql = "SELECT MADV,TenDV FROM DichVu WHERE TrangThai=0 AND MADV"
            .iSql = "SELECT MADV,TenDV FROM DichVu WHERE TenDV"
        End With
        ' ShowReport forces its own service filter for variant 0, and ShowBangLuong reads neither
        ' the staff nor the service control, so those inputs are disabled where they would have no
        ' effect.
        Select Case LoaiBC
            Case 0
                lblTitle.Text = "BẢNG TÍNH LƯƠNG KHÁM"
                Me.Text = "Lương khám"
                txtTenDV.Enabled = False
            Case 1
                lblTitle.Text = "BẢNG TÍNH LƯƠNG CHỈ ĐỊNH"
                Me.Text = "Lương chỉ định"
            Case 2
                lblTitle.Text = "BẢNG TÍNH LƯƠNG SẢN PHẨM"
                Me.Text = "Lương sản phẩm"
            Case 3
                lblTitle.Text = "BẢNG TỔNG HỢP LƯƠNG"
                Me.Text = "Tổng hợp lương"
                txtTenBS.Enabled = False
                txtTenDV.Enabled = False
                ' Only ShowBangLuong checks for "CONGGOP"; it merges all patient types per staff
                ' member.
                clsLoaiBN.AddItem("Cộng gộp cả hai", "CONGGOP", -1)


        End Select

    End Sub

    ''' <summary>
    ''' toPrinter is passed straight to PrintReport; the buttons send 0 for preview and 1 for print.
    ''' </summary>
    Public Sub ShowReport(ByVal toPrinter As Integer)
        Dim gSQL, fldGroup As String
        gSQL = ""
        Dim gRpt As New vLibrary.clsReport
        Me.Cursor = Cursors.WaitCursor
        Dim rptFile, lNgay As String

        rptFile = "BCLUONG.rpt"

        ' Variant 1 groups by MABSCD with TiLeLuongCD, the others by MABSTH with TiLeLuongSP. For
        ' example, SoLuong 2 at DonGia 150000 with a rate of 10 gives TongTien 300000 and
        ' TienLuong 30000.
        If LoaiBC = 1 Then
            gSQL = "SELECT MABSCD,TenNV,PC.MADV,TenDV,SUM(PC.SOLUONG) as SoCa,SUM(PC.SoLuong*PC.DonGia) as TongTien, SUM(PC.SoLuong*PC.DonGia*PC.TiLeLuongCD/100) as TienLuong" & _
             ",AVG(PC.TiLeLuongCD) as TiLe " & _
             " FROM ((PhieuKhamCT as PC LEFT JOIN PhieuKham as PK ON PC.MAPK=PK.MAPK) " & _
             " LEFT JOIN DichVu as DV ON PC.MADV=DV.MADV ) LEFT JOIN NhanVien as NV ON PC.MABSCD=NV.MaNV " & _
             " WHERE PC.TrangThai <> 2 AND MABSCD <> '' AND PC.MADV NOT LIKE 'PKB%' GROUP BY  MABSCD,TenNV,PC.MADV,TenDV "
        Else
            gSQL = "SELECT MABSTH,TenNV,PC.MADV,TenDV,SUM(PC.SOLUONG) as SoCa,SUM(PC.SoLuong*PC.DonGia) as TongTien, SUM(PC.SoLuong*PC.DonGia*PC.TiLeLuongSP/100) as TienLuong" & _
             ",AVG(PC.TiLeLuongSP) as TiLe " & _
             " FROM ((PhieuKhamCT as PC LEFT JOIN PhieuKham as PK ON PC.MAPK=PK.MAPK) " & _
             " LEFT JOIN DichVu as DV ON PC.MADV=DV.MADV ) LEFT JOIN NhanVien as NV ON PC.MABSTH=NV.MaNV " & _
             " WHERE PC.TrangThai <> 2 AND MABSTH <> ''  GROUP BY  MABSTH,TenNV,PC.MADV,TenDV "
            ' Variant 0 keeps only PKB% services and variant 2 excludes them, so the two do not
            ' overlap.
            If LoaiBC = 0 Then  'PHI THUOC BV
                gSQL = InsertPre(gSQL, "PC.MADV LIKE 'PKB%'")
            Else
                gSQL = InsertPre(gSQL, "PC.MADV NOT LIKE 'PKB%'")
            End If
        End If
        ' Both date bounds are inclusive, so a one-day range keeps that day's exams.
        gSQL = InsertPre(gSQL, "PK.NgayKham>=" & vStrings.vSQL(txtNgayBD.Value, "D"))
        gSQL = InsertPre(gSQL, "PK.NgayKham<=" & vStrings.vSQL(txtNgayKT.Value, "D"))
        ' The grouping field goes to the report as a parameter: it is TENBS by default, TENDV when
        ' a service is chosen, and always TenDV for variant 0.
        fldGroup = "TENBS"

        If clsLoaiBN.Value <> "" Then
            gSQL = InsertPre(gSQL, "MaLoaiBN=" & vStrings.vSQL(clsLoaiBN.Value))
        End If

        If csMaDV.rId <> "" Then
            ' Single quotes are doubled so the id stays inside the SQL literal.
            gSQL = InsertPre(gSQL, "PC.MADV='" & Replace(csMaDV.rId, "'", "''") & "'")
            fldGroup = "TENDV"
        End If
        If LoaiBC = 0 Then
            fldGroup = "TenDV"
        End If

        ' The staff filter uses the same column the query groups by, MABSCD for variant 1 and
        ' MABSTH otherwise.
        If txtTenBS.SelectedValue <> "" Then
            If LoaiBC = 1 Then
                gSQL = InsertPre(gSQL, "MABSCD='" & Replace(txtTenBS.SelectedValue.ToString, "'", "''") & "'")
            Else
                gSQL = InsertPre(gSQL, "MABSTH='" & Replace(txtTenBS.SelectedValue.ToString, "'", "''") & "'")
            End If
        End If
        ' A single-day range is shown as one date; any other range is shown as from/to.
        If txtNgayBD.Value = txtNgayKT.Value Then
            Dim lD As Date = CDate(txtNgayBD.Text)
            lNgay = "Ngày " & SetId(lD.Day, 2) & " tháng " & SetId(lD.Month, 2) & " năm " & lD.Year.ToString
        Else
            lNgay = "Từ ngày " + txtNgayBD.VNDate & " Đến ngày " + txtNgayKT.VNDate
        End If

        gRpt.LoadReport(PathData() & rptFile)
        Dim gDS As DataSet
        gDS = OpenDataSet(gSQL, "BANGLUONG")
        gRpt.SetDataSource(gDS)
        gRpt.InitCrv(1)

        gRpt.SetParam("lNgay", lNgay)
        gRpt.SetParam("LoaiBC", LoaiBC)
        gRpt.SetParam("fldGroup", fldGroup)

        gRpt.PrintReport(toPrinter)

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each union branch fills only its own columns and puts zeros in the rest, so the second
    ''' query's SUMs add the categories side by side for each staff member.
    ''' </summary>
    Public Sub ShowBangLuong(ByVal toPrinter As Long)

        Dim gSQL, fldGroup As String
        gSQL = ""
        Dim gRpt As New vLibrary.clsReport
        Me.Cursor = Cursors.WaitCursor
        Dim rptFile, lNgay As String

        rptFile = "BANGLUONG_TH.rpt"

        gSQL = "SELECT MaLoaiBN,MABSCD AS MABS, 0.0 AS SoLuong,0.0  AS TienKham,0.0 AS LuongKham, SUM(PC.SoLuong*PC.DonGia) AS SoTienCD, SUM(TienCD) AS LuongCD, 0.0 AS TienSP,0.0 as LuongSP,0.0 as TienKhac,0.0 as LuongKhac " & _
               "FROM PhieuKhamCT AS PC LEFT JOIN PhieuKham AS PK  ON PC.MAPK=PK.MAPK " & _
               "WHERE MABSCD <>'' " & _
               "GROUP BY MABSCD, MaLoaiBN " & _
               "UNION ALL " & _
               "SELECT MaLoaiBN, MABSTH AS MABS, 0 AS SoLuong, 0 AS TienKham, 0 AS LuongKham, " & _
               "0 AS SoTienCD,0 AS LuongCD, SUM(PC.SoLuong*PC.DonGia) AS TienSP, SUM(TienSP) AS LuongSP, 0 AS TienKhac, 0 AS LuongKhac " & _
               "FROM PhieuKhamCT AS PC LEFT JOIN PhieuKham AS PK ON PC.MAPK=PK.MAPK  WHERE MABSTH<>'' AND MADV NOT LIKE 'PKB%' " & _
               "GROUP BY MABSTH, MaLoaiBN " & _
               "UNION ALL " & _
               "SELECT MaLoaiBN, MABSTH AS MABS, SUM(PC.SoLuong) as SoLuong,SUM(PC.SoLuong*PC.DonGia) AS TienKham,SUM(TienSP) AS LuongKham, 0 AS SoTienCD, " & _
               "0 AS LuongCD,0 as TienSP,  0 as LuongSP , 0 AS TienKhac, 0 AS LuongKhac " & _
               "FROM PhieuKhamCT AS PC LEFT JOIN PhieuKham AS PK  ON PC.MAPK=PK.MAPK WHERE MABSTH<>'' AND MADV LIKE 'PKB%'" & _
               "GROUP BY MABSTH, MaLoaiBN "
        ' These conditions are inserted before the PhieuKhac branch is appended, so that branch
        ' keeps only its own NgayPS bounds.
        gSQL = InsertPreUn(gSQL, "PK.NgayKham>=" & vStrings.vSQL(txtNgayBD.Value, "D"))
        gSQL = InsertPreUn(gSQL, "PK.NgayKham<=" & vStrings.vSQL(txtNgayKT.Value, "D"))
        gSQL = InsertPreUn(gSQL, "PK.TrangThai <> 2")

        ' PhieuKhac rows are tagged 'BT' as their patient type.
        gSQL = gSQL & " UNION ALL " & _
               "SELECT 'BT' as MaLoaiBN,MANV as MABS,0 AS SoLuong,0  AS TienKham,0 AS LuongKham,0  AS SoTienCD, " & _
               "0 AS LuongCD,0 AS TienSP,0 as LuongSP,SUM(SoTien) as TienKhac,SUM(TienLuong) as LuongKhac  " & _
               "FROM PhieuKhac WHERE NgayPS>=" & vStrings.vSQL(txtNgayBD.Value, "D") & _
               " AND NgayPS<=" & vStrings.vSQL(txtNgayKT.Value, "D") & " GROUP BY MANV "

        ' The union result is written to a temporary BANGLUONG table, which the next query reads
        ' through the TmpTable prefix.
        vLibrary.vSQL.CreateFile()
        vLibrary.vSQL.SqlToTmpFile1(gSQL, "BANGLUONG", "")
        ' The second pass sums each category per MABS, name and patient type.
        gSQL = "SELECT MABS,TenNV as HoTen,P.MaLoaiBN AS MaLoaiBN,SUM(P.SoLuong) AS SoLuong,SUM(P.TienKham) as TienKham,SUM(P.LuongKham) as LuongKham," & _
               "SUM(P.SoTienCD) AS TienCD,SUM(P.LuongCD) as LuongCD,SUM(P.TienSP) as TienSP,SUM(P.LuongSP) as LuongSP,SUM(P.TienKhac) as TienKhac," & _
               "SUM(P.LuongKhac) as LuongKhac  " & _
               "FROM " & vLibrary.vSQL.TmpTable & "BangLuong as P LEFT JOIN NhanVien as NV ON P.MABS=NV.MaNV " & _
               "GROUP BY MABS,TENNV,MaLoaiBN"


        'Loai benh nhân

        If clsLoaiBN.Value <> "" And clsLoaiBN.Value <> "CONGGOP" Then
            ' Because this filter compares MaLoaiBN, the 'BT' rows from PhieuKhac drop out unless
            ' 'BT' is the type chosen.
            gSQL = InsertPre(gSQL, "MaLoaiBN=" & vStrings.vSQL(clsLoaiBN.Value))
        End If

        ' The patient-type column becomes an empty literal and is removed from GROUP BY, so each
        ' staff member gets one merged row.
        If clsLoaiBN.Value = "CONGGOP" Then
            gSQL = Replace(gSQL, "P.MaLoaiBN", "''")
            gSQL = Replace(gSQL, ",MaLoaiBN", "")
        End If

        lNgay = "Từ ngày " & txtNgayBD.VNDate & " Đến ngay " & txtNgayKT.VNDate

        gRpt.LoadReport(PathData() & rptFile)
        Dim gDS As DataSet
        gDS = OpenDataSet(gSQL, "BANGLUONG")
        gRpt.SetDataSource(gDS)
        gRpt.InitCrv(2)

        gRpt.SetParam("lNgay", lNgay)
        gRpt.PrintReport(toPrinter)

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub frmBCLuong_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' InitForm runs before InitInfo sets the dates and fills the combos.
        InitForm(Me)
        InitInfo()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' Preview sends 0 to the chosen report method, and the Print button below sends 1.
        If LoaiBC <= 2 Then
            ShowReport(0)
        Else
            ShowBangLuong(0)
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If LoaiBC <= 2 Then
            ShowReport(1)
        Else
            ShowBangLuong(1)
        End If
    End Sub
End Class
