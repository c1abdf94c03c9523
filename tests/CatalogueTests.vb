' Danh mục: khoa phòng, chức vụ, loại BN, mã bệnh, nhân viên, loại DV, dịch vụ, nhóm CV, tỉ lệ lương
Public Class CatalogueTests
    Inherits TestData

    ' Runs frmMain's menu handler and returns the child window it opened
    Private Function Open(Of T As Form)(ByVal Handler As String) As T
        ' The handler gets Main as its sender, as from the menu. Last takes the newest window of
        ' type T, so a handler that brings back an open window still yields that window.
        CallOn(Main, Handler, Main, EventArgs.Empty)
        Return Main.MdiChildren.OfType(Of T).Last()
    End Function

    Private Shared Function Codes(ByVal l As ListView) As List(Of String)
        ' Only each item's own Text, the first column, is read; that is where these lists show the
        ' code.
        Return l.Items.Cast(Of ListViewItem).Select(Function(x) x.Text).ToList()
    End Function

    ' Selects one row as a click does
    Private Shared Sub Pick(ByVal l As ListView, ByVal Code As String, Optional ByVal Col As Integer = 0)
        ' Clearing first leaves exactly one row selected. First throws, failing the test, when no
        ' row shows Code in column Col.
        l.SelectedItems.Clear()
        l.Items.Cast(Of ListViewItem).First(Function(x) x.SubItems(Col).Text = Code).Selected = True
    End Sub

    Private Shared Function Count(ByVal Sql As String) As Integer
        ' CInt throws on a Null result, and every caller here passes a Count(*) query, which
        ' always gives a number.
        Return CInt(Scalar(Sql))
    End Function

    ' Adds, edits and deletes a row of a frmLoaiDM catalogue opened from its menu
    Private Sub LoaiDMJob(ByVal Handler As String, ByVal Table As String, ByVal Id As String, ByVal Name As String)
        ' One frmLoaiDM form serves every catalogue; Table, Id and Name are the table and its code
        ' and name columns, spliced into the checking SQL.
        Dim f = Open(Of ClinicManager.frmLoaiDM)(Handler)
        Using d As New Dialogs(DialogResult.Yes)
            Click(f, "btnNew_Click")
            f.txtMaDM.Text = "X1"
            f.txtTenDM.Text = "Mới"
            Click(f, "btnSave_Click")
            Assert.Contains("X1", Codes(f.lstLoaiDM))
            Pick(f.lstLoaiDM, "X1")
            f.txtTenDM.Text = "Đã sửa"
            ' With X1 picked, this save updates that row rather than adding another, as the stored
            ' name checked next shows.
            Click(f, "btnSave_Click")
            Assert.Equal("Đã sửa", Scalar("Select " & Name & " From " & Table & " Where " & Id & "='X1'"))
            Click(f, "btnDelete_Click")
            Assert.DoesNotContain("X1", Codes(f.lstLoaiDM))
            ' Only delete confirmations may appear; any error or warning from save or delete fails
            ' the test.
            Assert.Empty(d.Messages.Where(Function(m) Not m.StartsWith("Bạn có đồng ý xoá")))
        End Using
        ' Checked after the Using block so the deletion is proven in the table itself, not only in
        ' the list.
        Assert.Equal(0, Count("Select Count(*) From " & Table & " Where " & Id & "='X1'"))
    End Sub

    <Fact> Public Sub LoaiDMCataloguesFromTheirMenus()
        LoaiDMJob("mnuKhoaPB_Click", "KhoaPB", "MaKhoa", "TenKhoa")
        LoaiDMJob("mnuChucVu_Click", "ChucVu", "MaChucVu", "TenChucVu")
        LoaiDMJob("mnuLoaiBenhNhan_Click", "LoaiBN", "MaLoaiBN", "TenLoaiBN")
        LoaiDMJob("MNUMABENH_Click", "MABENH", "MaBenh", "TenBenh")
        ' Each menu handler opens its own frmLoaiDM window, so the four calls leave four windows
        ' open.
        Assert.Equal(4, Main.MdiChildren.OfType(Of ClinicManager.frmLoaiDM).Count())
    End Sub

    <Fact> Public Sub ListedCodeIsNotDeletedButOthersAre()
        Dim f = Open(Of ClinicManager.frmLoaiDM)("mnuChucVu_Click")
        Using d As New Dialogs(DialogResult.Yes)
            Pick(f.lstLoaiDM, "BS")
            Click(f, "btnDelete_Click")
            ' Deleting the seeded code BS gives exactly one message, the refusal, with no
            ' confirmation asked first.
            Assert.Contains("không được phép xoá", d.Messages.Single())
            Click(f, "btnNew_Click")
            f.txtMaDM.Text = "B"
            f.txtTenDM.Text = "Bảo vệ"
            Click(f, "btnSave_Click")
            Pick(f.lstLoaiDM, "B")
            Click(f, "btnNew_Click")
            ' New is clicked between picking B and Delete, yet B is gone at the end: New does not
            ' clear the row that Delete acts on.
            Click(f, "btnDelete_Click")
        End Using
        Assert.Equal(1, Count("Select Count(*) From ChucVu Where MaChucVu='BS'"))
        Assert.Equal(0, Count("Select Count(*) From ChucVu Where MaChucVu='B'"))
    End Sub

    <Fact> Public Sub EmptyNameOrRepeatedCodeIsRefused()
        Dim f = Open(Of ClinicManager.frmLoaiDM)("mnuLoaiBenhNhan_Click")
        Using d As New Dialogs(DialogResult.OK)
            Click(f, "btnNew_Click")
            f.txtMaDM.Text = "X2"
            ' A code with no name is refused with exactly one message, naming the missing field.
            Click(f, "btnSave_Click")
            Assert.Equal("Bạn chưa nhập tên Loại bệnh nhân, hãy kiểm tra lại.", d.Messages.Single())
            ' BH is already in LoaiBN, so this save fails on the repeated code and its error
            ' becomes the second message.
            f.txtMaDM.Text = "BH"
            f.txtTenDM.Text = "Trùng"
            Click(f, "btnSave_Click")
            Assert.StartsWith("Không thể lưu được dữ liệu", d.Messages(1))
        End Using
        ' Neither attempt may leave a row behind, whether matched by the first code or by the
        ' second name.
        Assert.Equal(0, Count("Select Count(*) From LoaiBN Where MaLoaiBN='X2' Or TenLoaiBN='Trùng'"))
    End Sub

    <Fact> Public Sub StaffFromMenuAndToolbar()
        Dim f = Open(Of ClinicManager.frmNhanVien)("mnuNhanVien_Click")
        Dim item = Main.ToolbarMain.Items.Cast(Of ToolStripItem).First(Function(x) x.Tag = "NhanVien")
        ' The toolbar item tagged NhanVien is clicked after the menu has opened the window. The
        ' Single check shows it reuses that window.
        CallOn(Main, "ToolbarMain_ItemClicked", Main.ToolbarMain, New ToolStripItemClickedEventArgs(item))
        Assert.Single(Main.MdiChildren.OfType(Of ClinicManager.frmNhanVien))
        Using d As New Dialogs(DialogResult.Yes)
            Click(f, "btnNew_Click")
            f.txtMaNV.Text = "BS01"
            f.txtTenNV.Text = "Nguyễn Văn A"
            ' Dates are typed day first: 05/01/1980 must be stored as 5 January 1980, which the
            ' month-first VB literal #1/5/1980# checks below.
            f.txtNgaySinh.Text = "05/01/1980"
            f.txtNgayVaoLam.Text = "06/02/2010"
            f.txtMaChucVu.SelectedValue = "BS"
            f.txtMaKhoa.SelectedValue = "KB"
            f.txtLuongCB.Text = "3000000"
            Click(f, "btnSave_Click")
            Assert.Contains("BS01", Codes(f.lstNhanVien))
            ' The salary typed as plain digits, 3000000, comes back as the Double 3000000.0.
            Assert.Equal({3000000.0, #1/5/1980#, #2/6/2010#}, {Scalar("Select LuongCB From NhanVien"), Scalar("Select NgaySinh From NhanVien"), Scalar("Select NgayVaoLam From NhanVien")})
            Pick(f.lstNhanVien, "BS01")
            Assert.Equal("BS", f.txtMaChucVu.SelectedValue)
            f.txtTenNV.Text = "Nguyễn Văn B"
            Click(f, "btnSave_Click")
            ' The + joins text in Jet, so one query checks the new name and both chosen codes
            ' together.
            Assert.Equal("Nguyễn Văn B|BS|KB", Scalar("Select TenNV+'|'+MaChucVu+'|'+MaKhoa From NhanVien Where MaNV='BS01'"))
            Click(f, "btnNew_Click")
            ' As in the catalogues above, Delete after New still removes the row last picked,
            ' leaving the table empty.
            Click(f, "btnDelete_Click")
            Assert.Empty(d.Messages.Where(Function(m) Not m.StartsWith("Bạn có đồng ý xoá")))
        End Using
        Assert.Equal(0, Count("Select Count(*) From NhanVien"))
    End Sub

    <Fact> Public Sub ServiceTypesFromMenu()
        CallOn(Main, "mnuLoaiDV_Click", Main, EventArgs.Empty)
        Dim f = Main.MdiChildren.OfType(Of ClinicManager.frmLoaiDV).Single()
        ' XN is a seeded service type, listed before anything is added.
        Assert.Contains("XN", Codes(f.lstLoaiDV))
        Using d As New Dialogs(DialogResult.Yes)
            Click(f, "btnNew_Click")
            f.txtMaLoaiDV.Text = "NS"
            f.txtTenLoaiDV.Text = "Nội soi"
            Click(f, "btnSave_Click")
            Pick(f.lstLoaiDV, "NS")
            f.txtTenLoaiDV.Text = "Nội soi dạ dày"
            Click(f, "btnSave_Click")
            Assert.Equal("Nội soi dạ dày", Scalar("Select TenLoaiDV From LoaiDV Where MaLoaiDV='NS'"))
            Click(f, "btnNew_Click")
            Click(f, "btnDelete_Click")
            Assert.DoesNotContain("NS", Codes(f.lstLoaiDV))
            ' Exactly one message appears across the add, edit and delete.
            Assert.Single(d.Messages)
        End Using
        Assert.Equal(0, Count("Select Count(*) From LoaiDV Where MaLoaiDV='NS'"))
    End Sub

    ' Fills and saves the service dialog that frmDSDichVu opens
    Private Shared Sub FillService(ByVal f As Form, ByVal Code As String, ByVal Name As String, ByVal Price As String)
        Dim s = CType(f, ClinicManager.frmDichVu)
        ' An empty Code leaves the code box as the dialog filled it, which is how the edit below
        ' keeps XN01.
        If Code <> "" Then s.txtMaDV.Text = Code
        s.txtTenDV.Text = Name
        s.txtDonGia.Text = Price
        ' Index 1 of this box is stored as BaoHiem 1 and listed as Có in column 6, as checked
        ' below.
        s.txtBaoHiem.SelectedIndex = 1
        Click(s, "btnSave_Click")
        Click(s, "btnExit_Click")
    End Sub

    <Fact> Public Sub ServicesFromMenuAndToolbarFilteredByType()
        ' The window is opened from the toolbar first and then from the menu; Single shows the
        ' menu reuses it.
        Dim item = Main.ToolbarMain.Items.Cast(Of ToolStripItem).First(Function(x) x.Tag = "DichVu")
        CallOn(Main, "ToolbarMain_ItemClicked", Main.ToolbarMain, New ToolStripItemClickedEventArgs(item))
        Dim f = Open(Of ClinicManager.frmDSDichVu)("mnuDichVu_Click")
        Assert.Single(Main.MdiChildren.OfType(Of ClinicManager.frmDSDichVu))
        f.txtLoaiDV.SelectedValue = "XN"
        ' The new service takes the type chosen in the list window: XN01 under XN here, SA01 under
        ' SA next. The filtered view below relies on this.
        Using d As New Dialogs(DialogResult.Yes, Sub(x) FillService(x, "XN01", "Xét nghiệm máu", "50000"))
            Click(f, "btnNew_Click")
        End Using
        f.txtLoaiDV.SelectedValue = "SA"
        Using d As New Dialogs(DialogResult.Yes, Sub(x) FillService(x, "SA01", "Siêu âm bụng", "100000"))
            Click(f, "btnNew_Click")
        End Using
        Click(f, "btnView_Click")
        Assert.Equal({"SA01"}, Codes(f.lstDichVu).ToArray())
        Assert.Equal("Có", f.lstDichVu.Items(0).SubItems(6).Text)
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        ' The report viewer is caught as it opens; its ReportSource is kept and the window closed
        ' so the print click can return.
        Using New Dialogs(OnDialog:=Sub(v)
                                        rpt = CType(v, vLibrary.frmCrView).CrViewer.ReportSource
                                        v.Close()
                                    End Sub)
            Click(f, "btnPrint_Click")
        End Using
        Assert.EndsWith("DSDichVu.rpt", rpt.FileName)
        ' The report's single data row carries the type's name, not only its code SA.
        Assert.Equal("Siêu âm", rpt.DataSource.Tables(0).Rows.Cast(Of DataRow).Single()("TenLoaiDV"))
        ' An empty type lists every service by code, SA01 before XN01.
        f.txtLoaiDV.SelectedValue = ""
        Click(f, "btnView_Click")
        Assert.Equal({"SA01", "XN01"}, Codes(f.lstDichVu).ToArray())
        Pick(f.lstDichVu, "XN01")
        ' With no code typed, the edit changes name and price but keeps XN01 and its type XN.
        Using d As New Dialogs(DialogResult.Yes, Sub(x) FillService(x, "", "Xét nghiệm máu tổng quát", "60000"))
            Click(f, "btnEdit_Click")
        End Using
        Assert.Equal("Xét nghiệm máu tổng quát|XN", Scalar("Select TenDV+'|'+MaLoaiDV From DichVu Where MaDV='XN01'"))
        ' Price 60000 comes from the edit, BaoHiem 1 from index 1, and TrangThai is 0, which the
        ' dialog never set.
        Assert.Equal({60000.0, 1, 0}, {Scalar("Select DonGia From DichVu Where MaDV='XN01'"), CInt(Scalar("Select BaoHiem From DichVu Where MaDV='XN01'")), CInt(Scalar("Select TrangThai From DichVu Where MaDV='XN01'"))})
        ' The list is refreshed after the edit: XN01, second after SA01, shows its new name.
        Assert.Equal("Xét nghiệm máu tổng quát", f.lstDichVu.Items(1).SubItems(1).Text)
        Pick(f.lstDichVu, "SA01")
        Using d As New Dialogs(DialogResult.Yes)
            Click(f, "btnDelete_Click")
        End Using
        Assert.Equal(0, Count("Select Count(*) From DichVu Where MaDV='SA01'"))
        Assert.Equal({"XN01"}, Codes(f.lstDichVu).ToArray())
    End Sub

    Private Sub AddServices()
        ' Two services at 50000 and 120000; their sum, 170000, is the total the work group form
        ' must show when both are ticked.
        Exec("INSERT INTO DichVu (MaDV, TenDV, MaLoaiDV, DonGia) VALUES ('XN01', 'Xét nghiệm máu', 'XN', 50000)")
        Exec("INSERT INTO DichVu (MaDV, TenDV, MaLoaiDV, DonGia) VALUES ('SA01', 'Siêu âm bụng', 'SA', 120000)")
    End Sub

    <Fact> Public Sub WorkGroupsFromMenu()
        AddServices()
        Dim f = Open(Of ClinicManager.frmNhomCV)("mnuNhomCV_Click")
        ' A second menu call must bring back the same window, as the Single check shows.
        CallOn(Main, "mnuNhomCV_Click", Main, EventArgs.Empty)
        Assert.Single(Main.MdiChildren.OfType(Of ClinicManager.frmNhomCV))
        Using d As New Dialogs(DialogResult.OK)
            Click(f, "btnNew_Click")
            f.txtMaNhomCV.Text = "G1"
            f.txtTenNhomCV.Text = "Gói khám"
            For Each i As ListViewItem In f.lstDichVu.Items
                i.Checked = True
            Next
            Assert.Equal(170000.0, vConvert.ToNumber(f.txtTongTien.Text))
            Click(f, "btnOK_Click")
            ' Saving the group writes one detail row per ticked service, two here.
            Assert.Equal(2, Count("Select Count(*) From NhomCV_CT Where MaNhomCV='G1'"))
            f.cboTenNhomCV.SelectedValue = "G1"
            ' Choosing G1 in the combo box ticks back the services stored for it.
            Assert.True(f.lstDichVu.Items.Cast(Of ListViewItem).All(Function(x) x.Checked))
            f.lstDichVu.Items.Cast(Of ListViewItem).First(Function(x) x.Text = "SA01").Checked = False
            f.txtTenNhomCV.Text = "Gói khám 2"
            ' This save renames the group and replaces its detail rows. With SA01 unticked only
            ' XN01 remains, one row in the whole table.
            Click(f, "btnOK_Click")
            Assert.All(d.Messages, Sub(m) Assert.Equal("Dữ liệu đã được ghi thành công", m))
        End Using
        Assert.Equal("Gói khám 2", Scalar("Select TenNhomCV From NhomCV Where MaNhomCV='G1'"))
        Assert.Equal("XN01", Scalar("Select MaDV From NhomCV_CT Where MaNhomCV='G1'"))
        Assert.Equal(1, Count("Select Count(*) From NhomCV_CT"))
        ' A row ticked and saved is stored once, however often the group is saved again; the empty
        ' entry, picked in a window opened again, keeps the ticks of the group still in the box
        Using d As New Dialogs(DialogResult.OK)
            f.lstDichVu.Items.Cast(Of ListViewItem).First(Function(x) x.Text = "SA01").Checked = True
            Click(f, "btnOK_Click")
            Click(f, "btnOK_Click")
            f.Close()
            f = Open(Of ClinicManager.frmNhomCV)("mnuNhomCV_Click")
            f.cboTenNhomCV.SelectedValue = "G1"
            f.cboTenNhomCV.SelectedValue = ""
            Assert.True(f.lstDichVu.Items.Cast(Of ListViewItem).All(Function(x) x.Checked))
            Click(f, "btnOK_Click")
            Assert.All(d.Messages, Sub(m) Assert.Equal("Dữ liệu đã được ghi thành công", m))
        End Using
        Assert.Equal(2, Count("Select Count(*) From NhomCV_CT Where MaNhomCV='G1'"))
    End Sub

    <Fact> Public Sub ReferralRatesSavedFromGridAndOnClosing()
        Exec("INSERT INTO NhanVien (MaNV, TenNV) VALUES ('BS01', 'Bác sĩ A')")
        Dim f = Open(Of ClinicManager.frmLuongCD)("mnuTileLuongCD_Click")
        Dim t = CType(f.dtgLuongCD.DataSource, DataTable)
        ' The row goes straight into the grid's DataTable: doctor code, rate 10, start date 5
        ' January 2020 and an empty fourth field.
        t.Rows.Add("BS01", 10, New Date(2020, 1, 5), "")
        Using d As New Dialogs(DialogResult.Yes)
            Click(f, "btnSave_Click")
            Assert.Equal("Dữ liệu đã được ghi thành công", d.Messages.Single())
            t.Rows(0)("TiLe") = 12
            ' Changing the rate and then closing raises the changed-data question. Answering Yes
            ' saves, so 12 is what the table holds.
            f.Close()
            Assert.StartsWith("Dữ liệu đã thay đổi", d.Messages(1))
        End Using
        ' Jet reads #01/05/2020# month first, so this matches the 5 January 2020 entered above.
        Assert.Equal(12.0, Scalar("Select TiLe From TiLeLuongCD Where MaBS='BS01' And NgayTD=#01/05/2020#"))
        f = Open(Of ClinicManager.frmLuongCD)("mnuTileLuongCD_Click")
        Assert.Equal("BS01", f.dtgLuongCD.Rows(0).Cells(1).Value)
        CType(f.dtgLuongCD.DataSource, DataTable).Rows(0).Delete()
        Using d As New Dialogs(DialogResult.No)
            ' The deleted row raises the same question on closing; answering No drops the change,
            ' so the row stays.
            f.Close()
            Assert.Single(d.Messages)
        End Using
        Assert.Equal(1, Count("Select Count(*) From TiLeLuongCD"))
    End Sub

    ' Types a code into a lookup's code box and leaves it, as a user does
    Private Shared Function TypeCode(ByVal box As TextBox, ByVal Code As String) As Boolean
        ' Setting Text alone raises no Validating, so OnValidating is called directly with a fresh
        ' CancelEventArgs. Cancel comes back true when the code is refused.
        Dim e As New CancelEventArgs()
        box.Text = Code
        CallOn(box, "OnValidating", e)
        Return e.Cancel
    End Function

    ' Fills and saves the product rate dialog that frmDSLuongSP opens, saving twice when Rate2 is given
    Private Shared Sub FillRate(ByVal f As Form, ByVal Code As String, ByVal Rate As String, Optional ByVal Rate2 As String = "")
        Dim s = CType(f, ClinicManager.frmLuongSP)
        ' With a code given, the code is validated as typed and the start date set day first to
        ' 05/01/2020; an empty Code, used for edits, keeps both.
        If Code <> "" Then TypeCode(s.txtMaDV, Code) : s.txtNgayTD.Text = "05/01/2020"
        s.txtTiLeLuongSP.Text = Rate
        Click(s, "btnSave_Click")
        If Rate2 <> "" Then s.txtTiLeLuongSP.Text = Rate2 : Click(s, "btnSave_Click")
        Click(s, "btnExit_Click")
    End Sub

    <Fact> Public Sub ProductRatesFromMenu()
        AddServices()
        Dim f = Open(Of ClinicManager.frmDSLuongSP)("mnuTiLeLuongSP_Click")
        ' The rate is saved as 5 and then as 7,5 with no message. List and table show only the
        ' second, read with a comma decimal as 7.5.
        Using d As New Dialogs(DialogResult.Yes, Sub(x) FillRate(x, "XN01", "5", "7,5"))
            Click(f, "btnNew_Click")
            Assert.Empty(d.Messages)
        End Using
        Assert.Equal({"XN01", "Xét nghiệm máu", "7,5"}, f.lstDichVu.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(3).Select(Function(x) x.Text).ToArray())
        ' The second save updates the new rate and keeps its typed date
        Assert.Equal(7.5, Scalar("Select TiLe From TiLeLuongSP Where MaDV='XN01'"))
        Click(f, "btnView_Click")
        ' Column 5 joins the service code and its start date with an underscore: XN01 and
        ' 05/01/2020.
        Assert.Equal("XN01_05/01/2020", f.lstDichVu.Items(0).SubItems(5).Text)
        Assert.Equal("Xét nghiệm máu", f.lstDichVu.Items(0).SubItems(1).Text)
        ' The edit keeps XN01 and its date and changes only the rate, to 7.
        Using d As New Dialogs(DialogResult.Yes, Sub(x) FillRate(x, "", "7"))
            Click(f, "btnEdit_Click")
        End Using
        Assert.Equal(7.0, Scalar("Select TiLe From TiLeLuongSP Where MaDV='XN01'"))
        f.txtLoaiDV.SelectedValue = "SA"
        Click(f, "btnView_Click")
        ' XN01 is an XN service, so filtering by SA lists nothing.
        Assert.Empty(Codes(f.lstDichVu))
        f.txtLoaiDV.SelectedValue = "XN"
        Click(f, "btnView_Click")
        Using d As New Dialogs(DialogResult.Yes)
            ' No row is picked, yet after Delete under the XN filter no rate is left in the table
            ' or the list.
            Click(f, "btnDelete_Click")
        End Using
        Assert.Equal(0, Count("Select Count(*) From TiLeLuongSP"))
        Assert.Empty(Codes(f.lstDichVu))
    End Sub

    <Fact> Public Sub UnknownServiceCodeIsRefusedInTheRateDialog()
        Dim f = Open(Of ClinicManager.frmDSLuongSP)("mnuTiLeLuongSP_Click")
        Dim kept As Boolean, said As New List(Of String)
        Using New Dialogs(OnDialog:=Sub(x)
                                        ' A nested Dialogs scope inside the dialog handler answers
                                        ' OK and catches the messages raised while the rate dialog
                                        ' is open.
                                        Using m As New Dialogs(DialogResult.OK)
                                            Dim box = CType(x, ClinicManager.frmLuongSP).txtMaDV
                                            kept = TypeCode(box, "ZZZ")
                                            said.AddRange(m.Messages)
                                            TypeCode(box, "")
                                            x.Close()
                                        End Using
                                    End Sub)
            Click(f, "btnNew_Click")
        End Using
        Assert.True(kept)
        Assert.Equal("Mã số ZZZ không có trong danh mục", said(0))
    End Sub

    <Fact> Public Sub DecimalRateTypedInAServiceIsStoredAsANumber()
        Dim f = Open(Of ClinicManager.frmDSDichVu)("mnuDichVu_Click")
        Using New Dialogs(DialogResult.Yes, Sub(x)
                                                CType(x, ClinicManager.frmDichVu).txtTiLeLuongSP.Text = "7,5"
                                                FillService(x, "XN01", "Xét nghiệm máu", "50000")
                                            End Sub)
            Click(f, "btnNew_Click")
        End Using
        ' 7,5 typed in the service dialog is stored as the number 7.5.
        Assert.Equal(7.5, Scalar("Select TiLeLuongSP From DichVu Where MaDV='XN01'"))
        Click(f, "btnView_Click")
        Assert.Equal("7,5", f.lstDichVu.Items(0).SubItems(4).Text)
        Dim shown = ""
        Using New Dialogs(DialogResult.Yes, Sub(x)
                                                shown = CType(x, ClinicManager.frmDichVu).txtTiLeLuongSP.Text
                                                x.Close()
                                            End Sub)
            ' Opening the service again for edit shows the stored rate back with a comma, 7,5.
            Click(f, "btnEdit_Click")
        End Using
        Assert.Equal("7,5", shown)
    End Sub
End Class
