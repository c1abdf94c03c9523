' Cập nhật > Phiếu khám bệnh with the option PhieuKham/LoaiPK = PhieuKham1 or PhieuKhamXN
Public Class SlipEditorTests
    Inherits TestData
    Implements IDisposable

    ''' <summary>
    ''' The rows give doctor BS01 a TiLe of 10 and services SA at 100000 and XN at 50000, with
    ''' TiLeLuongSP 20 and 30; the totals asserted below follow from these values.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Exec("INSERT INTO NhanVien (MaNV,TenNV,MaChucVu) VALUES ('BS01','Bác sĩ A','BS')")
        Exec("INSERT INTO TiLeLuongCD (MaBS,NgayTD,TiLe) VALUES ('BS01',#01/01/2000#,10)")
        Exec("INSERT INTO DichVu (MaDV,TenDV,DonGia,DonGiaBH,TiLeLuongSP,TrangThai) VALUES ('SA','Siêu âm',100000,80000,20,0)")
        Exec("INSERT INTO DichVu (MaDV,TenDV,DonGia,DonGiaBH,TiLeLuongSP,TrangThai) VALUES ('XN','Xét nghiệm',50000,40000,30,0)")
    End Sub

    ' The option is kept per user: put it back for the other tests
    Private Sub Cleanup() Implements IDisposable.Dispose
        vAppSetting.SetKeyValue("PhieuKham", "LoaiPK", "")
        MyBase.Dispose()
    End Sub

    ' Runs Open; the modal window of type T it shows is handed to Body (its message boxes answered Yes), then closed
    Private Shared Sub Modal(Of T As Form)(ByVal Open As Action, ByVal Body As Action(Of T))
        ' err holds an exception raised inside the callback so it can be thrown after Open
        ' returns; done makes only the first window of type T be handled, so a nested window of
        ' the same type is ignored by this watcher.
        Dim err As Exception = Nothing, done As Boolean
        Using New Dialogs(OnDialog:=Sub(f)
                                             If done OrElse Not TypeOf f Is T Then Return
                                             done = True
                                             ' The inner watcher is created after f is open, so f
                                             ' is already in its seen set; it answers message
                                             ' boxes raised by Body with the default Yes, and its
                                             ' empty OnDialog leaves other modal windows open so a
                                             ' nested Modal call can take them.
                                             Using New Dialogs(OnDialog:=Sub(x)
                                                                         End Sub)
                                                 Try
                                                     Body(CType(f, T))
                                                     ' Closing f ends its modal loop, which lets Open
                                                     ' return.
                                                     f.Close()
                                                 Catch ex As Exception
                                                     err = ex
                                                     ' On failure f is disposed so that Open still
                                                     ' returns and the exception can be reported.
                                                     f.Dispose()
                                                 End Try
                                             End Using
                                         End Sub)
            Open()
        End Using
        ' Rethrowing with ToString keeps the original type and stack trace in the message.
        If err IsNot Nothing Then Throw New Exception(err.ToString())
        ' Fails when Open finished without ever showing a window of type T.
        Assert.True(done, GetType(T).Name & " was not shown")
    End Sub

    ' Opens the slip list from the menu with the option set, as the program chooses the editor
    Private Function List(ByVal Editor As String) As frmDSPhieuKham
        ' The option is written before the menu click because the handler reads it to choose the
        ' editor.
        vAppSetting.SetKeyValue("PhieuKham", "LoaiPK", Editor)
        CallOn(Main, "mnuPhieuKham_Click", Main, EventArgs.Empty)
        ' Single fails the test if the list is not open, or is open more than once.
        Return Application.OpenForms.OfType(Of frmDSPhieuKham).Single()
    End Function

    ' Picks a service by code in the detail tab and sets quantity and referring doctor, then writes the line
    Private Shared Sub AddService(ByVal f As Form, ByVal MaDV As String, ByVal SoLuong As Integer, Optional ByVal KhauTru As Double = 0)
        ' btnAdd starts a new line; the code is then looked up by running the selector's
        ' Validating handler with the text box as sender, as leaving the field would.
        Click(f, "btnAdd_Click")
        Dim t = Field(Of TextBox)(f, "txtMaDV")
        t.Text = MaDV
        CallOn(Field(Of cSelItem)(f, "csMaDV"), "txtSelID_Validating", t, New CancelEventArgs)
        Field(Of ComboBox)(f, "txtMaBSCD").SelectedValue = "BS01"
        Field(Of NumberTextBox)(f, "txtSoLuong").Text = SoLuong
        ' The quantity handler is called directly after the text is set; with no arguments CallOn
        ' picks a member with no parameters.
        CallOn(f, "txtSoLuong_Changed")
        Field(Of NumberTextBox)(f, "txtKhauTru").Text = KhauTru
        ' btnEdit writes the line, KhauTru included.
        Click(f, "btnEdit_Click")
    End Sub

    <Fact> Public Sub PhieuKham1SavesTwoServicesWithTotalsAndPay()
        Dim ds = List("PhieuKham1")
        Modal(Of frmPhieuKham1)(Sub() Click(ds, "btnNew_Click"),
            Sub(f)
                f.txtHoTen.Text = "Nguyễn Văn A"
                f.txtTuoi.Text = 30
                ' The header is saved before any service line is added, and again after the totals
                ' are set.
                Click(f, "btnSave_Click")
                AddService(f, "SA", 2, 10000)
                AddService(f, "XN", 1)
                f.txtChietKhau.Text = 25000
                CallOn(f, "txtChietKhau_Changed")
                ' 215000 matches 250000 of services (2 × 100000 for SA plus 50000 for XN) less the
                ' 25000 in txtChietKhau and the 10000 passed as KhauTru for SA.
                Assert.Equal(215000, f.txtTongTien.Value)
                Click(f, "btnSave_Click")
            End Sub)
        ' Column 5 of the first list row shows the services' 250000, grouped with a dot.
        Assert.Equal("250.000", ds.lstPhieuKham.Items(0).SubItems(5).Text)
        ' The row must be selected before btnEdit so the editor loads this slip.
        ds.lstPhieuKham.Items(0).Selected = True
        ' 60000 matches SA's 200000 at the doctor's TiLe of 10 (20000) plus its TiLeLuongSP of 20
        ' (40000).
        Assert.Equal(60000.0, CDbl(Scalar("SELECT SUM(TienCD+TienSP) FROM PhieuKhamCT WHERE MaDV='SA'")))
        Modal(Of frmPhieuKham1)(Sub() Click(ds, "btnEdit_Click"),
            Sub(f)
                Assert.Equal("Nguyễn Văn A", f.txtHoTen.Text)
                Assert.Equal(2, f.lstDichVu.Items.Count)
                Assert.Equal(250000, f.txtTongTienDV.Value)
                Assert.Equal(215000, f.txtTongTien.Value)
                ' 10 is 25000 as a percentage of 250000.
                Assert.Equal(10, f.txtChietKhauTL.Value)
                ' Printing starts from a left mouse down on the button; the report viewer opens as
                ' a nested modal window.
                Modal(Of frmCrView)(Sub() CallOn(f, "btnPrint_MouseDown", f, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)),
                    Sub(v)
                        Dim doc = CType(v.CrViewer.ReportSource, ReportDocument)
                        Assert.EndsWith("PhieuKhamA5.rpt", doc.FileName)
                        ' The report data holds one row per service line.
                        Assert.Equal(2, doc.DataSource.Tables(0).Rows.Count)
                    End Sub)
            End Sub)
    End Sub

    ' The main window reads the option when it loads (after the login): the toolbar's new slip opens that editor
    Private Sub Toolbar(ByVal Editor As String)
        vAppSetting.SetKeyValue("PhieuKham", "LoaiPK", Editor)
        ' frmMain_Load shows the login dialog modally; it is answered as Administrator so that
        ' rights are set before the toolbar is used.
        Using New Dialogs(OnDialog:=Sub(f) Login(f, "Administrator", "admin"))
            CallOn(Main, "frmMain_Load", Main, EventArgs.Empty)
        End Using
        ' The click event is built around the tblPhieuKham item and raised with the toolbar as
        ' sender.
        CallOn(Main, "ToolbarMain_ItemClicked", Main.ToolbarMain, New ToolStripItemClickedEventArgs(Main.tblPhieuKham))
    End Sub

    <Fact> Public Sub PhieuKham1FromToolbarSaves()
        Modal(Of frmPhieuKham1)(Sub() Toolbar("PhieuKham1"),
            Sub(f)
                f.txtHoTen.Text = "Nguyễn Văn A"
                Click(f, "btnSave_Click")
            End Sub)
        ' The slip is stored even though it has no service line.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM PhieuKham WHERE HoTen='Nguyễn Văn A'")))
    End Sub

    <Fact> Public Sub PhieuKhamXNFromToolbarSavesTwoServicesWithTotalsAndPay()
        Modal(Of frmPhieuKham_XN)(Sub() Toolbar("PhieuKhamXN"),
            Sub(f)
                f.txtHoTen.Text = "Trần Thị B"
                f.txtGhiChu.Text = "Nhịn ăn"
                Click(f, "btnSave_Click")
                AddService(f, "SA", 2, 10000)
                ' XN is added through the picker instead of AddService, by ticking column 0 of its
                ' row.
                Modal(Of frmDichVuLC1)(Sub() Click(f, "btnSelDichVu_Click"),
                    Sub(p)
                        For Each r As DataGridViewRow In p.dtgDV.Rows
                            If r.Cells("dtMaDV").Value = "XN" Then r.Cells(0).Value = True
                        Next
                        Click(p, "btnOK_Click")
                    End Sub)
                f.txtMaCTV.SelectedValue = "BS01"
                f.txtChietKhau.Text = 25000
                CallOn(f, "txtChietKhau_Changed")
                Assert.Equal(40000, f.txtTienCTV.Value)
                ' The same 215000 as with PhieuKham1: the picked XN line adds 50000 with no
                ' KhauTru.
                Assert.Equal(215000, f.txtTongTien.Value)
                Click(f, "btnSave_Click")
            End Sub)
        ' The list is opened after the editor closed, so it holds the slip just saved.
        Dim ds = List("PhieuKhamXN")
        ds.lstPhieuKham.Items(0).Selected = True
        Modal(Of frmPhieuKham_XN)(Sub() Click(ds, "btnEdit_Click"),
            Sub(f)
                Assert.Equal({"Trần Thị B", "Nhịn ăn"}, {f.txtHoTen.Text, f.txtGhiChu.Text})
                ' Lines reload in the order SA, XN, read from cell 1.
                Assert.Equal({"SA", "XN"}, f.dtgDichVu.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
                Assert.Equal(250000, f.txtTongTienDV.Value)
                Assert.Equal(215000, f.txtTongTien.Value)
                Assert.Equal(40000, f.txtTienCTV.Value)
                Modal(Of frmCrView)(Sub() CallOn(f, "btnPrint_MouseDown", f, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)),
                    Sub(v) Assert.Equal(2, CType(v.CrViewer.ReportSource, ReportDocument).DataSource.Tables(0).Rows.Count))
            End Sub)
        ' 20000 matches SA's 200000 at the doctor's TiLe of 10.
        Assert.Equal(20000.0, CDbl(Scalar("SELECT TienCD FROM PhieuKhamCT WHERE MaDV='SA'")))
    End Sub

    ' Ticks in the picker frmDichVuLC1 the services whose codes are in Codes, unticks the others, and confirms
    Private Shared Sub Pick(ByVal f As Form, ByVal Codes As String)
        Modal(Of frmDichVuLC1)(Sub() Click(f, "btnSelDichVu_Click"),
            Sub(p)
                For Each r As DataGridViewRow In p.dtgDV.Rows
                    ' Codes is one string, and a row is ticked when its code occurs in it as a
                    ' substring, so "SA XN" ticks both rows and "XN" unticks SA.
                    r.Cells(0).Value = Codes.Contains(r.Cells("dtMaDV").Value)
                Next
                Click(p, "btnOK_Click")
            End Sub)
    End Sub

    ' Types Text in a result cell through the grid's editing control and presses Enter, as a user does
    Private Shared Sub TypeResult(ByVal g As DataGridView, ByVal Row As Integer, ByVal Text As String)
        g.CurrentCell = g.Rows(Row).Cells("dtKetQua")
        ' BeginEdit creates the editing control; its Text is set, and Enter is sent through the
        ' protected OnKeyDown, reached by reflection, so the grid's own key handling commits the
        ' cell.
        g.BeginEdit(True)
        g.EditingControl.Text = Text
        CallOn(g.EditingControl, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    <Fact> Public Sub ResultShorthandIsExpandedSavedAndShownAgain()
        Modal(Of frmPhieuKham_XN)(Sub() Toolbar("PhieuKhamXN"),
            Sub(f)
                f.txtHoTen.Text = "Trần Thị B"
                Click(f, "btnSave_Click")
                Click(f, "btnDelete_Click")
                Pick(f, "SA XN")
                TypeResult(f.dtgDichVu, 0, "bt")
                ' One shorthand becomes its phrase; two shorthands become each phrase in
                ' parentheses, joined by a space, as the assert below checks.
                TypeResult(f.dtgDichVu, 1, "bt at")
                Click(f, "btnSave_Click")
            End Sub)
        ' Ordering by MaPKCT gives the lines in the order they were picked.
        Assert.Equal("Bình thường|(Bình thường) (Âm tính)", String.Join("|", vADO.OpenTable("SELECT KetQua FROM PhieuKhamCT ORDER BY MaPKCT", "CT").Rows.Cast(Of DataRow).Select(Function(r) r(0))))
        Dim ds = List("PhieuKhamXN")
        ds.lstPhieuKham.Items(0).Selected = True
        Modal(Of frmPhieuKham_XN)(Sub() Click(ds, "btnEdit_Click"),
            Sub(f) Assert.Equal({"Bình thường", "(Bình thường) (Âm tính)"}, f.dtgDichVu.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("dtKetQua").Value)).ToArray()))
    End Sub

    <Fact> Public Sub ServiceUntickedInThePickerLeavesTheSlip()
        Dim ds = List("PhieuKhamXN")
        Modal(Of frmPhieuKham_XN)(Sub() Click(ds, "btnNew_Click"),
            Sub(f)
                f.txtHoTen.Text = "Trần Thị B"
                Click(f, "btnSave_Click")
                Pick(f, "SA XN")
                Pick(f, "XN")
                ' Only XN's 50000 remains once the second pick drops SA.
                Assert.Equal(50000, f.txtTongTienDV.Value)
            End Sub)
        ' A single stored line, XN, shows the untick also removed SA's row.
        Assert.Equal("XN", Scalar("SELECT MaDV FROM PhieuKhamCT"))
    End Sub
End Class
