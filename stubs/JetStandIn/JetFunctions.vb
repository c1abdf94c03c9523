' Stands in for the Microsoft Jet / Access OLE DB engine: the Jet expression functions that SQLite
' lacks (Left, Str, IsNull, DateAdd, + joining text...), registered on each SQLite connection, and
' the date handling (dates are kept in SQLite as ISO text 'yyyy-MM-dd[ HH:mm:ss]').
Friend Module JetFunctions
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly DateRx As New Regex("^\s*(\d{1,4})[/.-](\d{1,2})[/.-](\d{1,4})(?:[ T]+(\d{1,2}):(\d{1,2})(?::(\d{1,2})(?:\.\d+)?)?)?\s*$")
    Private ReadOnly IsoRx As New Regex("^\d{4}-\d{2}-\d{2}( \d{2}:\d{2}:\d{2})?$")
    Private ReadOnly ValRx As New Regex("^[+-]?(\d+\.?\d*|\.\d+)([eEdD][+-]?\d+)?")
    Private ReadOnly LikeCache As New Dictionary(Of String, Regex)

    ''' <summary>Reads d/m/y, m/d/y (month first, as in #...# literals) or y-m-d, with an optional time.
    ''' A day-month order that gives no valid date is read the other way round, as Jet does.</summary>
    Friend Function ParseDate(ByVal s As String, ByVal monthFirst As Boolean, ByRef d As DateTime) As Boolean
        If s Is Nothing Then Return False
        Dim m = DateRx.Match(s)
        If Not m.Success Then Return False
        Dim a = CInt(m.Groups(1).Value), b = CInt(m.Groups(2).Value), c = CInt(m.Groups(3).Value)
        Dim y, mo, dy As Integer
        If m.Groups(1).Value.Length > 2 Then
            y = a : mo = b : dy = c
        Else
            y = c
            If m.Groups(3).Value.Length <= 2 Then y = If(y < 30, 2000 + y, 1900 + y)
            If monthFirst Then mo = a : dy = b Else dy = a : mo = b
            If mo > 12 AndAlso dy <= 12 Then
                Dim t = mo : mo = dy : dy = t
            End If
        End If
        If y < 1 OrElse y > 9999 OrElse mo < 1 OrElse mo > 12 OrElse dy < 1 OrElse dy > DateTime.DaysInMonth(y, mo) Then Return False
        Dim hh = 0, mi = 0, ss = 0
        If m.Groups(4).Success Then
            hh = CInt(m.Groups(4).Value) : mi = CInt(m.Groups(5).Value)
            If m.Groups(6).Success Then ss = CInt(m.Groups(6).Value)
            If hh > 23 OrElse mi > 59 OrElse ss > 59 Then Return False
        End If
        d = New DateTime(y, mo, dy, hh, mi, ss)
        Return True
    End Function

    Friend Function ToIso(ByVal d As DateTime) As String
        If d.TimeOfDay = TimeSpan.Zero Then Return d.ToString("yyyy-MM-dd", Inv)
        Return d.ToString("yyyy-MM-dd HH:mm:ss", Inv)
    End Function

    Friend Function IsIso(ByVal s As String) As Boolean
        Return s IsNot Nothing AndAlso IsoRx.IsMatch(s)
    End Function

    Friend Function IsNull(ByVal v As Object) As Boolean
        Return v Is Nothing OrElse TypeOf v Is DBNull
    End Function

    ''' <summary>A stored or written date: ISO or dd/mm/yyyy text (the program's fr-FR form), a Date,
    ''' or a Jet date serial number.</summary>
    Friend Function ToDate(ByVal v As Object, ByRef d As DateTime) As Boolean
        If IsNull(v) Then Return False
        If TypeOf v Is DateTime Then d = CDate(v) : Return True
        If TypeOf v Is String Then Return ParseDate(CStr(v), False, d)
        If TypeOf v Is Long OrElse TypeOf v Is Double OrElse TypeOf v Is Integer Then
            Dim x = CDbl(v)
            If x < -657434 OrElse x > 2958465 Then Return False
            d = DateTime.FromOADate(x) : Return True
        End If
        Return False
    End Function

    ''' <summary>A date as the program shows it (fr-FR short date, time only when there is one).</summary>
    Private Function ShowDate(ByVal d As DateTime) As String
        If d.TimeOfDay = TimeSpan.Zero Then Return d.ToString("dd/MM/yyyy", Inv)
        Return d.ToString("dd/MM/yyyy HH:mm:ss", Inv)
    End Function

    Private Function ToNumber(ByVal v As Object, ByRef x As Double) As Boolean
        If IsNull(v) Then Return False
        If TypeOf v Is String Then
            Dim s = CStr(v).Trim()
            Return Double.TryParse(s, NumberStyles.Float, Inv, x) OrElse Double.TryParse(s, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, x)
        End If
        If TypeOf v Is Byte() Then Return False
        x = Convert.ToDouble(v, Inv)
        Return True
    End Function

    Private Function Num(ByVal v As Object) As Double
        Dim x As Double
        If Not ToNumber(v, x) Then Throw New InvalidCastException("Data type mismatch in criteria expression.")
        Return x
    End Function

    ''' <summary>Text of a value as Jet gives it to text functions (dates as shown, numbers in the current culture).</summary>
    Private Function ToText(ByVal v As Object) As String
        If IsNull(v) Then Return ""
        If TypeOf v Is String Then
            Dim d As DateTime
            If IsIso(CStr(v)) AndAlso ToDate(v, d) Then Return ShowDate(d)
            Return CStr(v)
        End If
        If TypeOf v Is Double Then Return CDbl(v).ToString(CultureInfo.CurrentCulture)
        Return Convert.ToString(v, CultureInfo.CurrentCulture)
    End Function

    Private Function Plain(ByVal v As Object) As String
        If TypeOf v Is Double Then Return CDbl(v).ToString("R", Inv)
        Return Convert.ToString(v, Inv)
    End Function

    ''' <summary>Jet's Str: a leading space before a number that is not negative.</summary>
    Private Function JetStr(ByVal v As Object) As Object
        If IsNull(v) Then Return Nothing
        Dim d As DateTime
        If TypeOf v Is String AndAlso IsIso(CStr(v)) AndAlso ToDate(v, d) Then Return ShowDate(d)
        Dim x As Double
        If TypeOf v Is String AndAlso Not Double.TryParse(CStr(v), NumberStyles.Float, Inv, x) Then Return v
        x = Num(v)
        Dim s = If(TypeOf v Is Long, CLng(v).ToString(Inv), x.ToString(Inv))
        Return If(x >= 0, " " & s, s)
    End Function

    ''' <summary>Jet's +: adds numbers, joins two texts, adds days to a date; Null gives Null.</summary>
    Private Function JetAdd(ByVal a As Object, ByVal b As Object) As Object
        If IsNull(a) OrElse IsNull(b) Then Return Nothing
        Dim sa = TypeOf a Is String, sb = TypeOf b Is String
        If sa AndAlso sb Then Return CStr(a) & CStr(b)
        If sa OrElse sb Then
            Dim txt = CStr(If(sa, a, b)), other = If(sa, b, a), d As DateTime, x As Double
            If IsIso(txt) AndAlso ToDate(txt, d) Then Return ToIso(d.AddDays(Num(other)))
            If Not Double.TryParse(txt, NumberStyles.Float, Inv, x) Then Return If(sa, txt & Plain(b), Plain(a) & txt)
            If sa Then a = x Else b = x
        End If
        If TypeOf a Is Long AndAlso TypeOf b Is Long Then
            Try
                Return CLng(a) + CLng(b)
            Catch ex As OverflowException
            End Try
        End If
        Return Num(a) + Num(b)
    End Function

    Private Function JetInStr(ByVal args As Object()) As Object
        Dim start = 1, k = 0
        If args.Length >= 3 Then
            If IsNull(args(0)) Then Return Nothing
            start = CInt(Num(args(0))) : k = 1
        End If
        If args.Length < 2 OrElse IsNull(args(k)) OrElse IsNull(args(k + 1)) Then Return Nothing
        Dim s1 = ToText(args(k)), s2 = ToText(args(k + 1))
        If start > s1.Length Then Return 0L
        If s2.Length = 0 Then Return CLng(start)
        Return CLng(s1.IndexOf(s2, start - 1, StringComparison.OrdinalIgnoreCase) + 1)
    End Function

    Private Function DatePart(ByVal v As Object, ByVal part As Func(Of DateTime, Integer)) As Object
        Dim d As DateTime
        If Not ToDate(v, d) Then Return Nothing
        Return CLng(part(d))
    End Function

    ''' <summary>
    ''' Jet's DateAdd also takes q, ww and h, n, s intervals; here every interval but yyyy or m adds
    ''' whole days, so quarters, weeks, hours, minutes and seconds are all counted as days.
    ''' </summary>
    Private Function DateAddJet(ByVal interval As String, ByVal n As Object, ByVal v As Object) As Object
        Dim d As DateTime
        If IsNull(n) OrElse Not ToDate(v, d) Then Return Nothing
        Dim i = CInt(Math.Truncate(Num(n)))
        Select Case LCase(interval)
            Case "yyyy" : d = d.AddYears(i)
            Case "m" : d = d.AddMonths(i)
            Case Else : d = d.AddDays(i)
        End Select
        Return ToIso(d)
    End Function

    ''' <summary>
    ''' Jet's DateDiff also counts quarters (q), weeks (ww) and hours, minutes and seconds (h, n,
    ''' s); here every interval but yyyy or m gives the difference in days, with the time of day
    ''' dropped.
    ''' </summary>
    Private Function DateDiffJet(ByVal interval As String, ByVal v1 As Object, ByVal v2 As Object) As Object
        Dim d1, d2 As DateTime
        If Not ToDate(v1, d1) OrElse Not ToDate(v2, d2) Then Return Nothing
        Select Case LCase(interval)
            Case "yyyy" : Return CLng(d2.Year - d1.Year)
            Case "m" : Return CLng((d2.Year - d1.Year) * 12 + d2.Month - d1.Month)
            Case Else : Return CLng((d2.Date - d1.Date).Days)
        End Select
    End Function

    ''' <summary>LIKE with % and _ (the ANSI wildcards Jet takes through OLE DB), without regard to
    ''' case for every letter (SQLite's own LIKE folds only ASCII).</summary>
    Private Function JetLike(ByVal pattern As String, ByVal value As Object) As Object
        If pattern Is Nothing OrElse IsNull(value) Then Return Nothing
        Dim rx As Regex = Nothing
        SyncLock LikeCache
            If Not LikeCache.TryGetValue(pattern, rx) Then
                ' Regex.Escape turns [ into a literal, so a Jet character list such as [a-c]
                ' matches only that text as written, unlike Jet, where it matches one character
                ' from the list.
                Dim body = Regex.Escape(pattern).Replace("%", ".*").Replace("_", ".")
                rx = New Regex("^" & body & "$", RegexOptions.IgnoreCase Or RegexOptions.Singleline Or RegexOptions.CultureInvariant)
                LikeCache(pattern) = rx
            End If
        End SyncLock
        Return If(rx.IsMatch(ToText(value)), 1L, 0L)
    End Function

    ''' <summary>
    ''' Jet's Val also reads &amp;H hexadecimal and &amp;O octal prefixes, so that Val("&amp;HFF")
    ''' gives 255; here such text matches nothing numeric and gives 0.
    ''' </summary>
    Private Function Val(ByVal v As Object) As Object
        If IsNull(v) Then Return Nothing
        If Not TypeOf v Is String Then Return Num(v)
        Dim m = ValRx.Match(CStr(v).Replace(" ", "").Replace(vbTab, ""))
        If Not m.Success Then Return 0.0
        Return Double.Parse(m.Value.Replace("d", "e").Replace("D", "e"), NumberStyles.Float, Inv)
    End Function

    ''' <summary>Registers the functions, LIKE and a NOCASE collation that folds every letter (Jet
    ''' compares text without regard to case).</summary>
    Friend Sub Register(ByVal cn As SqliteConnection)
        cn.CreateCollation("NOCASE", Function(a As String, b As String) CultureInfo.InvariantCulture.CompareInfo.Compare(a, b, CompareOptions.IgnoreCase))
        cn.CreateFunction(Of String, Object, Object)("like", Function(p, v) JetLike(p, v), True)
        cn.CreateFunction(Of Object, Object, Object)("jetleft", Function(s, n) If(IsNull(s) OrElse IsNull(n), Nothing, ToText(s).Substring(0, Math.Min(CInt(Num(n)), ToText(s).Length))), True)
        cn.CreateFunction(Of Object, Object, Object)("jetright", Function(s, n) If(IsNull(s) OrElse IsNull(n), Nothing, ToText(s).Substring(Math.Max(0, ToText(s).Length - CInt(Num(n))))), True)
        cn.CreateFunction(Of Object)("jetinstr", Function(args As Object()) JetInStr(args), True)
        cn.CreateFunction(Of Object, Object)("jetstr", Function(v) JetStr(v), True)
        cn.CreateFunction(Of Object, Object)("jetval", Function(v) Val(v), True)
        cn.CreateFunction(Of Object, Object, Object)("jetadd", Function(a, b) JetAdd(a, b), True)
        cn.CreateFunction(Of Object, Object)("jetyear", Function(v) DatePart(v, Function(d) d.Year), True)
        cn.CreateFunction(Of Object, Object)("jetmonth", Function(v) DatePart(v, Function(d) d.Month), True)
        cn.CreateFunction(Of Object, Object)("jetday", Function(v) DatePart(v, Function(d) d.Day), True)
        cn.CreateFunction(Of Object, Object)("jetisnull", Function(v) If(IsNull(v), 1L, 0L), True)
        cn.CreateFunction(Of Object, Object)("jetisnumeric", Function(v) If(TypeOf v Is String AndAlso CStr(v).Trim() = "", 0L, If(ToNumber(v, 0), 1L, 0L)), True)
        cn.CreateFunction(Of String, Object, Object, Object)("jetdateadd", Function(i, n, d) DateAddJet(i, n, d), True)
        cn.CreateFunction(Of String, Object, Object, Object)("jetdatediff", Function(i, a, b) DateDiffJet(i, a, b), True)
    End Sub
End Module
