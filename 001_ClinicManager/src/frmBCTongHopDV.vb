' Builds a per-service summary report of examination lines over a date range. On load, the form
' runs InitForm and then InitInfo, which fills the date boxes and the combos. The Preview and
' Print buttons call ShowReport with 0 or 1, which builds a grouped SQL query from the filters,
' loads a report file from vADO.PathData, binds the data and sets the caption parameters. InitInfo
' must run first, because ShowReport reads clsLoaiDV, which only InitInfo creates.
Imports vLibrary

Public Class frmBCTongHopDV
  Public Sub InitInfo()
    txtNgayBD.Text = Today.Date.ToString
    txtNgayKT.Text = Today.Date.ToString

    clsLoaiDV = New vLibrary.clsCombo()
    clsLoaiDV.SetTCombo(txtLoaiDV)
    vForms.ReadCmb(clsLoaiDV, "SELECT * FROM LOAIDV", "TenLoaiDV", "MaLoaiDV")
    vForms.ReadCmb(txtLoaiBN, "SELECT * FROM LoaiBN", "TenLoaiBN", "MaLoaiBN", "(Cả hai)")
    txtLoaiBN.SelectedIndex = 0
    ' ShowReport treats the empty value as one combined list, and filters by type only when
    ' ListIndex is above 1. That leaves index 1 ("_TLOAIDV") with the real type columns kept and
    ' no filter.
    clsLoaiDV.AddItem("(Tất cả các dịch vụ)", "", 0)
    clsLoaiDV.AddItem("In tách theo loại dịch vụ", "_TLOAIDV", 1)
    txtLoaiDV.SelectedIndex = 0
    csMaDV = New vLibrary.cSelItem
    With csMaDV
      .SetTextSel(txtTenDV)
      .gSql = "SELECT MADV,TenDV FROM DichVu WHERE TrangThai=0 AND MADV"
      .iSql = "SELECT MADV,TenDV FROM DichVu WHERE TenDV"
    End With
  End Sub
  Private WithEvents csMaDV As vLibrary.cSelItem
  ''' <summary>
  ''' Wraps txtLoaiDV. Its Value and ListIndex decide both the type columns and the type filter in
  ''' ShowReport.
  ''' </summary>
  Private WithEvents clsLoaiDV As vLibrary.clsCombo
  Public Sub ShowReport(ByVal toPrinter As Integer)
    Dim cls As New vLibrary.clsReport
    Me.Cursor = Cursors.WaitCursor
    Dim rpt As String = ""
    Dim lNgay As String
    Dim NgayIn As Date
    rpt = "TONGHOP_DV.rpt"
    Dim gSQL As String = "SELECT PC.MADV,DV.TenDV,Sum(PC.SoLuong) as SoLuong,SUM(PC.SoLuong*PC.DonGia) as SoTien,DV.MaLoaiDV,L.TenLoaiDV "
    gSQL = gSQL & " FROM ((PhieuKhamCT as PC LEFT JOIN PhieuKham as PK ON PC.MAPK=PK.MAPK) "
    gSQL = gSQL & " LEFT JOIN DichVu as DV ON PC.MADV=DV.MADV) LEFT JOIN LoaiDV as L ON DV.MaLoaiDV=L.MaLoaiDV "
    ' Rows whose PhieuKham has TrangThai 2 are excluded.
    gSQL = gSQL & " WHERE PK.TrangThai <> 2 GROUP BY PC.MADV,TenDV,DV.MaLoaiDV,TenLoaiDV "
    gSQL = vSQL.InsertPre(gSQL, "PK.NgayKham>=" & vStrings.vSQL(txtNgayBD.Value, "D"), "")
    gSQL = vSQL.InsertPre(gSQL, "PK.NgayKham<=" & vStrings.vSQL(txtNgayKT.Value, "D"), "")
    ' This replaces only the SELECT list, because GROUP BY spells the columns as
    ' "DV.MaLoaiDV,TenLoaiDV". The report then gets blank type fields.
    If clsLoaiDV.Value = "" Then gSQL = Replace(gSQL, "DV.MaLoaiDV,L.TenLoaiDV", "'' as MaLoaiDV,'' as TenLoaiDV")
    If clsLoaiDV.ListIndex > 1 Then
      ' Single quotes are doubled so the code embeds safely as a SQL literal.
      gSQL = vSQL.InsertPre(gSQL, "DV.MaLoaiDV='" & Replace(clsLoaiDV.Value, "'", "''") & "'", "")
    End If
    If txtLoaiBN.SelectedValue <> "" Then
      gSQL = vSQL.InsertPre(gSQL, "MaLoaiBN=" & vStrings.vSQL(txtLoaiBN.SelectedValue, ""), "")
    End If
    ' When the start and end dates are equal, the caption names one day instead of a range.
    If txtNgayBD.Value = txtNgayKT.Value Then
      NgayIn = CDate(txtNgayBD.Text)
      lNgay = "Ngày " & vStrings.SetId(NgayIn.Day, 2) _
      & " tháng " & vStrings.SetId(NgayIn.Month, 2) _
      & " năm " & NgayIn.Year.ToString
    Else
      lNgay = "Từ ngày " + txtNgayBD.VNDate & " Đến ngày " + txtNgayKT.VNDate
    End If
    cls.LoadReport(vADO.PathData & rpt)
    Dim ds As DataSet
    ds = vADO.OpenDataSet(gSQL, "TongHopDV", False)
    cls.SetDataSource(ds)
    cls.InitCrv(1, "")
    cls.SetParam("lNgay", lNgay)
    cls.SetParam("vAdmin", vAdmin)
    cls.PrintReport(toPrinter, 1, Nothing)
    Me.Cursor = Cursors.Default
  End Sub
  Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
    Me.Close()
  End Sub

  Private Sub frmBCTongHopDV_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
