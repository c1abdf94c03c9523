' Builds and shows income and expense reports for a form whose report kind is chosen by the public
' LoaiBC string, which must be set before the form loads. On load, InitInfo sets the default
' dates, title and voucher list and reads the MauSoQuy setting. The Preview and Print buttons call
' ShowReport, which picks a query and a .rpt file by LoaiBC, adds date and cash-box filters, and
' passes the data and captions to clsReport.
Imports vLibrary
Public Class frmBCThuChi
    ''' <summary>
    ''' Expected values are "THUCHI", "SOQUY" or anything else, which InitInfo and ShowReport both
    ''' treat as the summary report ("TH" in ShowReport).
    ''' </summary>
    Public LoaiBC As String
    ''' <summary>
    ''' Read from the Config/SOQUY setting in InitInfo; ShowReport checks it only in the "TH" case,
    ''' where "TH_PKB" adds clinic visit rows.
    ''' </summary>
    Private MauSoQuy As String

    ''' <summary>
    ''' Both dates start at today. For SOQUY the list is refilled with cash boxes, with "(Tất cả)"
    ''' as an extra entry.
    ''' </summary>
    Public Sub InitInfo()
        txtNgayBD.Text = Today.Date
        txtNgayKT.Text = Today.Date
        txtLoaiPhieu.SelectedIndex = 0

        Select Case LoaiBC
            Case "THUCHI"
                lblTitle.Text = "Sổ thu chi"
            Case "SOQUY"
                lblTitle.Text = "Sổ quỹ tiền mặt"
                txtLoaiPhieu.Enabled = True
                lblLoaiPhieu.Text = "Két tiền"
                vForms.ReadCmb(txtLoaiPhieu, _
                    "SELECT MAKET,TENKET FROM KETTIEN ORDER BY TENKET", _
                    "TENKET", "MAKET", "(Tất cả)")
            Case Else
                lblTitle.Text = "Tổng hợp thu chi"
                txtLoaiPhieu.Enabled = False
        End Select
        Text = lblTitle.Text
        MauSoQuy = vAppSetting.GetKeyValue("Config", "SOQUY", "")
    End Sub

    ''' <summary>
    ''' Takes 0 from the Preview button and 1 from the Print button, and forwards the value to
    ''' PrintReport.
    ''' </summary>
    Public Sub ShowReport(ByVal toPrinter As Integer)
        Dim nReport As New clsReport
        Dim iSTT As Integer = 0
        Dim lDate As Date
        Dim myDataSet As DataSet
        Dim lQuery As String = ""
        Dim lFileName, LoaiPhieu, lNgay As String

        Me.Cursor = Cursors.WaitCursor
        LoaiPhieu = ""
        lFileName = ""

        Select Case LoaiBC
            Case "THUCHI"
                ' Only the THUCHI report passes 1 to InitCrv; the other reports pass 0.
                iSTT = 1
                ' The list index drives three things. Even indexes give "PT" and odd ones give
                ' "PC". Indexes 0 and 1 use the plain layout, while 2 and 3 use the _DC layout,
                ' which adds SoTien1. For example, index 3 gives "PC", LoaiPhieu=1 and
                ' SoThuChi_DC.rpt.
                LoaiPhieu = IIf((txtLoaiPhieu.SelectedIndex = 0) Or (txtLoaiPhieu.SelectedIndex = 2), "PT", "PC")
                If txtLoaiPhieu.SelectedIndex < 2 Then
                    lQuery = "SELECT SOCT,NGAYPS,TenKH,DiaChi,NoiDung,MATK,SoTien FROM PhieuThu AS P"
                    lFileName = "SoThuChi.rpt"
                Else
                    lQuery = "SELECT SOCT,NGAYPS,TenKH,DiaChi,NoiDung,MATK,SoTien,SoTien1 FROM PhieuThu AS P"
                    lFileName = "SoThuChi_DC.rpt"
                End If
                lQuery = vSQL.InsertPre(lQuery, "LoaiPhieu=" & CStr(txtLoaiPhieu.SelectedIndex Mod 2) & "", "")
                lQuery = vSQL.InsertPre(lQuery, "P.NgayPS>=" & vStrings.vSQL(txtNgayBD.Value, "D"), "")
                lQuery = vSQL.InsertPre(lQuery, "P.NgayPS<=" & vStrings.vSQL(txtNgayKT.Value, "D"), "")

            Case "TH"
                ' The first SELECT groups visit lines into rows 1 and 2 and the second groups
                ' other vouchers into rows 3 and 4. The trailing 1 and 2 pair the NgayKham bounds
                ' with the PhieuKham part and the NgayPS bounds with the PhieuThu part.
                If (MauSoQuy = "TH_PKB") Then
                    lFileName = "TH_THUCHI.rpt"
                    lQuery = "SELECT MIN(IIF(LoaiPK='PK',1,2)) as SOTT, " _
                            & "MIN(IIF(LoaiPK='PK','Khám bệnh','Phẫu thuật')) as TenChiTieu," _
                            & "LoaiPK,Count(P.MAPK) as TongSo," _
                            & "SUM(SoLuong*DonGia) as TienThu," _
                            & "SUM(IIF(MACTV='',0,TienSP)) as TienChi " _
                            & " FROM PhieuKhamCT as PK LEFT JOIN PhieuKham AS P ON PK.MAPK=P.MAPK GROUP BY LoaiPK"
                    lQuery = lQuery & " UNION ALL SELECT MIN(IIF(LoaiPhieu=0,3,4)) as SOTT, MIN(IIF(LoaiPhieu=0,'Thu khác','Chi khác')) as TenChiTieu, " _
                       & "MIN(IIF(LoaiPhieu=0,'THU','CHI')) as MANV,Count(P.MAPhieu) as TongSo," _
                       & "SUM(IIF(LoaiPhieu=0,SoTien,0)) as TienThu, SUM(IIF(LoaiPhieu=1,Sotien,0)) as tienChi " _
                       & "FROM PhieuThu AS P" _
                       & " GROUP BY LoaiPhieu "


                    lQuery = vSQL.InsertPreUn(lQuery, "P.NgayKham>=" & vStrings.vSQL(txtNgayBD.Value, "D"), "", 1)
                    lQuery = vSQL.InsertPreUn(lQuery, "P.NgayKham<=" & vStrings.vSQL(txtNgayKT.Value, "D"), "", 1)
                    lQuery = vSQL.InsertPreUn(lQuery, "P.NgayPS>=" & vStrings.vSQL(txtNgayBD.Value, "D"), "", 2)
                    lQuery = vSQL.InsertPreUn(lQuery, "P.NgayPS<=" & vStrings.vSQL(txtNgayKT.Value, "D"), "", 2)
                Else
                    lQuery = lQuery & "SELECT MIN(IIF(LoaiPhieu=0,3,4)) as SOTT, MIN(IIF(LoaiPhieu=0,'Thu tiền','Chi tiền')) as TenChiTieu, " _
                           & "MIN(IIF(LoaiPhieu=0,'THU','CHI')) as MANV,Count(P.MAPhieu) as TongSo," _
                           & "SUM(IIF(LoaiPhieu=0,SoTien,0)) as TienThu, SUM(IIF(LoaiPhieu=1,Sotien,0)) as tienChi " _
                           & "FROM PhieuThu AS P" _
                           & " GROUP BY LoaiPhieu "

                    lQuery = vSQL.InsertPreUn(lQuery, "P.NgayPS>=" & vStrings.vSQL(txtNgayBD.Value, "D"), "", 0)
                    lQuery = vSQL.InsertPreUn(lQuery, "P.NgayPS<=" & vStrings.vSQL(txtNgayKT.Value, "D"), "", 0)
                    lFileName = "TH_THUCHI.rpt"
                End If


            Case "SOQUY"
                lFileName = "SOQUY.rpt"
                ' The first UNION part is one opening-balance row with a fixed early date. Its
                ' TIENDK adds receipts (LoaiPhieu=0) and subtracts every other voucher dated
                ' before the start date, so the report can run a balance from it.
                lQuery = "SELECT 'TĐK' as MAPHIEU,'TĐK' as SCT,#01/01/1090# AS NGAYPS," _
                    & "'' AS TENKH,'' AS DIACHI,'Tồn đầu kỳ' as NOIDUNG,'' AS MATK,0 AS SOTIEN,"
                lQuery = lQuery _
                    & "SUM(IIF(LOAIPHIEU=0,SOTIEN,-SOTIEN)) as TIENDK, " _
                    & "0 AS LOAIPHIEU FROM PHIEUTHU AS P "
                lQuery = lQuery _
                    & " UNION ALL" _
                    & " SELECT MAPHIEU,SOCT,NGAYPS,TENKH,DIACHI," _
                    & "NOIDUNG,MATK,SOTIEN,0 AS TIENDK,LOAIPHIEU FROM PHIEUTHU AS P "
                ' The trailing 1 and 2 give the first part only the before-start bound and the
                ' second part the start and end range. The second part lists vouchers in the
                ' period with TIENDK set to 0.
                lQuery = vSQL.InsertPreUn(lQuery, "P.NgayPS<" & vStrings.vSQL(txtNgayBD.Value, "D"), "", 1)
                lQuery = vSQL.InsertPreUn(lQuery, "P.NgayPS>=" & vStrings.vSQL(txtNgayBD.Value, "D"), "", 2)
                lQuery = vSQL.InsertPreUn(lQuery, "P.NgayPS<=" & vStrings.vSQL(txtNgayKT.Value, "D"), "", 2)
                ' A cash-box condition is added, passing 0, only when a box with a non-empty value
                ' is selected.
                If txtLoaiPhieu.SelectedValue <> "" Then
                    lQuery = vSQL.InsertPreUn(lQuery, "MAKET='" & txtLoaiPhieu.SelectedValue & "'", "", 0)
                End If

        End Select
        ' A single day prints as "Ngày dd tháng mm năm yyyy", with day and month put through SetId
        ' with 2. A range uses the VNDate text of both pickers.
        If txtNgayBD.Value = txtNgayKT.Value Then
            lDate = CDate(txtNgayBD.Text)
            lNgay = "Ngày " & vStrings.SetId(CStr(lDate.Day), 2) & " tháng " & vStrings.SetId(CStr(lDate.Month), 2) & " năm " & lDate.Year.ToString
        Else
            lNgay = "Từ ngày " + txtNgayBD.VNDate & " Đến ngày " + txtNgayKT.VNDate
        End If
        nReport.LoadReport(PathData() & lFileName)

        ' The same dataset name "BangKe_KB" is used for every report kind.
        myDataSet = OpenDataSet(lQuery, "BangKe_KB", False)
        nReport.SetDataSource(myDataSet)
        nReport.InitCrv(iSTT, "")

        nReport.SetParam("lNgay", CStr(lNgay))
        ' LoaiPhieu is still empty here unless LoaiBC is THUCHI.
        nReport.SetParam("LoaiBC", LoaiPhieu)
        nReport.SetParam("vAdmin", CStr(vAdmin))
        nReport.PrintReport(CShort(toPrinter), 1, Nothing)
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub frmBCThuChi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' InitForm must run before InitInfo, so LoaiBC has to be set before the form is shown.
        InitForm(Me)
        InitInfo()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ShowReport(0)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ShowReport(1)
    End Sub
End Class
