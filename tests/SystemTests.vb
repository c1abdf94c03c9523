' Hệ thống: cấu hình, khoá phiếu theo ngày, mở lại CSDL, kết thúc
Public Class SystemTests
    Inherits TestData

    <Fact> Public Sub SavedOptionsAreReadBackAtStart()
        ' The current values are read first and written back at the end, so later tests see them
        ' unchanged.
        Dim oldName = vLibrary.vAppSetting.GetKeyValue("Config", "CompanyName", ""), oldCopies = vLibrary.vAppSetting.GetKeyValue("PhieuKham", "BanInPK", "0")
        Using New Dialogs(DialogResult.OK, Sub(f)
                                               Dim o = CType(f, ClinicManager.frmOption)
                                               o.txtCompanyName.Text = "Phòng khám An Bình"
                                               o.txtSoBanInPK.Text = "2"
                                               ' The inner watcher answers the message box shown by
                                               ' btnSave with OK.
                                               Using New Dialogs(DialogResult.OK)
                                                   Click(o, "btnSave_Click")
                                               End Using
                                               ' Closing o ends the modal loop of mnuConfig_Click.
                                               o.Close()
                                           End Sub)
            CallOn(Main, "mnuConfig_Click", Main, EventArgs.Empty)
        End Using
        ' ReadOptions reloads the stored values, so the asserts check what was saved and not only
        ' what the form holds.
        vLibrary.General.ReadOptions()
        Assert.Equal("Phòng khám An Bình", vLibrary.General.CompanyName)
        Assert.Equal("2", vLibrary.vAppSetting.GetKeyValue("PhieuKham", "BanInPK", "0"))
        vLibrary.vAppSetting.SetKeyValue("Config", "CompanyName", oldName)
        vLibrary.vAppSetting.SetKeyValue("PhieuKham", "BanInPK", oldCopies)
    End Sub

    Private Function LockForm(ByVal FromDate As String, ByVal ToDate As String) As ClinicManager.frmKhoaCT
        CallOn(Main, "mnuKhoaSo_Click", Main, EventArgs.Empty)
        ' The lock form opens as an MDI child, not modally, so it is fetched from MdiChildren.
        Dim k = Main.MdiChildren.OfType(Of ClinicManager.frmKhoaCT).Single()
        k.txtNgayBD.Text = FromDate
        k.txtNgayKT.Text = ToDate
        ' Only the first entry is ticked; the asserts expect it to be the PHIEUKHAM type.
        k.lstList.SetItemChecked(0, True)
        Return k
    End Function

    <Fact> Public Sub LockingARangeRefusesASlipOfThatDayAndUnlockingFreesIt()
        Exec("INSERT INTO PhieuKham(MaPK,NgayKham,Locked) VALUES('PK1','05/12/2026',0)")
        Dim k = LockForm("04/12/2026", "06/12/2026")
        Using d As New Dialogs(DialogResult.OK)
            Click(k, "btnLocked_Click")
            ' The three-day range counts both ends, giving 3 rows, one per day.
            Assert.Equal(3, CInt(Scalar("SELECT COUNT(*) FROM KHOACT WHERE LoaiPhieu='PHIEUKHAM'")))
            Assert.Equal(1, CInt(Scalar("SELECT Locked FROM PhieuKham WHERE MaPK='PK1'")))
            ' CheckLockedDate returns a Long: 1 for the day inside the range, 0 for the day after
            ' it.
            Assert.Equal(1L, ClinicManager.cGeneral.CheckLockedDate("PHIEUKHAM", "05/12/2026"))
            Assert.Equal(0L, ClinicManager.cGeneral.CheckLockedDate("PHIEUKHAM", "07/12/2026"))
            ' Unlocking frees the day and also clears the slip's Locked flag.
            Click(k, "btnUnLocked_Click")
            Assert.Equal(0L, ClinicManager.cGeneral.CheckLockedDate("PHIEUKHAM", "05/12/2026"))
            Assert.Equal(0, CInt(Scalar("SELECT Locked FROM PhieuKham WHERE MaPK='PK1'")))
        End Using
    End Sub

    <Fact> Public Sub ReopenRefusesABadDatabaseAndSavesAGoodOne()
        Dim stayed As Boolean, msgs As New List(Of String)
        Try
            ' The connection dialog is driven inside one handler, first with a missing file and
            ' then with the copied database; the inner watcher answers each message with Yes and
            ' collects them.
            Using New Dialogs(OnDialog:=Sub(f)
                                            Dim conn = CType(f, vLibrary.frmConnection)
                                            Using d As New Dialogs(DialogResult.Yes)
                                                conn.txtDBQ.Text = "KhongCo.mdb"
                                                Click(conn, "btnConnect_Click")
                                                ' stayed records that the dialog remained open after
                                                ' the failed connect.
                                                stayed = conn.Visible
                                                conn.txtDBQ.Text = "ClinicManager.mdb"
                                                Click(conn, "btnConnect_Click")
                                                msgs.AddRange(d.Messages)
                                            End Using
                                        End Sub)
                CallOn(Main, "mnuOpenDatabase_Click", Main, EventArgs.Empty)
            End Using
            ' Three messages in total across both attempts.
            Assert.Equal(3, msgs.Count)
            Assert.True(stayed)
            ' The saved connection string points at this test's own folder.
            Assert.Equal(Folder, vLibrary.vADO.GetAttribute(vLibrary.vAppSetting.GetAppSetting("ConnectionString"), "Data Source"))
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM sys_Users")))
        Finally
            ' In Finally so the saved connection string is cleared even when an assert fails.
            vLibrary.vADO.SaveAppSetting("ConnectionString", "")
        End Try
    End Sub

    <Fact> Public Sub ExitAsksAndStaysOnNo()
        Using d As New Dialogs(DialogResult.No)
            CallOn(Main, "mnuKetThuc_Click", Main, EventArgs.Empty)
            ' Answering No to the single confirmation leaves the main window shown.
            Assert.Single(d.Messages)
        End Using
        Assert.True(Main.Visible)
    End Sub
End Class
