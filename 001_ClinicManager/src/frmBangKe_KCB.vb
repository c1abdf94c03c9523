' Form that previews or prints a listing report built from PhieuKhamCT joined to PhieuKham and
' NhanVien. LoaiBC chooses the report file and the grouping of the query. LoaiBC must be set
' before the form loads, because InitInfo reads it on Load and ShowReport reads it again.
' ShowReport adds the slip-type, staff and date-range conditions through vSQL.InsertPre, then
' hands the dataset and a date caption to clsReport.
Imports vLibrary

Public Class frmBangKe_KCB
    Public LoaiBC As String

    Public Sub InitInfo()
        txtNgayBD.Text = Today.Date
        txtNgayKT.Text = Today.Date
        vForms.ReadCmb(txtTenBS, "SELECT MANV,TenNV FROM NhanVien WHERE MaChucVu IN ('BS','CTV')", "TenNV", "MANV", "(Tất cả)")
        txtLoaiPhieu.SelectedIndex = 0

        If LoaiBC = "PK" Then
            Text = "Bảng kê chi tiết"
        Else
            Text = "Bảng kê CTV"
            ' The CTV branch of ShowReport never reads txtTenBS, so the staff choice is locked
            ' here.
            txtTenBS.Enabled = False
            txtLoaiPhieu.SelectedIndex = 2
        End If
    End Sub

    ''' <summary>
    ''' toPrinter is passed straight to PrintReport. The preview button sends 0 and the print button
    ''' sends 1.
    ''' </summary>
    Public Sub ShowReport(ByVal toPrinter As Integer)
        Dim r As New clsReport
        Dim dt As DataSet
        Dim mWhere As String = ""
        Dim nY As Integer = 0
        Me.Cursor = Cursors.WaitCursor

        Dim lTitle As String
        Dim sNgay As String = ""

        lTitle = ""
        Dim r_file As String = ""
        Select Case LoaiBC
            Case "PK"
                ' nY goes to InitCrv. It stays 0 for the CTV report.
                nY = 2
                r_file = "BangKe_KCB.rpt"
                lTitle = "PK"

                ' Index 0 keeps "PK" and index 1 gives "PT". Index 2 clears the title, so no
                ' LoaiPK condition is added, and the report's LoaiPhieu parameter is blank.
                If txtLoaiPhieu.SelectedIndex = 1 Then
                    lTitle = "PT"
                End If

                If txtLoaiPhieu.SelectedIndex = 2 Then
                    lTitle = ""
                End If

                mWhere = "SELECT MABN,HoTen,Tuoi,IIF(P.GioiTinh=0,'Nam','Nữ') as GioiTinh,P.DiaChi,NoiDung,SUM(SoLuong *DonGia) as SoTien," & _
                    "SUM(IIF(MACTV='',0,TienSP)),SUM(TienCD),MAX(TenNV) as CTV FROM " & _
                    "(PhieuKhamCT as PC LEFT JOIN PhieuKham as P ON PC.MAPK=P.MAPK ) " & _
                    " LEFT JOIN NhanVien as NV ON P.MACTV=NV.MANV GROUP BY MABN,HoTen,Tuoi,GioiTinh,P.DiaChi,NoiDung"
                ' An empty selected value adds no staff condition, so rows for all staff are kept.
                If txtTenBS.SelectedValue <> "" Then
                    ' Single quotes in the value are doubled so the value cannot end the SQL
                    ' string literal early.
                    mWhere = vSQL.InsertPre(mWhere, "MACTV='" & Replace(CStr(txtTenBS.SelectedValue), "'", "''") & "'", "")
                End If
            Case "CTV"
                r_file = "BKCHI_CTV.rpt"
                mWhere = "SELECT  MANV,TenNV,SUM(SoLuong *DonGia) AS SoTien, SUM(PC.TienSP) as TienSP " & _
                    "FROM (PhieuKhamCT AS PC LEFT JOIN PhieuKham AS P ON PC.MAPK=P.MAPK) " & _
                    " LEFT JOIN NhanVien AS NV ON P.MACTV=NV.MANV WHERE MACTV <> '' GROUP BY MANV,TenNV "
        End Select

        If lTitle <> "" Then
            mWhere = vSQL.InsertPre(mWhere, "LoaiPK='" & lTitle & "'", "")
        End If

        ' Both date bounds are inclusive and apply to each report type.
        mWhere = vSQL.InsertPre(mWhere, "P.NgayKham>=" & vStrings.vSQL(txtNgayBD.Value, "D"), "")
        mWhere = vSQL.InsertPre(mWhere, "P.NgayKham<=" & vStrings.vSQL(txtNgayKT.Value, "D"), "")

        ' When both dates are equal, a one-day caption is built from the start date. Otherwise a
        ' from–to caption is built.
        If txtNgayBD.Value = txtNgayKT.Value Then
            With CDate(txtNgayBD.Text)
                sNgay = "Ngày " & vStrings.SetId(.Day, 2) & " tháng " & vStrings.SetId(.Month, 2) & " năm " & .Year.ToString
            End With
        Else
            sNgay = "Từ ngày " + txtNgayBD.VNDate & " Đến ngày " + txtNgayKT.VNDate
        End If

        With r
            .LoadReport(vADO.PathData() & r_file)
            dt = vADO.OpenDataSet(mWhere, "BangKe_KB", False)
            .SetDataSource(dt)
            .InitCrv(nY, "")
            .SetParam("lNgay", sNgay)
            .SetParam("LoaiPhieu", lTitle)
            .SetParam("vAdmin", cGeneral.vAdmin)
            .PrintReport(toPrinter, 1, Nothing)
        End With
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub frmBCLuong_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' InitForm runs before InitInfo, which then fills the controls.
        vForms.InitForm(Me)
        InitInfo()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ShowReport(0)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ShowReport(1)
    End Sub

End Class
