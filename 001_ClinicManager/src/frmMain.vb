' The main MDI window runs session start-up and then serves as the launcher for child forms. On
' load it registers itself with vForms as the MDI parent and shows the login. It then reads
' options, enables or disables menus according to whether a user is logged in, and applies
' per-user and per-group rights. The re-login handler repeats that same sequence. Menu and toolbar
' handlers mostly create a configured form and pass it to vForms.ShowForm, but only when
' vForms.ActiveForm returns below zero for that form name and caption. State shared with other
' code lives in module-level values: vPermission.uid, cPhanQuyenCT, vAdmin, mLoaiPK and
' PathReport.
Imports vLibrary
Public Class frmMain
    ''' <summary>
    ''' Sets Enabled on every drop-down item of the first four top-level menus, then turns the
    ''' login, exit and open-database items back on so a user with everything disabled can still log
    ''' in, quit or pick a database. For example, Enabled False with four menus of five items each
    ''' disables 20 items, then re-enables those three.
    ''' </summary>
    Public Sub EnabledMenu(ByVal Enabled As Boolean)
        Dim i, j, k As Int32
        Dim Mi As System.Windows.Forms.ToolStripMenuItem
        ' The bounds are fixed at indexes 0 to 3, so mnuMain needs at least four top-level items,
        ' each castable to ToolStripMenuItem.
        For i = 0 To 3
            Mi = mnuMain.Items(i)
            j = Mi.DropDownItems.Count
            For k = 0 To j - 1
                Mi.DropDownItems(k).Enabled = Enabled
            Next
        Next
        mnuDangNhap.Enabled = True
        mnuKetThuc.Enabled = True
        mnuOpenDatabase.Enabled = True
    End Sub
    ''' <summary>
    ''' Reads GroupID from the first row of the user's sys_Users record and loads that group's
    ''' rights with GetPermission(1). Each task then names a top-level menu by TaskGroupID and a
    ''' drop-down item by TaskKey, whose Enabled takes the task's Value. The task collection is
    ''' walked from 1 to Count.
    ''' </summary>
    Public Sub SetPermission1()
        Dim p As New vLibrary.clsPermission
        Dim obj As vLibrary.clsTasks
        Dim gr As New DataTable
        Dim mGroupName As String
        Dim mMax As Long
        Dim i As Long
        Dim m As System.Windows.Forms.ToolStripMenuItem
        ' Doubling single quotes keeps an id such as O'Neil inside the SQL literal as O''Neil.
        Dim Sql As String = "SELECT * FROM sys_Users WHERE UserId='" & Replace(vPermission.uid, "'", "''") & "'"
        gr = vADO.OpenTable(Sql, "Users", False)
        mGroupName = vConvert.CString(gr.Rows(0)("GroupID"))
        p.ObjectId = mGroupName
        p.ObjectType = "G"
        obj = p.GetPermission(1)
        mMax = (obj.Count)
        ' From here on, a task whose group or key matches no menu item raises an error that is
        ' skipped, and the loop moves on to the next task.
        On Error Resume Next
        For i = 1 To mMax
            m = mnuMain.Items(obj(i).TaskGroupID)
            m.DropDownItems(obj(i).TaskKey).Enabled = obj(i).Value
        Next
    End Sub

    ''' <summary>
    ''' Works in two phases. First clsMenus scans mnuMain, loads the user's ("U") rights and copies
    ''' each scanned item's Permission into its Enabled. Then it builds the detail rights in
    ''' cPhanQuyenCT: the group's rights come first, and the user's own rights are merged in
    ''' afterwards.
    ''' </summary>
    Public Sub SetPermission()
        Dim mMenu As New clsMenus
        Dim objUser As clsPermission, obj As clsTasks
        Dim mUserName, mGroupName As String
        Dim mMax, i As Long
        mMenu.ScanMenu(mnuMain)
        mMenu.GetPermission(vPermission.uid, "U")
        mMax = mMenu.Count()
        For i = 1 To mMax
            mMenu(i).Item.Enabled = mMenu(i).Permission
        Next

        mGroupName = mUsers.GetGroupID(vPermission.uid)
        objUser = New clsPermission
        objUser.ObjectId = mGroupName
        objUser.ObjectType = "G"
        ' The group's rights go into the shared cPhanQuyenCT and the user's rights into obj. The
        ' loop below pairs the two collections by position i, so both must list the same tasks in
        ' the same order.
        cPhanQuyenCT = objUser.GetPermission(0)
        objUser.ObjectId = vPermission.uid
        objUser.ObjectType = "U"
        obj = objUser.GetPermission(0)
        mMax = cPhanQuyenCT.Count
        ' For the Administrators group (matched case-insensitively through ToUpper), every right
        ' becomes 1. Otherwise a right becomes 1 when the group value plus the user value is above
        ' zero, so a grant in either source counts: group 0 and user 1 gives 1, while 0 and 0
        ' stays 0.
        For i = 1 To mMax
            If mGroupName.ToUpper = "ADMINISTRATORS" Then
                cPhanQuyenCT(i).Value = 1
            ElseIf (cPhanQuyenCT(i).Value + obj(i).Value) > 0 Then
                cPhanQuyenCT(i).Value = 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' The order of steps matters: the MDI parent is registered before anything opens, login runs
    ''' before any use of uid, and the menu-wide enable runs before SetPermission so that per-item
    ''' rights override it.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any failure in the remaining start-up steps is skipped and the next step still runs.
        On Error Resume Next
        vForms.MDIForm = Me
        ' With mnuCuaSo as the window list item, that menu lists the open MDI child windows.
        mnuMain.MdiWindowListItem = mnuCuaSo

        stAuthor.Text = "Tác giả: Trần Minh Khoa-ĐT.000.0000.000-Web: www.phongkham.example"
        stPath.Text = ""
        stUser.Text = ""
        stTime.Text = vDateTime.FormatDate(Today.ToString(), "", "")
        ' ServerName is set from PathData before ShowLogin and before any table access in this
        ' method.
        vADO.ServerName = vADO.PathData()
        Dim objSec As New vPermission
        objSec.ShowLogin()
        vLibrary.General.ReadOptions()
        ' LoaiPK from section PhieuKham selects which exam form the toolbar opens. An empty value
        ' falls to the Case Else branch there.
        mLoaiPK = vAppSetting.GetKeyValue("PhieuKham", "LoaiPK", "")
        stUser.Text = "NSD:" & vPermission.uid
        ' An empty uid after login is treated as no session: menus are disabled apart from the
        ' three kept on by EnabledMenu.
        If vPermission.uid = "" Then
            EnabledMenu(False)
            ' With no object id, every detail right reads as denied.
            cPhanQuyenCT = New vLibrary.clsPermission("", "U").GetPermission(0)
        Else
            EnabledMenu(True)
        End If
        ' SetPermission runs only with a logged-in user, after EnabledMenu has switched everything
        ' on.
        If vPermission.uid <> "" Then
            SetPermission()
        End If
        ' vAdmin is recomputed after the rights have been set.
        vAdmin = CheckAdmin()
        GetDefaultPrinter()
        ' A blank or whitespace-only report path falls back to the data path.
        PathReport = vAppSetting.GetAppSetting("PathReport")
        PathReport = Trim(PathReport)
        If PathReport = "" Then PathReport = vADO.PathData
    End Sub

    Private Sub mnuLoaiDV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLoaiDV.Click
        vForms.ShowForm(frmLoaiDV, Me, "")
    End Sub

    Private Sub mnuQuanLyNSD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuanLyNSD.Click
        Dim obj As New vLibrary.vPermission
        obj.ShowUsers()
    End Sub

    ''' <summary>
    ''' uid and pwd are cleared before ShowLogin, so if the login leaves them unset the previous
    ''' user's identity does not carry over. After that, the same menu and rights steps as in Load
    ''' run again.
    ''' </summary>
    Private Sub mnuThayDoiNSD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDangNhap.Click
        Dim obj As New vLibrary.vPermission
        vLibrary.vPermission.uid = ""
        vLibrary.vPermission.pwd = ""
        obj.ShowLogin()
        stUser.Text = "NSD:" & vLibrary.vPermission.uid
        If vLibrary.vPermission.uid = "" Then
            EnabledMenu(False)
            ' With no object id, every detail right reads as denied.
            cPhanQuyenCT = New vLibrary.clsPermission("", "U").GetPermission(0)
        Else
            EnabledMenu(True)
        End If
        If vLibrary.vPermission.uid <> "" Then
            SetPermission()
        End If
        vAdmin = CheckAdmin()
    End Sub

    Private Sub mnuThayDoiMK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuThayDoiMK.Click
        Dim objSec As New vLibrary.vPermission
        objSec.ChangePassword(vLibrary.vPermission.uid)
    End Sub

    Private Sub mnuChucVu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChucVu.Click
        ' frmLoaiDM is one generic form configured by TableName, fID and fName. Because the
        ' caption passed to ActiveForm matches the one passed to ShowForm, one instance per table
        ' can be open at the same time. strListDenyDel holds ids as quoted, comma-separated
        ' values.
        If vForms.ActiveForm("frmLoaiDM", "Chức vụ") < 0 Then
            Dim frm As New frmLoaiDM
            frm.TableName = "ChucVu"
            frm.fID = "MaChucVu"
            frm.fName = "TenChucVu"
            frm.strListDenyDel = "'BS','NV'"
            vForms.ShowForm(frm, Me, "Chức vụ")
        End If
    End Sub

    Private Sub mnuKhoaPB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKhoaPB.Click
        ' This table sets no strListDenyDel, unlike the ChucVu and LoaiBN tables.
        If vForms.ActiveForm("frmLoaiDM", "Phòng ban") < 0 Then
            Dim frm As New frmLoaiDM
            frm.TableName = "KhoaPB"
            frm.fID = "MaKhoa"
            frm.fName = "TenKhoa"
            vForms.ShowForm(frm, Me, "Phòng ban")
        End If
    End Sub

    Private Sub mnuLoaiBenhNhan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLoaiBenhNhan.Click
        If vForms.ActiveForm("frmLoaiDM", "Loại bệnh nhân") < 0 Then
            Dim frm As New frmLoaiDM
            frm.TableName = "LoaiBN"
            frm.fID = "MaLoaiBN"
            frm.fName = "TenLoaiBN"
            frm.strListDenyDel = "'BH','BT'"
            vForms.ShowForm(frm, Me, "Loại bệnh nhân")
        End If
    End Sub

    Private Sub mnuNhanVien_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNhanVien.Click
        If vForms.ActiveForm("frmNhanVien", "Nhân viên-Bác sĩ") < 0 Then
            Dim frm As New frmNhanVien
            vForms.ShowForm(frm, Me, "Nhân viên-Bác sĩ")
        End If
    End Sub

    Private Sub mnuDichVu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDichVu.Click
        If vForms.ActiveForm("frmDSDichVu", "") < 0 Then
            Dim frm As New frmDSDichVu
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    Private Sub mnuKetThuc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKetThuc.Click
        ' Only a Yes answer ends the application; any other button leaves it running.
        Dim k As Long = vLibrary.msg.MgBox("Bạn có đồng ý thoát khỏi phần mềm không?", vbYesNo, "Thông báo", IconValue.vbNone, False)
        If k = vbYes Then
            Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on the clicked item's Tag string, and tags not listed here do nothing. The menu
    ''' handlers are reused with the toolbar's event arguments passed through as e.
    ''' </summary>
    Private Sub ToolbarMain_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarMain.ItemClicked
        Select Case e.ClickedItem.Tag
            Case "NhanVien"
                mnuNhanVien_Click(sender, e)
            Case "DichVu"
                mnuDichVu_Click(sender, e)
            Case "PhieuKham"
                If vForms.ActiveForm("frmPhieuKham", "Phiếu khám bệnh") < 0 Then

                End If
                ' The right is looked up by key in cPhanQuyenCT. A value of 0 shows the refusal
                ' and exits before any form is created, which also happens when no user is logged
                ' in because the rights were then built with an empty id.
                If cPhanQuyenCT("TaoMoiPK").Value = 0 Then
                    vLibrary.msg.MgBox("Bạn không có quyền tạo mới phiếu khám bệnh", vbOKOnly, "Thông báo", IconValue.vbNone, False)
                    Exit Sub
                End If
                ' The setting read at load picks the exam form. Each is shown modally, centred and
                ' not as an MDI child, with an empty CurrentId and no lstParent. Only the
                ' PhieuKhamXN form and the default form also receive sLoaiPK.
                Select Case mLoaiPK
                    Case "PhieuKham1"
                        Dim frm As New frmPhieuKham1
                        frm.CurrentId = ""
                        frm.LoaiPK = "PK"
                        frm.StartPosition = FormStartPosition.CenterScreen
                        frm.lstParent = Nothing
                        frm.ShowDialog()
                    Case "PhieuKhamXN"
                        Dim frm As New frmPhieuKham_XN
                        frm.CurrentId = ""
                        frm.LoaiPK = "PK"
                        frm.sLoaiPK = mLoaiPK
                        frm.StartPosition = FormStartPosition.CenterScreen
                        frm.lstParent = Nothing
                        frm.ShowDialog()
                    Case Else
                        Dim frm As New frmPhieuKham
                        frm.CurrentId = ""
                        frm.LoaiPK = "PK"
                        frm.StartPosition = FormStartPosition.CenterScreen
                        frm.lstParent = Nothing
                        frm.sLoaiPK = mLoaiPK
                        frm.ShowDialog()
                End Select
            ' The frmPhieuKham class is reused with LoaiPK "PT" and opened as an MDI child, not
            ' modally.
            Case "PhieuPT"
                If vForms.ActiveForm("frmPhieuKham", "Phiếu phẫu thuật") < 0 Then
                    Dim frm As New frmPhieuKham
                    frm.LoaiPK = "PT"
                    frm.CurrentId = ""
                    vForms.ShowForm(frm, Me, "")
                End If
            Case "KetThuc"
                mnuKetThuc_Click(sender, e)
        End Select
    End Sub

    Private Sub mnuTileLuongCD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTileLuongCD.Click
        If vForms.ActiveForm("frmLuongCD", "") < 0 Then
            Dim frm As New frmLuongCD
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    Private Sub mnuTiLeLuongSP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTiLeLuongSP.Click
        If vForms.ActiveForm("frmDSLuongSP", "") < 0 Then
            Dim frm As New frmDSLuongSP
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub


    ''' <summary>
    ''' The list form is shared with mnuPhauThuat. Here LoaiPK is "PK", and the distinct caption
    ''' lets both lists be open together.
    ''' </summary>
    Private Sub mnuPhieuKham_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPhieuKham.Click
        If vForms.ActiveForm("frmDSPhieuKham", "Danh sách phiếu khám bệnh") < 0 Then
            Dim frm As New frmDSPhieuKham
            frm.LoaiPK = "PK"
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    Private Sub mnuBangKeDV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBangKeDV.Click
        If vForms.ActiveForm("frmBCBangKe", "") < 0 Then
            Dim frm As New frmBCBangKe
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    Private Sub mnuSoTHDV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSoTHDV.Click
        If vForms.ActiveForm("frmBCTongHopDV", "") < 0 Then
            Dim frm As New frmBCTongHopDV
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    Private Sub mnuSoCTDV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSoCTDV.Click
        If vForms.ActiveForm("frmBCChiTietDV", "") < 0 Then
            Dim frm As New frmBCChiTietDV
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    ''' <summary>
    ''' frmBCLuong is shared by four handlers that differ only in LoaiBC (1, 2, 0 and 3) and
    ''' caption, so each variant can be open once alongside the others.
    ''' </summary>
    Private Sub mnuBCLuongCD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBCLuongCD.Click
        If vForms.ActiveForm("frmBCLuong", "Lương chỉ định") < 0 Then
            Dim frm As New frmBCLuong
            frm.LoaiBC = 1
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    Private Sub mnuBCLuongSP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBCLuongSP.Click
        If vForms.ActiveForm("frmBCLuong", "Lương sản phẩm") < 0 Then
            Dim frm As New frmBCLuong
            frm.LoaiBC = 2
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub
    Private Sub mnuBCLuongKham_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBCLuongKham.Click
        If vForms.ActiveForm("frmBCLuong", "Lương khám") < 0 Then
            Dim frm As New frmBCLuong
            frm.LoaiBC = 0
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    Private Sub mnuBCLuongTH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBCLuongTH.Click
        If vForms.ActiveForm("frmBCLuong", "Tổng hợp lương") < 0 Then
            Dim frm As New frmBCLuong
            frm.LoaiBC = 3
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    ''' <summary>
    ''' The connection and options dialogs are modal and are not registered with vForms.
    ''' </summary>
    Private Sub mnuOpenDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenDatabase.Click
        Dim obj As New vLibrary.frmConnection
        obj.ShowDialog()
    End Sub

    Private Sub mnuConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConfig.Click
        Dim obj As New frmOption
        obj.ShowDialog()
    End Sub

    Private Sub mnuPhauThuat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPhauThuat.Click
        If vForms.ActiveForm("frmDSPhieuKham", "Danh sách phiếu phẫu thuật") < 0 Then
            Dim frm As New frmDSPhieuKham
            frm.LoaiPK = "PT"
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    ''' <summary>
    ''' frmDSPhieuThu is shared with mnuPhieuChi. LoaiPhieu is 0 here and 1 there, and each caption
    ''' is checked separately.
    ''' </summary>
    Private Sub mnuPhieuThu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPhieuThu.Click
        If vForms.ActiveForm("frmDSPhieuThu", "Danh sách phiếu thu tiền") < 0 Then
            Dim frm As New frmDSPhieuThu
            frm.LoaiPhieu = 0
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    Private Sub mnuPhieuChi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPhieuChi.Click
        If vForms.ActiveForm("frmDSPhieuThu", "Danh sách phiếu chi tiền") < 0 Then
            Dim frm As New frmDSPhieuThu
            frm.LoaiPhieu = 1
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    ''' <summary>
    ''' frmBangKe_DV is configured by LoaiBC, which is "BHYT" here, empty in mnuBangKe_DV and "LK"
    ''' in mnuLichKham.
    ''' </summary>
    Private Sub mnuBCDanhSachBH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBCDanhSachBH.Click
        If vForms.ActiveForm("frmBangKe_DV", "Danh sách thanh toán bảo hiểm") < 0 Then
            Dim frm As New frmBangKe_DV
            frm.LoaiBC = "BHYT"
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    Private Sub mnuBCTongHopBH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBCTongHopBH.Click
        ' This item calls TrialMsg and does not open a form.
        TrialMsg()
    End Sub

    ''' <summary>
    ''' frmBangKe_KCB takes LoaiBC "PK" here and "CTV" in mnuBKChi_CTV, with a separate caption for
    ''' each.
    ''' </summary>
    Private Sub mnuBangKe_KCB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBangKe_KCB.Click
        If vForms.ActiveForm("frmBangKe_KCB", "Bảng kê chi tiết") < 0 Then
            Dim frm As New frmBangKe_KCB
            frm.LoaiBC = "PK"
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    Private Sub mnuBKChi_CTV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBKChi_CTV.Click
        If vForms.ActiveForm("frmBangKe_KCB", "Bảng kê CTV") < 0 Then
            Dim frm As New frmBangKe_KCB
            frm.LoaiBC = "CTV"
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    ''' <summary>
    ''' frmBCThuChi is shared by three handlers with LoaiBC "THUCHI", "TH" and "SOQUY".
    ''' </summary>
    Private Sub mnuBCThuchi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBCThuchi.Click
        If vForms.ActiveForm("frmBCThuChi", "Sổ thu chi") < 0 Then
            Dim frm As New frmBCThuChi
            frm.LoaiBC = "THUCHI"
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    Private Sub mnuTH_ThuChi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTH_ThuChi.Click
        If vForms.ActiveForm("frmBCThuChi", "Tổng hợp thu chi") < 0 Then
            Dim frm As New frmBCThuChi
            frm.LoaiBC = "TH"
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    Private Sub mnuNhomCV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNhomCV.Click
        If vForms.ActiveForm("frmNhomCV", "") < 0 Then
            Dim frm As New frmNhomCV
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    Private Sub mnuBangKe_DV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBangKe_DV.Click
        If vForms.ActiveForm("frmBangKe_DV", "Bảng kê dịch vụ theo ngày") < 0 Then
            Dim frm As New frmBangKe_DV
            frm.LoaiBC = ""
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    Private Sub mnuKhoaSo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKhoaSo.Click
        If vForms.ActiveForm("frmKhoaCT", "") < 0 Then
            Dim frm As New frmKhoaCT
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    Private Sub MnuSoQuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuSoQuy.Click
        If vForms.ActiveForm("frmBCThuChi", "Sổ quỹ tiền mặt") < 0 Then
            Dim frm As New frmBCThuChi
            frm.LoaiBC = "SOQUY"
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    Private Sub mnuBenhNhan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBenhNhan.Click
        If vForms.ActiveForm("frmDSBenhNhan", "") < 0 Then
            Dim frm As New frmDSBenhNhan
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    Private Sub mnuLichKham_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLichKham.Click
        If vForms.ActiveForm("frmBangKe_DV", "Lịch hẹn khám") < 0 Then
            Dim frm As New frmBangKe_DV
            frm.LoaiBC = "LK"
            vForms.ShowForm(frm, Me, "")
        End If
    End Sub

    ''' <summary>
    ''' Opens the generic frmLoaiDM on table MABENH with no delete-deny list, keyed by its own
    ''' caption like the other catalog tables.
    ''' </summary>
    Private Sub MNUMABENH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MNUMABENH.Click
        If vForms.ActiveForm("frmLoaiDM", "Mã bệnh") < 0 Then
            Dim frm As New frmLoaiDM
            frm.TableName = "MABENH"
            frm.fID = "MaBENH"
            frm.fName = "TenBENH"
            vForms.ShowForm(frm, Me, "Mã bệnh")
        End If
    End Sub
End Class
