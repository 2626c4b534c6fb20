' Stand-in for SQL Server: turns the T-SQL that the program sends into SQLite SQL (TDS over
' loopback is in Session.vb; SQLite runs the result).
'
' Shapes handled (read off the SQL strings of the library's table classes, mdiParent's
' export/import, frmProposals' filters, and the schema-and-seed script):
'  - statements split at ";", at lines holding only GO, at the line end of SET/USE/PRINT, and
'    before a line starting with CREATE/INSERT/UPDATE/DELETE/DROP/ALTER/SET (scripts without ";")
'  - SELECT * / col lists, comma joins, INNER/LEFT JOIN (subquery) AS x ON 1=1, subqueries in the
'    select list, IN (...), LIKE '%x%', GROUP BY, ORDER BY ... DESC, DISTINCT, count/sum/min/max,
'    INSERT INTO t (...) VALUES (...), INSERT ... SELECT, UPDATE t SET ... WHERE, DELETE FROM:
'    the same in SQLite, passed on as written
'  - [bracket] names: kept (SQLite reads them); dbo. prefixes dropped; names are case-insensitive
'    in SQLite already
'  - N'..' literals; date literals 'MM/dd/yy', 'M/d/yyyy h:mm:ss [AM|PM]' (the culture's general
'    date) and 'yyyy-MM-dd' become 'yyyy-MM-dd HH:mm:ss', the one sortable form dates are stored
'    in, so they compare as dates (two-digit years 00-49 are 20xx, 50-99 19xx, as SQL Server)
'  - '1'/'0' for bit: SQLite's numeric affinity of bit columns turns them into 1/0 by itself
'  - @@IDENTITY -> last_insert_rowid() (the last insert on this connection), @@ROWCOUNT -> changes()
'  - SET ... (IDENTITY_INSERT x ON|OFF, NOCOUNT, ...), USE, PRINT: accepted, nothing done
'    (SQLite takes explicit values for an INTEGER PRIMARY KEY at any time)
'  - BEGIN TRAN[SACTION] / COMMIT / ROLLBACK [TRAN[SACTION]]
'  - + beside a string literal, a string parameter or a CAST(.. AS char type) -> || (all the +
'    of that expression)
'  - CAST(x AS nvarchar(n)|varchar|char|int|smallint|bit|float|real|decimal(p,s)|datetime)
'  - TOP n -> LIMIT n; GETDATE() -> local date and time; ISNULL( -> IFNULL( ; LEN( -> LENGTH(
'  - CREATE TABLE: col int IDENTITY(seed,1) -> INTEGER PRIMARY KEY AUTOINCREMENT (seed kept in
'    sqlite_sequence, its table PRIMARY KEY clause dropped); char/text columns get COLLATE NOCASE
'    (SQL Server's case-insensitive default collation); (max) dropped; CLUSTERED, NONCLUSTERED
'    and what follows the closing parenthesis (ON [PRIMARY] ...) dropped; types int, smallint,
'    bit, float, real, decimal(p,s), datetime, nvarchar(n) kept as declared types, so results
'    come back typed as in SQL Server; PRIMARY KEY, FOREIGN KEY ... REFERENCES ... ON DELETE
'    CASCADE and DEFAULT are the same in SQLite
Imports System.Globalization
Imports System.Text.RegularExpressions

Friend Module Translator
    Friend Enum TK
        Space
        Word
        Str
        Name
        Num
        Param
        Sys
        Op
    End Enum

    Friend Class Tok
        Public Kind As TK
        Public Text As String    ' what is written out ("" drops the token)
        Public Value As String   ' a literal's or [name]'s content
        Public Sub New(ByVal kind As TK, ByVal text As String, Optional ByVal value As String = Nothing)
            Me.Kind = kind : Me.Text = text : Me.Value = value
        End Sub
        Public ReadOnly Property U As String
            Get
                Return Text.ToUpperInvariant
            End Get
        End Property
        Public Function Is_(ByVal s As String) As Boolean
            Return (Kind = TK.Op OrElse Kind = TK.Word) AndAlso String.Equals(Text, s, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

    Friend Class Stmt
        Public Sql As String            ' Nothing: nothing to run
        Public ReturnsRows As Boolean
        Public CurCmd As Integer        ' TDS DONE CurCmd: &HC3 insert, &HC4 delete, &HC5 update
        Public SeedTable As String
        Public Seed As Long = 1
    End Class

    '---------------------------------------------------------------- lexer and splitter

    Friend Function Lex(ByVal s As String) As List(Of Tok)
        Dim list As New List(Of Tok)
        Dim i As Integer = 0, n = s.Length
        While i < n
            Dim c = s(i), start = i
            Dim nx = If(i + 1 < n, s(i + 1), ChrW(0))
            If Char.IsWhiteSpace(c) OrElse (c = "-"c AndAlso nx = "-"c) OrElse (c = "/"c AndAlso nx = "*"c) Then
                If Char.IsWhiteSpace(c) Then
                    While i < n AndAlso Char.IsWhiteSpace(s(i)) : i += 1 : End While
                ElseIf c = "-"c Then
                    While i < n AndAlso s(i) <> vbLf : i += 1 : End While
                Else
                    Dim e = s.IndexOf("*/", i + 2)
                    i = If(e < 0, n, e + 2)
                End If
                Dim text = s.Substring(start, i - start)
                If text.StartsWith("-") OrElse text.StartsWith("/") Then text = If(text.Contains(vbLf), vbLf, " ")
                If list.Count > 0 AndAlso list(list.Count - 1).Kind = TK.Space Then
                    list(list.Count - 1).Text &= text
                Else
                    list.Add(New Tok(TK.Space, text))
                End If
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso nx = "'"c) Then
                If c <> "'"c Then i += 1
                Dim text = ReadDelimited(s, i, "'"c)
                list.Add(New Tok(TK.Str, Quote(text), text))
            ElseIf c = "["c OrElse c = """"c Then
                Dim text = ReadDelimited(s, i, If(c = "["c, "]"c, """"c))
                list.Add(New Tok(TK.Name, "[" & text & "]", text))
            ElseIf c = "@"c Then
                i += If(nx = "@"c, 2, 1)
                While i < n AndAlso (Char.IsLetterOrDigit(s(i)) OrElse "_$#@".IndexOf(s(i)) >= 0) : i += 1 : End While
                list.Add(New Tok(If(nx = "@"c, TK.Sys, TK.Param), s.Substring(start, i - start)))
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso Char.IsDigit(nx)) Then
                While i < n AndAlso (Char.IsDigit(s(i)) OrElse s(i) = "."c) : i += 1 : End While
                If i < n AndAlso (s(i) = "e"c OrElse s(i) = "E"c) Then
                    Dim j = i + 1
                    If j < n AndAlso (s(j) = "+"c OrElse s(j) = "-"c) Then j += 1
                    If j < n AndAlso Char.IsDigit(s(j)) Then
                        i = j
                        While i < n AndAlso Char.IsDigit(s(i)) : i += 1 : End While
                    End If
                End If
                list.Add(New Tok(TK.Num, s.Substring(start, i - start)))
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                While i < n AndAlso (Char.IsLetterOrDigit(s(i)) OrElse "_$#".IndexOf(s(i)) >= 0) : i += 1 : End While
                list.Add(New Tok(TK.Word, s.Substring(start, i - start)))
            Else
                Dim two = If(i + 1 < n, s.Substring(i, 2), "")
                If {"<=", ">=", "<>", "!=", "||", "!<", "!>"}.Contains(two) Then
                    i += 2
                    list.Add(New Tok(TK.Op, two))
                Else
                    i += 1
                    list.Add(New Tok(TK.Op, c.ToString))
                End If
            End If
        End While
        Return list
    End Function

    Friend Function Quote(ByVal s As String) As String
        Return "'" & s.Replace("'", "''") & "'"
    End Function

    ' The statements of a batch or script: split at ";" outside parentheses and at GO lines.
    Friend Function Split(ByVal sql As String) As List(Of List(Of Tok))
        Dim all = Lex(sql)
        Dim result As New List(Of List(Of Tok)), cur As New List(Of Tok)
        Dim depth As Integer = 0
        For i = 0 To all.Count - 1
            Dim t = all(i)
            If t.Is_("(") Then depth += 1
            If t.Is_(")") Then depth -= 1
            Dim go = t.Kind = TK.Word AndAlso t.U = "GO" AndAlso
                     (i = 0 OrElse (all(i - 1).Kind = TK.Space AndAlso all(i - 1).Text.Contains(vbLf))) AndAlso
                     (i = all.Count - 1 OrElse (all(i + 1).Kind = TK.Space AndAlso (all(i + 1).Text.Contains(vbLf) OrElse i + 1 = all.Count - 1)))
            ' A script may leave out the ";": SET / USE / PRINT end at their line's end, and a line
            ' starting with a statement keyword (outside parentheses) starts a new statement.
            Dim first = cur.FirstOrDefault(Function(x) x.Kind <> TK.Space)
            Dim lineEnd = t.Kind = TK.Space AndAlso t.Text.Contains(vbLf) AndAlso first IsNot Nothing AndAlso {"SET", "USE", "PRINT"}.Contains(first.U)
            If t.Kind = TK.Word AndAlso depth = 0 AndAlso first IsNot Nothing AndAlso i > 0 AndAlso all(i - 1).Text.Contains(vbLf) AndAlso
               {"CREATE", "INSERT", "UPDATE", "DELETE", "DROP", "ALTER", "SET", "USE", "PRINT"}.Contains(t.U) AndAlso
               Not (t.U = "SET" AndAlso first.U = "UPDATE") Then
                result.Add(cur)
                cur = New List(Of Tok)
            End If
            If go OrElse lineEnd OrElse (t.Is_(";") AndAlso depth <= 0) Then
                If cur.Any(Function(x) x.Kind <> TK.Space) Then result.Add(cur)
                cur = New List(Of Tok)
                depth = 0
            Else
                cur.Add(t)
            End If
        Next
        If cur.Any(Function(x) x.Kind <> TK.Space) Then result.Add(cur)
        Return result
    End Function

    '---------------------------------------------------------------- translation

    Friend Function Translate(ByVal toks As List(Of Tok), ByVal params As Dictionary(Of String, Object)) As Stmt
        Dim st As New Stmt
        Dim sig = toks.Where(Function(t) t.Kind <> TK.Space).ToList
        Dim w1 = If(sig.Count > 0, sig(0).U, ""), w2 = If(sig.Count > 1, sig(1).U, "")
        Select Case w1
            Case "SET", "USE", "PRINT"
                Return st
            Case "BEGIN"
                If w2 = "TRAN" OrElse w2 = "TRANSACTION" Then st.Sql = "BEGIN" : Return st
            Case "COMMIT", "ROLLBACK"
                st.Sql = w1
                Return st
            Case "SELECT", "WITH", "PRAGMA", "VALUES"
                st.ReturnsRows = True
            Case "INSERT" : st.CurCmd = &HC3
            Case "DELETE" : st.CurCmd = &HC4
            Case "UPDATE" : st.CurCmd = &HC5
        End Select
        Dim depth = Depths(toks)
        Concatenation(toks, depth, params)
        Casts(toks, depth)
        Tops(toks, depth)
        For i = 0 To toks.Count - 1
            Dim t = toks(i)
            Select Case t.Kind
                Case TK.Word, TK.Name
                    Dim u = If(t.Kind = TK.Name, t.Value.ToUpperInvariant, t.U)
                    Dim nx = NextSig(toks, i)
                    If u = "DBO" AndAlso nx >= 0 AndAlso toks(nx).Is_(".") Then
                        t.Text = "" : toks(nx).Text = ""
                    ElseIf t.Kind = TK.Word AndAlso (u = "CLUSTERED" OrElse u = "NONCLUSTERED") Then
                        t.Text = ""
                    ElseIf t.Kind = TK.Word AndAlso nx >= 0 AndAlso toks(nx).Is_("(") Then
                        Dim n2 = NextSig(toks, nx)
                        If u = "GETDATE" AndAlso n2 >= 0 AndAlso toks(n2).Is_(")") Then
                            t.Text = "datetime('now','localtime')" : toks(nx).Text = "" : toks(n2).Text = ""
                        ElseIf u = "ISNULL" Then
                            t.Text = "IFNULL"
                        ElseIf u = "LEN" Then
                            t.Text = "LENGTH"
                        End If
                    End If
                Case TK.Str
                    t.Text = Quote(NormalizeDate(t.Value))
                Case TK.Param
                    t.Text = t.Text.ToLowerInvariant
                Case TK.Sys
                    If t.U = "@@IDENTITY" Then t.Text = "last_insert_rowid()"
                    If t.U = "@@ROWCOUNT" Then t.Text = "changes()"
            End Select
        Next
        If w1 = "CREATE" AndAlso w2 = "TABLE" Then CreateTable(toks, st)
        st.Sql = String.Concat(toks.Select(Function(t) t.Text)).Trim
        Return st
    End Function

    ' Parenthesis depth of each token; "(" and ")" count as outside.
    ''' <summary>
    ''' The text after the opening delimiter at i up to the closing one, a doubled closing delimiter
    ''' standing for itself; i is left after the closing delimiter.
    ''' </summary>
    Private Function ReadDelimited(ByVal s As String, ByRef i As Integer, ByVal close As Char) As String
        Dim sb As New StringBuilder
        i += 1
        While i < s.Length
            If s(i) = close Then
                If i + 1 < s.Length AndAlso s(i + 1) = close Then
                    sb.Append(close) : i += 2
                Else
                    i += 1 : Exit While
                End If
            Else
                sb.Append(s(i)) : i += 1
            End If
        End While
        Return sb.ToString
    End Function

    Private Function Depths(ByVal toks As List(Of Tok)) As Integer()
        Dim d(toks.Count - 1) As Integer, level = 0
        For i = 0 To toks.Count - 1
            If toks(i).Is_(")") Then level -= 1
            d(i) = level
            If toks(i).Is_("(") Then level += 1
        Next
        Return d
    End Function

    Private Function NextSig(ByVal toks As List(Of Tok), ByVal i As Integer) As Integer
        For j = i + 1 To toks.Count - 1
            If toks(j).Kind <> TK.Space AndAlso toks(j).Text <> "" Then Return j
        Next
        Return -1
    End Function

    Private Function CloseOf(ByVal toks As List(Of Tok), ByVal depth As Integer(), ByVal open As Integer) As Integer
        For j = open + 1 To toks.Count - 1
            If depth(j) = depth(open) AndAlso toks(j).Is_(")") Then Return j
        Next
        Return toks.Count - 1
    End Function

    Private ReadOnly Bounds As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        ",", "=", "<", ">", "<=", ">=", "<>", "!=", "SELECT", "FROM", "WHERE", "AND", "OR", "ON", "AS",
        "SET", "THEN", "ELSE", "WHEN", "CASE", "END", "BY", "VALUES", "LIKE", "IN", "NOT", "IS",
        "DISTINCT", "JOIN", "HAVING", "UNION", "INTO", "ORDER", "GROUP", "TOP", "RETURN"}

    ' A + whose expression holds a string literal, a string parameter or a cast to a char type
    ' joins strings in SQL Server: every + of that expression becomes ||.
    Private Sub Concatenation(ByVal toks As List(Of Tok), ByVal depth As Integer(), ByVal params As Dictionary(Of String, Object))
        For k = 0 To toks.Count - 1
            If Not toks(k).Is_("+") Then Continue For
            Dim d = depth(k), a = k, b = k
            While a > 0 AndAlso depth(a - 1) >= d AndAlso Not (depth(a - 1) = d AndAlso Bounds.Contains(toks(a - 1).Text))
                a -= 1
            End While
            While b < toks.Count - 1 AndAlso depth(b + 1) >= d AndAlso Not (depth(b + 1) = d AndAlso Bounds.Contains(toks(b + 1).Text))
                b += 1
            End While
            Dim stringy = False
            For j = a To b
                If depth(j) <> d Then Continue For
                Dim t = toks(j)
                If t.Kind = TK.Str Then stringy = True
                If t.Kind = TK.Param AndAlso params IsNot Nothing AndAlso params.ContainsKey(t.Text.ToLowerInvariant) AndAlso TypeOf params(t.Text.ToLowerInvariant) Is String Then stringy = True
                If t.Kind = TK.Word AndAlso t.U = "CAST" Then
                    Dim open = NextSig(toks, j)
                    If open >= 0 AndAlso toks(open).Is_("(") Then
                        For x = open To CloseOf(toks, depth, open)
                            If depth(x) = d + 1 AndAlso toks(x).Kind = TK.Word AndAlso toks(x).U = "AS" Then
                                Dim ty = NextSig(toks, x)
                                If ty >= 0 AndAlso (toks(ty).U.Contains("CHAR") OrElse toks(ty).U.Contains("TEXT")) Then stringy = True
                            End If
                        Next
                    End If
                End If
            Next
            If stringy Then
                For j = a To b
                    If depth(j) = d AndAlso toks(j).Is_("+") Then toks(j).Text = "||"
                Next
            End If
        Next
    End Sub

    ' CAST(x AS type): the type becomes the SQLite type of that kind.
    Private Sub Casts(ByVal toks As List(Of Tok), ByVal depth As Integer())
        For i = 0 To toks.Count - 1
            If Not (toks(i).Kind = TK.Word AndAlso toks(i).U = "CAST") Then Continue For
            Dim open = NextSig(toks, i)
            If open < 0 OrElse Not toks(open).Is_("(") Then Continue For
            Dim close = CloseOf(toks, depth, open)
            Dim asAt = -1
            For x = open + 1 To close - 1
                If depth(x) = depth(open) + 1 AndAlso toks(x).Kind = TK.Word AndAlso toks(x).U = "AS" Then asAt = x
            Next
            If asAt < 0 Then Continue For
            Dim ty = NextSig(toks, asAt)
            If ty < 0 OrElse ty >= close Then Continue For
            Dim u = toks(ty).U
            toks(ty).Text = If(u.Contains("CHAR") OrElse u.Contains("TEXT") OrElse u.Contains("DATE") OrElse u.Contains("TIME"), "TEXT",
                             If(u.Contains("INT") OrElse u = "BIT", "INTEGER", "REAL"))
            For x = ty + 1 To close - 1
                toks(x).Text = ""
            Next
        Next
    End Sub

    ' SELECT [DISTINCT] TOP n / TOP (n): LIMIT n at the end of that select.
    Private Sub Tops(ByVal toks As List(Of Tok), ByVal depth As Integer())
        For i = 0 To toks.Count - 1
            If Not (toks(i).Kind = TK.Word AndAlso toks(i).U = "TOP") Then Continue For
            Dim nx = NextSig(toks, i), count As String = Nothing
            If nx >= 0 AndAlso toks(nx).Kind = TK.Num Then
                count = toks(nx).Text : toks(nx).Text = ""
            ElseIf nx >= 0 AndAlso toks(nx).Is_("(") Then
                Dim close = CloseOf(toks, depth, nx)
                count = String.Concat(toks.Skip(nx + 1).Take(close - nx - 1).Select(Function(t) t.Text))
                For x = nx To close
                    toks(x).Text = ""
                Next
            End If
            If count Is Nothing Then Continue For
            toks(i).Text = ""
            Dim e = i + 1
            While e < toks.Count AndAlso depth(e) >= depth(i)
                e += 1
            End While
            If e < toks.Count Then
                toks(e).Text = " LIMIT " & count & toks(e).Text
            Else
                toks.Add(New Tok(TK.Op, " LIMIT " & count))
            End If
        Next
    End Sub

    ' CREATE TABLE name ( col type [IDENTITY(seed,inc)] ..., constraints ) [ON [PRIMARY]]
    Private Sub CreateTable(ByVal toks As List(Of Tok), ByVal st As Stmt)
        Dim depth = Depths(toks)
        Dim open = toks.FindIndex(Function(t) t.Is_("("))
        If open < 0 Then Return
        Dim close = CloseOf(toks, depth, open)
        For j = open - 1 To 0 Step -1
            If (toks(j).Kind = TK.Word OrElse toks(j).Kind = TK.Name) AndAlso toks(j).Text <> "" Then
                st.SeedTable = If(toks(j).Kind = TK.Name, toks(j).Value, toks(j).Text)
                Exit For
            End If
        Next
        Dim defs As New List(Of List(Of Tok)), cur As New List(Of Tok)
        For j = open + 1 To close - 1
            If depth(j) = depth(open) + 1 AndAlso toks(j).Is_(",") Then
                defs.Add(cur) : cur = New List(Of Tok)
            Else
                cur.Add(toks(j))
            End If
        Next
        defs.Add(cur)
        Dim identity As String = Nothing
        Dim out As New List(Of String)
        For Each def In defs
            Dim sig = def.Where(Function(t) t.Kind <> TK.Space AndAlso t.Text <> "").ToList
            If sig.Count = 0 Then Continue For
            If sig.Count < 2 Then out.Add(sig(0).Text) : Continue For
            Dim idAt = sig.FindIndex(Function(t) t.Kind = TK.Word AndAlso t.U = "IDENTITY")
            If idAt >= 0 Then
                identity = If(sig(0).Kind = TK.Name, sig(0).Value, sig(0).Text)
                If idAt + 2 < sig.Count AndAlso sig(idAt + 2).Kind = TK.Num Then st.Seed = CLng(Val(sig(idAt + 2).Text))
                out.Add(sig(0).Text & " INTEGER PRIMARY KEY AUTOINCREMENT NOT NULL")
                Continue For
            End If
            If {"CONSTRAINT", "PRIMARY", "FOREIGN", "UNIQUE", "CHECK"}.Contains(sig(0).U) Then
                out.Add(String.Concat(def.Select(Function(t) t.Text)).Trim)
                Continue For
            End If
            ' A column: name, type [ (n[,s]) | (max) ], then its constraints.
            Dim text As New StringBuilder
            Dim k = 2
            text.Append(sig(0).Text).Append(" ").Append(sig(1).Text)
            Dim isText = sig(1).U.Contains("CHAR") OrElse sig(1).U.Contains("TEXT")
            If k < sig.Count AndAlso sig(k).Is_("(") Then
                Dim args As New StringBuilder
                While k < sig.Count
                    args.Append(sig(k).Text)
                    k += 1
                    If sig(k - 1).Is_(")") Then Exit While
                End While
                If args.ToString.ToUpperInvariant <> "(MAX)" Then text.Append(args)
            End If
            Dim collated = False
            While k < sig.Count
                If sig(k).U = "COLLATE" AndAlso k + 1 < sig.Count Then
                    text.Append(" COLLATE ").Append(If(sig(k + 1).U.Contains("_CS"), "BINARY", "NOCASE"))
                    collated = True
                    k += 2
                    Continue While
                End If
                text.Append(" ").Append(sig(k).Text)
                k += 1
            End While
            If isText AndAlso Not collated Then text.Append(" COLLATE NOCASE")
            out.Add(text.ToString)
        Next
        ' The identity column is the key already: drop a table PRIMARY KEY clause on it alone.
        If identity IsNot Nothing Then
            out.RemoveAll(Function(o) Regex.IsMatch(o, "^(CONSTRAINT\s+\S+\s+)?PRIMARY\s+KEY\s*\(\s*\[?" & Regex.Escape(identity) & "\]?(\s+ASC)?\s*\)$", RegexOptions.IgnoreCase))
        End If
        Dim head = String.Concat(toks.Take(open).Select(Function(t) t.Text))
        toks.Clear()
        toks.Add(New Tok(TK.Op, head & "(" & vbLf & "  " & String.Join("," & vbLf & "  ", out) & vbLf & ")"))
        If identity Is Nothing Then st.SeedTable = Nothing
    End Sub

    '---------------------------------------------------------------- dates

    Private ReadOnly UsDate As New Regex("^\s*(\d{1,2})/(\d{1,2})/(\d{4}|\d{2})(?:\s+(\d{1,2}):(\d{2})(?::(\d{2})(?:\.(\d{1,3}))?)?\s*([AaPp][Mm])?)?\s*$")
    Private ReadOnly IsoDay As New Regex("^\d{4}-\d{2}-\d{2}$")

    ' The stored text form of a date and time.
    Friend Function DateText(ByVal d As DateTime) As String
        Return d.ToString(If(d.Millisecond = 0, "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.fff"), CultureInfo.InvariantCulture)
    End Function

    Friend Function NormalizeDate(ByVal s As String) As String
        If IsoDay.IsMatch(s) Then Return s & " 00:00:00"
        Dim m = UsDate.Match(s)
        If Not m.Success Then Return s
        Dim g = Function(i As Integer) If(m.Groups(i).Success, CInt(m.Groups(i).Value), 0)
        Dim year = g(3)
        If m.Groups(3).Value.Length = 2 Then year += If(year < 50, 2000, 1900)
        Dim hour = g(4)
        If m.Groups(8).Success Then
            Dim pm = m.Groups(8).Value.ToUpperInvariant = "PM"
            If hour = 12 Then hour = 0
            If pm Then hour += 12
        End If
        Try
            Return DateText(New DateTime(year, g(1), g(2), hour, g(5), g(6), CInt(Val(("." & m.Groups(7).Value).PadRight(4, "0"c)) * 1000)))
        Catch ex As ArgumentOutOfRangeException
            Return s
        End Try
    End Function
End Module
