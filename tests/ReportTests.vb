' Báo cáo: each report form from frmMain's menu, its rows and parameters through clsReport
Public Class ReportTests
    Inherits TestData

    ''' <summary>
    ''' The seeded day, 15 March 2024, in day-month-year form, written into each report form's date
    ''' boxes.
    ''' </summary>
    Private Const Ngay As String = "15/03/2024"

    ''' <summary>
    ''' The seed gives P1 (insured, collaborator CTV1, 200000) with PKB01 once at 100000 and XN01
    ''' twice at 50000, and P2 with PKB01 once. T0 is a receipt five days earlier, while T1 (a
    ''' receipt) and C1 (a payment) fall on the day.
    ''' </summary>
    Public Sub New()
        Exec("INSERT INTO NhanVien (MaNV,TenNV,MaChucVu) VALUES ('BS1','Bác sĩ A','BS')")
        Exec("INSERT INTO NhanVien (MaNV,TenNV,MaChucVu) VALUES ('CTV1','Cộng tác B','CTV')")
        Exec("INSERT INTO DichVu (MaDV,TenDV,MaLoaiDV,DonGia,TrangThai) VALUES ('PKB01','Khám bệnh','KB',100000,0)")
        Exec("INSERT INTO DichVu (MaDV,TenDV,MaLoaiDV,DonGia,TrangThai) VALUES ('XN01','Xét nghiệm máu','XN',50000,0)")
        Exec("INSERT INTO PhieuKham (MaPK,MaBN,HoTen,NgayKham,GioiTinh,Tuoi,MaLoaiBN,SoTheBHYT,TrangThai,LoaiPK,MaCTV,SoTien,ChietKhau,GioHanhChinh) VALUES ('P1','BN1','Nguyễn Văn A',#03/15/2024#,0,30,'BH','BH123',0,'PK','CTV1',200000,0,0)")
        Exec("INSERT INTO PhieuKham (MaPK,MaBN,HoTen,NgayKham,GioiTinh,Tuoi,MaLoaiBN,TrangThai,LoaiPK,MaCTV,SoTien,ChietKhau,GioHanhChinh) VALUES ('P2','BN2','Trần Thị B',#03/15/2024#,1,40,'BT',0,'PK','',100000,0,0)")
        ' P3 has TrangThai 2, and its 999 amounts appear in none of the totals checked below.
        Exec("INSERT INTO PhieuKham (MaPK,MaBN,HoTen,NgayKham,MaLoaiBN,TrangThai,LoaiPK,MaCTV,SoTien) VALUES ('P3','BN3','Huỷ',#03/15/2024#,'BT',2,'PK','',999)")
        Exec("INSERT INTO PhieuKhamCT (MaPK,MaPKCT,MaDV,SoLuong,DonGia,MaBSCD,MaBSTH,TiLeLuongCD,TiLeLuongSP,TienCD,TienSP,TrangThai) VALUES ('P1',1,'PKB01',1,100000,'','BS1',0,10,0,10000,0)")
        Exec("INSERT INTO PhieuKhamCT (MaPK,MaPKCT,MaDV,SoLuong,DonGia,MaBSCD,MaBSTH,TiLeLuongCD,TiLeLuongSP,TienCD,TienSP,TrangThai) VALUES ('P1',2,'XN01',2,50000,'BS1','BS1',20,5,20000,5000,0)")
        Exec("INSERT INTO PhieuKhamCT (MaPK,MaPKCT,MaDV,SoLuong,DonGia,MaBSCD,MaBSTH,TiLeLuongCD,TiLeLuongSP,TienCD,TienSP,TrangThai) VALUES ('P2',1,'PKB01',1,100000,'','BS1',0,10,0,10000,0)")
        Exec("INSERT INTO PhieuKhamCT (MaPK,MaPKCT,MaDV,SoLuong,DonGia,MaBSCD,MaBSTH,TienSP,TrangThai) VALUES ('P3',1,'XN01',1,999,'BS1','BS1',0,0)")
        Exec("INSERT INTO PhieuThu (MaPhieu,SoCT,NgayPS,TenKH,NoiDung,SoTien,MaKet,LoaiPhieu) VALUES ('T0','PT0',#03/10/2024#,'Khách','Thu cũ',300000,'TM',0)")
        Exec("INSERT INTO PhieuThu (MaPhieu,SoCT,NgayPS,TenKH,NoiDung,SoTien,MaKet,LoaiPhieu) VALUES ('T1','PT1',#03/15/2024#,'Khách','Thu',500000,'TM',0)")
        Exec("INSERT INTO PhieuThu (MaPhieu,SoCT,NgayPS,TenKH,NoiDung,SoTien,MaKet,LoaiPhieu) VALUES ('C1','PC1',#03/15/2024#,'Khách','Chi',200000,'TM',1)")
    End Sub

    ' Opens the report form through its menu entry, on the seeded day
    Private Function Open(Of T As Form)(ByVal Menu As String) As T
        CallOn(Main, Menu, Main, EventArgs.Empty)
        ' Last is used because a form type can be open more than once, since separate menus open
        ' separate windows of the same type.
        Dim f = Main.MdiChildren.OfType(Of T).Last()
        ' Both bounds are set to Ngay, so each report covers only the seeded day.
        Field(Of DateTextBox)(f, "txtNgayBD").Text = Ngay
        Field(Of DateTextBox)(f, "txtNgayKT").Text = Ngay
        Return f
    End Function

    ' Clicks the button and returns the document shown in frmCrView
    Private Function Preview(ByVal f As Form, Optional ByVal Button As String = "btnPreview_Click") As ReportDocument
        Dim doc As ReportDocument = Nothing
        ' OK answers any message, though none may appear. A frmCrView dialog yields its
        ' ReportSource, and every dialog is closed.
        Using d As New Dialogs(DialogResult.OK, OnDialog:=Sub(v)
                                                               If TypeOf v Is frmCrView Then doc = CType(v, frmCrView).CrViewer.ReportSource
                                                               v.Close()
                                                           End Sub)
            Click(f, Button)
            Assert.Empty(d.Messages)
        End Using
        Assert.NotNull(doc)
        Return doc
    End Function

    ' Clicks the print button and returns the text sent to the printer
    Private Function Print(ByVal f As Form) As String
        Dim sw As New IO.StringWriter, old = Console.Out
        ' Printing writes to the console. Finally restores the old writer even if the click
        ' throws.
        Console.SetOut(sw)
        Try
            Using New Dialogs(DialogResult.OK)
                Click(f, "btnPrint_Click")
            End Using
        Finally
            Console.SetOut(old)
        End Try
        Return sw.ToString()
    End Function

    Private Shared Function Param(ByVal doc As ReportDocument, ByVal Name As String) As String
        ' Single fails unless the parameter has exactly one current value.
        Return CStr(doc.DataDefinition.ParameterFields(Name).CurrentValues.Single().Value)
    End Function

    Private Shared Function Rows(ByVal doc As ReportDocument) As DataRow()
        Return doc.DataSource.Tables(0).Rows.Cast(Of DataRow).ToArray()
    End Function

    Private Shared Function Col(ByVal doc As ReportDocument, ByVal Name As String) As Object()
        Return Rows(doc).Select(Function(r) r(Name)).ToArray()
    End Function

    <Fact> Public Sub InitCrvCarriesCompanyParametersAndRows()
        ' The company name is set only while ReadOptions runs and is then restored. InitCrv below
        ' still passes the name read at that point.
        Dim old = vAppSetting.GetKeyValue("Config", "CompanyName", "")
        vAppSetting.SetKeyValue("Config", "CompanyName", "Phòng khám An Bình")
        Try
            General.ReadOptions()
        Finally
            vAppSetting.SetKeyValue("Config", "CompanyName", old)
        End Try
        Dim r As New clsReport
        ' LoadReport and SetDataSource both return empty text on success.
        Assert.Equal("", r.LoadReport("X.rpt"))
        Dim ds As New DataSet
        ds.Tables.Add("T").Columns.Add("A")
        ds.Tables(0).Rows.Add("1")
        Assert.Equal("", r.SetDataSource(ds))
        r.InitCrv(1, "Tên")
        Assert.Equal("Phòng khám An Bình", Param(r.ReportDocument, "CompanyName"))
        Assert.Same(ds, r.ReportDocument.DataSource)
        Assert.Equal("Tên", r.ReportName)
    End Sub

    <Fact> Public Sub ChiTietDVListsServicesWithTotalAndReport()
        Dim f = Open(Of ClinicManager.frmBCChiTietDV)("mnuSoCTDV_Click")
        ' Printing before View already gives the day's services, 300000 in all: PKB01 at 100000
        ' twice, plus XN01 at 2 × 50000.
        Assert.Equal(300000.0, Col(Preview(f, "btnPrint_Click"), "SoTien").Sum(Function(x) CDbl(x)))
        Click(f, "btnView_Click")
        ' View lists the three lines plus a total row at index 3, with the amount formatted by
        ' vConvert.FormatNumber.
        Assert.Equal(4, f.lstDichVu.Items.Count)
        Assert.Equal("Tổng tiền", f.lstDichVu.Items(3).SubItems(2).Text)
        Assert.Equal(vConvert.FormatNumber(300000), f.lstDichVu.Items(3).SubItems(5).Text)
        Dim doc = Preview(f, "btnPrint_Click")
        Assert.Equal(300000.0, Col(doc, "SoTien").Sum(Function(x) CDbl(x)))
        ' lNgay spells out the day in words, and FldName is TENDV.
        Assert.Equal("Ngày 15 tháng 03 năm 2024", Param(doc, "lNgay"))
        Assert.Equal("TENDV", Param(doc, "FldName"))
    End Sub

    <Fact> Public Sub BangKeDVInsuranceListAndByDay()
        Dim b = Open(Of ClinicManager.frmBangKe_DV)("mnuBCDanhSachBH_Click")
        ' The insurance list has a single row, P1, the only BH slip, with XN 100000 (2 × 50000)
        ' and TKham 100000.
        Dim doc = Preview(b)
        Dim r1 = Rows(doc).Single()
        Assert.Equal("Nguyễn Văn A", r1("HoTen"))
        Assert.Equal(100000.0, CDbl(r1("XN")))
        Assert.Equal(100000.0, CDbl(r1("TKham")))
        Assert.Contains("Nguyễn Văn A", Print(b))
        ' the daily list opens its own window beside the insurance list
        Dim f = Open(Of ClinicManager.frmBangKe_DV)("mnuBangKe_DV_Click")
        Assert.NotSame(b, f)
        doc = Preview(f)
        Dim p1 = Rows(doc).Single(Function(r) r("MaBN") = "BN1")
        ' The daily list joins each slip's service names. For BN1, TienSP is 15000 (10000 + 5000),
        ' and TienBS is 20000, matching its TienCD.
        Assert.Equal("Khám bệnh, Xét nghiệm máu", p1("TenDV"))
        Assert.Equal(15000.0, CDbl(p1("TienSP")))
        Assert.Equal(20000.0, CDbl(p1("TienBS")))
        ' The printed text contains a "=== Report:" heading.
        Assert.Contains("=== Report:", Print(f))
    End Sub

    <Fact> Public Sub BangKeKCBExamAndCollaboratorLists()
        Dim f = Open(Of ClinicManager.frmBangKe_KCB)("mnuBangKe_KCB_Click")
        Dim doc = Preview(f)
        ' BN1's exam amount is P1's 200000, and the LoaiPhieu parameter is PK.
        Assert.Equal(200000.0, CDbl(Rows(doc).Single(Function(r) r("MaBN") = "BN1")("SoTien")))
        Assert.Equal("PK", Param(doc, "LoaiPhieu"))
        Dim c = Open(Of ClinicManager.frmBangKe_KCB)("mnuBKChi_CTV_Click")
        doc = Preview(c)
        ' The collaborator list holds only CTV1, from P1, with TienSP 15000 taken from P1's lines.
        Dim r1 = Rows(doc).Single()
        Assert.Equal("CTV1", r1("MaNV"))
        Assert.Equal(15000.0, CDbl(r1("TienSP")))
        Assert.Contains("Cộng tác B", Print(c))
    End Sub

    <Fact> Public Sub TongHopDVSumsByService()
        Dim f = Open(Of ClinicManager.frmBCTongHopDV)("mnuSoTHDV_Click")
        Dim doc = Preview(f)
        ' PKB01 has two units (one from P1, one from P2) for 200000. XN01 totals 100000 because
        ' P3's 999 is excluded.
        Dim k = Rows(doc).Single(Function(r) r("MaDV") = "PKB01")
        Assert.Equal(2.0, CDbl(k("SoLuong")))
        Assert.Equal(200000.0, CDbl(k("SoTien")))
        Assert.Equal(100000.0, CDbl(Rows(doc).Single(Function(r) r("MaDV") = "XN01")("SoTien")))
        Assert.Contains("PKB01", Print(f))
    End Sub

    <Fact> Public Sub BangKeBanLeBothLayoutsAndKeepsSeller()
        Dim f = Open(Of ClinicManager.frmBCBangKe)("mnuBangKeDV_Click")
        f.txtNguoiBH.Text = "Người bán X"
        Dim doc = Preview(f)
        Assert.Equal(2, Rows(doc).Length)
        ' Layout 0 gives two rows, each carrying the words for 300000, the day's total. Layout 1
        ' gives three rows, in which XN01's ThanhTien of 100000 and its words match that line.
        Assert.All(Rows(doc), Sub(r) Assert.StartsWith(vConvert.NumToString1(300000), CStr(r("SoTienChu"))))
        Assert.Equal("Người bán X", Param(doc, "NguoiBH"))
        f.txtMauBC.SelectedIndex = 1
        doc = Preview(f)
        Assert.Equal(3, Rows(doc).Length)
        Dim xn = Rows(doc).Single(Function(r) r("MaDV") = "XN01")
        Assert.Equal(100000.0, CDbl(xn("ThanhTien")))
        Assert.StartsWith(vConvert.NumToString1(100000), CStr(xn("SoTienChu")))
        ' Closing the form saves the seller name under BKHangHoa/NguoiBH. The value taken from the
        ' box's Tag is then written back.
        Dim old = f.txtNguoiBH.Tag
        f.Close()
        Assert.Equal("Người bán X", vAppSetting.GetKeyValue("BKHangHoa", "NguoiBH", ""))
        vAppSetting.SetKeyValue("BKHangHoa", "NguoiBH", old)
    End Sub

    <Fact> Public Sub ThuChiDailyBookCashBookAndSummary()
        Dim f = Open(Of ClinicManager.frmBCThuChi)("mnuBCThuchi_Click")
        Dim doc = Preview(f)
        ' The daily book lists only the day's receipts, so just PT1: T0 falls on another day and
        ' C1 is a payment.
        Assert.Equal({"PT1"}, Col(doc, "SoCT"))
        Assert.Equal("PT", Param(doc, "LoaiBC"))
        Dim q = Open(Of ClinicManager.frmBCThuChi)("MnuSoQuy_Click")
        doc = Preview(q)
        ' The cash book carries a TĐK opening row of 300000 from T0, which is before the day, for
        ' three rows in all.
        Assert.Equal(300000.0, CDbl(Rows(doc).Single(Function(r) r("SCT") = "TĐK")("TienDK")))
        Assert.Equal(3, Rows(doc).Length)
        Dim t = Open(Of ClinicManager.frmBCThuChi)("mnuTH_ThuChi_Click")
        doc = Preview(t)
        ' The summary has a THU row of 500000 and a CHI row of 200000.
        Assert.Equal(500000.0, CDbl(Rows(doc).Single(Function(r) r("MaNV") = "THU")("TienThu")))
        Assert.Equal(200000.0, CDbl(Rows(doc).Single(Function(r) r("MaNV") = "CHI")("TienChi")))
        Assert.Contains("PC1", Print(q))
    End Sub

    <Fact> Public Sub LuongKhamChiDinhSanPhamAndSummary()
        ' Run opens a wage report through its menu entry and returns the previewed document.
        Dim Run = Function(Menu As String) Preview(Open(Of ClinicManager.frmBCLuong)(Menu))
        Dim doc = Run("mnuBCLuongKham_Click")
        Dim k = Rows(doc).Single()
        Assert.Equal("PKB01", k("MaDV"))
        ' The exam wage is PKB01's TienSP: 10000 on P1 plus 10000 on P2, giving 20000.
        Assert.Equal(20000.0, CDbl(k("TienLuong")))
        ' The referral wage is XN01's TienCD of 20000, and the product wage below is its TienSP of
        ' 5000.
        doc = Run("mnuBCLuongCD_Click")
        Assert.Equal(20000.0, CDbl(Rows(doc).Single()("TienLuong")))
        Assert.Equal("1", Param(doc, "LoaiBC"))
        doc = Run("mnuBCLuongSP_Click")
        Assert.Equal(5000.0, CDbl(Rows(doc).Single()("TienLuong")))
        doc = Run("mnuBCLuongTH_Click")
        Dim bs = Rows(doc).Where(Function(r) r("MaBS") = "BS1").ToArray()
        ' The summary spreads BS1's figures over several rows, and their sums match the three
        ' reports above.
        Assert.Equal(20000.0, bs.Sum(Function(r) CDbl(r("LuongKham"))))
        Assert.Equal(20000.0, bs.Sum(Function(r) CDbl(r("LuongCD"))))
        Assert.Equal(5000.0, bs.Sum(Function(r) CDbl(r("LuongSP"))))
    End Sub

    <Fact> Public Sub InsuranceSummaryAnswersTrialMessage()
        Using d As New Dialogs(DialogResult.OK)
            ' The insurance summary menu shows exactly one message, which is answered with OK.
            CallOn(Main, "mnuBCTongHopBH_Click", Main, EventArgs.Empty)
            Assert.Single(d.Messages)
        End Using
    End Sub
End Class
