' Truy cập dữ liệu qua vADO và bộ thay thế Jet
Public Class DataTests
    Inherits TestData

    ''' <summary>
    ''' Two vouchers are stored with day-month-year text. The range 1 to 10 December built below
    ''' must return only T1 (3 December) and leave out T2 (20 December). T1's NgayPS must then read
    ''' back as a date.
    ''' </summary>
    <Fact> Public Sub DateRangeFindsRowsSavedAsDayMonthYearStrings()
        Exec("INSERT INTO PhieuThu(MaPhieu,NgayPS,SoTien) VALUES('T1','03/12/2026',10)")
        Exec("INSERT INTO PhieuThu(MaPhieu,NgayPS,SoTien) VALUES('T2','20/12/2026',20)")
        ' Each bound is formatted by FormatDate with "A" and quoted by vSQL with "D" before it is
        ' joined into the query text.
        Dim t = vLibrary.vADO.OpenTable("SELECT * FROM PhieuThu WHERE NgayPS>=" & vStrings.vSQL(vDateTime.FormatDate(#12/1/2026#, "A"), "D") & " AND NgayPS<=" & vStrings.vSQL(vDateTime.FormatDate(#12/10/2026#, "A"), "D"), "PhieuThu")
        Assert.Equal("T1", t.Rows.Cast(Of DataRow).Single()("MaPhieu"))
        Assert.Equal(#12/3/2026#, t.Rows(0)("NgayPS"))
    End Sub

    <Fact> Public Sub TextIntoNumberColumnsIsReadInTheProgramsCultureAndTextColumnsKeepIt()
        Exec("INSERT INTO DichVu (MaDV,TenDV,DonGia,TiLeLuongSP) VALUES ('001','7,5','50000','7,5')")
        Exec("UPDATE DichVu SET TiLeLuongSP='2,25',TenDV='0,50' WHERE MaDV='001'")
        ' Str prints a number with a leading space and a period. So " 2.25" shows the text '2,25'
        ' was taken as two and a quarter, while TenDV, a text column, keeps '0,50' exactly as
        ' typed.
        Assert.Equal("001|0,50| 50000| 2.25", Scalar("SELECT MaDV+'|'+TenDV+'|'+Str(DonGia)+'|'+Str(TiLeLuongSP) FROM DichVu"))
    End Sub

    <Fact> Public Sub SqlToTmpFileFillsTheTemporaryTable()
        Exec("INSERT INTO ChucVu(MaChucVu,TenChucVu) VALUES('KT','Kế toán')")
        Using d As New Dialogs(DialogResult.OK)
            ' CreateFile is called before SqlToTmpFile1 copies the query rows into the table named
            ' by TmpTable plus the suffix CV, which the count below reads.
            vLibrary.vSQL.CreateFile()
            vLibrary.vSQL.SqlToTmpFile1("SELECT MaChucVu,TenChucVu FROM ChucVu", "CV")
            Assert.Empty(d.Messages)
        End Using
        Assert.Equal(4, CInt(Scalar("SELECT COUNT(*) FROM " & vLibrary.vSQL.TmpTable & "CV")))
    End Sub

    <Fact> Public Sub AnSqlErrorComesBackAsText()
        ' A bad statement comes back as non-empty error text rather than an exception, and
        ' OpenTable with False gives an empty table.
        Assert.NotEqual("", vLibrary.vADO.ExcuteSQL("UPDATE KhongCoBang SET A=1"))
        Assert.Equal(0, vLibrary.vADO.OpenTable("SELECT * FROM KhongCoBang", "X", False).Rows.Count)
    End Sub

    <Fact> Public Sub MaxRecordAndMaxIDGiveTheNextNumber()
        Exec("INSERT INTO BenhNhanCT(MaBN,ID) VALUES('BN1',7)")
        Assert.Equal("7", vLibrary.vSQL.MaxRecord("BenhNhanCT", "ID"))
        ' The first code is inserted between the two MaxID1 calls, so the second call sees it as
        ' the highest. For example, a first code ending 00000001 is followed by one ending
        ' 00000002.
        Dim first = ClinicManager.cGeneral.MaxID1("PhieuThu", "MaPhieu", 1, "", 8, "PC")
        Exec("INSERT INTO PhieuThu(MaPhieu) VALUES('" & first & "')")
        Dim second = ClinicManager.cGeneral.MaxID1("PhieuThu", "MaPhieu", 1, "", 8, "PC")
        Assert.Equal(CLng(Right(first, 8)) + 1, CLng(Right(second, 8)))
    End Sub
End Class
