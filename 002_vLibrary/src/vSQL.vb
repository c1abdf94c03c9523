''' <summary>
''' Builds and edits SQL text by splicing strings: it quotes and escapes literal values, adds a
''' column and value to an INSERT or UPDATE, and grafts extra conditions into WHERE or HAVING
''' clauses, including each branch of a UNION ALL query. The splicing helpers find keywords with
''' case-insensitive InStr searches and insert text through InsertSt, so the first match of a
''' keyword is the clause that gets edited. Some helpers run the statements they build through vADO,
''' for example to export a query into a table named with the shared TmpTable prefix, or to compute
''' the next key prefixed with the computer name. Date literals, search functions and column types
''' change with General.SQL_SvrType.
''' </summary>
Public Class vSQL
    ''' <summary>
    ''' Prefix put before every table name in SqlExport and SqlToTmpFile. It is shared, so setting
    ''' it changes the target of every later export.
    ''' </summary>
    Public Shared TmpTable As String = ""

    ''' <summary>
    ''' Doubles single and double quotes so the value can sit inside a quoted literal, e.g. O'Neil
    ''' becomes O''Neil. St is converted to String implicitly.
    ''' </summary>
    Public Shared Function Standard(ByVal St As Object) As String
        Dim Rs As String
        Rs = St
        Rs = Rs.Replace("'", "''")
        Rs = Rs.Replace(ControlChars.Quote, ControlChars.Quote & ControlChars.Quote)
        Return Rs
    End Function


    ''' <summary>
    ''' sType 3 is a number, 8 a date and 10 a string; any other sType returns an empty string. A
    ''' non-numeric number such as "12a" becomes NULL. For strings, VlNull 0 always quotes, so an
    ''' empty value gives ''; a positive VlNull turns an empty value into NULL instead.
    ''' </summary>
    Public Shared Function VtoSql(ByVal str As Object, ByVal sType As Long, Optional ByVal VlNull As Long = 0) As String
        Dim myStr, Str2 As String
        Str2 = ""
        If str Is Nothing Then
            myStr = ""
        Else
            myStr = str.ToString()
        End If
        Select Case sType
            Case 3 'Number
                Str2 = myStr
                If Not IsNumeric(Str2) Then Str2 = "NULL"
            Case 8 'Date
                Str2 = "#" & myStr & "#"
                If Not IsDate(Str2) Then Str2 = "NULL"
            Case 10 'String
                ' On server type 1, text that parses as a date is reformatted with
                ' vDateTime.FormatDate before it is quoted.
                If IsDate(myStr) And General.SQL_SvrType = 1 Then myStr = vDateTime.FormatDate(myStr, "A", "")
                If (VlNull = vbFalse) Or (myStr.ToString <> "") Then Str2 = "'" & Standard(myStr) & "'"
                If (VlNull > vbFalse) And (myStr.ToString = "") Then Str2 = "NULL"
        End Select
        Return Str2
    End Function

    ''' <summary>
    ''' mType is case-insensitive, and an unknown type returns "". "N" inserts the value unescaped.
    ''' "D" gives #value# on server type 0 and a single-quoted value with doubled quotes otherwise.
    ''' "LR" adds a trailing %, while "LL" and "LA" both produce '%value%'.
    ''' </summary>
    Public Shared Function vSQl(ByVal VL As Object, Optional ByVal mType As String = "") As String
        Dim S, myType As String
        S = ""
        myType = UCase(mType)
        Select Case myType
            Case "N"
                S = VL
            Case "D"
                If General.SQL_SvrType = 0 Then
                    S = "#" & VL & "#"
                Else
                    S = "'" & Replace(CStr(VL), "'", "''") & "'"
                End If
            Case "S", ""
                S = Standard(VL) : S = "'" & S & "'"
            Case "LR" 'Like Right
                S = Standard(VL) : S = "'" & S & "%'"
            Case "LL" 'Like Left
                S = Standard(VL) : S = "'%" & S & "%'"
            Case "LA" 'Like All
                S = Standard(VL) : S = "'%" & S & "%'"
        End Select
        Return S
    End Function

    ''' <summary>
    ''' Expects the form "Insert Into T (A) Values (1)". With fName B and Val "x", the column list
    ''' becomes (A,B) and the values become (1,'x'). Val is quoted according to vType, which is
    ''' string by default.
    ''' </summary>
    Public Shared Function SqlInsert(ByVal Sql As String, ByVal fName As String, ByVal Val As Object, Optional ByVal VlNull As Long = 0, Optional ByVal vType As Long = 10) As String
        Dim St, SL As String
        Dim Ps, i As Long
        St = "" : SL = Sql
        ' The search walks back from the first VALUES to the closing parenthesis of the column
        ' list, and the new column name goes just before that parenthesis.
        Ps = InStr(UCase(SL), "VALUES")
        If Ps > 0 Then
            i = Ps
            While (Mid(SL, i, 1) <> ")") And (i > 0)
                i = i - 1
            End While
        End If
        If i > 0 Then St = Left(SL, i - 1) & "," & fName & Right(SL, Len(SL) - i + 1)
        Ps = Len(St)
        ' The value goes before the last ")" in the statement, which is the end of the VALUES
        ' list.
        While (Ps > 0) And (Mid(St, Ps, 1) <> ")")
            Ps = Ps - 1
        End While
        St = Left(St, Ps - 1) & "," & VtoSql(Val, vType, VlNull) & Right(St, Len(St) - Ps + 1)
        SL = St
        Return SL
    End Function

    ''' <summary>
    ''' Inserts the new assignment directly after the first whole-word SET, so "Update T Set A=1
    ''' Where K=2" with B and 5 becomes "Update T Set B='5',A=1 Where K=2". The value is always
    ''' quoted as a string. Without SET the result is "".
    ''' </summary>
    Public Shared Function SqlUpdate(ByVal Sql As String, ByVal fName As String, ByVal Val As Object, Optional ByVal VlNull As Long = 0) As String
        Dim i As Long
        Dim St, SL As String
        St = "" : SL = Sql
        Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(SL, "\bSET\b", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        If m.Success Then i = m.Index + 1 Else i = 0
        ' i is the 1-based position of S, so Left(SL, i+3) keeps "SET" and the character that
        ' follows it.
        If i > 0 Then St = Left(SL, i + 3) & fName & "=" & VtoSql(Val, 10, VlNull) & "," & Right(SL, Len(SL) - i - 3)
        SL = St
        Return SL
    End Function

    ''' <summary>
    ''' An empty Pre leaves the SQL unchanged. Without WHERE, " Where (Pre) " goes before the first
    ''' GROUP, ORDER or UNION, or is appended at the end. With a WHERE, the existing condition is
    ''' wrapped, so "Where A=1 Order By A" with Pre B=2 becomes "Where  (B=2) And (A=1 )Order By A".
    ''' StrLogic replaces " And ".
    ''' </summary>
    Public Shared Function InsertPre(ByVal Sql As String, ByVal Pre As String, Optional ByVal StrLogic As String = "") As String
        Dim StrSearch As String = " And "
        If StrLogic <> "" Then StrSearch = StrLogic

        Dim St As String, k, i As Long, SL As String
        SL = Sql
        If Pre <> "" Then
            'Check has where yet?
            i = InStr(UCase(Sql), "WHERE")
            k = i
            If k = 0 Then k = InStr(UCase(Sql), "GROUP ")
            If k = 0 Then k = InStr(UCase(Sql), "ORDER ")
            If k = 0 Then k = InStr(UCase(Sql), "UNION ")
            If k > 0 Then
                If i > 0 Then
                    k = InStr(CInt(i), UCase(SL), "GROUP ")
                    If k = 0 Then k = InStr(CInt(i), UCase(SL), "ORDER ")
                    If k = 0 Then k = InStr(CInt(i), UCase(SL), "UNION ")
                    If k = 0 Then k = Len(SL) + 1
                    ' The closing parenthesis is added first, before the next GROUP, ORDER or
                    ' UNION after WHERE or at the end. The opening text goes after "Where "
                    ' second, so k still points to the same place.
                    SL = InsertSt(SL, ")", k - 1)
                    SL = InsertSt(SL, " (" & Pre & ")" & StrSearch & "(", i + 5)
                Else 'no where yet: insert before group by, order by, union
                    SL = InsertSt(SL, " Where (" & Pre & ") ", k - 1)
                End If
            Else
                SL = SL & " Where (" & Pre & ")"
            End If
        End If
        Return SL
    End Function

    ''' <summary>
    ''' Splits the query at each "UNION ALL" and passes each piece, with its trailing keyword, to
    ''' InsertPre. Because that piece contains "UNION ", a branch with no WHERE gets its condition
    ''' placed before the keyword. nPos picks the 1-based branch to edit, and 0 edits all branches.
    ''' </summary>
    Public Shared Function InsertPreUn(ByVal Sql As String, ByVal Pre As String, Optional ByVal StrLogic As String = "", Optional ByVal nPos As Long = 0) As String
        Dim SLn, St, i As String
        Dim k, cnt As Long
        St = "" : SLn = Sql
        Dim StrSearch As String = " And "
        If StrLogic <> "" Then StrSearch = StrLogic

        cnt = 1
        i = InStr(UCase(SLn), "UNION ALL")
        Dim t As String
        While i > 0
            t = Left(SLn, i + 8)
            If (nPos = 0) Or (cnt = nPos) Then
                St = St & InsertPre(t, Pre, StrSearch)
            Else
                St = St & t
            End If
            cnt = cnt + 1
            ' Drops the branch and the 9-character keyword, so the remainder starts right after
            ' "UNION ALL".
            SLn = Right(SLn, Len(SLn) - i - 8)
            i = InStr(UCase(SLn), "UNION ALL")
        End While
        If (nPos = 0) Or (cnt = nPos) Then
            St = St & InsertPre(SLn, Pre, StrSearch)
        Else
            St = St & SLn
        End If
        Return St
    End Function

    ''' <summary>
    ''' Inserts SubSt after the first Ps characters, e.g. InsertSt("abcd","X",2) gives "abXcd". Ps 0
    ''' prepends and Ps equal to the length appends.
    ''' </summary>
    Public Shared Function InsertSt(ByVal St As String, ByVal SubSt As String, ByVal Ps As Long) As String
        Dim Ls As String
        Ls = Len(St)
        Return Left(St, Ps) & SubSt & Right(St, Ls - Ps)
    End Function

    ''' <summary>
    ''' Adds the constant column 'Vl' as CrDL right after SELECT and its following character. When
    ''' CrDl is set, it places the external-database clause before the first WHERE, GROUP or ORDER,
    ''' or at the end.
    ''' </summary>
    Public Function InsertNameDL(ByVal Sql As String, ByVal CrDl As String, ByVal Vl As String) As String
        Dim str As String

        Dim i As Long
        i = InStr(UCase(Sql), "SELECT")
        str = InsertSt(Sql, " '" & Vl & "' as CrDL,", i + 6)
        i = 0
        i = InStr(UCase(str), "WHERE ")
        If i = 0 Then i = InStr(UCase(str), "GROUP ")
        If i = 0 Then i = InStr(UCase(str), "ORDER ")

        If CrDl <> "" Then
            If i = 0 Then
                str = str & InSyntax(CrDl)
            Else
                str = InsertSt(str, InSyntax(CrDl), i - 1)
            End If
        End If
        Return str
    End Function

    ''' <summary>
    ''' Builds an Access-style IN clause of the form In '' [pwd;Database=path] that names another
    ''' database file. An empty CrDt gives "".
    ''' </summary>
    Public Function InSyntax(ByVal CrDt As String, Optional ByVal strPwd As String = "") As String
        Dim str As String
        str = ""
        If CrDt <> "" Then str = "  In '' [" & strPwd & ";Database=" & CrDt & "] "
        Return str
    End Function

    ''' <summary>
    ''' Splits on "UNION ALL" as InsertPreUn does, so every branch gets the label column and the
    ''' source clause.
    ''' </summary>
    Public Function InsertNameDLUn(ByVal Sql As String, ByVal CrDt As String, ByVal Vl As String) As String
        Dim i As String
        Dim str As String = ""
        Dim SLn, t As String
        SLn = Sql
        i = InStr(UCase(SLn), "UNION ALL")
        While i > 0
            t = Left(SLn, i + 8)
            str = str & InsertNameDL(t, CrDt, Vl)
            SLn = Right(SLn, Len(SLn) - i - 8)
            i = InStr(UCase(SLn), "UNION ALL")
        End While
        str = str & InsertNameDL(SLn, CrDt, Vl)

        Return str
    End Function

    ''' <summary>
    ''' Opt 0 turns a select into SELECT ... INTO by inserting before the first FROM, e.g. "Select A
    ''' From T" becomes "Select A  Into TmpX From T". Any other Opt prefixes the whole query with
    ''' Insert Into.
    ''' </summary>
    Public Shared Function SqlExport(ByVal Sql As String, ByVal TblName As String, ByVal Opt As Long) As String
        Dim str As String = ""
        If Opt = 0 Then
            Dim i As String
            i = InStr(UCase(Sql), "FROM")
            str = InsertSt(Sql, " Into " & TmpTable & TblName & " ", i - 1)
        Else
            str = " Insert Into " & TmpTable & TblName & "  " & Sql
        End If
        Return str
    End Function

    ''' <summary>
    ''' Drops the target table with errors ignored, then exports each UNION ALL branch in turn.
    ''' Without TblExist, the first branch uses SELECT INTO to create the table and later branches
    ''' insert into it. With TblExist, its DDL creates the table and i starts at 1, so every branch
    ''' inserts. Error texts from vADO are collected and shown together in one message.
    ''' </summary>
    Public Shared Function SqlToTmpFile1(ByVal Sql As String, ByVal TblName As String, Optional ByVal TblExist As String = "") As Long

        Dim str, strNote As String
        strNote = ""
        On Error Resume Next
        Dim sPart As String
        Dim t As String
        t = "Drop Table " & TmpTable & TblName
        vADO.ExcuteSQL(t, "")

        Dim Opt, i As Long
        i = 0
        t = Sql
        Dim k As Long
        k = InStr(UCase(t), "UNION ALL")
        If TblExist <> "" Then
            ' On server type 1, Double columns in the DDL are rewritten as Float.
            If General.SQL_SvrType = 1 Then TblExist = Replace(TblExist, "Double", "Float")
            vADO.ExcuteSQL(TblExist, "")
            i = 1
        End If

        Err.Clear()
        While k > 0
            sPart = Left(t, k - 1)
            sPart = SqlExport(sPart, TblName, i)

            str = vADO.ExcuteSQL(sPart, "")
            If str <> "" Then strNote = strNote & " " & str
            ' Removes the 9-character keyword and the one character after it.
            t = Right(t, Len(t) - k - 9)
            k = InStr(UCase(t), "UNION ALL")
            i = i + 1
        End While
        t = SqlExport(t, TblName, i)
        str = vADO.ExcuteSQL(t, "")
        If str <> "" Then strNote = strNote & " " & str
        If strNote <> "" Then msg.MgBox("Không thể kết xuất được bảng. Lỗi là " & strNote, Buttons.vbOKOnly, "Thông báo", IconValue.vbNone, False)
        Err.Clear()
    End Function

    ''' <summary>
    ''' Works like InsertPre for HAVING and always joins with And. It acts only when the SQL
    ''' contains GROUP, and it searches for ORDER and UNION without a trailing space.
    ''' </summary>
    Public Shared Function InsertHaving(ByVal Sql As String, ByVal Pre As String) As String
        Dim St As String, k, i As Long
        St = Sql
        If (Pre <> "") And (InStr(UCase(Sql), "GROUP") > 0) Then
            'Check has having yet?
            i = InStr(UCase(Sql), "HAVING")
            k = i
            If k = 0 Then k = InStr(UCase(Sql), "ORDER")
            If k = 0 Then k = InStr(UCase(Sql), "UNION")
            If k > 0 Then
                If i > 0 Then
                    k = InStr(CInt(i), UCase(St), "ORDER")
                    If k = 0 Then k = InStr(CInt(i), UCase(St), "UNION")
                    If k = 0 Then k = Len(St) + 1
                    St = InsertSt(St, ")", k - 1)
                    St = InsertSt(St, " (" & Pre & ") And (", i + 5)
                Else 'no having yet: insert before order by, union
                    St = InsertSt(St, " Having (" & Pre & ") ", k - 1)
                End If
            Else
                St = St & " Having (" & Pre & ")"
            End If
        End If
        Return St
    End Function

    ''' <summary>
    ''' Same SELECT INTO rewrite as SqlExport with Opt 0, returned without being run.
    ''' </summary>
    Public Shared Function SqlToTmpFile(ByVal Sql As String, ByVal TblName As String) As String
        Dim t As Long, k As String, cnt As Long, str As String
        str = ""
        k = InStr(UCase(Sql), "FROM")
        str = Left(Sql, k - 1) & " Into " & TmpTable & TblName & " " & Right(Sql, Len(Sql) - k + 1)
        Return str
    End Function

    ''' <summary>
    ''' TypeVL 0 appends Vl raw, and any other value quotes and escapes it, e.g. "Exec P 1" with 1
    ''' and a'b gives "Exec P 1,'a''b'".
    ''' </summary>
    Public Shared Function AddParam(ByVal Sql As String, ByVal TypeVL As Long, ByVal Vl As Object) As String
        Dim str As String
        str = Sql
        If TypeVL = 0 Then
            str = str & "," & Vl
        Else
            str = str & ",'" & Standard(Vl) & "'"
        End If
        Return str
    End Function

    ''' <summary>
    ''' Returns St from position Ps to the end, e.g. ("abcdef","3") gives "cdef". A Ps outside 1 to
    ''' the length gives "".
    ''' </summary>
    Public Shared Function CutString(ByVal St As String, ByVal Ps As String) As String
        Dim str As String = ""
        If (Ps > 0) And (Ps <= Len(St)) Then str = Right(St, Len(St) - Ps + 1)
        Return str
    End Function

    ''' <summary>
    ''' Returns the text after the first WHERE, including the following space and any GROUP or ORDER
    ''' clause, e.g. " A=1". Without WHERE it returns "".
    ''' </summary>
    Public Shared Function GetWhere(ByVal cSql As String) As String
        GetWhere = ""
        On Error Resume Next
        Dim t As String
        t = InStr(UCase(cSql), "WHERE")
        If t > 0 Then GetWhere = Right(cSql, Len(cSql) - t - 4)
        Err.Clear()
    End Function

    ''' <summary>
    ''' Builds nested IIFs that return the position in Fn of the first character of mstr found,
    ''' taken in mstr order and not text order, or 0. For "ab" on server type 0 it gives
    ''' IIF(Instr(F,'a') &gt; 0,Instr(F,'a'),IIF(Instr(F,'b') &gt; 0,Instr(F,'b'),0)). An empty mstr
    ''' gives "0".
    ''' </summary>
    Public Shared Function mInstr(ByVal Fn As String, ByVal mstr As String) As String
        Dim InR As String
        Dim i As Long, k As String
        InR = ""
        k = Len(mstr)
        For i = 1 To k
            Dim t As String
            If General.SQL_SvrType = 0 Then
                t = "Instr(" & Fn & ",'" & Mid(mstr, i, 1) & "')"
                If InR = "" Then
                    InR = "IIF(" & t & " > 0," & t & ","
                Else
                    InR = InR & "IIF(" & t & " > 0," & t & ","
                End If
            Else
                t = "CharIndex('" & Mid(mstr, i, 1) & "'," & Fn & ")"
                If InR = "" Then
                    InR = "IIF(" & t & " > 0," & t & ","
                Else
                    InR = InR & "IIF(" & t & " > 0," & t & ","
                End If
            End If
        Next
        InR = InR & CStr(0)
        InR = InR & New String(")"c, k)
        Return InR
    End Function

    ''' <summary>
    ''' Turns a comma list into an IN list, e.g. "a,b'c" becomes "('a','b''c')". Spaces around the
    ''' commas are kept.
    ''' </summary>
    Public Shared Function vInSql(ByVal St As String) As String

        Dim vs As String
        vs = Replace(St, "'", "''")
        vs = Replace(vs, ",", "','")
        vs = "('" & vs & "')"
        Return vs
    End Function

    Public Shared Function GetComputerName() As String
        Return System.Windows.Forms.SystemInformation.ComputerName
    End Function

    ''' <summary>
    ''' Keys are the computer name followed by an n-character counter. The query takes the largest
    ''' suffix among keys whose prefix is this computer name and whose suffix is exactly n long. For
    ''' PC1 with a largest suffix of 00000041 and NextStep 1, SetId receives 42. When no row comes
    ''' back, St stays 0.
    ''' </summary>
    Public Shared Function MaxID(ByVal tbl As String, ByVal fn As String, Optional ByVal NextStep As Long = 1, Optional ByVal sOther As String = "", Optional ByVal n As Long = 8) As String
        Dim dr As DataTable
        Dim St As String
        Dim cnt, k As Long
        Dim Vl, cuts, CmputerName As String

        St = 0 : cnt = 0
        CmputerName = GetComputerName()
        cuts = Len(CmputerName)
        Vl = "Select Max(Right(" & fn & ", len(" & fn & ")-" & cuts & ")) From " & tbl & _
        "  Where (Left(" & fn & ",Len(" & fn & ")-" & n & ")='" & CmputerName & "')"
        Vl = Vl & "And(Left(" & fn & "," & cuts & ")='" & CmputerName & "') And Len(" & fn & ") > " & n
        dr = vADO.OpenTable(Vl, "MAXID", False)
        ' On server type 0 with no row, null or empty keys are deleted and the query is retried.
        If (dr.Rows.Count = 0) And (General.SQL_SvrType = 0) Then
            vADO.ExcuteSQL("Delete from " & tbl & " Where (isnull(" & fn & ")=true) or (len(" & fn & ")<=0)", "")
            dr = vADO.OpenTable(Vl, "MAXID", False)
        End If

        If dr.Rows.Count > 0 Then St = vConvert.CDouble(dr.Rows(0).Item(0), 0) + NextStep

        St = CmputerName & vStrings.SetId(St, n)
        Return St
    End Function

    ''' <summary>
    ''' The optional predicate is added through InsertPre. Errors are ignored, so a failed lookup or
    ''' a value that cannot convert leaves 0.
    ''' </summary>
    Public Shared Function MaxRecord(ByVal tbl As String, ByVal fn As String, Optional ByVal Predicate As String = "") As String
        Dim dr As DataTable
        Dim St As String
        Dim cnt, k As Long
        Dim Vl As String
        On Error Resume Next
        cnt = 0
        Vl = "Select  Max(" & fn & ")  from " & tbl
        If Predicate <> "" Then Vl = InsertPre(Vl, Predicate, "")
        dr = vADO.OpenTable(Vl, "MaxId", False)
        If dr.Rows.Count > 0 Then cnt = CLng(dr.Rows(0).Item(0))
        Return cnt
    End Function

    ''' <summary>
    ''' Copies TmpFile.mdb from the data folder to a file named after this computer, overwriting any
    ''' existing copy.
    ''' </summary>
    Public Shared Sub CreateFile()
        System.IO.File.Copy(vADO.PathData() & "TmpFile.mdb", vADO.PathData() & "\" & GetComputerName() & ".mdb", True)

    End Sub

End Class
