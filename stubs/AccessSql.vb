' Stands in for the Access database engine behind System.Data.OleDb: the Access SQL dialect the
' program writes, made to run on SQLite (see OleDb.vb). Statements are rewritten where SQLite's
' grammar differs (#dates#, @@IDENTITY, &, TOP, SELECT INTO, UNION branches, UPDATE with JOIN or alias, DDL
' types, multi-column ADD, ALTER COLUMN); Access's functions are SQLite user functions (Fn below).
' Dates are kept as 'yyyy-MM-dd HH:mm:ss' text in DATETIME columns and come back as Date.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class AccessSql

        Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
        Friend Const IsoFormat As String = "yyyy-MM-dd HH:mm:ss"

        Private Enum K
            Word
            Str
            Num
            Param
            Op
            LPar
            RPar
            Comma
            Semi
        End Enum

        Private Class Tok
            Public Kind As K
            Public Text As String
            Public Sub New(kind As K, text As String)
                Me.Kind = kind
                Me.Text = text
            End Sub
            Public Function [Is](ParamArray words() As String) As Boolean
                If Kind <> K.Word AndAlso Kind <> K.Op Then Return False
                For Each w As String In words
                    If String.Equals(Text, w, StringComparison.OrdinalIgnoreCase) Then Return True
                Next
                Return False
            End Function
        End Class

#Region "Translation"

        ''' <summary>Access SQL to SQLite; marks is the number of positional parameters (?, @name),
        ''' which become @p1, @p2 ... in order.</summary>
        Friend Shared Function Translate(sql As String, db As SqliteConnection, ByRef marks As Integer) As String
            Dim t As List(Of Tok) = Tokenize(sql, marks)
            While t.Count > 0 AndAlso t(t.Count - 1).Kind = K.Semi
                t.RemoveAt(t.Count - 1)
            End While
            If t.Count = 0 Then Return ""
            If t(0).Is("CREATE") OrElse t(0).Is("ALTER") Then Return Ddl(t, db)
            If t(0).Is("DELETE") Then
                Dim f As Integer = FindTop(t, 1, "FROM")
                If f > 1 Then t.RemoveRange(1, f - 1) ' DELETE * FROM, DELETE T.* FROM
            End If
            If t(0).Is("UPDATE") Then UpdateForm(t)
            ExprRewrite(t, t(0).Is("SELECT"))
            If t(0).Is("SELECT") Then SelectForm(t)
            Return Join(t)
        End Function

        Private Shared Function Tokenize(sql As String, ByRef marks As Integer) As List(Of Tok)
            Dim t As New List(Of Tok)()
            Dim i As Integer = 0
            marks = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                If Char.IsWhiteSpace(c) Then
                    i += 1
                ElseIf c = "'"c OrElse c = """"c Then
                    Dim sb As New Text.StringBuilder()
                    Dim j As Integer = i + 1
                    Do While j < sql.Length
                        If sql(j) = c Then
                            If j + 1 < sql.Length AndAlso sql(j + 1) = c Then
                                sb.Append(c)
                                j += 2
                                Continue Do
                            End If
                            Exit Do
                        End If
                        sb.Append(sql(j))
                        j += 1
                    Loop
                    t.Add(New Tok(K.Str, Quote(sb.ToString())))
                    i = j + 1
                ElseIf c = "#"c Then
                    Dim j As Integer = sql.IndexOf("#"c, i + 1)
                    If j < 0 Then j = sql.Length
                    Dim d As Object = ParseDate(sql.Substring(i + 1, j - i - 1), True)
                    If d Is Nothing Then Throw New OleDbException("Syntax error in date in query expression '" & sql.Substring(i, Math.Min(j + 1, sql.Length) - i) & "'.", Nothing)
                    t.Add(New Tok(K.Str, Quote(Iso(CDate(d)))))
                    i = j + 1
                ElseIf String.Compare(sql, i, "@@IDENTITY", 0, 10, StringComparison.OrdinalIgnoreCase) = 0 Then
                    ' the connection's last inserted ID
                    t.Add(New Tok(K.Word, "last_insert_rowid"))
                    t.Add(New Tok(K.LPar, "("))
                    t.Add(New Tok(K.RPar, ")"))
                    i += 10
                ElseIf c = "?"c OrElse (c = "@"c AndAlso i + 1 < sql.Length AndAlso (Char.IsLetter(sql(i + 1)) OrElse sql(i + 1) = "_"c)) Then
                    Dim j As Integer = i + 1
                    If c = "@"c Then
                        While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c)
                            j += 1
                        End While
                    End If
                    marks += 1
                    t.Add(New Tok(K.Param, "@p" & marks))
                    i = j
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < sql.Length AndAlso Char.IsDigit(sql(i + 1))) Then
                    Dim m As Match = Regex.Match(sql.Substring(i), "^(\d*\.?\d+|\d+\.)([eE][+-]?\d+)?")
                    t.Add(New Tok(K.Num, m.Value))
                    i += m.Length
                ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "["c Then
                    ' a name, with its dotted parts: T.COL, [A B].[C], T.*
                    Dim m As Match = Regex.Match(sql.Substring(i), "^(\[[^\]]*\]|[A-Za-z_][A-Za-z0-9_$]*)(\s*\.\s*(\[[^\]]*\]|[A-Za-z_][A-Za-z0-9_$]*|\*))*")
                    t.Add(New Tok(K.Word, Regex.Replace(m.Value, "\s+", "")))
                    i += m.Length
                ElseIf c = "("c Then
                    t.Add(New Tok(K.LPar, "(")) : i += 1
                ElseIf c = ")"c Then
                    t.Add(New Tok(K.RPar, ")")) : i += 1
                ElseIf c = ","c Then
                    t.Add(New Tok(K.Comma, ",")) : i += 1
                ElseIf c = ";"c Then
                    t.Add(New Tok(K.Semi, ";")) : i += 1
                Else
                    Dim two As String = If(i + 1 < sql.Length, sql.Substring(i, 2), "")
                    If two = "<>" OrElse two = "<=" OrElse two = ">=" OrElse two = "!=" OrElse two = "||" Then
                        t.Add(New Tok(K.Op, two)) : i += 2
                    Else
                        t.Add(New Tok(K.Op, c.ToString())) : i += 1
                    End If
                End If
            End While
            Return t
        End Function

        Private Shared Function Quote(s As String) As String
            Return "'" & s.Replace("'", "''") & "'"
        End Function

        Private Shared Function Join(t As IEnumerable(Of Tok)) As String
            Dim sb As New Text.StringBuilder()
            Dim prev As Tok = Nothing
            For Each x As Tok In t
                Dim tight As Boolean = prev Is Nothing OrElse prev.Kind = K.LPar OrElse x.Kind = K.RPar OrElse x.Kind = K.Comma OrElse
                                       (x.Kind = K.LPar AndAlso prev.Kind = K.Word)
                If Not tight Then sb.Append(" "c)
                sb.Append(x.Text)
                prev = x
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Index of the first word at the same bracket depth as start, or -1.</summary>
        Private Shared Function FindTop(t As List(Of Tok), start As Integer, ParamArray words() As String) As Integer
            Dim depth As Integer = 0
            For i As Integer = start To t.Count - 1
                If t(i).Kind = K.LPar Then
                    depth += 1
                ElseIf t(i).Kind = K.RPar Then
                    depth -= 1
                    If depth < 0 Then Return -1
                ElseIf depth = 0 AndAlso t(i).Is(words) Then
                    Return i
                End If
            Next
            Return -1
        End Function

        ''' <summary>Splits t(from..to-1) at the commas of its own depth.</summary>
        Private Shared Function SplitTop(t As List(Of Tok), from As Integer, [to] As Integer) As List(Of List(Of Tok))
            Dim parts As New List(Of List(Of Tok)) From {New List(Of Tok)()}
            Dim depth As Integer = 0
            For i As Integer = from To [to] - 1
                If t(i).Kind = K.LPar Then depth += 1
                If t(i).Kind = K.RPar Then depth -= 1
                If depth = 0 AndAlso t(i).Kind = K.Comma Then
                    parts.Add(New List(Of Tok)())
                Else
                    parts(parts.Count - 1).Add(t(i))
                End If
            Next
            Return parts
        End Function

        ''' <summary>&amp; joins, / as a true division, FORMAT of dates that are stored or compared,
        ''' and Access's case-insensitive comparison of values.</summary>
        Private Shared Sub ExprRewrite(t As List(Of Tok), isSelect As Boolean)
            ' FORMAT(x,'date pattern') gives text to show in a SELECT list; stored in or compared
            ' with a date anywhere else, Access reads that text back as the date it shows.
            Dim clause As New Stack(Of String)()
            clause.Push("")
            For i As Integer = 0 To t.Count - 1
                Dim x As Tok = t(i)
                If x.Kind = K.LPar Then
                    clause.Push(clause.Peek())
                ElseIf x.Kind = K.RPar Then
                    If clause.Count > 1 Then clause.Pop()
                ElseIf x.Is("SELECT", "FROM", "WHERE", "GROUP", "HAVING", "ORDER", "SET", "VALUES", "INTO", "ON") Then
                    clause.Pop()
                    clause.Push(x.Text.ToUpperInvariant())
                ElseIf x.Is("FORMAT") AndAlso i + 1 < t.Count AndAlso t(i + 1).Kind = K.LPar Then
                    If Not (isSelect AndAlso clause.Peek() = "SELECT") Then
                        Dim close As Integer = Closing(t, i + 1)
                        Dim args As List(Of List(Of Tok)) = SplitTop(t, i + 2, close)
                        If args.Count = 2 AndAlso args(1).Count = 1 AndAlso args(1)(0).Kind = K.Str AndAlso IsDatePattern(Unquote(args(1)(0).Text)) Then x.Text = "DATEVALUE_AS"
                    End If
                ElseIf x.Kind = K.Op AndAlso x.Text = "/" Then
                    x.Text = "* 1.0 /"
                ElseIf x.Kind = K.Param Then
                    x.Text &= " COLLATE NOCASE"
                ElseIf x.Kind = K.Str AndAlso i > 0 AndAlso t(i - 1).Kind = K.Op AndAlso "=<><=>=!=".Contains(t(i - 1).Text) Then
                    x.Text &= " COLLATE NOCASE"
                ElseIf x.Is("LEFT", "RIGHT") AndAlso i + 1 < t.Count AndAlso t(i + 1).Kind = K.LPar Then
                    x.Text = "A" & x.Text.ToUpperInvariant() ' LEFT( and RIGHT( are join words to SQLite
                End If
            Next
            ' a & b & c -> ACONCAT(a, b, c): & binds looser than arithmetic and tighter than comparison
            Do
                Dim amp As Integer = t.FindIndex(Function(x) x.Kind = K.Op AndAlso x.Text = "&")
                If amp < 0 Then Exit Do
                Dim first As Integer = amp
                Dim depth As Integer = 0
                While first > 0
                    Dim p As Tok = t(first - 1)
                    If p.Kind = K.RPar Then
                        depth += 1
                    ElseIf p.Kind = K.LPar Then
                        If depth = 0 Then Exit While
                        depth -= 1
                    ElseIf depth = 0 AndAlso IsBoundary(p) Then
                        Exit While
                    End If
                    first -= 1
                End While
                Dim last As Integer = amp
                depth = 0
                While last + 1 < t.Count
                    Dim p As Tok = t(last + 1)
                    If p.Kind = K.LPar Then
                        depth += 1
                    ElseIf p.Kind = K.RPar Then
                        If depth = 0 Then Exit While
                        depth -= 1
                    ElseIf depth = 0 AndAlso IsBoundary(p) AndAlso Not (p.Kind = K.Op AndAlso p.Text = "&") Then
                        Exit While
                    End If
                    last += 1
                End While
                Dim chain As New List(Of Tok) From {New Tok(K.Word, "ACONCAT"), New Tok(K.LPar, "(")}
                depth = 0
                For i As Integer = first To last
                    Dim p As Tok = t(i)
                    If p.Kind = K.LPar Then depth += 1
                    If p.Kind = K.RPar Then depth -= 1
                    chain.Add(If(depth = 0 AndAlso p.Kind = K.Op AndAlso p.Text = "&", New Tok(K.Comma, ","), p))
                Next
                chain.Add(New Tok(K.RPar, ")"))
                t.RemoveRange(first, last - first + 1)
                t.InsertRange(first, chain)
            Loop
        End Sub

        Private Shared Function IsBoundary(p As Tok) As Boolean
            If p.Kind = K.Comma OrElse p.Kind = K.Semi Then Return True
            If p.Kind = K.Op Then Return p.Text <> "+" AndAlso p.Text <> "-" AndAlso p.Text <> "*" AndAlso Not p.Text.EndsWith("/") AndAlso p.Text <> "\" AndAlso p.Text <> "^"
            Return p.Is("AND", "OR", "NOT", "SELECT", "DISTINCT", "FROM", "WHERE", "AS", "ON", "SET", "THEN", "ELSE", "WHEN", "CASE", "END",
                        "LIKE", "IS", "IN", "BETWEEN", "ORDER", "GROUP", "BY", "HAVING", "UNION", "ALL", "VALUES", "INTO", "ASC", "DESC", "COLLATE", "MOD")
        End Function

        Private Shared Function Closing(t As List(Of Tok), open As Integer) As Integer
            Dim depth As Integer = 0
            For i As Integer = open To t.Count - 1
                If t(i).Kind = K.LPar Then depth += 1
                If t(i).Kind = K.RPar Then
                    depth -= 1
                    If depth = 0 Then Return i
                End If
            Next
            Return t.Count
        End Function

        Private Shared Function Unquote(s As String) As String
            If s.Length >= 2 AndAlso s.StartsWith("'") Then s = s.Substring(1, s.LastIndexOf("'"c) - 1)
            Return s.Replace("''", "'")
        End Function

        ''' <summary>TOP n, SELECT ... INTO, and ORDER BY inside UNION branches.</summary>
        Private Shared Sub SelectForm(t As List(Of Tok))
            Dim s As Integer = If(t.Count > 1 AndAlso t(1).Is("DISTINCT", "ALL"), 2, 1)
            If s + 1 < t.Count AndAlso t(s).Is("TOP") AndAlso t(s + 1).Kind = K.Num Then
                Dim n As String = t(s + 1).Text
                t.RemoveRange(s, 2)
                ' TOP n becomes LIMIT n, which returns exactly n rows. Access's TOP also returns
                ' any further rows tied with the last one under the ORDER BY.
                t.Add(New Tok(K.Word, "LIMIT " & n))
            End If
            ' UNION: ORDER BY only after the last branch, by result column number
            Dim branches As New List(Of Integer) From {0}
            Dim u As Integer = FindTop(t, 1, "UNION")
            While u >= 0
                branches.Add(u)
                u = FindTop(t, u + 1, "UNION")
            End While
            If branches.Count > 1 Then
                For b As Integer = branches.Count - 2 To 1 Step -1
                    Dim o As Integer = FindTop(t, branches(b), "ORDER")
                    If o >= 0 AndAlso o < branches(b + 1) Then t.RemoveRange(o, branches(b + 1) - o)
                Next
                Dim o0 As Integer = FindTop(t, 1, "ORDER")
                Dim u1 As Integer = FindTop(t, 1, "UNION")
                If o0 >= 0 AndAlso o0 < u1 Then t.RemoveRange(o0, u1 - o0)
                Dim ob As Integer = FindTop(t, FindTop(t, 1, "UNION"), "ORDER")
                If ob >= 0 AndAlso ob + 1 < t.Count AndAlso t(ob + 1).Is("BY") Then
                    Dim fromAt As Integer = FindTop(t, 1, "FROM")
                    Dim cols As List(Of List(Of Tok)) = SplitTop(t, If(t(1).Is("DISTINCT", "ALL"), 2, 1), fromAt)
                    Dim terms As List(Of List(Of Tok)) = SplitTop(t, ob + 2, t.Count)
                    Dim out As New List(Of Tok)()
                    For Each term As List(Of Tok) In terms
                        If out.Count > 0 Then out.Add(New Tok(K.Comma, ","))
                        Dim dir As Tok = Nothing
                        If term.Count > 1 AndAlso term(term.Count - 1).Is("ASC", "DESC") Then
                            dir = term(term.Count - 1)
                            term.RemoveAt(term.Count - 1)
                        End If
                        Dim idx As Integer = ColumnIndex(cols, term)
                        If idx >= 0 Then out.Add(New Tok(K.Num, (idx + 1).ToString())) Else out.AddRange(term)
                        If dir IsNot Nothing Then out.Add(dir)
                    Next
                    t.RemoveRange(ob + 2, t.Count - ob - 2)
                    t.AddRange(out)
                End If
            End If
            ' SELECT cols INTO NEW_TABLE FROM ... -> CREATE TABLE NEW_TABLE AS SELECT cols FROM ...
            Dim into As Integer = FindTop(t, 1, "INTO")
            If into > 0 AndAlso into + 1 < t.Count Then
                Dim name As Tok = t(into + 1)
                t.RemoveRange(into, 2)
                t.InsertRange(0, {New Tok(K.Word, "CREATE TABLE"), name, New Tok(K.Word, "AS")})
            End If
        End Sub

        Private Shared Function ColumnIndex(cols As List(Of List(Of Tok)), term As List(Of Tok)) As Integer
            Dim text As String = Join(term).ToUpperInvariant()
            For i As Integer = 0 To cols.Count - 1
                If Join(cols(i)).ToUpperInvariant() = text Then Return i
            Next
            If term.Count = 1 AndAlso term(0).Kind = K.Word Then
                Dim name As String = LastPart(term(0).Text)
                For i As Integer = 0 To cols.Count - 1
                    Dim c As List(Of Tok) = cols(i)
                    Dim outName As String = If(c.Count >= 2 AndAlso c(c.Count - 2).Is("AS"), Unquote(c(c.Count - 1).Text), If(c.Count = 1, LastPart(c(0).Text), ""))
                    If String.Equals(outName, name, StringComparison.OrdinalIgnoreCase) Then Return i
                Next
            End If
            Return -1
        End Function

        Private Shared Function LastPart(name As String) As String
            Return name.Substring(name.LastIndexOf("."c) + 1).Trim("["c, "]"c, """"c)
        End Function

        ''' <summary>UPDATE A a INNER JOIN B b ON c SET a.x=... WHERE w -> UPDATE A AS a SET x=... FROM B b WHERE (c) AND (w);
        ''' UPDATE T alias SET alias.col=... -> UPDATE T AS alias SET col=...</summary>
        Private Shared Sub UpdateForm(t As List(Of Tok))
            Dim setAt As Integer = FindTop(t, 1, "SET")
            If setAt < 2 Then Exit Sub
            Dim target As New List(Of Tok)()
            Dim i As Integer = 1
            While i < setAt AndAlso Not t(i).Is("INNER", "LEFT", "RIGHT", "JOIN")
                If Not t(i).Is("AS") Then target.Add(t(i))
                i += 1
            End While
            If target.Count = 0 OrElse target.Count > 2 Then Exit Sub
            Dim names As New List(Of String) From {target(0).Text}
            If target.Count = 2 Then names.Add(target(1).Text)
            Dim fromPart As New List(Of Tok)()
            Dim onCond As New List(Of Tok)()
            If i < setAt Then
                While i < setAt AndAlso t(i).Is("INNER", "LEFT", "RIGHT", "OUTER", "JOIN")
                    i += 1
                End While
                Dim onAt As Integer = FindTop(t, i, "ON")
                fromPart.AddRange(t.GetRange(i, onAt - i))
                Dim nextJoin As Integer = FindTop(t, onAt + 1, "INNER", "LEFT", "RIGHT", "JOIN", "SET")
                onCond.AddRange(t.GetRange(onAt + 1, nextJoin - onAt - 1))
                fromPart.AddRange(t.GetRange(nextJoin, setAt - nextJoin))
            End If
            Dim whereAt As Integer = FindTop(t, setAt, "WHERE")
            Dim setEnd As Integer = If(whereAt < 0, t.Count, whereAt)
            Dim sets As List(Of List(Of Tok)) = SplitTop(t, setAt + 1, setEnd)
            Dim result As New List(Of Tok) From {t(0), target(0)}
            If target.Count = 2 Then result.AddRange({New Tok(K.Word, "AS"), target(1)})
            result.Add(New Tok(K.Word, "SET"))
            For Each s As List(Of Tok) In sets
                If result(result.Count - 1).Kind <> K.Word OrElse Not result(result.Count - 1).Is("SET") Then result.Add(New Tok(K.Comma, ","))
                Dim col As Tok = s(0)
                Dim dot As Integer = col.Text.LastIndexOf("."c)
                If dot > 0 AndAlso names.Exists(Function(n) String.Equals(n, col.Text.Substring(0, dot), StringComparison.OrdinalIgnoreCase)) Then
                    s(0) = New Tok(K.Word, col.Text.Substring(dot + 1))
                End If
                result.AddRange(s)
            Next
            If fromPart.Count > 0 Then
                result.Add(New Tok(K.Word, "FROM"))
                result.AddRange(fromPart)
            End If
            ' The join condition becomes part of WHERE, so with LEFT JOIN only target rows that
            ' have a match are updated. Access also updates the unmatched rows of a LEFT JOIN
            ' update.
            If onCond.Count > 0 OrElse whereAt >= 0 Then result.Add(New Tok(K.Word, "WHERE"))
            If onCond.Count > 0 Then
                result.Add(New Tok(K.LPar, "("))
                result.AddRange(onCond)
                result.Add(New Tok(K.RPar, ")"))
                If whereAt >= 0 Then result.Add(New Tok(K.Word, "AND"))
            End If
            If whereAt >= 0 Then
                result.Add(New Tok(K.LPar, "("))
                result.AddRange(t.GetRange(whereAt + 1, t.Count - whereAt - 1))
                result.Add(New Tok(K.RPar, ")"))
            End If
            t.Clear()
            t.AddRange(result)
        End Sub

        ''' <summary>CREATE TABLE and ALTER TABLE with Access column types.</summary>
        Private Shared Function Ddl(t As List(Of Tok), db As SqliteConnection) As String
            If t.Count > 3 AndAlso t(0).Is("ALTER") AndAlso t(1).Is("TABLE") Then
                Dim table As String = t(2).Text
                If t(3).Is("ADD") Then
                    Dim s As Integer = If(t.Count > 4 AndAlso t(4).Is("COLUMN"), 5, 4)
                    Dim out As New List(Of String)()
                    For Each def As List(Of Tok) In SplitTop(t, s, t.Count)
                        Dim col As String = ColumnDef(def)
                        ' SQLite adds no column with a time default; a trigger gives new rows the time
                        If col.Contains("DEFAULT (datetime('now','localtime'))") Then
                            col = col.Replace("DEFAULT (datetime('now','localtime'))", "")
                            out.Add("ALTER TABLE " & table & " ADD COLUMN " & col)
                            ' The trigger fills in the time whenever the inserted value is Null,
                            ' so a row that gives Null explicitly also gets the time. In Access a
                            ' default applies only when the column is left out.
                            out.Add("CREATE TRIGGER " & LastPart(table) & "_" & LastPart(def(0).Text) & "_NOW AFTER INSERT ON " & table &
                                    " WHEN NEW." & def(0).Text & " IS NULL BEGIN UPDATE " & table & " SET " & def(0).Text &
                                    "=datetime('now','localtime') WHERE rowid=NEW.rowid; END")
                        Else
                            out.Add("ALTER TABLE " & table & " ADD COLUMN " & col)
                        End If
                    Next
                    Return String.Join(";" & vbLf, out)
                ElseIf t(3).Is("ALTER") Then
                    Dim s As Integer = If(t(4).Is("COLUMN"), 5, 4)
                    ' Access converts stored values to the new column type; here existing values
                    ' stay as they were stored, and only the declared type changes.
                    Return AlterColumn(LastPart(table), t.GetRange(s, t.Count - s), db)
                End If
                Return Join(t)
            End If
            If t.Count > 3 AndAlso t(0).Is("CREATE") AndAlso t(1).Is("TABLE") AndAlso t(3).Kind = K.LPar Then
                Dim close As Integer = Closing(t, 3)
                Dim defs As New List(Of String)()
                For Each def As List(Of Tok) In SplitTop(t, 4, close)
                    defs.Add(ColumnDef(def))
                Next
                Return "CREATE TABLE " & t(2).Text & " (" & String.Join(", ", defs) & ")"
            End If
            Return Join(t)
        End Function

        ''' <summary>One column definition: name, Access type, and the rest (DEFAULT, NOT NULL, keys).</summary>
        Private Shared Function ColumnDef(def As List(Of Tok)) As String
            If def.Count < 2 OrElse def(0).Is("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN") Then Return Join(def)
            Dim typeName As String = def(1).Text.ToUpperInvariant()
            Dim rest As Integer = 2
            If rest < def.Count AndAlso def(rest).Kind = K.LPar Then rest = Closing(def, rest) + 1 ' TEXT(255)
            Dim mapped As String = SqliteType(typeName)
            Dim tail As New List(Of Tok)(def.Skip(rest))
            If typeName = "COUNTER" OrElse typeName = "AUTOINCREMENT" Then
                ' the counter is the key; drop Access's own PRIMARY KEY constraint on it
                Dim pk As Integer = tail.FindIndex(Function(x) x.Is("CONSTRAINT", "PRIMARY"))
                If pk >= 0 Then
                    Dim e As Integer = tail.FindIndex(pk, Function(x) x.Is("KEY"))
                    tail.RemoveRange(pk, e - pk + 1)
                End If
            End If
            Dim sb As New Text.StringBuilder(def(0).Text & " " & mapped)
            For i As Integer = 0 To tail.Count - 1
                If tail(i).Is("DEFAULT") AndAlso i + 1 < tail.Count Then
                    Dim v As Tok = tail(i + 1)
                    If v.Is("NOW", "DATE", "TIME") Then
                        sb.Append(" DEFAULT (datetime('now','localtime'))")
                        i += 1
                        If i + 2 < tail.Count AndAlso tail(i + 1).Kind = K.LPar Then i += 2
                        Continue For
                    End If
                    If v.Kind = K.Num AndAlso mapped.StartsWith("TEXT") Then
                        sb.Append(" DEFAULT " & Quote(v.Text))
                        i += 1
                        Continue For
                    End If
                End If
                sb.Append(" " & tail(i).Text)
            Next
            Return sb.ToString()
        End Function

        Private Shared Function SqliteType(access As String) As String
            Select Case access
                Case "COUNTER", "AUTOINCREMENT" : Return "INTEGER PRIMARY KEY AUTOINCREMENT"
                Case "INTEGER", "INT", "LONG", "BYTE", "SHORT", "SMALLINT", "INTEGER1", "INTEGER2", "INTEGER4" : Return "INTEGER"
                Case "SINGLE", "DOUBLE", "FLOAT", "REAL", "NUMBER" : Return "REAL"
                Case "CURRENCY", "MONEY" : Return "CURRENCY"
                Case "DATE", "DATETIME", "TIME", "TIMESTAMP" : Return "DATETIME"
                Case "TEXT", "MEMO", "CHAR", "VARCHAR", "LONGTEXT", "NOTE", "STRING", "LONGCHAR" : Return "TEXT COLLATE NOCASE"
                Case "YESNO", "BIT", "LOGICAL", "BOOLEAN" : Return "BOOLEAN"
                Case Else : Return access
            End Select
        End Function

        ''' <summary>ALTER TABLE t ALTER COLUMN c type: SQLite keeps each value as it is, so the column's
        ''' declared type is changed in the table's stored definition.</summary>
        Private Shared Function AlterColumn(table As String, def As List(Of Tok), db As SqliteConnection) As String
            Dim col As String = LastPart(def(0).Text)
            Dim newDef As String = ColumnDef(def)
            Dim createSql As String
            Dim version As Long
            Using c As New SqliteCommand("SELECT sql FROM sqlite_master WHERE type='table' AND name=@t COLLATE NOCASE", db)
                c.Parameters.AddWithValue("@t", table)
                createSql = TryCast(c.ExecuteScalar(), String)
            End Using
            If createSql Is Nothing Then Throw New OleDbException("Cannot find table '" & table & "'.", Nothing)
            Using c As New SqliteCommand("PRAGMA schema_version", db)
                version = CLng(c.ExecuteScalar())
            End Using
            ' the definition runs from the column name to the next comma or bracket at its level
            Dim m As Match = Regex.Match(createSql, "([(,]\s*)(\[?" & Regex.Escape(col) & "\]?|""" & Regex.Escape(col) & """)(\s[^,()]*(\([^)]*\)[^,()]*)*)?(?=[,)])", RegexOptions.IgnoreCase)
            If Not m.Success Then Throw New OleDbException("Cannot find field '" & col & "'.", Nothing)
            Dim newSql As String = createSql.Substring(0, m.Index) & m.Groups(1).Value & newDef & createSql.Substring(m.Index + m.Length)
            Return "PRAGMA writable_schema=ON; UPDATE sqlite_master SET sql=" & Quote(newSql) & " WHERE type='table' AND name=" & Quote(table) &
                   " COLLATE NOCASE; PRAGMA schema_version=" & (version + 1) & "; PRAGMA writable_schema=OFF; REINDEX " & table
        End Function

#End Region

#Region "Values"

        ''' <summary>A ? value as SQLite stores it: dates as 'yyyy-MM-dd HH:mm:ss', Single and Decimal
        ''' as REAL, True as 1; a type given with Add converts the value like OleDb does.</summary>
        Friend Shared Function ToSqlite(p As OleDbParameter) As Object
            Dim v As Object = p.Value
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            ' Only Date, Integer, Single and VarWChar convert the value. With any other declared
            ' type, such as Double, Currency or Boolean, the value reaches SQLite as the .NET type
            ' it already has, whereas OleDb converts it to the declared type.
            If p.HasType Then
                Select Case p.OleDbType
                    Case OleDbType.Date : v = Convert.ToDateTime(v)
                    Case OleDbType.Integer : v = Convert.ToInt32(v)
                    Case OleDbType.Single : v = Convert.ToSingle(v)
                    Case OleDbType.VarWChar : v = Convert.ToString(v)
                End Select
            End If
            If TypeOf v Is Date Then Return Iso(CDate(v))
            If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
            If TypeOf v Is Single Then Return CDbl(CDec(v))
            ' Decimal values, as Currency amounts arrive, go through Double here. They therefore
            ' lose the exact four-decimal fixed point that Access's Currency type keeps.
            If TypeOf v Is Decimal Then Return Convert.ToDouble(v)
            If TypeOf v Is Char Then Return v.ToString()
            Return v
        End Function

        Friend Shared Function Iso(d As Date) As String
            Return d.ToString(IsoFormat, Inv)
        End Function

        Private Shared ReadOnly IsoForms() As String = {"yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "yyyy-MM-dd HH:mm", "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-ddTHH:mm:ss.FFFFFFF"}
        Private Shared ReadOnly UsForms() As String = {"M/d/yyyy H:mm:ss", "M/d/yyyy H:mm", "M/d/yyyy", "M/d/yyyy h:mm:ss tt", "M/d/yyyy h:mm tt",
                                                "M-d-yyyy H:mm:ss", "M-d-yyyy", "M/d/yy", "M/d/yy H:mm:ss", "H:mm:ss", "H:mm"}
        Private Shared ReadOnly DayFirstForms() As String = {"d/M/yyyy H:mm:ss", "d/M/yyyy H:mm", "d/M/yyyy", "d-M-yyyy H:mm:ss", "d-M-yyyy", "d.M.yyyy H:mm:ss", "d.M.yyyy"}

        ''' <summary>A date written as text: ISO first; a #literal# month first as Access reads it (day
        ''' first when that cannot be a date); other text in the current culture first.</summary>
        Friend Shared Function ParseDate(s As String, literal As Boolean) As Object
            s = s.Trim()
            Dim d As Date
            If Date.TryParseExact(s, IsoForms, Inv, DateTimeStyles.None, d) Then Return d
            If Not literal AndAlso Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then Return d
            If Date.TryParseExact(s, UsForms, Inv, DateTimeStyles.None, d) Then Return d
            If Date.TryParseExact(s, DayFirstForms, Inv, DateTimeStyles.None, d) Then Return d
            If Date.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then Return d
            If Date.TryParse(s, Inv, DateTimeStyles.None, d) Then Return d
            Return Nothing
        End Function

        ''' <summary>A value as a date, or Nothing: text is parsed, a number is an Access day number.</summary>
        Friend Shared Function AsDate(v As Object) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
            If TypeOf v Is Date Then Return v
            If TypeOf v Is String Then Return ParseDate(CStr(v), False)
            If TypeOf v Is Double OrElse TypeOf v Is Long Then Return Date.FromOADate(Convert.ToDouble(v))
            Return Nothing
        End Function

        ''' <summary>One cell as SQLite holds it; DATETIME text as it is, for AccessSql to read.</summary>
        Friend Shared Function RawValue(r As SqliteDataReader, i As Integer, decl As String) As Object
            If r.IsDBNull(i) Then Return DBNull.Value
            If IsDateDecl(decl) Then
                Try
                    Return r.GetString(i)
                Catch ex As InvalidCastException
                End Try
            End If
            Try
                Return r.GetValue(i)
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                Try
                    Return r.GetString(i)
                Catch ex2 As InvalidCastException
                    Return DBNull.Value
                End Try
            End Try
        End Function

        Private Shared Function IsDateDecl(decl As String) As Boolean
            decl = If(decl, "").ToUpperInvariant()
            Return decl.Contains("DATE") OrElse decl.Contains("TIME")
        End Function

        Private Shared ReadOnly IsoText As New Regex("^\d{4}-\d{2}-\d{2}( \d{2}:\d{2}(:\d{2})?)?$")

        ''' <summary>The .NET type of a result column: by the declared type of a table column, else by
        ''' the values of an expression column.</summary>
        Friend Shared Function ColumnType(decl As String, rows As List(Of Object()), i As Integer) As Type
            Dim d As String = If(decl, "").ToUpperInvariant()
            If IsDateDecl(d) Then Return GetType(Date)
            If d.Contains("BOOL") OrElse d = "BIT" OrElse d.Contains("YESNO") Then Return GetType(Boolean)
            If d.Contains("CURRENCY") OrElse d.Contains("MONEY") OrElse d.Contains("DEC") OrElse d.Contains("NUMERIC") Then Return GetType(Decimal)
            If d.Contains("CHAR") OrElse d.Contains("TEXT") OrElse d.Contains("CLOB") OrElse d.Contains("MEMO") Then Return GetType(String)
            Dim ints As Boolean = True, nums As Boolean = True, dates As Boolean = True, big As Boolean = False, any As Boolean = False
            For Each row As Object() In rows
                Dim v As Object = row(i)
                If TypeOf v Is DBNull Then Continue For
                any = True
                If TypeOf v Is Long Then
                    If CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue Then big = True
                    dates = False
                ElseIf TypeOf v Is Double Then
                    ints = False : dates = False
                ElseIf TypeOf v Is String Then
                    ints = False : nums = False
                    If dates AndAlso Not IsoText.IsMatch(CStr(v)) Then dates = False
                Else
                    ints = False : nums = False : dates = False
                End If
            Next
            If d.Contains("INT") Then Return If(big, GetType(Long), GetType(Integer))
            If d.Contains("REAL") OrElse d.Contains("FLOA") OrElse d.Contains("DOUB") Then Return GetType(Double)
            If Not any Then Return GetType(String)
            If ints Then Return If(big, GetType(Long), GetType(Integer))
            If nums Then Return GetType(Double)
            If dates Then Return GetType(Date)
            Return GetType(String)
        End Function

        Friend Shared Function ConvertTo(v As Object, type As Type) As Object
            If TypeOf v Is DBNull OrElse v.GetType() Is type Then Return v
            Try
                If type Is GetType(Date) Then
                    Dim d As Object = AsDate(v)
                    Return If(d Is Nothing, DBNull.Value, d)
                End If
                If type Is GetType(String) Then Return AsText(v)
                If TypeOf v Is String Then
                    If Trim(CStr(v)) = "" Then Return DBNull.Value
                    v = Double.Parse(CStr(v), NumberStyles.Float, Inv)
                End If
                If type Is GetType(Integer) AndAlso TypeOf v Is Double Then v = Math.Round(CDbl(v))
                Return Convert.ChangeType(v, type, Inv)
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException OrElse TypeOf ex Is InvalidCastException
                Return DBNull.Value
            End Try
        End Function

        ''' <summary>A value as text the way Access shows it in a join or a string function.</summary>
        Friend Shared Function AsText(v As Object) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            ' The "R" format keeps up to 17 significant digits, so 0.1 + 0.2 joins as
            ' "0.30000000000000004". Access shows such a Double with 15 significant digits, as
            ' "0.3".
            If TypeOf v Is Double Then Return CDbl(v).ToString("R", CultureInfo.CurrentCulture)
            If TypeOf v Is Byte() Then Return Text.Encoding.UTF8.GetString(CType(v, Byte()))
            Return Convert.ToString(v, CultureInfo.CurrentCulture)
        End Function

#End Region

#Region "Functions"

        Private Shared _registered As Boolean

        Friend Shared Sub RegisterFunctions()
            If _registered Then Exit Sub
            _registered = True
            ' Only these functions are supplied. Other Access functions such as IIf, Nz or Year
            ' are not, so a query using one runs only if SQLite has its own function of that name.
            For Each f As Type In {GetType(AccessFnInstr), GetType(AccessFnUCase), GetType(AccessFnLCase), GetType(AccessFnLeft), GetType(AccessFnRight), GetType(AccessFnMid),
                                   GetType(AccessFnLen), GetType(AccessFnVal), GetType(AccessFnCDate), GetType(AccessFnNow), GetType(AccessFnDate), GetType(AccessFnDateAdd),
                                   GetType(AccessFnDateDiff), GetType(AccessFnDatePart), GetType(AccessFnFormat), GetType(AccessFnDateValueAs), GetType(AccessFnConcat)}
                SqliteFunction.RegisterFunction(f)
            Next
        End Sub

        ''' <summary>VBA date pattern letters as .NET ones: m after h (or before s) and n are minutes.</summary>
        Friend Shared Function NetDatePattern(p As String) As String
            Dim ampm As Boolean = Regex.IsMatch(p, "AM/PM|A/P", RegexOptions.IgnoreCase)
            Dim sb As New Text.StringBuilder()
            Dim lastWasHour As Boolean = False
            Dim i As Integer = 0
            While i < p.Length
                Dim c As Char = Char.ToLowerInvariant(p(i))
                Dim j As Integer = i
                While j < p.Length AndAlso Char.ToLowerInvariant(p(j)) = c
                    j += 1
                End While
                Dim n As Integer = j - i
                Select Case c
                    Case "d"c : sb.Append(New String("d"c, n)) : lastWasHour = False
                    Case "y"c : sb.Append(If(n >= 3, "yyyy", "yy")) : lastWasHour = False
                    Case "h"c : sb.Append(New String(If(ampm, "h"c, "H"c), Math.Min(n, 2))) : lastWasHour = True
                    Case "n"c : sb.Append(New String("m"c, Math.Min(n, 2))) : lastWasHour = False
                    Case "s"c : sb.Append(New String("s"c, Math.Min(n, 2))) : lastWasHour = False
                    Case "m"c
                        Dim rest As String = p.Substring(j).TrimStart(":"c, " "c)
                        Dim minutes As Boolean = n <= 2 AndAlso (lastWasHour OrElse rest.StartsWith("s", StringComparison.OrdinalIgnoreCase))
                        sb.Append(New String(If(minutes, "m"c, "M"c), n))
                        lastWasHour = False
                    Case "a"c
                        If Regex.IsMatch(p.Substring(i), "^AM/PM", RegexOptions.IgnoreCase) Then
                            sb.Append("tt") : j = i + 5
                        ElseIf Regex.IsMatch(p.Substring(i), "^A/P", RegexOptions.IgnoreCase) Then
                            sb.Append("t") : j = i + 3
                        Else
                            sb.Append("'a'")
                        End If
                    Case ":"c, "/"c, " "c, "-"c, "."c, ","c
                        sb.Append(p, i, n)
                    Case Else
                        sb.Append("'" & p.Substring(i, n).Replace("'", "") & "'")
                        lastWasHour = False
                End Select
                i = j
            End While
            Return sb.ToString()
        End Function

        Private Shared ReadOnly NamedDate() As String = {"general date", "long date", "medium date", "short date", "long time", "medium time", "short time"}

        Friend Shared Function IsDatePattern(p As String) As Boolean
            If Array.IndexOf(NamedDate, p.ToLowerInvariant()) >= 0 Then Return True
            Return Regex.IsMatch(p, "^[dmyhnsDMYHNS/:\-\. ,]+$|AM/PM", RegexOptions.None) AndAlso Regex.IsMatch(p, "[dmyDMY]|[hH]")
        End Function

        ''' <summary>Access FORMAT(value, pattern): numbers with .NET/VBA number patterns, dates with VBA
        ''' date patterns, named formats as VBA's Format has them.</summary>
        Friend Shared Function FormatValue(v As Object, pattern As String) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            If pattern Is Nothing OrElse pattern = "" Then Return AsText(v)
            If IsDatePattern(pattern) Then
                Dim d As Object = AsDate(v)
                If d Is Nothing Then Return AsText(v)
                If Array.IndexOf(NamedDate, pattern.ToLowerInvariant()) >= 0 Then Return Format(CDate(d), pattern)
                Return CDate(d).ToString(NetDatePattern(pattern), CultureInfo.CurrentCulture)
            End If
            If TypeOf v Is String Then
                Dim x As Double
                If Not Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.CurrentCulture, x) Then Return CStr(v)
                v = x
            End If
            Return Format(v, pattern)
        End Function

        ''' <summary>The date FORMAT(value, date pattern) stands for where it is stored or compared:
        ''' the parts the pattern shows, as 'yyyy-MM-dd HH:mm:ss'.</summary>
        Friend Shared Function DateValueAs(v As Object, pattern As String) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            Dim d As Object = Nothing
            Dim parsed As Date
            If TypeOf v Is String AndAlso Date.TryParseExact(CStr(v), NetDatePattern(pattern), CultureInfo.CurrentCulture, DateTimeStyles.None, parsed) Then d = parsed
            If d Is Nothing Then d = AsDate(v)
            If d Is Nothing Then Return v
            Dim p As String = NetDatePattern(pattern)
            Dim dt As Date = CDate(d)
            If Not Regex.IsMatch(p, "[Hh]") Then dt = dt.Date
            If Not p.Contains("s") Then dt = dt.AddSeconds(-dt.Second)
            Return Iso(dt)
        End Function

        Private Shared Function Arg(a() As Object, i As Integer) As Object
            Return If(i < a.Length, a(i), DBNull.Value)
        End Function

        Private Shared Function Nul(v As Object) As Boolean
            Return v Is Nothing OrElse TypeOf v Is DBNull
        End Function

        ''' <summary>Calls one Access function; a date result is returned as 'yyyy-MM-dd HH:mm:ss'.</summary>
        Friend Shared Function CallFunction(name As String, a() As Object) As Object
            Select Case name
                Case "INSTR"
                    Dim start As Integer = 1
                    Dim s As Object = a(0), f As Object = Arg(a, 1)
                    ' Matching is always case-insensitive. A four-argument call, which in Access
                    ' adds a compare method, is read here as if its first two arguments were the
                    ' strings.
                    If a.Length = 3 Then start = CInt(Convert.ToDouble(a(0))) : s = a(1) : f = a(2)
                    If Nul(s) OrElse Nul(f) Then Return DBNull.Value
                    Return CLng(InStr(start, AsText(s), AsText(f), CompareMethod.Text))
                Case "UCASE" : Return If(Nul(a(0)), DBNull.Value, CObj(AsText(a(0)).ToUpper()))
                Case "LCASE" : Return If(Nul(a(0)), DBNull.Value, CObj(AsText(a(0)).ToLower()))
                Case "ALEFT" : Return If(Nul(a(0)), DBNull.Value, CObj(Strings.Left(AsText(a(0)), CInt(Convert.ToDouble(a(1))))))
                Case "ARIGHT" : Return If(Nul(a(0)), DBNull.Value, CObj(Strings.Right(AsText(a(0)), CInt(Convert.ToDouble(a(1))))))
                Case "MID"
                    If Nul(a(0)) Then Return DBNull.Value
                    If a.Length > 2 Then Return Mid(AsText(a(0)), CInt(Convert.ToDouble(a(1))), CInt(Convert.ToDouble(a(2))))
                    Return Mid(AsText(a(0)), CInt(Convert.ToDouble(a(1))))
                Case "LEN" : Return If(Nul(a(0)), DBNull.Value, CObj(CLng(AsText(a(0)).Length)))
                Case "VAL" : Return If(Nul(a(0)), DBNull.Value, CObj(Val(AsText(a(0)))))
                Case "CDATE"
                    Dim d As Object = AsDate(a(0))
                    If d Is Nothing Then Return DBNull.Value
                    Return Iso(CDate(d))
                Case "NOW" : Return Iso(Now)
                Case "DATE" : Return Iso(Today)
                Case "DATEADD"
                    Dim d As Object = AsDate(a(2))
                    If d Is Nothing OrElse Nul(a(1)) Then Return DBNull.Value
                    Return Iso(DateAdd(AsText(a(0)), Convert.ToDouble(a(1)), CDate(d)))
                Case "DATEDIFF"
                    Dim d1 As Object = AsDate(a(1)), d2 As Object = AsDate(a(2))
                    If d1 Is Nothing OrElse d2 Is Nothing Then Return DBNull.Value
                    Return DateDiff(AsText(a(0)), CDate(d1), CDate(d2))
                Case "DATEPART"
                    Dim d As Object = AsDate(a(1))
                    If d Is Nothing Then Return DBNull.Value
                    Return CLng(DatePart(AsText(a(0)), CDate(d)))
                Case "FORMAT" : Return FormatValue(a(0), If(a.Length > 1 AndAlso Not Nul(a(1)), AsText(a(1)), ""))
                Case "DATEVALUE_AS" : Return DateValueAs(a(0), AsText(a(1)))
                Case "ACONCAT"
                    Dim sb As New Text.StringBuilder()
                    For Each v As Object In a
                        sb.Append(AsText(v))
                    Next
                    Return sb.ToString()
            End Select
            Return DBNull.Value
        End Function

#End Region

    End Class

    ''' <summary>An Access function for SQLite; the name comes from the SqliteFunction attribute.</summary>
    Friend MustInherit Class AccessFunction
        Inherits SqliteFunction
        Private ReadOnly _name As String = DirectCast(Attribute.GetCustomAttribute(Me.GetType(), GetType(SqliteFunctionAttribute)), SqliteFunctionAttribute).Name
        Public Overrides Function Invoke(args() As Object) As Object
            Return AccessSql.CallFunction(_name, args)
        End Function
    End Class

    <SqliteFunction(Name:="INSTR", Arguments:=-1, FuncType:=FunctionType.Scalar)> Friend Class AccessFnInstr : Inherits AccessFunction : End Class
    <SqliteFunction(Name:="UCASE", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class AccessFnUCase : Inherits AccessFunction : End Class
    <SqliteFunction(Name:="LCASE", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class AccessFnLCase : Inherits AccessFunction : End Class
    <SqliteFunction(Name:="ALEFT", Arguments:=2, FuncType:=FunctionType.Scalar)> Friend Class AccessFnLeft : Inherits AccessFunction : End Class
    <SqliteFunction(Name:="ARIGHT", Arguments:=2, FuncType:=FunctionType.Scalar)> Friend Class AccessFnRight : Inherits AccessFunction : End Class
    <SqliteFunction(Name:="MID", Arguments:=-1, FuncType:=FunctionType.Scalar)> Friend Class AccessFnMid : Inherits AccessFunction : End Class
    <SqliteFunction(Name:="LEN", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class AccessFnLen : Inherits AccessFunction : End Class
    <SqliteFunction(Name:="VAL", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class AccessFnVal : Inherits AccessFunction : End Class
    <SqliteFunction(Name:="CDATE", Arguments:=1, FuncType:=FunctionType.Scalar)> Friend Class AccessFnCDate : Inherits AccessFunction : End Class
    <SqliteFunction(Name:="NOW", Arguments:=0, FuncType:=FunctionType.Scalar)> Friend Class AccessFnNow : Inherits AccessFunction : End Class
    <SqliteFunction(Name:="DATE", Arguments:=0, FuncType:=FunctionType.Scalar)> Friend Class AccessFnDate : Inherits AccessFunction : End Class
    <SqliteFunction(Name:="DATEADD", Arguments:=3, FuncType:=FunctionType.Scalar)> Friend Class AccessFnDateAdd : Inherits AccessFunction : End Class
    ''' <summary>
    ''' Fixed at three arguments, so Access's optional first-day-of-week and first-week-of-year
    ''' arguments cannot be passed. DATEPART below is likewise fixed at two.
    ''' </summary>
    <SqliteFunction(Name:="DATEDIFF", Arguments:=3, FuncType:=FunctionType.Scalar)> Friend Class AccessFnDateDiff : Inherits AccessFunction : End Class
    <SqliteFunction(Name:="DATEPART", Arguments:=2, FuncType:=FunctionType.Scalar)> Friend Class AccessFnDatePart : Inherits AccessFunction : End Class
    <SqliteFunction(Name:="FORMAT", Arguments:=-1, FuncType:=FunctionType.Scalar)> Friend Class AccessFnFormat : Inherits AccessFunction : End Class
    <SqliteFunction(Name:="DATEVALUE_AS", Arguments:=2, FuncType:=FunctionType.Scalar)> Friend Class AccessFnDateValueAs : Inherits AccessFunction : End Class
    <SqliteFunction(Name:="ACONCAT", Arguments:=-1, FuncType:=FunctionType.Scalar)> Friend Class AccessFnConcat : Inherits AccessFunction : End Class

End Namespace
