''' <summary>
''' Shared string helpers for cutting, padding, repeating and selectively replacing text, and for
''' turning values into SQL literals. ReplaceStr builds on Left, Right, Mid1 and CheckKT. vSQL
''' escapes with Standard and picks its quoting from General.SQL_SvrType.
''' </summary>
Public Class vStrings
    ''' <summary>
    ''' Inside this class, calls to Left and Right resolve to these methods rather than the VB
    ''' runtime ones, and a length at or above the string length returns the whole string.
    ''' </summary>
    Public Shared Function Left(ByVal s As String, ByVal length As Long) As String
        If length < s.Length Then
            Left = s.Substring(0, length)
        Else
            Left = s
        End If
    End Function

    Public Shared Function Right(ByVal s As String, ByVal length As Long) As String
        If length < s.Length Then
            ' For "abcde" with length 2, Substring(3) gives "de".
            Right = s.Substring(s.Length - length)
        Else
            Right = s
        End If
    End Function
    ''Dau ngan
    Public Shared Function SetId(ByVal st As String, ByVal maxSt As Long) As String
        Dim ln As Long = Len(st), tmp As String = st
        ' Pads with leading zeros but never truncates, so "42" with maxSt 5 gives "00042", while a
        ' longer string comes back unchanged.
        If maxSt - ln > 0 Then tmp = ReplicateStr(maxSt - ln, "0") + st
        SetId = tmp
    End Function

    Public Shared Function ReplicateStr(ByVal number As Long, ByVal str As String) As String
        Dim tmp As String = "", i As Long
        ' A count of zero or less skips the loop and returns an empty string.
        For i = 1 To number
            tmp = tmp + str
        Next
        ReplicateStr = tmp
    End Function

    Public Shared Function ReplaceStr(ByVal st As String, ByVal stFind As String, ByVal stRep As String, Optional ByVal Start As Long = 0, Optional ByVal Compare As Long = 0, Optional ByVal CpAlias As Long = 0, Optional ByVal mPreChar As String = "", Optional ByVal mNextChar As String = "") As String
        Dim p As Integer, tmp As String
        p = IIf(Start > 0, Start, 1) : tmp = st
        Dim noMark As Boolean = True
        ' Compare > 0 searches case-sensitively; otherwise both sides are uppercased, so matching
        ' ignores case.
        If Compare > 0 Then p = InStr(p, tmp, stFind) Else p = InStr(p, UCase(tmp), UCase(stFind))
        While p > 0
            noMark = True
            If CpAlias > 0 Then
                ' With CpAlias set, a match is replaced only when the character before it is one
                ' that CheckKT accepts.
                If CheckKT(tmp, p - 1) <> "" Then tmp = Left(tmp, p - 1) + stRep + Right(tmp, Len(tmp) - p - Len(stFind) + 1) Else noMark = False
            Else
                ' The neighbour is uppercased before comparing, so only an uppercase mark can veto
                ' a replacement.
                If mNextChar <> "" Then If UCase(Mid1(tmp, p + Len(stFind))) = mNextChar Then noMark = False
                If mPreChar <> "" Then If UCase(Mid1(tmp, p - 1)) = mPreChar Then noMark = False
                ' For "x+ab" with stFind "ab" at p 3, Left gives "x+" and Right(…, 0) gives "", so
                ' the result is "x+" followed by stRep.
                If noMark Then tmp = Left(tmp, p - 1) + stRep + Right(tmp, Len(tmp) - p - Len(stFind) + 1)
            End If
            ' The search resumes Len(stRep) past the match so inserted text is not rescanned. When
            ' the match is skipped and stRep is empty, it moves 1 ahead so the loop cannot stall
            ' on the same position.
            If Compare > 0 Then p = InStr(p + IIf(noMark Or Len(stRep) > 0, Len(stRep), 1), tmp, stFind) Else p = InStr(p + IIf(noMark Or Len(stRep) > 0, Len(stRep), 1), UCase(tmp), UCase(stFind))
        End While
        ReplaceStr = tmp
    End Function

    Public Shared Function CheckKT(ByVal Sql As String, ByVal Ps As Long) As String
        Dim tmp As String
        CheckKT = ""
        On Error Resume Next
        tmp = Mid(Sql, Ps, 1)
        ' A "[" is looked past to the character before it. On Error Resume Next keeps out-of-range
        ' positions from raising.
        If tmp = "[" Then tmp = Mid(Sql, Ps - 1, 1)
        If InStr("+-*/^(), ", tmp) > 0 Or tmp = " " Then CheckKT = tmp
    End Function

    Public Shared Function Mid1(ByVal St As String, ByVal Ps As Long) As String
        Dim tmp As String = ""
        ' Out-of-range positions return "" instead of raising.
        If Ps > 0 And Ps <= Len(St) Then tmp = Mid(St, Ps, 1)
        Mid1 = tmp
    End Function

    Public Shared Function Standard(ByVal St As Object) As String
        ' thay the dau ngoac bang 2 dau ngoac, khi truy van
        Dim tmp As String
        tmp = St
        ' Quotes are doubled, so O'Neil becomes O''Neil.
        tmp = tmp.Replace("'", "''")
        tmp = tmp.Replace("""", """""")
        Standard = tmp
    End Function
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    Public Shared Function vSQL(ByVal VL As Object, Optional ByVal mType As String = "") As String
        'Tuy theo mType : Loai String 's', Loai Ngay 'd'
        'Mac dinh khong co mType --> loai string
        'mType : N : khong duoc nhap vao dau S (Current Language)
        '      : D : Date 
        '      : S : String (Nomal) --> default
        '      : LR: Left  ---> % like 'abc%'
        '      : LL: Like  ---> % like '%abc%'
        '      : LA: Like  ---> % like '%abc%'
        Dim tmp As String = "", S1 As String
        ' When SQL_SvrType is nonzero, string literals open with N', marking them as
        ' national-character text.
        If General.SQL_SvrType = 0 Then S1 = "'" Else S1 = "N'"
        Select Case UCase(mType)
            Case "N"
                ' Passed through with no quoting or escaping.
                tmp = VL
            Case "D"
                ' For server type 0, any # characters are stripped and the value is wrapped in #
                ' marks; otherwise it becomes an escaped quoted string.
                If General.SQL_SvrType = 0 Then tmp = "#" & CStr(VL).Replace("#", "") & "#" Else tmp = "'" & Standard(VL) & "'"
            Case "S", ""
                tmp = Standard(VL)
                tmp = S1 & tmp & "'"
            Case "LR"
                tmp = Standard(VL)
                ' "abc" gives 'abc%', a prefix match.
                tmp = S1 & tmp & "%'"
            Case "LL"
                tmp = Standard(VL)
                tmp = S1 & "%" & tmp & "%'"
            Case "LA"
                tmp = Standard(VL)
                ' LA builds the same pattern as LL. An unrecognised mType returns "".
                tmp = S1 & "%" & tmp & "%'"
        End Select
        vSQL = tmp
    End Function
End Class
