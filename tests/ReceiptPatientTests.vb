' Cập nhật: phiếu thu/chi, bệnh nhân thường xuyên, lịch hẹn khám
Public Class ReceiptPatientTests
    Inherits TestData

    ''' <summary>
    ''' Runs the menu handler and returns its MDI child of type T. Single fails if the menu left two
    ''' such forms open.
    ''' </summary>
    Private Function Child(Of T As Form)(ByVal Menu As String) As T
        CallOn(Main, Menu, Main, EventArgs.Empty)
        Return Main.MdiChildren.OfType(Of T).Single()
    End Function

    ''' <summary>
    ''' SoTien is set as text, so an empty amount can be passed to test the refusal.
    ''' </summary>
    Private Shared Sub FillReceipt(ByVal p As ClinicManager.frmPhieuThu, ByVal SoTien As String)
        p.txtTenKH.Text = "Nguyễn Văn A"
        p.txtDiaChi.Text = "Hà Nội"
        p.txtNoiDung.Text = "Thu tiền khám"
        p.txtSoTien.Text = SoTien
    End Sub

    <Fact> Public Sub ReceiptIsSavedListedFoundPrintedAndDeleted()
        Exec("INSERT INTO NhanVien (MaNV, TenNV) VALUES ('NV1', 'Thu ngân')")
        ' The receipts menu saves vouchers with LoaiPhieu 0. The payments menu, used by the tests
        ' below, saves them with LoaiPhieu 1.
        Dim l = Child(Of ClinicManager.frmDSPhieuThu)("mnuPhieuThu_Click")
        Dim printed As New IO.StringWriter, old = Console.Out
        Using New Dialogs(OnDialog:=Sub(f)
                                        Dim p = CType(f, ClinicManager.frmPhieuThu)
                                        p.txtMaNV.SelectedValue = "NV1"
                                        FillReceipt(p, "150000")
                                        Click(p, "btnSave_Click")
                                        ' PrintReport writes to the console here. Output is
                                        ' captured between these two lines and then checked for
                                        ' the customer name and the report file.
                                        Console.SetOut(printed)
                                        CallOn(p, "PrintReport", "PHIEUTHU.RPT", Nothing)
                                        Console.SetOut(old)
                                        p.Close()
                                    End Sub)
            Click(l, "btnNew_Click")
        End Using
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM PhieuThu WHERE LoaiPhieu=0 AND TenKH='Nguyễn Văn A' AND SoTien=150000")))
        Assert.Contains("Nguyễn Văn A", printed.ToString())
        Assert.Contains("PHIEUTHU.RPT", printed.ToString())
        Click(l, "btnView_Click")
        ' The first voucher saved receives the code 001.
        Assert.Equal("001", l.lstPhieuKham.Items(0).Text)
        ' Reopened and saved again, the voucher keeps its customer name
        l.lstPhieuKham.Items(0).Selected = True
        Using New Dialogs(OnDialog:=Sub(f)
                                        Click(f, "btnSave_Click")
                                        f.Close()
                                    End Sub)
            Click(l, "btnEdit_Click")
        End Using
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM PhieuThu WHERE MaNV='NV1' AND TenKH='Nguyễn Văn A'")))
        Using d As New Dialogs(DialogResult.OK)
            ' Filtering by code (field 1), or by part of the name in any letter case (field 2),
            ' must select the first row. Clearing the selection beforehand keeps each check to its
            ' own filter.
            For Each s In {"001", "văn a"}
                l.lstPhieuKham.SelectedItems.Clear()
                l.txtField.SelectedIndex = If(s = "001", 1, 2)
                l.txtValue.Text = s
                Click(l, "btnFilter_Click")
                Assert.True(l.lstPhieuKham.Items(0).Selected)
            Next
            ' DoEvents lets queued work run, so any message it raises is recorded before Messages
            ' is checked.
            Application.DoEvents()
            Assert.Empty(d.Messages)
        End Using
        Using d As New Dialogs(DialogResult.Yes)
            Click(l, "btnDelete_Click")
        End Using
        Assert.Equal(0, l.lstPhieuKham.Items.Count)
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM PhieuThu")))
        ' Using the menu again returns the list already open rather than a second one.
        Assert.Same(l, Child(Of ClinicManager.frmDSPhieuThu)("mnuPhieuThu_Click"))
    End Sub

    ''' <summary>
    ''' Closing an unsaved payment asks whether to save it ("ghi lại"). Answering Yes stores it with
    ''' LoaiPhieu 1 and 2000.
    ''' </summary>
    <Fact> Public Sub UnsavedPaymentIsOfferedOnClosingAndALockedOneStays()
        Dim l = Child(Of ClinicManager.frmDSPhieuThu)("mnuPhieuChi_Click")
        Dim msgs As New List(Of String)
        Using New Dialogs(OnDialog:=Sub(f)
                                        Dim p = CType(f, ClinicManager.frmPhieuThu)
                                        FillReceipt(p, "2000")
                                        Using d As New Dialogs(DialogResult.Yes)
                                            p.Close()
                                            msgs.AddRange(d.Messages)
                                        End Using
                                    End Sub)
            Click(l, "btnNew_Click")
        End Using
        Assert.Contains("ghi lại", msgs.Single())
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM PhieuThu WHERE LoaiPhieu=1 AND SoTien=2000")))
        l.lstPhieuKham.Items(0).Selected = True
        Using New Dialogs(OnDialog:=Sub(f)
                                        Dim p = CType(f, ClinicManager.frmPhieuThu)
                                        Using d As New Dialogs(DialogResult.Yes)
                                            ' Once the voucher is locked, the change to 9000 is
                                            ' not stored: it stays at 2000 and locked. The delete
                                            ' below is also refused, with a message about the
                                            ' lock.
                                            Click(p, "btnLocked_Click")
                                            p.txtSoTien.Text = "9000"
                                            Click(p, "btnSave_Click")
                                        End Using
                                        p.Close()
                                    End Sub)
            Click(l, "btnEdit_Click")
        End Using
        Using d As New Dialogs(DialogResult.Yes)
            Click(l, "btnDelete_Click")
            Application.DoEvents()
            Assert.Contains("khoá", d.Messages.Single())
        End Using
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM PhieuThu WHERE Locked=1 AND SoTien=2000")))
    End Sub

    ' Opens a new entry from the list, lets Fill type into it, saves, and gives the messages shown
    Private Shared Function SaveNew(ByVal List As Form, ByVal Fill As Action(Of Form)) As List(Of String)
        Dim msgs As New List(Of String)
        ' The inner Dialogs answers OK to the save's messages and collects them. The entry form is
        ' closed afterwards whether or not the save went through.
        Using New Dialogs(OnDialog:=Sub(f)
                                        Fill(f)
                                        Using d As New Dialogs(DialogResult.OK)
                                            Click(f, "btnSave_Click")
                                            Application.DoEvents()
                                            msgs.AddRange(d.Messages)
                                        End Using
                                        f.Close()
                                    End Sub)
            Click(List, "btnNew_Click")
        End Using
        Return msgs
    End Function

    <Fact> Public Sub ReceiptWithoutAmountIsRefused()
        Dim l = Child(Of ClinicManager.frmDSPhieuThu)("mnuPhieuChi_Click")
        ' An empty amount is refused with a single message naming số tiền, and nothing is stored.
        Dim msgs = SaveNew(l, Sub(f) FillReceipt(CType(f, ClinicManager.frmPhieuThu), ""))
        Assert.Contains("số tiền", msgs.Single())
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM PhieuThu")))
    End Sub

    <Fact> Public Sub PatientWithVisitIsSaved()
        ' The name and age go on the first tab, then the visit tab is opened with ID 1.
        Dim l = Child(Of ClinicManager.frmDSBenhNhan)("mnuBenhNhan_Click")
        Using New Dialogs(OnDialog:=Sub(f)
                                        Dim b = CType(f, ClinicManager.frmBenhNhan)
                                        b.txtTenBN.Text = "Trần Thị B"
                                        b.txtTuoi.Text = "40"
                                        b.tbcDetail.SelectedIndex = 1
                                        b.txtID.Text = "1"
                                        ' This btnEdit runs before the patient is saved, under its
                                        ' own Dialogs so that any message it shows is dismissed.
                                        ' The database still ends with a single detail row: the
                                        ' visit added after saving.
                                        Using New Dialogs()
                                            Click(b, "btnEdit_Click")
                                        End Using
                                        b.tbcDetail.SelectedIndex = 0
                                        Click(b, "btnSave_Click")
                                        ' After saving, btnAdd starts a visit, whose return date
                                        ' and reason are then committed by btnEdit.
                                        Click(b, "btnAdd_Click")
                                        b.txtNgayKhamKT.Text = "20/05/2030"
                                        b.txtLyDoKham.Text = "Tái khám"
                                        Click(b, "btnEdit_Click")
                                        b.Close()
                                    End Sub)
            Click(l, "btnNew_Click")
        End Using
        ' The patient code is assigned on save and read back from the list so that both tables can
        ' be checked.
        Dim code = l.lstBenhNhan.Items(0).Text
        Assert.Equal("Trần Thị B", l.lstBenhNhan.Items(0).SubItems(1).Text)
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM BenhNhan WHERE TenBN='Trần Thị B' AND MaBN='" & code & "'")))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM BenhNhanCT WHERE LyDoKham='Tái khám' AND ID=1 AND MaBN='" & code & "'")))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM BenhNhanCT")))
    End Sub

    <Fact> Public Sub PatientWithoutNameIsRefused()
        Dim l = Child(Of ClinicManager.frmDSBenhNhan)("mnuBenhNhan_Click")
        ' Leaving every field empty makes the save refuse with one message mentioning tên.
        Dim msgs = SaveNew(l, Sub(f)
                              End Sub)
        Assert.Contains("tên", msgs.Single())
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM BenhNhan")))
    End Sub

    <Fact> Public Sub AppointmentListHandsTheVisitsDueToTheReport()
        ' The dates are written month-first with escaped slashes so the # literals read the same
        ' whatever the culture's date separator. Only tomorrow's visit must reach the report, not
        ' the one eight days out.
        Dim d1 = Today.AddDays(1).ToString("MM\/dd\/yyyy"), d2 = Today.AddDays(8).ToString("MM\/dd\/yyyy")
        Exec("INSERT INTO BenhNhan (MaBN, TenBN, Tuoi, GioiTinh) VALUES ('BN1', 'Lê Văn C', 50, 0)")
        Exec("INSERT INTO BenhNhanCT (MaBN, ID, NgayKhamKT, LyDoKham) VALUES ('BN1', 1, #" & d1 & "#, 'Hẹn mai')")
        Exec("INSERT INTO BenhNhanCT (MaBN, ID, NgayKhamKT, LyDoKham) VALUES ('BN1', 2, #" & d2 & "#, 'Hẹn tuần sau')")
        Dim r = Child(Of ClinicManager.frmBangKe_DV)("mnuLichKham_Click")
        Dim ds As DataSet = Nothing
        Using New Dialogs(OnDialog:=Sub(f)
                                        ' The viewer's CrViewer is reached by name, and its
                                        ' report's DataSet is kept before the viewer is closed.
                                        ds = Field(Of Object)(f, "CrViewer").ReportSource.DataSource
                                        f.Close()
                                    End Sub)
            Click(r, "btnPreview_Click")
        End Using
        Dim t = ds.Tables(0)
        Assert.Equal("Lê Văn C|Hẹn mai", String.Join(";", t.Rows.Cast(Of DataRow).Select(Function(x) x("TENBN") & "|" & x("LyDoKham"))))
    End Sub

    <Fact> Public Sub PatientListKeepsToTheRights()
        Dim l = Child(Of ClinicManager.frmDSBenhNhan)("mnuBenhNhan_Click")
        Exec("INSERT INTO BenhNhan (MaBN, TenBN) VALUES ('BN1', 'Lê Văn C')")
        Click(l, "btnView_Click")
        l.lstBenhNhan.Items(0).Selected = True
        For Each r In {"TaoMoiBN", "SuaDoiBN", "XoaBN"}
            ' With the three patient rights set to 0, New, Edit and Delete each show a "không có
            ' quyền" message, three in all. No confirmation is shown, and the row survives.
            ClinicManager.cGeneral.cPhanQuyenCT.Items(r).Value = 0
        Next
        Using d As New Dialogs(DialogResult.Yes)
            For Each b In {"btnNew_Click", "btnEdit_Click", "btnDelete_Click"}
                Click(l, b)
            Next
            Application.DoEvents()
            Assert.Equal(3, d.Messages.Count)
            Assert.All(d.Messages, Sub(m) Assert.Contains("không có quyền", m))
        End Using
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM BenhNhan")))
    End Sub
End Class
