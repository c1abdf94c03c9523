' Works with pay periods held as six-character mmyyyy or mm/yyyy strings and with dates passed
' around as text, and builds SQL fragments that count days from a fixed origin. GetMonth and
' GetYear slice a period and ToYear rebuilds one, so NextMonth, PreMonth and the string overloads
' of FirstDM and LastDM round-trip through DateSerial. NumDayOfMonth supplies month lengths to
' LastDM and CheckDate, and FormatDate renders dates in several field orders. DayToNumber, nDate,
' sDateAdd and sDateDiff all measure against mStartDate, so stored day numbers and the generated
' SQL agree only while that constant stays the same.
Imports vLibrary.vStrings
Imports vLibrary.vConvert
Public Class vDateTime
    ''' <summary>
    ''' This is the origin for every day number here, and it is parsed through the current culture;
    ''' as the first of January it reads the same in day-first and month-first order.
    ''' </summary>
    Public Const mStartDate As String = "01/01/1980"

    ''' <summary>
    ''' Only a six-character mmyyyy string is sliced; any other length, including mm/yyyy, gives an
    ''' empty string. GetYear follows the same rule for the last four characters.
    ''' </summary>
    Public Shared Function GetMonth(ByVal St As String) As String
        Dim sThang As String = ""
        If Len(St) = 6 Then sThang = Strings.Left(St, 2)
        Return sThang
    End Function
    '============================================================================================


    '=============================================================
    Public Shared Function GetYear(ByVal St As String) As String
        Dim sNam As String = ""
        If Len(St) = 6 Then sNam = Strings.Right(St, 4)
        Return sNam
    End Function
    '=============================================================
    Public Shared Function ToYear(ByVal St1 As String, ByVal St2 As String, Optional ByVal mSym As String = "", Optional ByVal mType As String = "") As String
        Dim Ct As String
        Ct = SetId(Trim(St1), 2)
        Select Case mType
            Case "P"
                Ct = SetId(Trim(St2), 4) & mSym & Ct
            Case Else
                Ct = Ct & mSym & SetId(Trim(St2), 4)
        End Select
        Return Ct
    End Function
    '=============================================================================================
    '==================== Ham tinh ky tiep
    '=============================================================================================
    Public Shared Function NextMonth(ByVal St As String) As String
        Dim Dt As Date
        NextMonth = ""
        On Error Resume Next
        ' Anchoring on day 1 means DateAdd never has to clamp a day, and December 2005 moves to
        ' January 2006. With Resume Next, any failed conversion leaves Err set, so the result
        ' stays an empty string.
        Dt = DateSerial(CInt(GetYear(St)), CInt(GetMonth(St)), 1)
        Dt = DateAdd("m", 1, Dt)
        If Err.Number = 0 Then NextMonth = ToYear(Month(Dt), Year(Dt))
        Exit Function
    End Function
    '=============================================================================================
    '==================== Ham tinh ky truoc
    '=============================================================================================
    Public Shared Function PreMonth(ByVal St As String) As String
        Dim Dt As Date
        PreMonth = ""
        On Error Resume Next
        ' Mirrors NextMonth one month back, so January 2005 gives December 2004.
        Dt = DateSerial(CInt(GetYear(St)), CInt(GetMonth(St)), 1)
        Dt = DateAdd("m", -1, Dt)
        If Err.Number = 0 Then PreMonth = ToYear(Month(Dt), Year(Dt))
        Exit Function
    End Function
    '=============================================================================================
    '==================== Ham tao ky tinh luong: 06/2005
    '=============================================================================================
    Public Shared Function GetMonth(ByVal DT As Date, Optional ByVal mSym As String = "") As String
        Dim Ct As String
        ' Str puts a leading space before positive numbers, so both parts are trimmed before
        ' ToYear pads and joins them in month-first order.
        Ct = ToYear(Trim(Str(Month(DT))), Trim(Str(Year(DT))), mSym)
        Return Ct
    End Function
    '=============================================================================================
    '==================== Ham chuyen chuoi mmyyyy, mm/yyyy, mmyy, mm/yy --> mm/yyyy
    '==================== Neu sai, tra ve chuoi rong
    '==================== Ktu nhap vao va tra ve dang chuoi
    '=============================================================================================
    Public Shared Function CMonth(ByVal St As String, Optional ByVal mType As String = "") As String
        Dim C1 As String
        Dim Cso1, Cso2 As Long
        Dim kQua As String
        Select Case mType
            ' "W" reorders mmyyyy into yyyymm by taking the last four and the first two
            ' characters. "/" parses m/yyyy and blanks the result when the month is outside 1-12
            ' or the year is before 1900. Any other mType turns a six-character mmyyyy into
            ' mm/yyyy.
            Case "W"
                kQua = Strings.Right(St, 4) & Strings.Left(St, 2)
            Case "/"
                C1 = InStr(St, "/")
                Cso1 = CIng(Strings.Left(St, C1 - 1))
                Cso2 = CLng(Strings.Right(St, Len(St) - C1))
                kQua = ToYear(Str(Cso1), Str(Cso2))
                If Cso1 > 12 Or Cso1 <= 0 Or Cso2 < 1900 Then
                    kQua = ""
                End If
            Case Else
                kQua = GetMonth(St) & "/" & GetYear(St)
        End Select
        Return kQua
    End Function
    '=============================================================================================
    '==================== Ham tra ra so ngay cua thang va nam
    '=============================================================================================
    Public Shared Function NumDayOfMonth(ByVal Mn As Long, Optional ByVal Yr As Long = 0) As Long
        Dim SoNgay As Long = 0
        ' Gregorian leap rule: divisible by 4 gives 29 days unless also divisible by 100 and not
        ' by 400, so 2000 has 29 days and 1900 has 28. The default year 0 counts as a leap year,
        ' and a month outside 1-12 gives 0.
        Select Case Mn
            Case 1, 3, 5, 7, 8, 10, 12 : SoNgay = 31
            Case 4, 6, 9, 11 : SoNgay = 30
            Case 2
                SoNgay = 28
                If Yr Mod 4 = 0 Then SoNgay = 29
                If Yr Mod 100 = 0 And Yr Mod 400 <> 0 Then SoNgay = 28
        End Select
        Return SoNgay
    End Function
    '=============================================================================================
    '==================== Ham tra ra mot ngay dau thang cua thang tinh luong
    '=============================================================================================
    Public Shared Function FirstDM(ByVal CrThang As String, Optional ByVal mType As String = "") As String
        On Error Resume Next
        Dim tDate As String = CrThang
        ' Removing the slash lets both mm/yyyy and mmyyyy reach GetMonth as six characters. The
        ' DateSerial result becomes text through implicit conversion, and FormatDate reformats it
        ' only when mType is given.
        tDate = Replace(CrThang, "/", "")
        tDate = DateSerial(CInt(GetYear(tDate)), CInt(GetMonth(tDate)), 1)
        If mType <> "" Then tDate = vDateTime.FormatDate(tDate, mType)
        Return tDate
    End Function
    Public Shared Function FirstDM(ByVal mDate As Date, Optional ByVal mType As String = "") As String
        On Error Resume Next
        Dim tDate As String = DateSerial(mDate.Year, mDate.Month, 1)
        If mType <> "" Then tDate = vDateTime.FormatDate(tDate, mType)
        Return tDate
    End Function
    '=============================================================================================
    '==================== Ham tra ra mot ngay cuoi thang cua thang tinh luong
    '=============================================================================================
    Public Overloads Shared Function LastDM(ByVal CrThang As String, Optional ByVal mType As String = "") As String
        On Error Resume Next
        Dim tDate As String = CrThang
        ' Using the month length from NumDayOfMonth as the day makes DateSerial land on the last
        ' day, such as 28 for February 1900. The input is sliced as given, so it needs the
        ' six-character mmyyyy form.
        tDate = DateSerial(CInt(GetYear(tDate)), CInt(GetMonth(tDate)), NumDayOfMonth(CLng(GetMonth(tDate)), CLng(GetYear(tDate))))
        If mType <> "" Then tDate = vDateTime.FormatDate(tDate, mType)
        Return tDate
    End Function
    Public Overloads Shared Function LastDM(ByVal mDate As Date, Optional ByVal mType As String = "") As String
        On Error Resume Next
        ' Same month-end rule as the string overload, with the month and year read straight from
        ' the Date.
        Dim tDate As String = DateSerial(mDate.Year, mDate.Month, NumDayOfMonth(CLng(mDate.Month), CLng(mDate.Year)))
        If mType <> "" Then tDate = vDateTime.FormatDate(tDate, mType)
        Return tDate
    End Function
    '=============================================================================================
    '==================== Ham xac dinh gia tri Quý
    '=============================================================================================
    Public Shared Function Quarter(ByVal Mn As Long, ByVal Yr As Long) As String
        Dim tmpStr As String = ""
        Select Case Mn
            ' A month outside 1-12 leaves only the year text. Quarter(5, 2005) gives "Quý 2   năm
            ' 2005", with three spaces coming from the two literals.
            Case 1, 2, 3 : tmpStr = "Quý 1 "
            Case 4, 5, 6 : tmpStr = "Quý 2 "
            Case 7, 8, 9 : tmpStr = "Quý 3 "
            Case 10, 11, 12 : tmpStr = "Quý 4 "
        End Select
        tmpStr = tmpStr & "  năm " & Yr
        Return tmpStr
    End Function
    '=============================================================================================
    '==================== Ham format ngay thang yyyy/mm/dd to dd/mm/yyyy
    '           Hoac: yyyy/dd/mm to dd/mm/yyyy
    '           Hoac: dd/mm/yyyy to yyyy/mm/dd
    '           Hoac: dd/mm/yyyy to yyyy/dd/mm
    '              neu mSeparator=""  => separator: '/'
    '              neu mSeparator="B"  => separator: ''
    '              neu mSeparator=<ky tu khac nua>  => separator: <ky tu khac nua>
    '           iDate phai la kieu du lieu date
    '=============================================================================================
    Public Shared Function FormatDate(ByVal iDate As Object, Optional ByVal mType As String = "", Optional ByVal mSeparator As String = "") As String
        Dim tDate As Date
        Dim kQua As String, kSeparator As String = mSeparator
        kQua = ""
        Select Case kSeparator
            Case ""
                kSeparator = "/"
            Case "B"
                kSeparator = ""
        End Select
        ' Any value IsDate rejects yields an empty string; a mType other than "A" or "Y" gives
        ' day, month, year order.
        If IsDate(iDate) Then
            tDate = CDate(iDate)
            Select Case mType
                Case "A"        '----tra ve mm dd yyyy
                    kQua = SetId(Month(tDate), 2)
                    kQua = kQua & kSeparator & SetId(tDate.Day, 2)
                    kQua = kQua & kSeparator & SetId(Year(tDate), 4)
                Case "Y"        '----Chuyen ve yyyy mm dd
                    kQua = SetId(Year(tDate), 4)
                    kQua = kQua & kSeparator & SetId(tDate.Month, 2)
                    kQua = kQua & kSeparator & SetId(tDate.Day, 2)
                Case Else
                    kQua = SetId(tDate.Day, 2)
                    kQua = kQua & kSeparator & SetId(Month(tDate), 2)
                    kQua = kQua & kSeparator & SetId(Year(tDate), 4)
            End Select
        End If
        Return kQua
    End Function
    '===============================================================================================
    '================= Ham chuyen T/g ve so
    '===============================================================================================
    Public Shared Function TimeToNumber(ByVal TM As Date) As Long
        Dim Ct As Long
        ' Counts seconds since midnight and ignores the date part, so 01:02:03 gives 3723.
        Ct = Second(TM) + 60 * Minute(TM) + 3600 * Hour(TM)
        Return Ct
    End Function
    '==================== Ham kiem tra kieu Ngay (chuoi nhu: ddmmyyyy hoac dd/mm/yyyy
    '                                               hoac mmddyyyy hoac mm/dd/yyyy)
    '                       Trong do:
    '                       + ddmmyyyy hoac dd/mm/yyyy hoac mm/dd/yyyy
    '                       + ddmmyyyy hoac dd/mm/yyyy hoac mmddyyyy <tham so truyen vao> hoac mm/dd/yyyy
    '==================== Neu dinh dang ngay sai: tra ve chuoi rong, Neu dung: tra ve dang dd/mm/yyyy
    '=============================================================================================
    Public Shared Function CheckDate(ByVal St As String, Optional ByVal mType As String = "", Optional ByRef mError As String = "") As String
        Dim Cso1, Cso2, stDate As String
        ' Finds the day, month and year fields from the first two slashes, keeping each only when
        ' numeric; mType "A" swaps the first two so that mm/dd/yyyy is read. mError is ByRef and
        ' receives a Vietnamese message for the day, month or year, whichever check applies.
        Dim Me0 As Integer = InStr(St, "/"), iMonth As Long
        Dim Cso3 As String = "", ngayTg As String = "", i As Long
        Cso1 = "" : Cso2 = ""
        If Me0 > 0 Then
            Cso1 = Strings.Left(St, Me0 - 1)
            Cso1 = IIf(IsNumeric(Cso1), SetId(Cso1, 2), "")
        End If
        If Cso1 <> "" Then
            i = InStr(Me0 + 1, St, "/")
            If i > 0 Then
                Cso2 = Mid(St, Me0 + 1, i - Me0 - 1)
                Cso2 = IIf(IsNumeric(Cso2), SetId(Cso2, 2), "")
            End If
        End If
        If Cso2 <> "" Then
            Cso3 = Mid(St, i + 1, Len(St) - i)
            Cso3 = IIf(IsNumeric(Cso3), CString(SetId(Cso3, 4)), "")
        End If
        If mType = "A" Then
            stDate = Cso1
            Cso1 = Cso2
            Cso2 = stDate
        End If
        Cso2 = IIf(CIng(Cso2) <= 12, Cso2, "")
        Cso3 = IIf(Len(Cso3) > 4, "", Cso3)
        If Cso2 <> "" And Cso3 <> "" Then
            Cso1 = IIf(Cso1 <= NumDayOfMonth(CLng(Cso2), CLng(Cso3)), Cso1, "")
        End If
        If Cso1 = "" Then mError = "Ngày không hợp lệ. Ngày phải nhập từ 1- " & NumDayOfMonth(CIng(Cso2), CIng(Cso3))
        If mError = "" And Cso2 = "" Then mError = "Tháng không hợp lệ (Tháng phải từ 1-12)"
        If mError = "" And Cso3 = "" Then mError = "Năm không hợp lệ."
        ' Final range check against the real month length before DateSerial, so 31/04/2005 and
        ' 29/02/1900 return an empty string, and a valid date comes back as DateSerial text.
        If Cso1 <> "" And Cso2 <> "" And Cso3 <> "" Then
            iMonth = NumDayOfMonth(CIng(Cso2), CIng(Cso3))
            Cso1 = IIf(CIng(Cso1) > 0 And CIng(Cso1) <= iMonth, Cso1, "")
            If Cso1 <> "" Then ngayTg = DateSerial(CInt(Cso3), CInt(Cso2), CInt(Cso1))
        End If
        Return ngayTg
    End Function
    '=============================================================================================
    '==================== Ham doi ngay yyyy/mm/dd ve so
    '       Goc la ngay 1/1/1980
    '=============================================================================================
    Public Shared Function DayToNumber(ByVal sDate As String) As Long
        Dim GoalValue As Long
        ' Returns days after mStartDate, so the day after the origin gives 1 and earlier dates
        ' give negative numbers. Text that IsDate rejects gives 0, the same value as the origin
        ' itself.
        If IsDate(sDate) Then
            GoalValue = DateDiff("d", mStartDate, sDate)
        Else
            GoalValue = 0
        End If
        Return GoalValue
    End Function
    '=============================================================================================
    '==================== Ham chuyen tu so --> ngay
    '=============================================================================================
    Public Shared Function nDate(ByVal mDate As Long) As String
        Dim Rv As String
        ' Reverses DayToNumber except that 0 gives an empty string, so the origin date is never
        ' returned; the result is the date converted to text in the current culture.
        If mDate <> 0 Then
            Rv = DateAdd("d", mDate, mStartDate)
        Else
            Rv = ""
        End If
        Return Rv
    End Function
    '----------------> Ham tra ra Sql DateAdd('d', <fieldname>, <01/01/1980>)
    Public Shared Function sDateAdd(ByVal Fn As String, Optional ByVal vNull As String = "") As String
        ' Builds SQL text adding Fn days to mStartDate, the SQL counterpart of nDate. The interval
        ' is written as quoted 'd' when SQL_SvrType is 0 and as bare d otherwise. A non-empty
        ' vNull wraps the expression in IIF so that values not above 0 become NULL, as nDate
        ' treats 0.
        If vNull = "" Then
            sDateAdd = "DateAdd(" & IIf(SQL_SvrType = 0, "'d'", "d") & "," & Fn & "," & vStrings.vSQL(mStartDate, "S") & ")"
        Else
            sDateAdd = "IIF(" & Fn & ">0,DateAdd(" & IIf(SQL_SvrType = 0, "'d'", "d") & "," & _
            Fn & "," & vStrings.vSQL(mStartDate, "S") & "),NULL)"
        End If
    End Function

    '----------------> Ham tra ra Sql DateDiff('d', <01/01/1980>, <fieldname>)
    Public Shared Function sDateDiff(ByVal Fn As String, Optional ByVal vNull As String = "") As String
        If vNull = "" Then
            ' SQL counterpart of DayToNumber, counting days from mStartDate to Fn, with the
            ' interval token chosen by SQL_SvrType as in sDateAdd.
            sDateDiff = "DateDiff(" & IIf(SQL_SvrType = 0, "'d'", "d") & "," & vStrings.vSQL(mStartDate, "S") & "," & Fn & ")"
        Else
            sDateDiff = "IIF(" & Fn & ">0," & "," & vStrings.vSQL(mStartDate, "S") & " DateAdd(" & IIf(SQL_SvrType = 0, "'d'", "d") & "," & _
                    Fn & "),NULL)"
        End If
    End Function
End Class
