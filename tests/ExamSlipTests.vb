' Cập nhật: phiếu khám bệnh, phiếu phẫu thuật (frmDSPhieuKham, frmPhieuKham, frmDichVuLC) and the toolbar
Public Class ExamSlipTests
    Inherits TestData

    ''' <summary>
    ''' Every test here starts with the same seed: doctor BS1 with a referral rate of 5 from 2020,
    ''' two active services (KB at 100000 with rate 10, SA at 150000 with rate 20) and patient BN01.
    ''' These rates produce the pay figures checked below.
    ''' </summary>
    Public Sub New()
        vLibrary.vAppSetting.SetKeyValue("PhieuKham", "LoaiPK", "")
        Exec("INSERT INTO NhanVien (MaNV, TenNV, MaChucVu) VALUES ('BS1', 'Bác sĩ Một', 'BS')")
        Exec("INSERT INTO TiLeLuongCD (MaBS, NgayTD, TiLe) VALUES ('BS1', #01/01/2020#, 5)")
        Exec("INSERT INTO DichVu (MaDV, TenDV, DonGia, TiLeLuongSP, TrangThai) VALUES ('KB', 'Khám bệnh', 100000, 10, 0)")
        Exec("INSERT INTO DichVu (MaDV, TenDV, DonGia, TiLeLuongSP, TrangThai) VALUES ('SA', 'Siêu âm', 150000, 20, 0)")
        Exec("INSERT INTO BenhNhan (MaBN, TenBN, Tuoi, GioiTinh, DiaChi, DienThoai) VALUES ('BN01', 'Trần Thị Lan', 40, 0, 'Hà Nội', '0912')")
    End Sub

    ''' <summary>
    ''' Saves a new slip carrying only a name and leaves the form open, so later steps act on a
    ''' stored slip. The save sets CurrentId, which Reopen reads.
    ''' </summary>
    Private Function NewSlip(ByVal LoaiPK As String, ByVal HoTen As String) As frmPhieuKham
        Dim p As New frmPhieuKham With {.CurrentId = "", .LoaiPK = LoaiPK, .sLoaiPK = ""}
        p.Show()
        p.txtHoTen.Text = HoTen
        Click(p, "btnSave_Click")
        Return p
    End Function

    Private Shared Function Reopen(ByVal p As frmPhieuKham) As frmPhieuKham
        ' Opening a fresh form on the same id and type makes later checks see what was stored, not
        ' what the closed form held in memory.
        Dim id = p.CurrentId
        p.Close()
        Dim q As New frmPhieuKham With {.CurrentId = id, .LoaiPK = p.LoaiPK, .sLoaiPK = ""}
        q.Show()
        Return q
    End Function

    ' Types a value into a number box and leaves it, as a user does
    Private Shared Sub Typed(ByVal box As vLibrary.NumberTextBox, ByVal v As String)
        box.Text = v
        ' Raising Leave after setting Text lets the box take the value as it does when focus moves
        ' away.
        CallOn(box, "OnLeave", EventArgs.Empty)
    End Sub

    ' A surgery slip's line through the inline editor, the doctor chosen for the referral pay
    Private Shared Sub AddLine(ByVal p As frmPhieuKham, ByVal MaDV As String, ByVal SoLuong As String)
        Click(p, "btnAdd_Click")
        p.txtMaDV.Text = MaDV
        ' Validating the code loads the service into the editor before the doctor and quantity are
        ' set.
        CallOn(p.txtMaDV, "OnValidating", New System.ComponentModel.CancelEventArgs())
        p.txtMaBSCD.SelectedValue = "BS1"
        Typed(p.txtSoLuong, SoLuong)
        ' Here btnEdit commits the new line. Pressed on a selected line, it opens that line for
        ' editing, as the two-service test does.
        Click(p, "btnEdit_Click")
    End Sub

    Private Shared Function Lines(ByVal p As frmPhieuKham) As String()
        ' Each line reads as code, quantity and amount, e.g. "KB 2 200.000".
        Return p.lstDichVu.Items.Cast(Of ListViewItem).Select(Function(x) x.SubItems(1).Text & " " & x.SubItems(3).Text & " " & x.SubItems(5).Text).ToArray()
    End Function

    <Fact> Public Sub ExamListFromMenuAddsEditsAndDeletesSlips()
        ' The menu opens the list as an MDI child. Each slip form the list opens is modal and is
        ' handled by OnDialog, which names a new slip or appends " Sửa" to an existing one, then
        ' saves and closes it.
        CallOn(Main, "mnuPhieuKham_Click", Main, EventArgs.Empty)
        Dim l = Main.MdiChildren.OfType(Of frmDSPhieuKham).Single()
        Assert.Equal("Danh sách phiếu khám bệnh", l.Text)
        Using d As New Dialogs(OnDialog:=Sub(f)
                                             Dim p = CType(f, frmPhieuKham)
                                             If p.CurrentId = "" Then p.txtHoTen.Text = "Nguyễn Văn A" Else p.txtHoTen.Text &= " Sửa"
                                             Click(p, "btnSave_Click")
                                             p.Close()
                                         End Sub)
            ' The order is New, View to list the slip, Edit on it, then View again. The single row
            ' must therefore show the edited name.
            Click(l, "btnNew_Click")
            Click(l, "btnView_Click")
            Click(l, "btnEdit_Click")
            Click(l, "btnView_Click")
            Assert.Equal("Nguyễn Văn A Sửa", l.lstPhieuKham.Items.Cast(Of ListViewItem).Single().SubItems(1).Text)
            CallOn(Main, "mnuPhauThuat_Click", Main, EventArgs.Empty)
            ' The surgery menu opens its own list with LoaiPK "PT", which shows none of the exam
            ' slips.
            Assert.Empty(Main.MdiChildren.OfType(Of frmDSPhieuKham).Single(Function(f) f.LoaiPK = "PT").lstPhieuKham.Items)
            l.txtField.SelectedIndex = 1
            ' Filtering on field 1 by the slip's code selects it for btnDelete. The captured
            ' messages are the confirmation question followed by the success notice.
            l.txtValue.Text = l.lstPhieuKham.Items(0).Text
            Click(l, "btnFilter_Click")
            Click(l, "btnDelete_Click")
            Assert.Equal({"Bạn có đồng ý xoá bản ghi đang chọn không", "Phiếu khám đã được xoá"}, d.Messages.ToArray())
        End Using
        Assert.Empty(l.lstPhieuKham.Items)
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM PhieuKham")))
    End Sub

    ''' <summary>
    ''' Numbering restarts each day. Two slips on 10/03/2026 get 00001 and 00002, and one on
    ''' 03/10/2026, a different day when read as day-month-year, starts again at 00001.
    ''' </summary>
    <Fact> Public Sub SlipsAreNumberedWithinTheirDay()
        Dim numbers As New List(Of String)
        Using New Dialogs()
            For Each day In {"10/03/2026", "10/03/2026", "03/10/2026"}
                Dim p As New frmPhieuKham With {.CurrentId = "", .LoaiPK = "PK", .sLoaiPK = ""}
                p.Show()
                p.txtHoTen.Text = "X"
                p.txtNgayKham.Text = day
                Click(p, "btnSave_Click")
                numbers.Add(p.txtSoPhieu.Text)
            Next
        End Using
        Assert.Equal({"00001", "00002", "00001"}, numbers.ToArray())
    End Sub

    ''' <summary>
    ''' Worked numbers: KB at quantity 2 gives 200000 and SA gives 150000, a total of 350000. A
    ''' 35000 discount is 10 percent of that, leaving 315000. Pay per line uses the doctor's rate 5
    ''' for TienCD and the service rate for TienSP: KB gets 10000 and 20000, SA gets 7500 and 30000.
    ''' </summary>
    <Fact> Public Sub SavedSlipWithTwoServicesReadsBackTotalsAndPay()
        Dim p As frmPhieuKham
        Using New Dialogs()
            p = NewSlip("PT", "Nguyễn Văn B")
            AddLine(p, "KB", "1")
            AddLine(p, "SA", "1")
            ' the first line's quantity edited to 2
            p.tblDichVu.SelectedIndex = 0
            p.lstDichVu.Items(0).Selected = True
            Click(p, "btnEdit_Click")
            Typed(p.txtSoLuong, "2")
            Click(p, "btnEdit_Click")
            Typed(p.txtChietKhau, "35000")
        End Using
        p = Reopen(p)
        Assert.Equal({"KB 2 200.000", "SA 1 150.000"}, Lines(p))
        Assert.Equal(350000.0, p.txtTongTienDV.Value)
        Assert.Equal(10.0, p.txtChietKhauTL.Value)
        Assert.Equal(315000.0, p.txtTongTien.Value)
        CallOn(p, "ViewItemDetail", 1L)
        Assert.Equal({10000.0, 20000.0}, {p.txtTienCD.Value, p.txtTienSP.Value})
        CallOn(p, "ViewItemDetail", 2L)
        Assert.Equal({7500.0, 30000.0}, {p.txtTienCD.Value, p.txtTienSP.Value})
        ' printing shows the slip's lines in the viewer
        Dim report As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Using New Dialogs(OnDialog:=Sub(f)
                                        report = CType(f, vLibrary.frmCrView).CrViewer.ReportSource
                                        f.Close()
                                    End Sub)
            ' A left mouse-down on the print button prints the slip. The viewer that opens is
            ' caught by OnDialog, which keeps its ReportSource and closes it.
            CallOn(p, "btnPrint_MouseDown", p.btnPrint, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        End Using
        Assert.EndsWith("PhieuKhamA5.rpt", report.FileName)
        ' The A5 layout receives one data row per slip line, two here.
        Assert.Equal(2, report.DataSource.Tables(0).Rows.Count)
    End Sub

    ''' <summary>
    ''' F4 in the name box searches patients by part of the name. "lan" finds "Trần Thị Lan", and
    ''' choosing her with CmdSel fills in the code, name and address.
    ''' </summary>
    <Fact> Public Sub PatientFoundByPartOfNameAndRemovedServiceIsGoneAfterSaving()
        Dim p As New frmPhieuKham With {.CurrentId = "", .LoaiPK = "PK", .sLoaiPK = ""}
        p.Show()
        Using New Dialogs(OnDialog:=Sub(f)
                                        If TypeOf f Is vLibrary.frmSelItem Then
                                            Click(f, "CmdSel_Click")
                                        Else
                                            Dim lc = CType(f, frmDichVuLC)
                                            For Each it As ListViewItem In lc.lstDichVu.Items
                                                it.Checked = True
                                            Next
                                            Click(lc, "btnOK_Click")
                                        End If
                                    End Sub)
            p.txtHoTen.Text = "lan"
            CallOn(p.txtHoTen, "OnKeyDown", New KeyEventArgs(Keys.F4))
            Assert.Equal({"BN01", "Trần Thị Lan", "Hà Nội"}, {p.txtMABN.Text, p.txtHoTen.Text, p.txtDiaChi.Text})
            Click(p, "btnSave_Click")
            ' On this PK slip, btnAdd opens frmDichVuLC. Checking every listed service there adds
            ' KB and SA as lines in one step.
            Click(p, "btnAdd_Click")
            Assert.Equal({"KB 1 100.000", "SA 1 150.000"}, Lines(p))
            p.lstDichVu.Items(0).Selected = True
            ' The deletion of the selected KB line must reach the database. After reopening, only
            ' SA remains, and both the form total and the stored SoTien are 150000.
            Click(p, "btnDelete_Click")
        End Using
        p = Reopen(p)
        Assert.Equal({"SA 1 150.000"}, Lines(p))
        Assert.Equal(150000.0, p.txtTongTienDV.Value)
        Assert.Equal(150000.0, CDbl(Scalar("SELECT SoTien FROM PhieuKham")))
    End Sub

    ''' <summary>
    ''' A locked slip refuses a new line with a "đã bị khoá" message. The second btnLock click below
    ''' unlocks it.
    ''' </summary>
    <Fact> Public Sub LockedSlipOrLockedDayRefusesChanges()
        Dim p As frmPhieuKham
        Using New Dialogs()
            p = NewSlip("PT", "Lê Văn C")
            Click(p, "btnLock_Click")
        End Using
        Using d As New Dialogs()
            AddLine(p, "KB", "1")
            Assert.Contains("đã bị khoá", d.Messages.First())
            Click(p, "btnLock_Click")
            p.txtNgayKham.Text = "10/03/2026"
            ' A KHOACT row locks exam slips for 10 March 2026, so saving the slip with that day is
            ' refused with the message checked below.
            Exec("INSERT INTO KHOACT (LoaiPhieu, NgayKhoa, IDUSER) VALUES ('PHIEUKHAM', #03/10/2026#, 'Administrator')")
            d.Messages.Clear()
            Click(p, "btnSave_Click")
            Assert.Equal({"Chứng từ ngày 10/03/2026 đã bị khoá nên không thể thêm xoá, sửa."}, d.Messages.ToArray())
        End Using
        ' No line, and no slip that is locked or dated 10 March, reaches the database. This shows
        ' that both refusals held.
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM PhieuKhamCT")))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM PhieuKham WHERE Locked=1 OR NgayKham=#03/10/2026#")))
    End Sub

    ''' <summary>
    ''' The PhieuKham button opens a modal exam slip, which OnDialog sees. PhieuPT opens the surgery
    ''' slip as an MDI child instead, so only one title is collected.
    ''' </summary>
    <Fact> Public Sub ToolbarOpensNewSlipsAndRefusesWithoutTaoMoiPK()
        Dim opened As New List(Of String)
        Dim toolbar = Field(Of ToolStrip)(Main, "ToolbarMain")
        ' Finds the toolbar item by its Tag and raises ItemClicked with it. Single fails if no
        ' item, or more than one, carries that tag.
        Dim press = Sub(tag As String) CallOn(Main, "ToolbarMain_ItemClicked", toolbar, New ToolStripItemClickedEventArgs(toolbar.Items.Cast(Of ToolStripItem).Single(Function(x) x.Tag = tag)))
        Using d As New Dialogs(OnDialog:=Sub(f)
                                             opened.Add(f.Text)
                                             f.Close()
                                         End Sub)
            press("PhieuKham")
            press("PhieuPT")
            Assert.Equal({"PHIẾU KHÁM BỆNH"}, opened.ToArray())
            Assert.Equal("PHIẾU PHẪU THUẬT", Main.MdiChildren.OfType(Of frmPhieuKham).Single().Text)
            Exec("INSERT INTO sys_Groups (GroupID, GroupName) VALUES ('NHOM1', 'Nhóm 1')")
            ' AddUser returns empty text on success. User nv1 belongs to the new group NHOM1,
            ' which is granted nothing here.
            Assert.Equal("", New vLibrary.clsUsers().AddUser("", "nv1", "Nhân viên 1", "", "NHOM1", "123"))
            d.OnDialog = Sub(f) Login(f, "nv1", "123")
            ' Changing user shows a login form, which Login answers with nv1's credentials.
            CallOn(Main, "mnuThayDoiNSD_Click", Main, EventArgs.Empty)
            d.OnDialog = Sub(f)
                             opened.Add(f.Text)
                             f.Close()
                         End Sub
            ' As nv1, the button opens no slip, and the last message refuses the creation.
            press("PhieuKham")
            Assert.Equal({"PHIẾU KHÁM BỆNH"}, opened.ToArray())
            Assert.Equal("Bạn không có quyền tạo mới phiếu khám bệnh", d.Messages.Last())
        End Using
    End Sub
End Class
