' Stands in for the Microsoft Jet / Access OLE DB engine: reads the Jet SQL the program writes and
' gives the SQLite SQL that does the same, changing only what SQLite lacks.

Friend Enum TK
    Word
    Name
    Str
    DateLit
    Num
    Param
    Op
    Group
End Enum

Friend Class Tok
    Public Kind As TK
    Public Text As String
    Public Items As List(Of Tok)
    Public Index As Integer

    Public Sub New(ByVal k As TK, ByVal t As String)
        Kind = k
        Text = t
    End Sub

    Public Function IsWord(ByVal w As String) As Boolean
        Return Kind = TK.Word AndAlso String.Equals(Text, w, StringComparison.OrdinalIgnoreCase)
    End Function

    Public Function IsOp(ByVal o As String) As Boolean
        Return Kind = TK.Op AndAlso Text = o
    End Function

    Public ReadOnly Property IsName As Boolean
        Get
            Return Kind = TK.Word OrElse Kind = TK.Name
        End Get
    End Property
End Class

''' <summary>One statement ready for SQLite. For SELECT ... INTO, Sql is the SELECT and IntoTable the
''' table to make from it.</summary>
Friend Class JetStatement
    Public Sql As String = ""
    Public IntoTable As String = ""
    Public IsDdl As Boolean
    Public Params As New List(Of Integer)
    Public DateParams As New HashSet(Of Integer)
End Class

Friend Module JetSql
    ' Jet functions that SQLite lacks or names otherwise, and what they become.
    Private ReadOnly Funcs As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"Left", "jetleft"}, {"Right", "jetright"}, {"Len", "length"}, {"Mid", "substr"}, {"InStr", "jetinstr"},
        {"Str", "jetstr"}, {"Val", "jetval"}, {"Year", "jetyear"}, {"Month", "jetmonth"}, {"Day", "jetday"},
        {"IsNull", "jetisnull"}, {"IsNumeric", "jetisnumeric"}, {"DateAdd", "jetdateadd"}, {"DateDiff", "jetdatediff"}}

    ' Words that end an operand: + is folded only between them.
    Private ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SELECT", "DISTINCT", "ALL", "FROM", "WHERE", "GROUP", "ORDER", "BY", "HAVING", "AND", "OR", "NOT", "ON",
        "AS", "JOIN", "LEFT", "RIGHT", "INNER", "OUTER", "FULL", "CROSS", "UNION", "INTO", "VALUES", "SET",
        "UPDATE", "DELETE", "INSERT", "LIKE", "IN", "IS", "BETWEEN", "CASE", "WHEN", "THEN", "ELSE", "END", "ASC",
        "DESC", "EXISTS", "LIMIT", "ESCAPE", "CREATE", "TABLE", "DROP", "ALTER", "INDEX", "ADD", "COLUMN"}

    Private ReadOnly Compare As New HashSet(Of String) From {"=", "<>", "<", ">", "<=", ">="}

    ''' <summary>Splits command text into statements at ";" and numbers the ? placeholders.</summary>
    Public Function Split(ByVal sql As String) As List(Of List(Of Tok))
        Dim res As New List(Of List(Of Tok)), cur As New List(Of Tok), n = 0
        For Each t In Tokenize(sql)
            If t.Kind = TK.Param Then t.Index = n : n += 1
            If t.IsOp(";") Then
                If cur.Count > 0 Then res.Add(cur)
                cur = New List(Of Tok)
            Else
                cur.Add(t)
            End If
        Next
        If cur.Count > 0 Then res.Add(cur)
        Return res
    End Function

    Private Function Tokenize(ByVal s As String) As List(Of Tok)
        Dim res As New List(Of Tok), i = 0
        While i < s.Length
            Dim c = s(i)
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = "-"c AndAlso i + 1 < s.Length AndAlso s(i + 1) = "-"c Then
                While i < s.Length AndAlso s(i) <> vbLf : i += 1 : End While
            ElseIf c = "'"c OrElse c = """"c Then
                Dim sb As New StringBuilder, j = i + 1
                Do
                    If j >= s.Length Then Throw New JetException("Syntax error: unterminated string in query expression " & s.Substring(i) & ".")
                    If s(j) = c Then
                        If j + 1 < s.Length AndAlso s(j + 1) = c Then
                            sb.Append(c) : j += 2 : Continue Do
                        End If
                        Exit Do
                    End If
                    sb.Append(s(j)) : j += 1
                Loop
                res.Add(New Tok(TK.Str, sb.ToString())) : i = j + 1
            ElseIf c = "#"c OrElse c = "["c Then
                Dim j = s.IndexOf(If(c = "#"c, "#"c, "]"c), i + 1)
                If j < 0 Then Throw New JetException("Syntax error: missing " & If(c = "#"c, "#", "]") & " in query expression " & s.Substring(i) & ".")
                Dim body = s.Substring(i + 1, j - i - 1)
                If c = "#"c Then
                    Dim d As DateTime
                    If Not ParseDate(body, True, d) Then Throw New JetException("Syntax error in date in query expression '#" & body & "#'.")
                    res.Add(New Tok(TK.DateLit, ToIso(d)))
                Else
                    res.Add(New Tok(TK.Name, body))
                End If
                i = j + 1
            ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                Dim j = i
                While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c) : j += 1 : End While
                res.Add(New Tok(TK.Word, s.Substring(i, j - i))) : i = j
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < s.Length AndAlso Char.IsDigit(s(i + 1)) AndAlso (res.Count = 0 OrElse Not res(res.Count - 1).IsName)) Then
                Dim j = i
                While j < s.Length AndAlso (Char.IsDigit(s(j)) OrElse s(j) = "."c) : j += 1 : End While
                If j + 1 < s.Length AndAlso (s(j) = "e"c OrElse s(j) = "E"c) AndAlso (Char.IsDigit(s(j + 1)) OrElse ("+-".IndexOf(s(j + 1)) >= 0 AndAlso j + 2 < s.Length AndAlso Char.IsDigit(s(j + 2)))) Then
                    j += 2
                    While j < s.Length AndAlso Char.IsDigit(s(j)) : j += 1 : End While
                End If
                res.Add(New Tok(TK.Num, s.Substring(i, j - i))) : i = j
            ElseIf c = "?"c Then
                res.Add(New Tok(TK.Param, "?")) : i += 1
            Else
                Dim two = If(i + 1 < s.Length, s.Substring(i, 2), "")
                If two = "<>" OrElse two = "<=" OrElse two = ">=" Then
                    res.Add(New Tok(TK.Op, two)) : i += 2
                Else
                    res.Add(New Tok(TK.Op, c.ToString())) : i += 1
                End If
            End If
        End While
        Return res
    End Function

    ''' <summary>Turns one Jet statement into SQLite's. The connection attaches other database files
    ''' and tells which columns hold dates.</summary>
    Public Function Translate(ByVal src As List(Of Tok), ByVal cn As JetConnection) As JetStatement
        Dim t As New List(Of Tok)(src), st As New JetStatement, limit = ""
        ' [<path>.mdb].Table: a table in another database file
        For i = 0 To t.Count - 2
            If t(i).Kind = TK.Name AndAlso t(i + 1).IsOp(".") AndAlso IsFileName(t(i).Text) Then t(i) = New Tok(TK.Word, cn.AttachFile(t(i).Text))
        Next
        Dim first = If(t(0).Kind = TK.Word, t(0).Text.ToUpperInvariant(), "")
        st.IsDdl = (first = "CREATE" OrElse first = "ALTER" OrElse first = "DROP")
        If (first = "CREATE" OrElse first = "ALTER") AndAlso t.Count > 1 AndAlso t(1).IsWord("TABLE") Then MapTypes(t)
        If first = "SELECT" Then
            Dim k = 1
            If k < t.Count AndAlso (t(k).IsWord("DISTINCT") OrElse t(k).IsWord("ALL")) Then k += 1
            If k + 1 < t.Count AndAlso t(k).IsWord("TOP") AndAlso t(k + 1).Kind = TK.Num Then
                ' LIMIT stops at exactly n rows. Jet's TOP n also returns every row that ties with
                ' the last one under ORDER BY.
                limit = " LIMIT " & t(k + 1).Text
                t.RemoveRange(k, 2)
                If k < t.Count AndAlso t(k).IsWord("PERCENT") Then Throw New JetException("SELECT TOP n PERCENT is not supported.")
            End If
            Dim into = FindTop(t, "INTO"), from = FindTop(t, "FROM")
            If into > 0 AndAlso (from < 0 OrElse into < from) Then
                Dim e = If(from < 0, t.Count, from)
                st.IntoTable = EmitList(Nest(t.GetRange(into + 1, e - into - 1)))
                t.RemoveRange(into, e - into)
            End If
        End If
        ' Jet's LIKE wildcards * and ? are SQLite's % and _
        For i = 1 To t.Count - 1
            If t(i).Kind = TK.Str AndAlso t(i - 1).IsWord("LIKE") Then t(i) = New Tok(TK.Str, t(i).Text.Replace("*", "%").Replace("?", "_"))
        Next
        If Not st.IsDdl Then MarkValues(t, st, cn)
        For Each x In t
            If x.Kind = TK.Param Then st.Params.Add(x.Index)
        Next
        st.Sql = EmitList(Nest(t)) & limit
        Return st
    End Function

    Private Function IsFileName(ByVal s As String) As Boolean
        Dim l = s.ToLowerInvariant()
        Return l.EndsWith(".mdb") OrElse l.Contains("/") OrElse l.Contains("\")
    End Function

    Private Function FindTop(ByVal t As List(Of Tok), ByVal word As String) As Integer
        Dim depth = 0
        For i = 0 To t.Count - 1
            If t(i).IsOp("(") Then depth += 1
            If t(i).IsOp(")") Then depth -= 1
            If depth = 0 AndAlso t(i).IsWord(word) Then Return i
        Next
        Return -1
    End Function

    Private Function CloseOf(ByVal t As List(Of Tok), ByVal open As Integer) As Integer
        Dim depth = 0
        For i = open To t.Count - 1
            If t(i).IsOp("(") Then depth += 1
            If t(i).IsOp(")") Then depth -= 1
            If depth = 0 Then Return i
        Next
        Throw New JetException("Syntax error: missing ) in query expression.")
    End Function

    ''' <summary>Jet type names in CREATE/ALTER TABLE: kept where SQLite reads them right (the reader
    ''' types values by them), changed where SQLite would store values otherwise; text columns
    ''' compare without case.</summary>
    Private Sub MapTypes(ByVal t As List(Of Tok))
        Dim hasPk = t.Exists(Function(x) x.IsWord("PRIMARY"))
        Dim i = 2
        While i < t.Count
            If t(i).Kind = TK.Word AndAlso t(i - 1).IsName AndAlso (t(i - 2).IsOp("(") OrElse t(i - 2).IsOp(",") OrElse t(i - 2).IsWord("ADD") OrElse t(i - 2).IsWord("COLUMN")) Then
                Dim after = i + 1
                If after < t.Count AndAlso t(after).IsOp("(") Then after = CloseOf(t, after) + 1
                Select Case t(i).Text.ToUpperInvariant()
                    Case "COUNTER"
                        ' When the table declares a PRIMARY KEY elsewhere, COUNTER becomes a plain
                        ' INTEGER that SQLite leaves empty on insert. A Jet COUNTER column numbers
                        ' new rows itself in every case.
                        t(i) = New Tok(TK.Word, If(hasPk, "INTEGER", "INTEGER PRIMARY KEY AUTOINCREMENT"))
                    Case "CURRENCY", "MONEY"
                        ' CURRENCY and MONEY become DOUBLE, a binary floating type. Jet's Currency
                        ' is a scaled fixed-point number with four decimal places, so amounts and
                        ' their sums can differ in the last digits here.
                        t(i) = New Tok(TK.Word, "DOUBLE")
                    Case "MEMO"
                        ' SQLite's NOCASE, used here and for the text types below, folds only the
                        ' ASCII letters A to Z. Accented letters, such as the Vietnamese ones the
                        ' program stores, still compare with case, unlike Jet's case-blind text
                        ' comparison.
                        t(i) = New Tok(TK.Word, "TEXT COLLATE NOCASE")
                    Case "TEXT", "VARCHAR", "CHAR"
                        t.Insert(after, New Tok(TK.Word, "COLLATE NOCASE"))
                End Select
            End If
            i += 1
        End While
    End Sub

    ''' <summary>Dates written as text (dd/mm/yyyy from the program's fr-FR culture) against a date
    ''' column, in a comparison, BETWEEN, SET or INSERT ... VALUES, become ISO text; ? placeholders in
    ''' those places are marked so that text bound to them is turned the same way. Text written into a
    ''' number column by INSERT ... VALUES or UPDATE ... SET is read with the current culture (the
    ''' program writes 7,5) and becomes a number, as Jet converts it.</summary>
    Private Sub MarkValues(ByVal t As List(Of Tok), ByVal st As JetStatement, ByVal cn As JetConnection)
        Dim cols As HashSet(Of String) = Nothing
        Dim isDate = Function(name As String) As Boolean
                         If name Is Nothing Then Return False
                         If cols Is Nothing Then cols = cn.DateColumns()
                         Return cols.Contains(name)
                     End Function
        Dim mark = Sub(i As Integer)
                       Dim d As DateTime
                       If t(i).Kind = TK.Param Then
                           st.DateParams.Add(t(i).Index)
                       ElseIf t(i).Kind = TK.Str AndAlso ParseDate(t(i).Text, False, d) Then
                           t(i) = New Tok(TK.Str, ToIso(d))
                       End If
                   End Sub
        Dim num = Sub(i As Integer)
                      Dim x As Double
                      If t(i).Kind = TK.Str AndAlso Double.TryParse(t(i).Text, NumberStyles.Float, CultureInfo.CurrentCulture, x) Then t(i) = New Tok(TK.Num, x.ToString("R", CultureInfo.InvariantCulture))
                  End Sub
        For i = 0 To t.Count - 1
            If t(i).Kind = TK.Param OrElse (t(i).Kind = TK.Str AndAlso Not IsIso(t(i).Text) AndAlso ParseDate(t(i).Text, False, New DateTime)) Then
                If isDate(DateContext(t, i)) Then mark(i)
            End If
        Next
        If t.Count > 3 AndAlso t(0).IsWord("UPDATE") Then
            Dim k = 1, parts = TableAt(t, k), e = FindTop(t, "WHERE")
            If parts.Count = 0 OrElse k >= t.Count OrElse Not t(k).IsWord("SET") Then Return
            Dim nums = cn.TableColumns(If(parts.Count > 1, parts(0), "main"), parts(parts.Count - 1), True)
            If e < 0 Then e = t.Count
            For j = k + 1 To e - 3
                If (t(j - 1).IsWord("SET") OrElse t(j - 1).IsOp(",")) AndAlso t(j + 1).IsOp("=") AndAlso (j + 3 = e OrElse t(j + 3).IsOp(",")) AndAlso nums.Contains(t(j).Text, StringComparer.OrdinalIgnoreCase) Then num(j + 2)
            Next
        End If
        If t.Count > 3 AndAlso t(0).IsWord("INSERT") AndAlso t(1).IsWord("INTO") Then
            Dim k = 2, parts = TableAt(t, k), names As List(Of String) = Nothing
            If k < t.Count AndAlso t(k).IsOp("(") Then
                Dim e = CloseOf(t, k)
                names = New List(Of String)
                For j = k + 1 To e - 1
                    If t(j).IsName Then names.Add(t(j).Text)
                Next
                k = e + 1
            End If
            If parts.Count = 0 OrElse k + 1 >= t.Count OrElse Not t(k).IsWord("VALUES") OrElse Not t(k + 1).IsOp("(") Then Return
            If names Is Nothing Then names = cn.TableColumns(If(parts.Count > 1, parts(0), "main"), parts(parts.Count - 1))
            Dim nums = cn.TableColumns(If(parts.Count > 1, parts(0), "main"), parts(parts.Count - 1), True)
            Dim close = CloseOf(t, k + 1), start = k + 2, n = 0, depth = 0
            For j = k + 2 To close
                If j = close OrElse (depth = 0 AndAlso t(j).IsOp(",")) Then
                    If j - start = 1 AndAlso n < names.Count AndAlso isDate(names(n)) Then mark(start)
                    If j - start = 1 AndAlso n < names.Count AndAlso nums.Contains(names(n), StringComparer.OrdinalIgnoreCase) Then num(start)
                    n += 1 : start = j + 1
                ElseIf t(j).IsOp("(") Then
                    depth += 1
                ElseIf t(j).IsOp(")") Then
                    depth -= 1
                End If
            Next
        End If
    End Sub

    ''' <summary>The [schema.]table name that starts at k, in its parts; k moves past it.</summary>
    Private Function TableAt(ByVal t As List(Of Tok), ByRef k As Integer) As List(Of String)
        Dim parts As New List(Of String)
        While k < t.Count AndAlso t(k).IsName
            parts.Add(t(k).Text) : k += 1
            If k < t.Count AndAlso t(k).IsOp(".") Then k += 1 Else Exit While
        End While
        Return parts
    End Function

    ''' <summary>The column a value at i is compared with or set into, if it is a plain column.</summary>
    Private Function DateContext(ByVal t As List(Of Tok), ByVal i As Integer) As String
        If i >= 2 AndAlso t(i - 1).Kind = TK.Op AndAlso Compare.Contains(t(i - 1).Text) Then Return NameAt(t, i - 2)
        If i + 2 < t.Count AndAlso t(i + 1).Kind = TK.Op AndAlso Compare.Contains(t(i + 1).Text) Then
            Dim k = i + 2
            While k + 2 < t.Count AndAlso t(k + 1).IsOp(".") AndAlso t(k + 2).IsName : k += 2 : End While
            If Not t(k).IsName OrElse (k + 1 < t.Count AndAlso t(k + 1).IsOp("(")) Then Return Nothing
            Return t(k).Text
        End If
        If i >= 2 AndAlso t(i - 1).IsWord("BETWEEN") Then Return NameAt(t, i - 2)
        If i >= 4 AndAlso t(i - 1).IsWord("AND") AndAlso t(i - 3).IsWord("BETWEEN") Then Return NameAt(t, i - 4)
        Return Nothing
    End Function

    Private Function NameAt(ByVal t As List(Of Tok), ByVal j As Integer) As String
        Return If(t(j).IsName, t(j).Text, Nothing)
    End Function

    Private Function Nest(ByVal t As List(Of Tok)) As List(Of Tok)
        Dim stack As New Stack(Of List(Of Tok)), cur As New List(Of Tok)
        For Each x In t
            If x.IsOp("(") Then
                stack.Push(cur) : cur = New List(Of Tok)
            ElseIf x.IsOp(")") Then
                If stack.Count = 0 Then Throw New JetException("Syntax error: extra ) in query expression.")
                Dim g As New Tok(TK.Group, "") With {.Items = cur}
                cur = stack.Pop() : cur.Add(g)
            Else
                cur.Add(x)
            End If
        Next
        If stack.Count > 0 Then Throw New JetException("Syntax error: missing ) in query expression.")
        Return cur
    End Function

    ''' <summary>Writes a list of tokens, cut into operands at commas, comparisons and keywords.</summary>
    Private Function EmitList(ByVal items As List(Of Tok)) As String
        Dim out As New List(Of String), seg As New List(Of Tok)
        For i = 0 To items.Count - 1
            If IsDelimiter(items, i) Then
                If seg.Count > 0 Then out.Add(EmitSegment(seg)) : seg = New List(Of Tok)
                out.Add(EmitTok(items, i))
            Else
                seg.Add(items(i))
            End If
        Next
        If seg.Count > 0 Then out.Add(EmitSegment(seg))
        Return String.Join(" ", out)
    End Function

    Private Function IsDelimiter(ByVal items As List(Of Tok), ByVal i As Integer) As Boolean
        Dim x = items(i)
        If x.Kind = TK.Op Then Return x.Text = "," OrElse Compare.Contains(x.Text)
        If x.Kind <> TK.Word Then Return False
        If i + 1 < items.Count AndAlso items(i + 1).Kind = TK.Group AndAlso Funcs.ContainsKey(x.Text) Then Return False
        Return Keywords.Contains(x.Text)
    End Function

    ''' <summary>An operand: + becomes jetadd, which joins text and adds numbers as Jet does; a -
    ''' at the same level stays where it is (a - b + c gives jetadd(a - b, c)).</summary>
    Private Function EmitSegment(ByVal part As List(Of Tok)) As String
        Dim terms As New List(Of List(Of Tok)), ops As New List(Of String), cur As New List(Of Tok)
        For Each x In part
            If (x.IsOp("+") OrElse x.IsOp("-")) AndAlso cur.Count > 0 AndAlso cur(cur.Count - 1).Kind <> TK.Op Then
                terms.Add(cur) : ops.Add(x.Text) : cur = New List(Of Tok)
            Else
                cur.Add(x)
            End If
        Next
        terms.Add(cur)
        If Not ops.Contains("+") Then Return EmitPlain(part)
        Dim acc = EmitPlain(terms(0))
        For k = 0 To ops.Count - 1
            If ops(k) = "+" Then acc = "jetadd(" & acc & ", " & EmitPlain(terms(k + 1)) & ")" Else acc = acc & " - " & EmitPlain(terms(k + 1))
        Next
        Return acc
    End Function

    Private Function EmitPlain(ByVal list As List(Of Tok)) As String
        Dim out As New List(Of String)
        For i = 0 To list.Count - 1
            out.Add(EmitTok(list, i))
        Next
        Return String.Join(" ", out)
    End Function

    Private Function EmitTok(ByVal list As List(Of Tok), ByVal i As Integer) As String
        Dim x = list(i)
        Select Case x.Kind
            Case TK.Group : Return "(" & EmitList(x.Items) & ")"
            Case TK.Name : Return """" & x.Text.Replace("""", """""") & """"
            Case TK.Str, TK.DateLit : Return "'" & x.Text.Replace("'", "''") & "'"
            Case TK.Param : Return "@p" & (x.Index + 1).ToString(CultureInfo.InvariantCulture)
            Case TK.Word
                Dim f As String = Nothing
                If i + 1 < list.Count AndAlso list(i + 1).Kind = TK.Group AndAlso Funcs.TryGetValue(x.Text, f) Then Return f
                ' True and False become 1 and 0 here, whereas Jet stores and returns True as -1.
                If x.IsWord("True") Then Return "1"
                If x.IsWord("False") Then Return "0"
                Return x.Text
            Case Else
                ' Other operators pass through as written, so Jet's & text join reaches SQLite as
                ' its bitwise AND.
                Return x.Text
        End Select
    End Function
End Module
