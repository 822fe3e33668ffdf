' Stand-in for the SQL dialects of the Microsoft Jet 4.0 engine and of SQL Server (SQLOLEDB), as the
' program sends them through System.Data.OleDb: rewrites each command text into SQLite's dialect.
' Part of stubs/OleDb.
Imports System.Globalization
Imports System.Text

Namespace Global.System.Data.OleDb

    Friend Enum JetTokKind
        Space
        Word
        Quoted
        Str
        Num
        Param
        Punct
    End Enum

    Friend Class JetTok
        Public Kind As JetTokKind
        Public Text As String
        Public Sub New(kind As JetTokKind, text As String)
            Me.Kind = kind
            Me.Text = text
        End Sub
        Public ReadOnly Property Lower As String
            Get
                Return Text.ToLowerInvariant()
            End Get
        End Property
        Public Function IsWord(ParamArray words() As String) As Boolean
            Return Kind = JetTokKind.Word AndAlso Array.IndexOf(words, Lower) >= 0
        End Function
        Public Function IsP(p As String) As Boolean
            Return Kind = JetTokKind.Punct AndAlso Text = p
        End Function
    End Class

    Friend Enum JetStepKind
        Sql
        Password
        AlterColumn
        SelectInto
        CreateDatabase
        AddCounter
    End Enum

    ''' <summary>One thing to do for a command text: an SQLite statement or an action the stand-in performs.</summary>
    Friend Class JetStep
        Public Kind As JetStepKind
        Public Sql As String
        Public A As String
        Public B As String
        Public C As String
        ''' <summary>Parameter name (@pN) to the column it goes to, and the tables of the statement.</summary>
        Public ParamColumns As Dictionary(Of String, String)
        Public Tables As List(Of String)
        Public Sub New(kind As JetStepKind, sql As String, Optional a As String = Nothing, Optional b As String = Nothing, Optional c As String = Nothing)
            Me.Kind = kind : Me.Sql = sql : Me.A = a : Me.B = b : Me.C = c
        End Sub
    End Class

    Friend NotInheritable Class JetSql

        Private Shared ReadOnly Cache As New Dictionary(Of String, List(Of JetStep))
        Private Shared ReadOnly CacheLock As New Object

        ''' <summary>Functions the stand-in registers on each connection as jet_name (JetFunctions).</summary>
        Friend Shared ReadOnly Functions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "year", "month", "day", "hour", "minute", "second", "weekday", "datepart", "dateadd", "datediff",
            "format", "cdate", "datevalue", "date", "now", "mid", "left", "right", "len", "val", "strcomp",
            "iif", "isnull", "nz", "ucase", "lcase", "instr", "clng", "cint", "cdbl", "cstr", "ccur", "int",
            "fix", "substring", "charindex", "getdate", "convert", "isnumeric"}

        Private Shared ReadOnly Boundaries As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "select", "from", "where", "and", "or", "not", "as", "on", "by", "having", "then", "else", "when", "end",
            "between", "in", "like", "is", "set", "values", "order", "group", "desc", "asc",
            "into", "join", "limit", "union", "distinct", "top", "inner", "left", "right", "outer", "exists",
            "all", "update", "insert", "delete", "escape"}

        Private Shared ReadOnly SqliteWords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "limit", "offset", "returning", "nothing", "notnull", "indexed", "glob", "regexp", "match", "raise",
            "window", "filter", "over", "exclude", "generated", "materialized"}

        Private Shared ReadOnly TextTypes As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "text", "varchar", "char", "nvarchar", "nchar", "string", "alphanumeric", "character"}

        Private Shared ReadOnly MemoTypes As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "memo", "longtext", "note", "ntext", "longchar"}

        ''' <summary>Translates a command text (cached per text and dialect).</summary>
        Public Shared Function Translate(sql As String, tsql As Boolean) As List(Of JetStep)
            Dim key As String = If(tsql, "T|", "J|") & sql
            SyncLock CacheLock
                Dim hit As List(Of JetStep) = Nothing
                If Cache.TryGetValue(key, hit) Then Return hit
            End SyncLock
            Dim steps As New List(Of JetStep)
            Dim toks As List(Of JetTok) = Tokenize(sql, tsql)
            Dim paramNo As Integer = 0
            For Each t As JetTok In toks
                If t.Kind = JetTokKind.Param Then t.Text = "@p" & paramNo : paramNo += 1
            Next
            For Each stmt As List(Of JetTok) In SplitTop(toks, ";")
                If Trimmed(stmt).Count = 0 Then Continue For
                Dim firstStep = steps.Count
                Dim original = Trimmed(stmt).Select(Function(t) New JetTok(t.Kind, t.Text)).ToList()
                TranslateStatement(Trimmed(stmt), tsql, steps)
                ParamTargets(original, steps, firstStep)
            Next
            SyncLock CacheLock
                If Cache.Count > 5000 Then Cache.Clear()
                Cache(key) = steps
            End SyncLock
            Return steps
        End Function

        ' ---------------------------------------------------------------- tokens

        Friend Shared Function Tokenize(sql As String, tsql As Boolean) As List(Of JetTok)
            Dim r As New List(Of JetTok)
            Dim i As Integer = 0
            Dim n As Integer = sql.Length
            While i < n
                Dim c As Char = sql(i)
                If Char.IsWhiteSpace(c) Then
                    Dim j = i
                    While j < n AndAlso Char.IsWhiteSpace(sql(j)) : j += 1 : End While
                    r.Add(New JetTok(JetTokKind.Space, " ")) : i = j
                ElseIf c = "["c OrElse c = "`"c Then
                    Dim close As Char = If(c = "["c, "]"c, "`"c)
                    Dim j = sql.IndexOf(close, i + 1)
                    If j < 0 Then j = n - 1
                    Dim inner As String = sql.Substring(i + 1, j - i - 1)
                    Dim dot As Integer = inner.IndexOf("."c)
                    If c = "["c AndAlso dot > 0 AndAlso dot < inner.Length - 1 AndAlso inner.IndexOf(" "c) < 0 Then
                        ' Jet reads [m.type] as m.[type]: the table's alias, then its column.
                        r.Add(New JetTok(JetTokKind.Word, inner.Substring(0, dot)))
                        r.Add(New JetTok(JetTokKind.Punct, "."))
                        r.Add(New JetTok(JetTokKind.Quoted, "[" & inner.Substring(dot + 1) & "]"))
                    Else
                        r.Add(New JetTok(JetTokKind.Quoted, "[" & inner & "]"))
                    End If
                    i = j + 1
                ElseIf c = "'"c OrElse c = """"c Then
                    Dim sb As New StringBuilder
                    Dim j = i + 1
                    While j < n
                        If sql(j) = c Then
                            If j + 1 < n AndAlso sql(j + 1) = c Then sb.Append(c) : j += 2 : Continue While
                            Exit While
                        End If
                        sb.Append(sql(j)) : j += 1
                    End While
                    If c = """"c AndAlso tsql Then
                        r.Add(New JetTok(JetTokKind.Quoted, "[" & sb.ToString() & "]"))
                    Else
                        r.Add(New JetTok(JetTokKind.Str, Quote(sb.ToString())))
                    End If
                    i = j + 1
                ElseIf c = "#"c AndAlso Not tsql AndAlso sql.IndexOf("#"c, i + 1) > i Then
                    Dim j = sql.IndexOf("#"c, i + 1)
                    Dim d As DateTime = DateTime.Parse(sql.Substring(i + 1, j - i - 1), CultureInfo.InvariantCulture)
                    r.Add(New JetTok(JetTokKind.Str, Quote(JetValues.DateText(d)))) : i = j + 1
                ElseIf c = "?"c Then
                    r.Add(New JetTok(JetTokKind.Param, "?")) : i += 1
                ElseIf c = "@"c AndAlso i + 1 < n AndAlso (Char.IsLetterOrDigit(sql(i + 1)) OrElse sql(i + 1) = "_"c) Then
                    Dim j = i + 1
                    While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c) : j += 1 : End While
                    r.Add(New JetTok(JetTokKind.Param, sql.Substring(i, j - i))) : i = j
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                    Dim j = i
                    While j < n AndAlso (Char.IsDigit(sql(j)) OrElse sql(j) = "."c) : j += 1 : End While
                    If j < n AndAlso (sql(j) = "e"c OrElse sql(j) = "E"c) AndAlso j + 1 < n AndAlso (Char.IsDigit(sql(j + 1)) OrElse sql(j + 1) = "-"c OrElse sql(j + 1) = "+"c) Then
                        j += 2
                        While j < n AndAlso Char.IsDigit(sql(j)) : j += 1 : End While
                    End If
                    If j < n AndAlso (Char.IsLetter(sql(j)) OrElse sql(j) = "_"c) Then
                        ' an identifier that starts with digits
                        While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c) : j += 1 : End While
                        r.Add(New JetTok(JetTokKind.Word, sql.Substring(i, j - i)))
                    Else
                        r.Add(New JetTok(JetTokKind.Num, sql.Substring(i, j - i)))
                    End If
                    i = j
                ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "$"c Then
                    Dim j = i
                    While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse sql(j) = "$"c) : j += 1 : End While
                    Dim w As String = sql.Substring(i, j - i)
                    If tsql AndAlso (w = "N" OrElse w = "n") AndAlso j < n AndAlso sql(j) = "'"c Then
                        i = j ' N'text' is plain 'text'
                    Else
                        r.Add(New JetTok(JetTokKind.Word, w)) : i = j
                    End If
                Else
                    Dim two As String = If(i + 1 < n, sql.Substring(i, 2), "")
                    If two = "<=" OrElse two = ">=" OrElse two = "<>" OrElse two = "!=" OrElse two = "||" Then
                        r.Add(New JetTok(JetTokKind.Punct, two)) : i += 2
                    Else
                        r.Add(New JetTok(JetTokKind.Punct, c.ToString())) : i += 1
                    End If
                End If
            End While
            Return r
        End Function

        Friend Shared Function Quote(s As String) As String
            Return "'" & s.Replace("'", "''") & "'"
        End Function

        Friend Shared Function Join(toks As IEnumerable(Of JetTok)) As String
            Dim sb As New StringBuilder
            For Each t In toks : sb.Append(t.Text) : Next
            Return sb.ToString().Trim()
        End Function

        Private Shared Function Trimmed(toks As List(Of JetTok)) As List(Of JetTok)
            Dim a = 0, b = toks.Count - 1
            While a <= b AndAlso toks(a).Kind = JetTokKind.Space : a += 1 : End While
            While b >= a AndAlso toks(b).Kind = JetTokKind.Space : b -= 1 : End While
            Return toks.GetRange(a, b - a + 1)
        End Function

        ''' <summary>Splits at a punctuation token outside parentheses.</summary>
        Friend Shared Function SplitTop(toks As List(Of JetTok), sep As String) As List(Of List(Of JetTok))
            Dim r As New List(Of List(Of JetTok))
            Dim cur As New List(Of JetTok)
            Dim depth = 0
            For Each t In toks
                If t.IsP("(") Then depth += 1
                If t.IsP(")") Then depth -= 1
                If depth = 0 AndAlso t.IsP(sep) Then
                    r.Add(Trimmed(cur)) : cur = New List(Of JetTok)
                Else
                    cur.Add(t)
                End If
            Next
            r.Add(Trimmed(cur))
            Return r
        End Function

        Private Shared Function NextIdx(toks As List(Of JetTok), i As Integer) As Integer
            Dim j = i + 1
            While j < toks.Count AndAlso toks(j).Kind = JetTokKind.Space : j += 1 : End While
            Return j
        End Function

        ''' <summary>Index of the ")" that closes the "(" at index open.</summary>
        Private Shared Function CloseOf(toks As List(Of JetTok), open As Integer) As Integer
            Dim depth = 0
            For j = open To toks.Count - 1
                If toks(j).IsP("(") Then depth += 1
                If toks(j).IsP(")") Then
                    depth -= 1
                    If depth = 0 Then Return j
                End If
            Next
            Return toks.Count - 1
        End Function

        ''' <summary>The words of a statement (no spaces), for matching its form.</summary>
        Private Shared Function Solid(toks As List(Of JetTok)) As List(Of JetTok)
            Return toks.Where(Function(t) t.Kind <> JetTokKind.Space).ToList()
        End Function

        Friend Shared Function Unquote(name As String) As String
            If name.StartsWith("[") AndAlso name.EndsWith("]") Then Return name.Substring(1, name.Length - 2)
            If name.StartsWith("'") AndAlso name.EndsWith("'") AndAlso name.Length >= 2 Then Return name.Substring(1, name.Length - 2).Replace("''", "'")
            Return name
        End Function

        ' ---------------------------------------------------------------- statements

        ''' <summary>
        ''' For each parameter of a statement, the column it is written to or compared with, and the
        ''' tables the statement names: a text value bound to a date column is then stored as a date,
        ''' as Jet converts it.
        ''' </summary>
        Private Shared Sub ParamTargets(toks As List(Of JetTok), steps As List(Of JetStep), firstStep As Integer)
            Dim cols As New Dictionary(Of String, String)
            Dim tables As New List(Of String)
            Dim s = Solid(toks)
            Dim inFrom = False
            For i = 0 To s.Count - 1
                Dim t = s(i)
                If t.IsWord("from", "join", "update", "into") Then
                    inFrom = t.IsWord("from")
                    If i + 1 < s.Count AndAlso (s(i + 1).Kind = JetTokKind.Word OrElse s(i + 1).Kind = JetTokKind.Quoted) Then tables.Add(Unquote(s(i + 1).Text))
                ElseIf inFrom AndAlso t.IsP(",") AndAlso i + 1 < s.Count AndAlso (s(i + 1).Kind = JetTokKind.Word OrElse s(i + 1).Kind = JetTokKind.Quoted) Then
                    tables.Add(Unquote(s(i + 1).Text))
                ElseIf t.IsWord("where", "group", "order", "on", "having") OrElse t.IsP("(") Then
                    inFrom = False
                End If
                If t.Kind <> JetTokKind.Param OrElse i < 2 Then Continue For
                Dim prev = s(i - 1)
                If prev.IsP("=") OrElse prev.IsP("<") OrElse prev.IsP(">") OrElse prev.IsP("<=") OrElse prev.IsP(">=") OrElse prev.IsP("<>") OrElse prev.IsWord("between") Then
                    If s(i - 2).Kind = JetTokKind.Word OrElse s(i - 2).Kind = JetTokKind.Quoted Then cols(t.Text) = Unquote(s(i - 2).Text)
                ElseIf prev.IsWord("and") AndAlso s(i - 2).Kind = JetTokKind.Param AndAlso i >= 4 AndAlso s(i - 3).IsWord("between") AndAlso cols.ContainsKey(s(i - 2).Text) Then
                    cols(t.Text) = cols(s(i - 2).Text)
                End If
            Next
            ' INSERT INTO t (c1, c2, ...) VALUES (?, ?, ...)
            If s.Count > 0 AndAlso s(0).IsWord("insert") Then
                Dim open = toks.FindIndex(Function(x) x.IsP("("))
                Dim vals = toks.FindIndex(Function(x) x.IsWord("values"))
                If open > 0 AndAlso vals > open Then
                    Dim names = SplitTop(toks.GetRange(open + 1, CloseOf(toks, open) - open - 1), ",")
                    Dim vOpen = toks.FindIndex(vals, Function(x) x.IsP("("))
                    If vOpen > 0 Then
                        Dim items = SplitTop(toks.GetRange(vOpen + 1, CloseOf(toks, vOpen) - vOpen - 1), ",")
                        For k = 0 To Math.Min(names.Count, items.Count) - 1
                            If items(k).Count = 1 AndAlso items(k)(0).Kind = JetTokKind.Param AndAlso names(k).Count > 0 Then cols(items(k)(0).Text) = Unquote(names(k).Last().Text)
                        Next
                    End If
                End If
            End If
            If cols.Count = 0 OrElse tables.Count = 0 Then Return
            For k = firstStep To steps.Count - 1
                steps(k).ParamColumns = cols
                steps(k).Tables = tables
            Next
        End Sub


        Private Shared Sub TranslateStatement(toks As List(Of JetTok), tsql As Boolean, steps As List(Of JetStep))
            Dim first As String = toks(0).Lower
            If first = "create" AndAlso Solid(toks).Count > 3 AndAlso Solid(toks)(1).IsWord("procedure", "proc") Then
                CreateProcedure(toks, steps)
                Return
            End If
            ' words SQLite reserves and Jet and SQL Server take as names (ADD only outside ALTER TABLE)
            For Each t In toks
                If t.Kind = JetTokKind.Word AndAlso (SqliteWords.Contains(t.Text) OrElse (first <> "alter" AndAlso t.IsWord("add"))) Then
                    t.Kind = JetTokKind.Quoted : t.Text = "[" & t.Text & "]"
                End If
            Next
            If tsql Then ServerHints(toks)
            If Not tsql Then
                ' CASE is no keyword in Jet (a table is named so), and GROUP names a column where no BY follows
                For i = 0 To toks.Count - 1
                    Dim prev = i - 1
                    While prev >= 0 AndAlso toks(prev).Kind = JetTokKind.Space : prev -= 1 : End While
                    Dim asName = prev >= 0 AndAlso toks(prev).IsWord("from", "join", "into", "update", "table")
                    If (toks(i).IsWord("case") AndAlso asName) OrElse (toks(i).IsWord("group") AndAlso Not (NextIdx(toks, i) < toks.Count AndAlso toks(NextIdx(toks, i)).IsWord("by"))) Then
                        toks(i).Kind = JetTokKind.Quoted : toks(i).Text = "[" & toks(i).Text & "]"
                    End If
                Next
            End If
            Dim s = Solid(toks)
            If first = "alter" AndAlso s.Count >= 3 AndAlso s(1).IsWord("database") AndAlso s(2).IsWord("password") Then
                Dim newPwd As String = If(s.Count > 3, PasswordArg(s(3)), "")
                Dim oldPwd As String = If(s.Count > 4, PasswordArg(s(4)), "")
                steps.Add(New JetStep(JetStepKind.Password, Nothing, newPwd, oldPwd))
            ElseIf first = "alter" AndAlso s.Count >= 4 AndAlso s(1).IsWord("table") Then
                AlterTable(toks, s, steps)
            ElseIf first = "create" AndAlso s.Count >= 3 AndAlso s(1).IsWord("table") Then
                steps.Add(New JetStep(JetStepKind.Sql, CreateTable(toks)))
            ElseIf first = "create" AndAlso s.Count >= 3 AndAlso s(1).IsWord("database") Then
                steps.Add(New JetStep(JetStepKind.CreateDatabase, Nothing, Unquote(s(2).Text)))
            ElseIf first = "create" AndAlso (s(1).IsWord("index") OrElse (s(1).IsWord("unique") AndAlso s(2).IsWord("index"))) Then
                ' Jet's WITH PRIMARY / DISALLOW NULL / IGNORE NULL options have no SQLite form
                Dim w = toks.FindIndex(Function(t) t.IsWord("with"))
                ' A Jet index made WITH DISALLOW NULL rejects Null, and one made WITH PRIMARY
                ' becomes the table's primary key; here the option is dropped, so Null is accepted
                ' and no primary key is made.
                steps.Add(New JetStep(JetStepKind.Sql, Join(If(w > 0, toks.GetRange(0, w), toks))))
            ElseIf first = "drop" AndAlso s.Count >= 3 AndAlso s(1).IsWord("index") Then
                steps.Add(New JetStep(JetStepKind.Sql, "DROP INDEX " & s(2).Text))
            ElseIf first = "if" AndAlso tsql Then
                ' IF [NOT] EXISTS (...) BEGIN statement END: the statement runs with SQLite's IF NOT EXISTS
                Dim b = toks.FindIndex(Function(t) t.IsWord("begin"))
                Dim e = toks.FindLastIndex(Function(t) t.IsWord("end"))
                If b > 0 AndAlso e > b Then
                    Dim inner = Trimmed(toks.GetRange(b + 1, e - b - 1))
                    Dim innerSteps As New List(Of JetStep)
                    TranslateStatement(inner, tsql, innerSteps)
                    For Each st In innerSteps
                        If st.Kind = JetStepKind.Sql Then st.Sql = Text.RegularExpressions.Regex.Replace(st.Sql, "^create( unique)? (index|table) ", "CREATE$1 $2 IF NOT EXISTS ", Text.RegularExpressions.RegexOptions.IgnoreCase)
                        steps.Add(st)
                    Next
                End If
            ElseIf first = "update" AndAlso UpdatesSeveral(toks) Then
                UpdateJoin(toks, tsql, steps)
            ElseIf first = "select" Then
                SelectStatement(toks, tsql, steps)
            Else
                If first = "update" Then UnqualifySet(toks)
                If first = "delete" Then
                    ' DELETE * FROM t and DELETE t.* FROM t
                    Dim j = NextIdx(toks, 0)
                    If j < toks.Count AndAlso toks(j).IsP("*") Then
                        toks.RemoveAt(j)
                    ElseIf j + 2 < toks.Count AndAlso toks(j + 1).IsP(".") AndAlso toks(j + 2).IsP("*") Then
                        toks.RemoveRange(j, 3)
                    End If
                End If
                steps.Add(New JetStep(JetStepKind.Sql, Expressions(toks, tsql)))
            End If
        End Sub

        ''' <summary>CREATE PROCEDURE name [(p1 type, ...)] AS statement: Jet keeps the statement as a stored query (here a
        ''' row of MSysProcedures), which EXEC name args runs with the arguments in place of the parameters (OleDbCommand).</summary>
        Private Shared Sub CreateProcedure(toks As List(Of JetTok), steps As List(Of JetStep))
            Dim asAt = toks.FindIndex(Function(t) t.IsWord("as"))
            Dim open = toks.FindIndex(Function(t) t.IsP("("))
            Dim params As New List(Of String)
            If open > 0 AndAlso open < asAt Then
                For Each p In SplitTop(toks.GetRange(open + 1, CloseOf(toks, open) - open - 1), ",")
                    If p.Count > 0 Then params.Add(Unquote(p(0).Text))
                Next
            End If
            steps.Add(New JetStep(JetStepKind.Sql, "CREATE TABLE IF NOT EXISTS MSysProcedures (name text primary key collate nocase, params text, body text)"))
            steps.Add(New JetStep(JetStepKind.Sql, "INSERT OR REPLACE INTO MSysProcedures (name, params, body) VALUES (" & Quote(Unquote(Solid(toks)(2).Text)) & ", " &
                                  Quote(String.Join(",", params)) & ", " & Quote(Join(toks.Skip(asAt + 1))) & ")"))
        End Sub

        ''' <summary>True for an UPDATE of one table by the rows of another (a join before SET, a list of
        ''' tables before SET, or SQL Server's UPDATE ... SET ... FROM).</summary>
        Private Shared Function UpdatesSeveral(toks As List(Of JetTok)) As Boolean
            Dim depth = 0
            Dim seenSet = False
            For Each t In toks
                If t.IsP("(") Then depth += 1
                If t.IsP(")") Then depth -= 1
                If depth <> 0 Then Continue For
                If t.IsWord("set") Then seenSet = True
                If Not seenSet AndAlso (t.IsWord("join") OrElse t.IsP(",")) Then Return True
                If seenSet AndAlso t.IsWord("from") Then Return True
                If t.IsWord("where") Then Return False
            Next
            Return False
        End Function

        ''' <summary>
        ''' An UPDATE of one table from another, in SQLite's form: each column set gets a subquery over the
        ''' other tables, and only rows with a match change, except that Jet's LEFT JOIN gives the rows
        ''' without one Null. Jet: UPDATE a AS x LEFT|INNER JOIN b AS y ON c SET ... and UPDATE a, b SET ...
        ''' WHERE c; SQL Server: UPDATE x SET ... FROM a AS x INNER JOIN b AS y ON c [WHERE w].
        ''' </summary>
        Private Shared Sub UpdateJoin(toks As List(Of JetTok), tsql As Boolean, steps As List(Of JetStep))
            Dim depth = 0
            Dim setAt = -1, fromAt = -1, whereAt = -1
            For i = 0 To toks.Count - 1
                If toks(i).IsP("(") Then depth += 1
                If toks(i).IsP(")") Then depth -= 1
                If depth <> 0 Then Continue For
                If setAt < 0 AndAlso toks(i).IsWord("set") Then setAt = i
                If setAt >= 0 AndAlso fromAt < 0 AndAlso whereAt < 0 AndAlso toks(i).IsWord("from") Then fromAt = i
                If setAt >= 0 AndAlso whereAt < 0 AndAlso toks(i).IsWord("where") Then whereAt = i
            Next
            Dim assignEnd = If(fromAt > 0, fromAt, If(whereAt < 0, toks.Count, whereAt))
            Dim sources As List(Of JetTok)
            If fromAt > 0 Then
                sources = toks.GetRange(fromAt + 1, If(whereAt < 0, toks.Count, whereAt) - fromAt - 1)
            Else
                sources = toks.GetRange(1, setAt - 1)
            End If
            Dim where As String = If(whereAt < 0, "", Join(toks.GetRange(whereAt + 1, toks.Count - whereAt - 1)))
            ' the tables: "name [as] alias" items, joined by commas or JOIN ... ON
            Dim tables As New List(Of String)
            Dim conds As New List(Of String)
            Dim inner = True
            Dim cur As New List(Of JetTok)
            Dim d = 0
            Dim inOn = False
            For Each t In sources.Concat({New JetTok(JetTokKind.Punct, ",")})
                If t.IsP("(") Then d += 1
                If t.IsP(")") Then d -= 1
                If d = 0 AndAlso (t.IsP(",") OrElse t.IsWord("join", "on", "left", "inner", "right", "outer")) Then
                    If inOn AndAlso Not t.IsWord("on") Then conds.Add(Join(cur)) Else If Not inOn AndAlso Join(cur).Length > 0 Then tables.Add(Join(cur))
                    If inOn AndAlso Not t.IsWord("on") Then inOn = False
                    If t.IsWord("on") Then inOn = True
                    If t.IsWord("left") Then inner = False
                    cur = New List(Of JetTok)
                Else
                    cur.Add(t)
                End If
            Next
            If where.Length > 0 Then conds.Add(where)
            ' the table updated: the one whose name or alias qualifies the first column set (or, for
            ' SQL Server, the name after UPDATE)
            Dim firstSet = toks.GetRange(setAt + 1, assignEnd - setAt - 1)
            Dim qualifier As String = If(fromAt > 0, Solid(toks)(1).Text, "")
            Dim dot = firstSet.FindIndex(Function(t) t.IsP("."))
            If fromAt < 0 AndAlso dot > 0 Then qualifier = firstSet(dot - 1).Text
            qualifier = Unquote(qualifier)
            Dim targetIdx = tables.FindIndex(Function(t) Tokenize(t, True).Where(Function(x) x.Kind <> JetTokKind.Space).Any(Function(x) String.Equals(Unquote(x.Text), qualifier, StringComparison.OrdinalIgnoreCase)))
            If targetIdx < 0 Then targetIdx = 0
            Dim target = tables(targetIdx)
            tables.RemoveAt(targetIdx)
            Dim others = String.Join(", ", tables)
            Dim cond = String.Join(" AND ", conds.Select(Function(c) "(" & c & ")"))
            If cond.Length = 0 Then cond = "1=1"
            Dim sets As New List(Of String)
            For Each a In SplitTop(firstSet, ",")
                Dim eq = a.FindIndex(Function(t) t.IsP("="))
                Dim col = a.GetRange(0, eq).Where(Function(t) t.Kind <> JetTokKind.Space).Last().Text
                sets.Add(col & " = (SELECT " & Join(a.GetRange(eq + 1, a.Count - eq - 1)) & " FROM " & others & " WHERE " & cond & " LIMIT 1)")
            Next
            Dim sql = "UPDATE " & target & " SET " & String.Join(", ", sets)
            If inner Then sql &= " WHERE EXISTS (SELECT 1 FROM " & others & " WHERE " & cond & ")"
            steps.Add(New JetStep(JetStepKind.Sql, Expressions(Tokenize(sql, True), tsql)))
        End Sub

        ''' <summary>UPDATE t AS x SET x.c = ...: SQLite takes the column set without its table.</summary>
        Private Shared Sub UnqualifySet(toks As List(Of JetTok))
            Dim depth = 0
            Dim inSet = False
            Dim lhs = True
            Dim i = 0
            While i < toks.Count
                Dim t = toks(i)
                If t.IsP("(") Then depth += 1
                If t.IsP(")") Then depth -= 1
                If depth = 0 Then
                    If t.IsWord("set") Then inSet = True : lhs = True
                    If t.IsWord("where", "from") Then inSet = False
                    If inSet AndAlso t.IsP("=") Then lhs = False
                    If inSet AndAlso t.IsP(",") Then lhs = True
                    If inSet AndAlso lhs AndAlso t.IsP(".") AndAlso i > 0 Then
                        toks.RemoveRange(i - 1, 2) : i -= 1 : Continue While
                    End If
                End If
                i += 1
            End While
        End Sub

        ''' <summary>SQL Server's table hints and index options, which SQLite has no use for.</summary>
        Private Shared Sub ServerHints(toks As List(Of JetTok))
            For i = toks.Count - 1 To 0 Step -1
                Dim t = toks(i)
                If t.IsWord("nonclustered", "clustered") Then
                    toks.RemoveAt(i)
                ElseIf t.IsWord("with", "include") Then
                    Dim j = NextIdx(toks, i)
                    If j < toks.Count AndAlso toks(j).IsP("(") Then
                        Dim c = CloseOf(toks, j)
                        Dim inside = toks.GetRange(j, c - j + 1)
                        If t.IsWord("include") OrElse inside.Any(Function(x) x.IsWord("nolock", "tablock", "holdlock", "updlock", "rowlock", "readpast", "xlock")) Then toks.RemoveRange(i, c - i + 1)
                    End If
                End If
            Next
        End Sub

        Private Shared Function PasswordArg(t As JetTok) As String
            If t.IsWord("null") Then Return ""
            Return Unquote(t.Text)
        End Function

        Private Shared Sub SelectStatement(toks As List(Of JetTok), tsql As Boolean, steps As List(Of JetStep))
            ' SELECT ... INTO target [IN 'file'] FROM ...
            Dim depth = 0
            For i = 0 To toks.Count - 1
                If toks(i).IsP("(") Then depth += 1
                If toks(i).IsP(")") Then depth -= 1
                If depth = 0 AndAlso toks(i).IsWord("from") Then Exit For
                If depth = 0 AndAlso toks(i).IsWord("into") Then
                    Dim targetAt = NextIdx(toks, i)
                    Dim target As String = Unquote(toks(targetAt).Text)
                    Dim endAt = targetAt
                    Dim file As String = Nothing
                    Dim k = NextIdx(toks, targetAt)
                    If k < toks.Count AndAlso toks(k).IsWord("in") Then
                        Dim f = NextIdx(toks, k)
                        file = Unquote(toks(f).Text)
                        endAt = f
                    End If
                    toks.RemoveRange(i, endAt - i + 1)
                    steps.Add(New JetStep(JetStepKind.SelectInto, Expressions(toks, tsql), target, file))
                    Return
                End If
            Next
            steps.Add(New JetStep(JetStepKind.Sql, Expressions(toks, tsql)))
        End Sub

        Private Shared Sub AlterTable(toks As List(Of JetTok), s As List(Of JetTok), steps As List(Of JetStep))
            Dim table As String = s(2).Text
            Dim verbAt = toks.IndexOf(s(3))
            Dim verb As String = s(3).Lower
            Dim rest = Trimmed(toks.GetRange(verbAt + 1, toks.Count - verbAt - 1))
            If rest.Count > 0 AndAlso rest(0).IsWord("column") Then rest = Trimmed(rest.GetRange(1, rest.Count - 1))
            Select Case verb
                Case "add"
                    If rest.Count > 0 AndAlso rest(0).IsWord("constraint") Then
                        ' ADD CONSTRAINT name PRIMARY KEY|UNIQUE (cols) becomes a unique index
                        Dim rs = Solid(rest)
                        Dim open = rest.FindIndex(Function(t) t.IsP("("))
                        ' A primary key becomes a unique index here, and SQLite's unique index
                        ' lets several rows hold Null in its columns, where a Jet primary key
                        ' rejects Null.
                        steps.Add(New JetStep(JetStepKind.Sql, "CREATE UNIQUE INDEX " & rs(1).Text & " ON " & table & " " & Join(rest.GetRange(open, rest.Count - open))))
                        Return
                    End If
                    For Each item In SplitTop(rest, ",")
                        Dim def As String = ColumnDef(item, False)
                        If def Is Nothing Then
                            steps.Add(New JetStep(JetStepKind.AddCounter, Nothing, Unquote(table), Unquote(item(0).Text)))
                        Else
                            steps.Add(New JetStep(JetStepKind.Sql, "ALTER TABLE " & table & " ADD COLUMN " & def))
                        End If
                    Next
                Case "alter"
                    steps.Add(New JetStep(JetStepKind.AlterColumn, Nothing, Unquote(table), Unquote(rest(0).Text), ColumnDef(rest, True)))
                Case "drop"
                    If rest.Count > 0 AndAlso rest(0).IsWord("constraint") Then
                        steps.Add(New JetStep(JetStepKind.Sql, "DROP INDEX " & Solid(rest)(1).Text))
                        Return
                    End If
                    For Each item In SplitTop(rest, ",")
                        steps.Add(New JetStep(JetStepKind.Sql, "ALTER TABLE " & table & " DROP COLUMN " & Join(item)))
                    Next
                Case Else
                    steps.Add(New JetStep(JetStepKind.Sql, Join(toks)))
            End Select
        End Sub

        Private Shared Function CreateTable(toks As List(Of JetTok)) As String
            Dim open = toks.FindIndex(Function(t) t.IsP("("))
            If open < 0 Then Return Join(toks)
            Dim close = CloseOf(toks, open)
            Dim items = SplitTop(toks.GetRange(open + 1, close - open - 1), ",")
            Dim hasCounter = items.Any(Function(it) IsCounter(it))
            Dim defs As New List(Of String)
            For Each it In items
                If it.Count = 0 Then Continue For
                Dim head = it(0).Lower
                If head = "constraint" OrElse head = "primary" OrElse head = "unique" OrElse head = "foreign" OrElse head = "check" Then
                    ' When a counter column exists, any table-level PRIMARY KEY clause is skipped,
                    ' and ColumnDef drops PRIMARY KEY from other columns. A key declared on a
                    ' non-counter column is then not enforced, where Jet keeps it.
                    If hasCounter AndAlso it.Any(Function(t) t.IsWord("primary")) Then Continue For
                    defs.Add(Join(it))
                Else
                    defs.Add(ColumnDef(it, True, hasCounter))
                End If
            Next
            Return Join(toks.GetRange(0, open)) & " (" & String.Join(", ", defs) & ")" & Join(toks.GetRange(close + 1, toks.Count - close - 1))
        End Function

        Private Shared Function IsCounter(item As List(Of JetTok)) As Boolean
            Return item.Any(Function(t) t.IsWord("counter", "autoincrement", "identity"))
        End Function

        ''' <summary>
        ''' A column definition in SQLite's form. The Jet type name is kept (lower case, so that the
        ''' reader can tell a declared type from SQLite's own storage class names) and decides the
        ''' value types read back; text columns compare case-insensitively as in Jet. An added counter
        ''' column returns Nothing (SQLite cannot add a key column: JetStepKind.AddCounter).
        ''' </summary>
        Private Shared Function ColumnDef(item As List(Of JetTok), inCreate As Boolean, Optional dropPrimaryKey As Boolean = False) As String
            Dim s = Solid(item)
            Dim name As String = s(0).Text
            If s.Count = 1 Then Return name
            If IsCounter(item) Then
                If Not inCreate Then Return Nothing
                Return name & " integer primary key autoincrement"
            End If
            Dim typ As String = s(1).Lower
            Dim k = 2
            Dim size As String = ""
            If k < s.Count AndAlso s(k).IsP("(") Then
                Dim close = s.FindIndex(k, Function(t) t.IsP(")"))
                size = "(" & String.Join("", s.GetRange(k + 1, close - k - 1).Select(Function(t) t.Text)) & ")"
                k = close + 1
            End If
            Dim rest As New List(Of String)
            While k < s.Count
                If s(k).IsWord("with") Then
                    k += 2 : Continue While ' WITH COMPRESSION / WITH COMP
                End If
                If dropPrimaryKey AndAlso s(k).IsWord("primary") Then
                    k += 2 : Continue While
                End If
                rest.Add(s(k).Text) : k += 1
            End While
            Dim decl As String
            If TextTypes.Contains(typ) Then
                ' The size stays in the declared type, but SQLite does not enforce it, so text
                ' longer than n is stored whole, where Jet and SQL Server reject it.
                decl = typ & If(size.ToLowerInvariant() = "(max)", "", size) & " collate nocase"
            ElseIf MemoTypes.Contains(typ) Then
                decl = "memo text collate nocase"
            Else
                decl = typ & size
            End If
            Return (name & " " & decl & " " & String.Join(" ", rest)).Trim()
        End Function

        ' ---------------------------------------------------------------- expressions

        ''' <summary>
        ''' Rewrites the expressions of a statement: TOP n becomes LIMIT n, TRUE/FALSE become -1/0,
        ''' Mod becomes %, the Jet and T-SQL functions become the stand-in's jet_ functions, and
        ''' + and &amp; become jet_add/jet_cat (Jet and SQL Server join strings with + as well).
        ''' </summary>
        Friend Shared Function Expressions(toks As List(Of JetTok), tsql As Boolean) As String
            Top(toks)
            For i = 0 To toks.Count - 1
                Dim t = toks(i)
                If t.Kind <> JetTokKind.Word Then Continue For
                If Not tsql AndAlso t.IsWord("true") Then
                    t.Kind = JetTokKind.Num : t.Text = "-1"
                ElseIf Not tsql AndAlso t.IsWord("false") Then
                    t.Kind = JetTokKind.Num : t.Text = "0"
                ElseIf t.IsWord("mod") Then
                    t.Kind = JetTokKind.Punct : t.Text = "%"
                ElseIf t.IsWord("distinctrow") Then
                    ' Jet's DISTINCTROW drops rows that repeat a whole source record, while
                    ' DISTINCT compares only the selected columns. Different records whose
                    ' selected values match therefore collapse into one row here.
                    t.Text = "distinct"
                Else
                    Dim j = NextIdx(toks, i)
                    If j < toks.Count AndAlso toks(j).IsP("(") AndAlso (i = 0 OrElse Not toks(i - 1).IsP(".")) Then
                        FunctionCall(toks, i, j, tsql)
                    End If
                End If
            Next
            Dim pos = 0
            Return Expr(toks, pos, False).Trim()
        End Function

        Private Shared Sub FunctionCall(toks As List(Of JetTok), i As Integer, open As Integer, tsql As Boolean)
            Dim name As String = toks(i).Lower
            If name = "cast" Then
                ' cast(x as datetime) reads a date; cast(x as varchar(n)) is text
                Dim close = CloseOf(toks, open)
                Dim depth = 0
                For k = open To close
                    If toks(k).IsP("(") Then depth += 1
                    If toks(k).IsP(")") Then depth -= 1
                    If depth = 1 AndAlso toks(k).IsWord("as") Then
                        Dim ty = NextIdx(toks, k)
                        If toks(ty).IsWord("datetime", "date", "smalldatetime") Then
                            toks(i).Text = "jet_cdate"
                            For m = k To close - 1 : toks(m).Text = "" : toks(m).Kind = JetTokKind.Space : Next
                        ElseIf TextTypes.Contains(toks(ty).Lower) Then
                            For m = ty To close - 1 : toks(m).Text = "" : toks(m).Kind = JetTokKind.Space : Next
                            toks(ty).Text = "text"
                        End If
                        Exit For
                    End If
                Next
                Return
            End If
            If Not Functions.Contains(name) Then Return
            ' IsNumeric is True (-1) in Jet and 1 in SQL Server
            toks(i).Text = "jet_" & If(tsql AndAlso name = "isnumeric", "sqlisnumeric", name)
            Dim a = NextIdx(toks, open)
            If a >= toks.Count Then Return
            If name = "convert" Then
                ' convert(type[(n)], x[, style]) -> jet_convert('type', x[, style])
                Dim typeName = toks(a).Lower
                Dim e = NextIdx(toks, a)
                If e < toks.Count AndAlso toks(e).IsP("(") Then
                    Dim c = CloseOf(toks, e)
                    For m = e To c : toks(m).Text = "" : toks(m).Kind = JetTokKind.Space : Next
                End If
                toks(a).Kind = JetTokKind.Str : toks(a).Text = Quote(typeName)
            ElseIf tsql AndAlso (name = "datepart" OrElse name = "dateadd" OrElse name = "datediff") AndAlso toks(a).Kind = JetTokKind.Word Then
                toks(a).Kind = JetTokKind.Str : toks(a).Text = Quote(toks(a).Lower)
            End If
        End Sub

        Private Shared Sub Top(toks As List(Of JetTok))
            ' Each SELECT TOP n loses its TOP and gets LIMIT n where its level ends
            Dim pending As New Dictionary(Of Integer, String)
            Dim depth = 0
            Dim i = 0
            While i < toks.Count
                Dim t = toks(i)
                If t.IsP("(") Then
                    depth += 1
                ElseIf t.IsP(")") Then
                    Dim lim As String = Nothing
                    If pending.TryGetValue(depth, lim) Then
                        pending.Remove(depth)
                        toks.Insert(i, New JetTok(JetTokKind.Space, " LIMIT " & lim & " ")) : i += 1
                    End If
                    depth -= 1
                ElseIf t.IsWord("select") Then
                    Dim j = NextIdx(toks, i)
                    If j < toks.Count AndAlso toks(j).IsWord("distinct", "all", "distinctrow") Then j = NextIdx(toks, j)
                    If j < toks.Count AndAlso toks(j).IsWord("top") Then
                        Dim nIdx = NextIdx(toks, j)
                        Dim lastIdx = nIdx
                        Dim p = NextIdx(toks, nIdx)
                        ' PERCENT is removed and n is kept as a row count, so TOP 10 PERCENT
                        ' returns at most 10 rows, whereas Jet and SQL Server return that
                        ' percentage of the rows.
                        If p < toks.Count AndAlso toks(p).IsWord("percent") Then lastIdx = p
                        pending(depth) = toks(nIdx).Text
                        toks.RemoveRange(j, lastIdx - j + 1)
                    End If
                End If
                i += 1
            End While
            Dim outerLimit As String = Nothing
            If pending.TryGetValue(0, outerLimit) Then toks.Add(New JetTok(JetTokKind.Space, " LIMIT " & outerLimit))
        End Sub

        ''' <summary>Index of the END that closes the CASE at index i, or -1.</summary>
        Private Shared Function EndOfCase(toks As List(Of JetTok), i As Integer) As Integer
            Dim nest = 0
            For j = i To toks.Count - 1
                If toks(j).IsWord("case") Then nest += 1
                If toks(j).IsWord("end") Then nest -= 1
                If nest = 0 Then Return j
            Next
            Return -1
        End Function

        ''' <summary>Writes a token range back as text, folding + and &amp; chains into jet_add/jet_cat.</summary>
        Private Shared Function Expr(toks As List(Of JetTok), ByRef i As Integer, inParen As Boolean) As String
            Dim out As New StringBuilder
            Dim operands As New List(Of String)
            Dim ops As New List(Of String)
            Dim cur As New StringBuilder
            Dim afterOperand As Boolean = False
            Dim flush = Sub()
                            If ops.Count = 0 Then
                                out.Append(cur.ToString())
                            Else
                                operands.Add(cur.ToString())
                                Dim acc As String = operands(0)
                                For k = 0 To ops.Count - 1
                                    Select Case ops(k)
                                        Case "+" : acc = "jet_add(" & acc.Trim() & ", " & operands(k + 1).Trim() & ")"
                                        Case "&" : acc = "jet_cat(" & acc.Trim() & ", " & operands(k + 1).Trim() & ")"
                                        Case Else : acc = acc & " " & ops(k) & " " & operands(k + 1)
                                    End Select
                                Next
                                out.Append(" " & acc & " ")
                            End If
                            operands.Clear() : ops.Clear() : cur.Clear()
                        End Sub
            While i < toks.Count
                Dim t = toks(i)
                If t.IsP(")") AndAlso inParen Then
                    flush()
                    Return out.ToString()
                ElseIf t.IsP("(") Then
                    i += 1
                    Dim inner = Expr(toks, i, True)
                    cur.Append("(" & inner.Trim() & ")")
                    afterOperand = True
                ElseIf t.IsWord("case") AndAlso EndOfCase(toks, i) > 0 Then
                    ' CASE ... END is one operand; its parts are written out on their own
                    Dim j = EndOfCase(toks, i)
                    Dim body = toks.GetRange(i + 1, Math.Max(0, j - i - 1))
                    Dim k = 0
                    cur.Append("CASE " & Expr(body, k, False).Trim() & " END")
                    afterOperand = True
                    i = j
                ElseIf (t.IsP("+") OrElse t.IsP("-") OrElse t.IsP("&")) AndAlso afterOperand Then
                    operands.Add(cur.ToString()) : ops.Add(t.Text) : cur.Clear()
                    afterOperand = False
                ElseIf (t.Kind = JetTokKind.Word AndAlso Boundaries.Contains(t.Text)) OrElse t.IsP(",") OrElse t.IsP("=") OrElse t.IsP("<") OrElse t.IsP(">") OrElse t.IsP("<=") OrElse t.IsP(">=") OrElse t.IsP("<>") OrElse t.IsP("!=") Then
                    flush()
                    out.Append(t.Text)
                    afterOperand = False
                Else
                    cur.Append(t.Text)
                    If t.Kind <> JetTokKind.Space Then afterOperand = t.Kind <> JetTokKind.Punct OrElse t.IsP(")")
                End If
                i += 1
            End While
            flush()
            Return out.ToString()
        End Function

    End Class

End Namespace
