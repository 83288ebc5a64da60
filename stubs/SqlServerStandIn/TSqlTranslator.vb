' SQL Server stand-in over SQLite: turns the T-SQL forms that the project sends into SQLite, statement
' by statement. GO batches and IF [NOT] EXISTS (...) blocks become TSqlSteps that StandInCommand runs
' in turn. Only the forms that the project's statements use are translated.
Imports System.Text.RegularExpressions

''' <summary>One SQLite statement, or an IF whose Condition (a SELECT giving 0 or 1) picks a branch.</summary>
Friend Class TSqlStep
    Public Sql As String
    Public Condition As String
    Public ThenSteps As New List(Of TSqlStep)
    Public ElseSteps As New List(Of TSqlStep)
End Class

Friend Module TSqlTranslator

    Private ReadOnly CharTypes As String() = {"CHAR", "VARCHAR", "NCHAR", "NVARCHAR", "TEXT", "NTEXT"}

    Private Const TablesView As String =
        "(SELECT name COLLATE NOCASE AS TABLE_NAME, 'dbo' AS TABLE_SCHEMA, 'main' AS TABLE_CATALOG, " &
        "CASE type WHEN 'view' THEN 'VIEW' ELSE 'BASE TABLE' END AS TABLE_TYPE FROM sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite%')"
    Private Const ColumnsView As String =
        "(SELECT m.name COLLATE NOCASE AS TABLE_NAME, p.name COLLATE NOCASE AS COLUMN_NAME, 'dbo' AS TABLE_SCHEMA, 'main' AS TABLE_CATALOG, " &
        "p.cid + 1 AS ORDINAL_POSITION, replace(lower(CASE WHEN instr(p.type, '(') > 0 THEN substr(p.type, 1, instr(p.type, '(') - 1) ELSE p.type END), 'integer', 'int') AS DATA_TYPE, " &
        "CASE WHEN instr(p.type, '(') > 0 THEN CAST(substr(p.type, instr(p.type, '(') + 1) AS INTEGER) END AS CHARACTER_MAXIMUM_LENGTH, " &
        "CASE WHEN p.""notnull"" = 0 AND p.pk = 0 THEN 'YES' ELSE 'NO' END AS IS_NULLABLE, p.dflt_value AS COLUMN_DEFAULT " &
        "FROM sqlite_master m JOIN pragma_table_info(m.name) p WHERE m.type IN ('table','view'))"
    Private Const IndexesView As String = "(SELECT name COLLATE NOCASE AS name FROM sqlite_master WHERE type = 'index')"
    ''' <summary>SQLite keeps no catalogue of named constraints (and ALTER TABLE ... DROP CONSTRAINT drops nothing here).</summary>
    Private Const ConstraintsView As String =
        "(SELECT name COLLATE NOCASE AS TABLE_NAME, 'dbo' AS TABLE_SCHEMA, NULL AS CONSTRAINT_NAME, NULL AS CONSTRAINT_TYPE FROM sqlite_master WHERE 0)"

    <ThreadStatic> Private _isDateColumn As Func(Of String, Boolean)
    <ThreadStatic> Private _ownDb As String
    <ThreadStatic> Private _connection As StandInConnection

    ''' <summary>The other databases that the last translated text names, as in [Ident].[dbo].[T].</summary>
    <ThreadStatic> Friend Databases As HashSet(Of String)

    ''' <summary>For each SELECT of the last translated text, in order, the type that SQL Server gives
    ''' each of its columns where the expression's text fixes it (Nothing where a table's column does).</summary>
    <ThreadStatic> Friend SelectTypes As List(Of Type())

    ''' <summary>The steps that run a T-SQL command text on SQLite. isDateColumn tells whether a column
    ''' name is a datetime one, for a bare 'yyyyMMdd' compared with it; ownDb is the connection's own
    ''' database, whose name before .dbo. is dropped; connection tells the declared types of its tables.</summary>
    Friend Function Translate(tsql As String, Optional isDateColumn As Func(Of String, Boolean) = Nothing, Optional ownDb As String = Nothing,
                              Optional connection As StandInConnection = Nothing) As List(Of TSqlStep)
        _isDateColumn = isDateColumn
        _ownDb = ownDb
        _connection = connection
        Databases = New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        SelectTypes = New List(Of Type())
        Dim steps As New List(Of TSqlStep)
        For Each batch In If(tsql.IndexOf("GO", StringComparison.OrdinalIgnoreCase) < 0, {tsql},
                             Regex.Split(tsql, "^\s*GO\s*;?\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase))
            Dim t = Tokenize(batch)
            Dim pos = 0
            steps.AddRange(Block(t, pos, False))
        Next
        Return steps
    End Function

    ''' <summary>The tokens of sql: white space, 'strings' (N'...' without its N), [names], "names", words,
    ''' numbers, two-character operators and single characters; a comment becomes one space.</summary>
    Private Function Tokenize(sql As String) As List(Of String)
        Dim t As New List(Of String)
        Dim i = 0, n = sql.Length
        Dim isWord = Function(c As Char) Char.IsLetter(c) OrElse Char.IsNumber(c) OrElse "_@#$".IndexOf(c) >= 0
        While i < n
            Dim c = sql(i), j = i + 1
            Dim nx = If(j < n, sql(j), ControlChars.NullChar)
            Dim closeAt = -1
            If Char.IsWhiteSpace(c) Then
                While j < n AndAlso Char.IsWhiteSpace(sql(j))
                    j += 1
                End While
            ElseIf c = "-"c AndAlso nx = "-"c Then
                j = sql.IndexOf(ControlChars.Lf, i)
                If j < 0 Then j = n
                t.Add(" ") : i = j : Continue While
            ElseIf c = "/"c AndAlso nx = "*"c AndAlso sql.IndexOf("*/", i + 2, StringComparison.Ordinal) >= 0 Then
                t.Add(" ") : i = sql.IndexOf("*/", i + 2, StringComparison.Ordinal) + 2 : Continue While
            ElseIf c = "'"c OrElse (c = "N"c OrElse c = "n"c) AndAlso nx = "'"c Then
                ' A string runs to the quote that no second quote follows (or, unclosed, to its last quote).
                Dim k = If(c = "'"c, i + 1, i + 2)
                Do
                    Dim q = sql.IndexOf("'"c, k)
                    If q < 0 Then Exit Do
                    closeAt = q
                    If q + 1 >= n OrElse sql(q + 1) <> "'"c Then Exit Do
                    k = q + 2
                Loop
                If closeAt >= 0 Then
                    t.Add(sql.Substring(If(c = "'"c, i, i + 1), closeAt + 1 - If(c = "'"c, i, i + 1))) : i = closeAt + 1 : Continue While
                End If
                If c <> "'"c Then
                    While j < n AndAlso isWord(sql(j))
                        j += 1
                    End While
                End If
            ElseIf (c = "["c OrElse c = """"c) AndAlso sql.IndexOf(If(c = "["c, "]"c, """"c), j) >= 0 Then
                j = sql.IndexOf(If(c = "["c, "]"c, """"c), j) + 1
            ElseIf Char.IsLetter(c) OrElse "_@#$".IndexOf(c) >= 0 Then
                While j < n AndAlso isWord(sql(j))
                    j += 1
                End While
            ElseIf Char.IsDigit(c) Then
                While j < n AndAlso Char.IsDigit(sql(j))
                    j += 1
                End While
                If j + 1 < n AndAlso sql(j) = "."c AndAlso Char.IsDigit(sql(j + 1)) Then
                    j += 1
                    While j < n AndAlso Char.IsDigit(sql(j))
                        j += 1
                    End While
                End If
            ElseIf j < n AndAlso {"<=", ">=", "<>", "!=", "||"}.Contains(sql.Substring(i, 2)) Then
                j += 1
            End If
            t.Add(sql.Substring(i, j - i))
            i = j
        End While
        Return t
    End Function

    Private Function Up(t As String) As String
        Return t.ToUpperInvariant()
    End Function

    Private Function IsWs(t As String) As Boolean
        Return t.Length > 0 AndAlso Char.IsWhiteSpace(t(0))
    End Function

    ''' <summary>The n-th last token of o that is not white space, or Nothing.</summary>
    Private Function LastSig(o As List(Of String), n As Integer) As String
        For j = o.Count - 1 To 0 Step -1
            If Not IsWs(o(j)) Then
                n -= 1
                If n = 0 Then Return o(j)
            End If
        Next
        Return Nothing
    End Function

    Private Function Bare(t As String) As String
        If t.StartsWith("[", StringComparison.Ordinal) OrElse t.StartsWith("""", StringComparison.Ordinal) Then Return t.Substring(1, t.Length - 2)
        Return t
    End Function

    Private Function Quote(s As String) As String
        Return "'" & s.Replace("'", "''") & "'"
    End Function

    ''' <summary>Index of the next token after i that is not white space, or t.Count.</summary>
    Private Function NextTok(t As List(Of String), i As Integer) As Integer
        i += 1
        While i < t.Count AndAlso IsWs(t(i))
            i += 1
        End While
        Return i
    End Function

    Private Function Skip(t As List(Of String), i As Integer) As Integer
        While i < t.Count AndAlso IsWs(t(i))
            i += 1
        End While
        Return i
    End Function

    Private Function UpAt(t As List(Of String), i As Integer) As String
        Return If(i < t.Count, Up(t(i)), "")
    End Function

    ''' <summary>Index of the ")" that closes the "(" at i.</summary>
    Private Function Closing(t As List(Of String), i As Integer) As Integer
        Dim depth = 0
        For j = i To t.Count - 1
            If t(j) = "(" Then depth += 1
            If t(j) = ")" Then
                depth -= 1
                If depth = 0 Then Return j
            End If
        Next
        Return t.Count - 1
    End Function

    ''' <summary>Splits t(from..upto-1) at the commas outside parentheses.</summary>
    Private Function SplitCommas(t As List(Of String), from As Integer, upto As Integer) As List(Of List(Of String))
        Dim parts As New List(Of List(Of String)) From {New List(Of String)}
        Dim depth = 0
        For j = from To upto - 1
            If t(j) = "(" Then depth += 1
            If t(j) = ")" Then depth -= 1
            If t(j) = "," AndAlso depth = 0 Then
                parts.Add(New List(Of String))
            Else
                parts(parts.Count - 1).Add(t(j))
            End If
        Next
        Return parts
    End Function

    ' ---- statements and control flow ----

    Private Function Block(t As List(Of String), ByRef pos As Integer, untilEnd As Boolean) As List(Of TSqlStep)
        Dim steps As New List(Of TSqlStep)
        Do
            pos = Skip(t, pos)
            While pos < t.Count AndAlso t(pos) = ";"
                pos = Skip(t, pos + 1)
            End While
            If pos >= t.Count Then Exit Do
            If untilEnd AndAlso Up(t(pos)) = "END" Then
                pos += 1
                Exit Do
            End If
            steps.AddRange(One(t, pos))
        Loop
        Return steps
    End Function

    ''' <summary>One statement, an IF with its branches, or a BEGIN ... END block, from pos.</summary>
    Private Function One(t As List(Of String), ByRef pos As Integer) As List(Of TSqlStep)
        Dim u = Up(t(pos))
        If u = "BEGIN" AndAlso Not {"TRAN", "TRANSACTION"}.Contains(UpAt(t, NextTok(t, pos))) Then
            pos += 1
            Return Block(t, pos, True)
        End If
        If u = "IF" Then
            Dim i = NextTok(t, pos)
            Dim negate = UpAt(t, i) = "NOT"
            If negate Then i = NextTok(t, i)
            If UpAt(t, i) <> "EXISTS" Then Throw New NotSupportedException("SQL Server stand-in: IF without EXISTS")
            Dim open = NextTok(t, i)
            Dim close = Closing(t, open)
            Dim s As New TSqlStep With {
                .Condition = "SELECT " & If(negate, "NOT ", "") & "EXISTS " & String.Concat(Expr(t.GetRange(open, close - open + 1)))}
            pos = NextTok(t, close)
            s.ThenSteps = One(t, pos)
            Dim e = Skip(t, pos)
            If UpAt(t, e) = ";" Then e = NextTok(t, e)
            If UpAt(t, e) = "ELSE" Then
                pos = NextTok(t, e)
                s.ElseSteps = One(t, pos)
            End If
            Return New List(Of TSqlStep) From {s}
        End If
        ' A plain statement runs to ";", to the END or ELSE of the block around it, or to the first
        ' word of a next statement: T-SQL needs no separator between statements.
        Dim start = pos, depth = 0, cases = 0, first = u, sawValues = False, prev = ""
        While pos < t.Count
            Dim w = Up(t(pos))
            If IsWs(w) Then
                pos += 1
                Continue While
            End If
            If w = "(" Then depth += 1
            If w = ")" Then depth -= 1
            If w = "CASE" Then cases += 1
            If depth = 0 AndAlso (w = ";" OrElse cases = 0 AndAlso (w = "END" OrElse w = "ELSE")) Then Exit While
            If w = "END" AndAlso cases > 0 Then cases -= 1
            If depth = 0 AndAlso w = "VALUES" Then sawValues = True
            If depth = 0 AndAlso pos > start AndAlso prev <> "ON" AndAlso prev <> "FOR" AndAlso
                Not (first = "ALTER" AndAlso (w = "ALTER" OrElse w = "DROP")) AndAlso (
                {"INSERT", "DELETE", "CREATE", "ALTER", "DROP", "IF", "BEGIN", "EXEC", "EXECUTE", "DECLARE", "PRINT"}.Contains(w) OrElse
                w = "UPDATE" AndAlso prev <> "ON" OrElse
                w = "SET" AndAlso first <> "UPDATE" OrElse
                w = "SELECT" AndAlso Not {"UNION", "ALL", "EXCEPT", "INTERSECT"}.Contains(prev) AndAlso
                    (first = "INSERT" AndAlso sawValues OrElse {"UPDATE", "DELETE", "SET", "EXEC", "CREATE", "ALTER", "DROP"}.Contains(first))) Then Exit While
            prev = w
            pos += 1
        End While
        Return Statement(t.GetRange(start, pos - start)).Select(Function(q) New TSqlStep With {.Sql = q}).ToList()
    End Function

    Private Function Statement(t As List(Of String)) As List(Of String)
        Dim w = t.Where(Function(x) Not IsWs(x)).Select(Function(x) Up(Bare(x))).ToList()
        Dim none As New List(Of String)
        Dim at = Function(k As Integer) If(k < w.Count, w(k), "")
        If at(0) = "SET" AndAlso at(1) <> "" AndAlso Not at(1).StartsWith("@", StringComparison.Ordinal) Then Return none
        If {"BEGIN", "COMMIT", "ROLLBACK"}.Contains(at(0)) AndAlso {"TRAN", "TRANSACTION", ""}.Contains(at(1)) Then Return none
        If at(0) = "CREATE" AndAlso at(1) = "TABLE" Then Return New List(Of String) From {CreateTable(t)}.Concat(IdentitySeed(t)).ToList()
        If at(0) = "CREATE" AndAlso w.Take(4).Contains("INDEX") Then Return New List(Of String) From {CreateIndex(t)}
        If at(0) = "ALTER" AndAlso at(1) = "TABLE" Then Return AlterTable(t)
        If (at(0) = "EXEC" OrElse at(0) = "EXECUTE") AndAlso at(1) = "SP_RENAME" Then Return New List(Of String) From {Rename(t)}
        If at(0) = "SELECT" AndAlso TopLevel(t, 0, "INTO") < TopLevel(t, 0, "FROM") Then
            Dim intoAt = TopLevel(t, 0, "INTO"), k = intoAt + 1
            Dim name = TableName(t, k)
            Return New List(Of String) From {"CREATE TABLE [" & Bare(name) & "] AS " & String.Concat(Expr(NestedJoins(t.GetRange(0, intoAt).Concat(t.Skip(k)).ToList())))}
        End If
        If at(0) = "INSERT" Then t = InsertColumns(t)
        If at(0) = "UPDATE" Then t = UpdateFrom(NoDbo(t))
        If at(0) = "DELETE" AndAlso at(1) <> "FROM" Then t = DeleteFrom(NoDbo(t))
        If at(0) = "SELECT" Then SelectTypes.Add(ColumnTypes(t.Where(Function(x) Not IsWs(x)).ToList()))
        Return New List(Of String) From {String.Concat(Expr(NestedJoins(t)))}
    End Function

    ' ---- DDL ----

    Private Function TableName(t As List(Of String), ByRef i As Integer) As String
        ' [dbo].[T], dbo.T or T, from i; leaves i after the name.
        i = Skip(t, i)
        Dim name = t(i)
        If NextTok(t, i) < t.Count AndAlso t(NextTok(t, i)) = "." Then
            i = NextTok(t, NextTok(t, i))
            name = t(i)
        End If
        i += 1
        Return name
    End Function

    Private Function CreateTable(t As List(Of String)) As String
        Dim i = NextTok(t, NextTok(t, NextTok(t, -1)))
        Dim name = TableName(t, i)
        Dim open = Skip(t, i)
        Dim close = Closing(t, open)
        Dim identity As String = Nothing
        Dim items As New List(Of String)
        For Each part In SplitCommas(t, open + 1, close)
            If part.All(AddressOf IsWs) Then Continue For
            Dim first = Up(Bare(part.First(Function(x) Not IsWs(x))))
            If {"CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK"}.Contains(first) Then
                items.Add("#" & String.Concat(Clean(part)))
            Else
                Dim id As String = Nothing
                items.Add(ColumnDef(part, id))
                If id IsNot Nothing Then identity = id
            End If
        Next
        ' A table-level key on the IDENTITY column is already the column's INTEGER PRIMARY KEY.
        Dim kept = items.Where(Function(x) Not x.StartsWith("#", StringComparison.Ordinal) OrElse identity Is Nothing OrElse
                                    Not Regex.IsMatch(x, "PRIMARY\s+KEY\s*\(\s*[\[""]?" & Regex.Escape(identity) & "[\]""]?\s*(ASC|DESC)?\s*\)", RegexOptions.IgnoreCase))
        Return "CREATE TABLE " & name & " (" & String.Join(", ", kept.Select(Function(x) x.TrimStart("#"c).Trim())) & ")"
    End Function

    ''' <summary>IDENTITY(seed, ...) with a seed above 1: the table's AUTOINCREMENT counter starts just below the seed.</summary>
    Private Function IdentitySeed(t As List(Of String)) As List(Of String)
        Dim i = NextTok(t, NextTok(t, NextTok(t, -1)))
        Dim name = Bare(TableName(t, i))
        Dim w = t.Where(Function(x) Not IsWs(x)).ToList()
        Dim k = w.FindIndex(Function(x) Up(x) = "IDENTITY")
        Dim seed As Long
        If k < 0 OrElse k + 2 >= w.Count OrElse w(k + 1) <> "(" OrElse Not Long.TryParse(w(k + 2), seed) OrElse seed <= 1 Then Return New List(Of String)
        Return New List(Of String) From {"INSERT INTO sqlite_sequence (name, seq) VALUES (" & Quote(name) & ", " & (seed - 1) & ")"}
    End Function

    ''' <summary>Drops what SQLite has no use for: CLUSTERED, WITH (...) options, ON [PRIMARY], (MAX).</summary>
    Private Function Clean(part As List(Of String)) As List(Of String)
        Dim o As New List(Of String)
        Dim i = 0
        While i < part.Count
            Dim u = Up(part(i))
            Dim n = NextTok(part, i)
            If u = "CLUSTERED" OrElse u = "NONCLUSTERED" OrElse u = "ROWGUIDCOL" Then
                i += 1
            ElseIf u = "WITH" AndAlso UpAt(part, n) = "(" Then
                i = Closing(part, n) + 1
            ElseIf u = "ON" AndAlso Up(Bare(If(n < part.Count, part(n), ""))) = "PRIMARY" Then
                i = n + 1
            ElseIf u = "(" AndAlso UpAt(part, n) = "MAX" Then
                i = NextTok(part, n) + 1
            Else
                o.Add(part(i))
                i += 1
            End If
        End While
        Return o
    End Function

    ''' <summary>A column definition; an IDENTITY column becomes INTEGER PRIMARY KEY AUTOINCREMENT.</summary>
    Private Function ColumnDef(part As List(Of String), ByRef identity As String) As String
        Dim c = Clean(part)
        Dim i = Skip(c, 0)
        Dim name = c(i)
        If c.Any(Function(x) Up(x) = "IDENTITY") Then
            identity = Bare(name)
            Return name & " INTEGER PRIMARY KEY AUTOINCREMENT"
        End If
        ' Text compares without regard to case, as under SQL Server's default collation.
        Dim ty = NextTok(c, i)
        If ty < c.Count AndAlso CharTypes.Contains(Up(Bare(c(ty)))) Then
            Dim after = NextTok(c, ty)
            If after < c.Count AndAlso c(after) = "(" Then ty = Closing(c, after)
            c.Insert(ty + 1, " COLLATE NOCASE")
        End If
        Return String.Concat(Expr(c)).Trim()
    End Function

    Private Function CreateIndex(t As List(Of String)) As String
        Dim c = Clean(t)
        Dim inc = c.FindIndex(Function(x) Up(x) = "INCLUDE")
        If inc >= 0 Then c.RemoveRange(inc, Closing(c, NextTok(c, inc)) - inc + 1)
        Return String.Concat(Expr(c))
    End Function

    Private Function AlterTable(t As List(Of String)) As List(Of String)
        Dim i = NextTok(t, NextTok(t, NextTok(t, -1)))
        Dim name = TableName(t, i)
        Dim verb = NextTok(t, i - 1)
        Dim what = NextTok(t, verb)
        Dim result As New List(Of String)
        Select Case Up(t(verb))
            Case "ADD"
                If UpAt(t, what) = "CONSTRAINT" OrElse UpAt(t, what) = "PRIMARY" Then Return result
                If UpAt(t, what) = "COLUMN" Then what = NextTok(t, what)
                For Each part In SplitCommas(t, what, t.Count)
                    Dim id As String = Nothing
                    result.Add("ALTER TABLE " & name & " ADD COLUMN " & ColumnDef(part, id))
                Next
            Case "DROP"
                If UpAt(t, what) <> "COLUMN" Then Return result
                For Each part In SplitCommas(t, NextTok(t, what), t.Count)
                    result.Add("ALTER TABLE " & name & " DROP COLUMN " & String.Concat(part).Trim())
                Next
            Case "ALTER"
                If UpAt(t, what) = "COLUMN" Then what = NextTok(t, what)
                Return AlterColumn(Bare(name), t.GetRange(what, t.Count - what))
        End Select
        Return result
    End Function

    ''' <summary>
    ''' ALTER COLUMN c type: SQLite can't change a declared type, so the table is made anew with the
    ''' column's new definition (its default kept), its rows copied in (converted to the new type),
    ''' and its indexes and identity counter kept.
    ''' </summary>
    Private Function AlterColumn(table As String, def As List(Of String)) As List(Of String)
        Dim result As New List(Of String)
        Dim objects = If(_connection Is Nothing, New List(Of String), _connection.TableSql(table))
        If objects.Count = 0 Then Return result
        Dim t = Tokenize(objects(0))
        Dim i = NextTok(t, NextTok(t, NextTok(t, -1)))
        Dim real = Bare(TableName(t, i))
        Dim work = real & "__altered"
        Dim open = Skip(t, i)
        Dim column = Bare(def.First(Function(x) Not IsWs(x)))
        Dim id As String = Nothing
        Dim parts = SplitCommas(t, open + 1, Closing(t, open)).Select(
            Function(p)
                If Not Bare(p.First(Function(x) Not IsWs(x))).Equals(column, StringComparison.OrdinalIgnoreCase) Then Return String.Concat(p)
                Dim d = p.FindIndex(Function(x) Up(x) = "DEFAULT"), v = NextTok(p, d)
                Dim kept = If(d < 0, "", " DEFAULT " & String.Concat(p.GetRange(v, If(p(v) = "(", Closing(p, v), v) - v + 1)))
                Return " " & ColumnDef(def, id) & kept
            End Function)
        result.Add("CREATE TABLE [" & work & "] (" & String.Join(",", parts) & ")")
        result.Add("INSERT INTO [" & work & "] SELECT * FROM [" & real & "]")
        If objects(0).ToUpperInvariant().Contains("AUTOINCREMENT") Then
            ' The counter moves to the new table, which takes the name with it.
            result.Add("DELETE FROM sqlite_sequence WHERE name = " & Quote(work))
            result.Add("UPDATE sqlite_sequence SET name = " & Quote(work) & " WHERE name = " & Quote(real))
        End If
        result.Add("DROP TABLE [" & real & "]")
        result.Add("ALTER TABLE [" & work & "] RENAME TO [" & real & "]")
        result.AddRange(objects.Skip(1))
        Return result
    End Function

    Private Function Rename(t As List(Of String)) As String
        Dim args = t.Where(Function(x) x.StartsWith("'", StringComparison.Ordinal)).Select(Function(x) x.Substring(1, x.Length - 2)).ToList()
        If args.Count > 2 AndAlso args(2).ToUpperInvariant() = "COLUMN" Then
            Dim dot = args(0).LastIndexOf("."c)
            Return "ALTER TABLE [" & args(0).Substring(0, dot) & "] RENAME COLUMN [" & args(0).Substring(dot + 1) & "] TO [" & args(1) & "]"
        End If
        Return "ALTER TABLE [" & args(0) & "] RENAME TO [" & args(1) & "]"
    End Function

    ''' <summary>
    ''' INSERT [INTO] T VALUES (...) or INSERT [INTO] T SELECT ... without a column list: SQL Server fills
    ''' T's IDENTITY column itself and gives the values to the other columns in order, so they are named.
    ''' </summary>
    Private Function InsertColumns(t As List(Of String)) As List(Of String)
        Dim i = NextTok(t, NextTok(t, -1))
        If UpAt(t, i) = "INTO" Then i = NextTok(t, i)
        Dim name = TableName(t, i)
        If _connection Is Nothing OrElse {"(", ".", "DEFAULT"}.Contains(UpAt(t, Skip(t, i))) Then Return t
        Dim columns = _connection.ColumnsBesideIdentity(Bare(name))
        If columns.Count = 0 Then Return t
        Dim o As New List(Of String)(t)
        o.Insert(i, " (" & String.Join(", ", columns.Select(Function(c) "[" & c & "]")) & ")")
        Return o
    End Function

    ' ---- UPDATE ... FROM and DELETE alias FROM ----

    Private Function NoDbo(t As List(Of String)) As List(Of String)
        Dim o As New List(Of String)
        Dim i = 0
        While i < t.Count
            If (Up(t(i)) = "DBO" OrElse Up(t(i)) = "[DBO]") AndAlso UpAt(t, NextTok(t, i)) = "." Then
                i = NextTok(t, i) + 1
            Else
                o.Add(t(i))
                i += 1
            End If
        End While
        Return o
    End Function

    ''' <summary>Index of the first word w at parenthesis depth 0 from i on, or t.Count.</summary>
    Private Function TopLevel(t As List(Of String), i As Integer, ParamArray words() As String) As Integer
        Dim depth = 0
        For j = i To t.Count - 1
            If t(j) = "(" Then depth += 1
            If t(j) = ")" Then depth -= 1
            If depth = 0 AndAlso words.Contains(Up(t(j))) Then Return j
        Next
        Return t.Count
    End Function

    ''' <summary>
    ''' UPDATE T SET T.c = X.c FROM T INNER JOIN X ON cond WHERE w becomes SQLite's
    ''' UPDATE T SET c = X.c FROM X WHERE (cond) AND (w): SQLite's FROM leaves out the target, and
    ''' its SET names bare columns.
    ''' </summary>
    Private Function UpdateFrom(t As List(Of String)) As List(Of String)
        Dim setAt = TopLevel(t, 0, "SET")
        If setAt = t.Count Then Return t
        Dim target = Bare(t(NextTok(t, NextTok(t, -1))))
        Dim fromAt = TopLevel(t, setAt, "FROM")
        ' SET a.b = ... assigns b.
        Dim o = StripSetQualifiers(t.GetRange(0, fromAt), setAt)
        If fromAt = t.Count Then Return o
        Dim whereAt = TopLevel(t, fromAt, "WHERE")
        Dim first = NextTok(t, fromAt)
        Dim after = NextTok(t, first)
        Dim alias_ = Bare(t(first))
        If after < whereAt AndAlso Not {"INNER", "JOIN", "LEFT", ",", "WHERE"}.Contains(UpAt(t, after)) Then
            If UpAt(t, after) = "AS" Then after = NextTok(t, after)
            alias_ = Bare(t(after))
            after = NextTok(t, after)
        End If
        If Not alias_.Equals(target, StringComparison.OrdinalIgnoreCase) Then Return UpdateJoined(t, o, fromAt, whereAt, target)
        If alias_ <> Bare(t(first)) Then
            ' UPDATE alias ... FROM Table alias: SQLite updates Table AS alias.
            Dim nameAt = NextTok(t, NextTok(t, -1))
            o(nameAt) = t(first) & " AS " & alias_
        End If
        Dim cond As New List(Of String)
        If UpAt(t, after) = "," Then
            after = NextTok(t, after)
        Else
            If UpAt(t, after) = "INNER" Then after = NextTok(t, after)
            If UpAt(t, after) <> "JOIN" Then Return t
            after = NextTok(t, after)
            Dim onAt = TopLevel(t, after, "ON")
            Dim condEnd = TopLevel(t, onAt, "INNER", "LEFT", "RIGHT", "JOIN", "CROSS", "WHERE")
            cond = t.GetRange(onAt + 1, condEnd - onAt - 1)
            o.Add(" FROM ")
            o.AddRange(t.GetRange(after, onAt - after))
            o.AddRange(t.GetRange(condEnd, whereAt - condEnd))
            after = whereAt
        End If
        If after < whereAt Then
            o.Add(" FROM ")
            o.AddRange(t.GetRange(after, whereAt - after))
        End If
        Dim where = t.GetRange(Math.Min(whereAt + 1, t.Count), Math.Max(t.Count - whereAt - 1, 0))
        If cond.Count > 0 OrElse where.Count > 0 Then
            o.Add(" WHERE ")
            If cond.Count > 0 Then o.Add("(") : o.AddRange(cond) : o.Add(")")
            If cond.Count > 0 AndAlso where.Count > 0 Then o.Add(" AND ")
            If where.Count > 0 Then o.Add("(") : o.AddRange(where) : o.Add(")")
        End If
        Return o
    End Function

    Private Function PrevSig(t As List(Of String), i As Integer) As Integer
        i -= 1
        While i > 0 AndAlso IsWs(t(i))
            i -= 1
        End While
        Return i
    End Function

    ''' <summary>
    ''' UPDATE T SET ... FROM A JOIN X [AS] T ON ... WHERE w, the target joined after the first table,
    ''' becomes UPDATE X AS [__target] SET ... FROM A JOIN (SELECT rowid AS [__rowid], * FROM X) AS T ON ...
    ''' WHERE [__target].rowid = T.[__rowid] AND (w): SQLite's FROM can't name the target, and its ON
    ''' conditions can't reach it. Where SET takes no value from the joined tables, it becomes
    ''' UPDATE X SET ... WHERE rowid IN (SELECT T.[__rowid] FROM ... WHERE w), so w's bare columns don't
    ''' clash with the target's.
    ''' </summary>
    Private Function UpdateJoined(t As List(Of String), o As List(Of String), fromAt As Integer, whereAt As Integer, target As String) As List(Of String)
        For j = fromAt + 1 To whereAt - 1
            If IsWs(t(j)) OrElse Not Bare(t(j)).Equals(target, StringComparison.OrdinalIgnoreCase) Then Continue For
            Dim start = j, p = PrevSig(t, j)
            If {"JOIN", "FROM", ","}.Contains(Up(t(p))) Then
                ' The table itself, and its alias when it has one.
                Dim n = NextTok(t, j)
                If UpAt(t, n) = "AS" Then n = NextTok(t, n)
                If n < whereAt AndAlso Not {"ON", "INNER", "LEFT", "RIGHT", "FULL", "CROSS", "JOIN", ",", ")"}.Contains(UpAt(t, n)) Then
                    If Not Bare(t(n)).Equals(target, StringComparison.OrdinalIgnoreCase) Then Continue For
                    j = n
                End If
            Else
                If Up(t(p)) = "AS" Then p = PrevSig(t, p)
                If Not {"JOIN", "FROM", ","}.Contains(Up(t(PrevSig(t, p)))) Then Continue For
                start = p
            End If
            Dim table = Bare(t(start))
            Dim rows = "(SELECT rowid AS [__rowid], * FROM [" & table & "]) AS [" & target & "]"
            If Not o.Skip(TopLevel(o, 0, "SET")).Contains(".") Then
                ' SET takes no value from the joined tables: the rows that the join finds are updated
                ' by rowid, and the WHERE's bare columns stay those of the joined tables, as in T-SQL.
                o(NextTok(t, NextTok(t, -1))) = "[" & table & "]"
                o.Add(" WHERE rowid IN (SELECT [" & target & "].[__rowid] ")
                o.AddRange(t.GetRange(fromAt, start - fromAt))
                o.Add(rows)
                o.AddRange(t.GetRange(j + 1, t.Count - j - 1))
                o.Add(")")
                Return o
            End If
            o(NextTok(t, NextTok(t, -1))) = "[" & table & "] AS [__target]"
            o.AddRange(t.GetRange(fromAt, start - fromAt))
            o.Add(rows)
            o.AddRange(t.GetRange(j + 1, whereAt - j - 1))
            o.Add(" WHERE [__target].rowid = [" & target & "].[__rowid]")
            If whereAt < t.Count Then
                o.Add(" AND (")
                o.AddRange(t.GetRange(whereAt + 1, t.Count - whereAt - 1))
                o.Add(")")
            End If
            Return o
        Next
        Return t
    End Function

    Private Function StripSetQualifiers(t As List(Of String), setAt As Integer) As List(Of String)
        Dim o As New List(Of String)
        Dim depth = 0
        Dim i = 0
        While i < t.Count
            If t(i) = "(" Then depth += 1
            If t(i) = ")" Then depth -= 1
            Dim prev = LastSig(o, 1)
            Dim n = NextTok(t, i)
            If i > setAt AndAlso depth = 0 AndAlso (Up(prev & "") = "SET" OrElse prev = ",") AndAlso UpAt(t, n) = "." Then
                i = NextTok(t, n)
                Continue While
            End If
            o.Add(t(i))
            i += 1
        End While
        Return o
    End Function

    ''' <summary>DELETE a FROM T a INNER JOIN ... WHERE w deletes the rows of T that the join finds.</summary>
    Private Function DeleteFrom(t As List(Of String)) As List(Of String)
        Dim aliasAt = NextTok(t, NextTok(t, -1))
        Dim fromAt = TopLevel(t, aliasAt, "FROM")
        If fromAt = t.Count Then
            ' DELETE T WHERE ...: FROM is optional in T-SQL.
            t.Insert(aliasAt, "FROM ")
            Return t
        End If
        Dim alias_ = Bare(t(aliasAt))
        Dim table = alias_
        For j = fromAt + 1 To t.Count - 1
            If Not IsWs(t(j)) AndAlso Bare(t(j)).Equals(alias_, StringComparison.OrdinalIgnoreCase) Then
                Dim p = j - 1
                While p > fromAt AndAlso IsWs(t(p))
                    p -= 1
                End While
                If Up(t(p)) = "AS" Then
                    p -= 1
                    While IsWs(t(p))
                        p -= 1
                    End While
                End If
                If Not {"FROM", "JOIN", ",", "ON", "=", "AND", "OR", "(", "."}.Contains(Up(t(p))) Then table = Bare(t(p))
                Exit For
            End If
        Next
        Dim o As New List(Of String) From {"DELETE FROM [" & table & "] WHERE rowid IN (SELECT [" & alias_ & "].rowid "}
        o.AddRange(t.GetRange(fromAt, t.Count - fromAt))
        o.Add(")")
        Return o
    End Function

    ' ---- the types of a SELECT's columns ----

    ''' <summary>SQL Server's precedence of types, lowest first: an operator gives the higher of its two.</summary>
    Private ReadOnly Precedence As Type() = {GetType(String), GetType(Boolean), GetType(Byte), GetType(Short), GetType(Integer),
                                             GetType(Long), GetType(Decimal), GetType(Single), GetType(Double), GetType(DateTime)}

    Private Function Higher(a As Type, b As Type) As Type
        If a Is Nothing OrElse b Is Nothing Then Return Nothing
        Return If(Array.IndexOf(Precedence, b) > Array.IndexOf(Precedence, a), b, a)
    End Function

    Private Function TypeOfName(name As String) As Type
        Dim u = Up(Bare(name))
        If CharTypes.Contains(u) Then Return GetType(String)
        Select Case u
            Case "INT" : Return GetType(Integer)
            Case "BIGINT" : Return GetType(Long)
            Case "SMALLINT" : Return GetType(Short)
            Case "TINYINT" : Return GetType(Byte)
            Case "BIT" : Return GetType(Boolean)
            Case "DECIMAL", "NUMERIC", "MONEY", "SMALLMONEY" : Return GetType(Decimal)
            Case "FLOAT" : Return GetType(Double)
            Case "REAL" : Return GetType(Single)
            Case "DATETIME", "SMALLDATETIME", "DATETIME2", "DATE" : Return GetType(DateTime)
        End Select
        Return Nothing
    End Function

    ''' <summary>The types of the columns of the SELECT in t (tokens without white space); a UNION's
    ''' column has the highest type of its SELECTs'.</summary>
    Private Function ColumnTypes(t As List(Of String)) As Type()
        Dim i = 1
        If {"DISTINCT", "ALL"}.Contains(UpAt(t, i)) Then i += 1
        If UpAt(t, i) = "TOP" Then i = If(UpAt(t, i + 1) = "(", Closing(t, i + 1), i + 1) + 1
        If UpAt(t, i) = "PERCENT" Then i += 1
        Dim types = SplitCommas(t, i, TopLevel(t, i, "FROM", "WHERE", "GROUP", "ORDER", "UNION", "EXCEPT", "INTERSECT")).Select(
            Function(c)
                Dim k = 0
                Return TypeOfExpr(c, k)
            End Function).ToArray()
        Dim u = TopLevel(t, i, "UNION", "EXCEPT", "INTERSECT") + 1
        If UpAt(t, u) = "ALL" Then u += 1
        If UpAt(t, u) <> "SELECT" Then Return types
        Dim others = ColumnTypes(t.GetRange(u, t.Count - u))
        Return If(others.Length = types.Length, types.Zip(others, AddressOf Higher).ToArray(), types)
    End Function

    ''' <summary>The type of the expression from i in t, as SQL Server gives it: literals, CAST and
    ''' CONVERT, functions of one type, aggregates and arithmetic of those; Nothing where a column, a
    ''' variable or anything else decides. Leaves i after it (an alias may follow).</summary>
    Private Function TypeOfExpr(t As List(Of String), ByRef i As Integer) As Type
        Dim result = TypeOfTerm(t, i)
        While result IsNot Nothing AndAlso {"+", "-", "*", "/", "%"}.Contains(UpAt(t, i))
            i += 1
            result = Higher(result, TypeOfTerm(t, i))
        End While
        Return result
    End Function

    Private Function TypeOfTerm(t As List(Of String), ByRef i As Integer) As Type
        If i >= t.Count Then Return Nothing
        Dim u = Up(t(i))
        i += 1
        If u = "-" OrElse u = "+" Then Return TypeOfTerm(t, i)
        If u.StartsWith("'", StringComparison.Ordinal) Then Return GetType(String)
        If Char.IsDigit(u(0)) Then Return If(u.Contains("."), GetType(Decimal), GetType(Integer))
        If u <> "(" AndAlso UpAt(t, i) <> "(" Then Return Nothing
        Dim open = If(u = "(", i - 1, i), close = Closing(t, open)
        Dim args = SplitCommas(t, open + 1, close)
        Dim k = 0
        Dim first = If(UpAt(t, open + 1) = "SELECT", Nothing, TypeOfExpr(args(0), k))
        If k < args(0).Count Then first = Nothing
        i = close + 1
        Select Case u
            Case "(", "SUM", "MIN", "MAX", "AVG", "ABS", "ROUND", "FLOOR", "CEILING", "ISNULL" : Return first
            Case "CAST" : Return TypeOfName(t(t.FindLastIndex(close, close - open, Function(x) Up(x) = "AS") + 1))
            Case "CONVERT" : Return TypeOfName(args(0)(0))
            Case "COUNT", "DATEDIFF", "DATEPART", "YEAR", "MONTH", "DAY", "LEN", "CHARINDEX", "ISNUMERIC" : Return GetType(Integer)
            Case "GETDATE", "GETUTCDATE", "DATEADD" : Return GetType(DateTime)
            Case "LEFT", "RIGHT", "SUBSTRING", "UPPER", "LOWER", "LTRIM", "RTRIM", "REPLACE" : Return GetType(String)
        End Select
        Return Nothing
    End Function

    ' ---- nested joins ----

    Private ReadOnly ClauseEnds As String() = {"ON", "WHERE", "GROUP", "ORDER", "HAVING", "UNION", "EXCEPT", "INTERSECT", "OPTION", ",", ")", ";"}

    Private Function IsJoinWord(t As List(Of String), i As Integer) As Boolean
        Dim u = UpAt(t, i)
        If u = "LEFT" OrElse u = "RIGHT" Then Return UpAt(t, NextTok(t, i)) <> "("
        Return u = "INNER" OrElse u = "FULL" OrElse u = "CROSS" OrElse u = "JOIN"
    End Function

    ''' <summary>The tokens from i up to the next join word or end of a clause at this depth (a table and
    ''' its alias, or an ON condition); leaves i there.</summary>
    Private Function Upto(t As List(Of String), ByRef i As Integer) As List(Of String)
        Dim start = i
        While i < t.Count
            If t(i) = "(" Then
                i = Closing(t, i) + 1
                Continue While
            End If
            If i > Skip(t, start) AndAlso (IsJoinWord(t, i) OrElse ClauseEnds.Contains(Up(t(i)))) Then Exit While
            i += 1
        End While
        Return t.GetRange(start, i - start)
    End Function

    ''' <summary>
    ''' The joins that follow o from i. T-SQL's A JOIN B JOIN C ON c1 ON c2 (the ONs close in reverse
    ''' order) becomes A JOIN (B JOIN C ON c1) ON c2, the form that SQLite reads.
    ''' </summary>
    Private Function Joins(t As List(Of String), ByRef i As Integer, o As List(Of String)) As List(Of String)
        Do
            Dim j = Skip(t, i)
            If Not IsJoinWord(t, j) Then Exit Do
            Dim cross = UpAt(t, j) = "CROSS"
            While {"INNER", "LEFT", "RIGHT", "FULL", "CROSS", "OUTER"}.Contains(UpAt(t, j))
                j = NextTok(t, j)
            End While
            If UpAt(t, j) <> "JOIN" Then Exit Do
            o.AddRange(t.GetRange(i, j + 1 - i))
            i = j + 1
            Dim right = Upto(t, i)
            If Not cross AndAlso IsJoinWord(t, Skip(t, i)) Then
                o.Add(" (")
                o.AddRange(Joins(t, i, right))
                o.Add(") ")
            Else
                o.AddRange(right)
            End If
            If UpAt(t, Skip(t, i)) = "ON" Then
                o.AddRange(t.GetRange(i, Skip(t, i) + 1 - i))
                i = Skip(t, i) + 1
                o.AddRange(Upto(t, i))
            End If
        Loop
        Return o
    End Function

    ''' <summary>Each FROM clause with its nested joins in parentheses; the last FROM first, so that a
    ''' subquery's FROM is done before the FROM around it.</summary>
    Private Function NestedJoins(t As List(Of String)) As List(Of String)
        For f = t.Count - 1 To 0 Step -1
            If Up(t(f)) <> "FROM" Then Continue For
            Dim i = f + 1
            Dim o = Joins(t, i, Upto(t, i))
            If o.Count <> i - f - 1 Then
                t = New List(Of String)(t)
                t.RemoveRange(f + 1, i - f - 1)
                t.InsertRange(f + 1, o)
            End If
        Next
        Return t
    End Function

    ' ---- expressions ----

    Private ReadOnly Comparisons As String() = {"=", "<", ">", "<=", ">=", "<>", "!=", "BETWEEN"}

    ''' <summary>'20120901' or '2012-09-01' as stored dates are written: '2012-09-01 00:00:00'.</summary>
    Friend Function DateLiteral(tok As String) As String
        Dim m = Regex.Match(tok, "^'(\d{4})(-?)(\d\d)\2(\d\d)( \d\d:\d\d)?(:\d\d)?(\.\d+)?'$")
        If Not m.Success Then Return tok
        Dim y = CInt(m.Groups(1).Value), mo = CInt(m.Groups(3).Value), d = CInt(m.Groups(4).Value)
        If y < 1900 OrElse y > 2100 OrElse mo < 1 OrElse mo > 12 OrElse d < 1 OrElse d > DateTime.DaysInMonth(y, mo) Then Return tok
        Return "'" & m.Groups(1).Value & "-" & m.Groups(3).Value & "-" & m.Groups(4).Value &
            If(m.Groups(5).Success, m.Groups(5).Value, " 00:00") & If(m.Groups(6).Success, m.Groups(6).Value, ":00") & m.Groups(7).Value & "'"
    End Function

    ''' <summary>The declared type of the column that the first of the two arguments of the call whose "(" is
    ''' at open names ([db.][dbo.][table.]column, in this database), or Nothing.</summary>
    Private Function DeclaredType(t As List(Of String), open As Integer) As String
        Dim args = SplitCommas(t, open + 1, Closing(t, open))
        If _connection Is Nothing OrElse args.Count <> 2 Then Return Nothing
        Dim names = args(0).Where(Function(x) Not IsWs(x)).ToList()
        If names.Count Mod 2 = 0 OrElse names.Count > 5 AndAlso Not Bare(names(0)).Equals(_ownDb, StringComparison.OrdinalIgnoreCase) Then Return Nothing
        For k = 0 To names.Count - 1
            If If(k Mod 2 = 1, names(k) <> ".", Not Regex.IsMatch(Bare(names(k)), "^[A-Za-z_]")) Then Return Nothing
        Next
        Return _connection.ColumnType(If(names.Count > 1, Bare(names(names.Count - 3)), Nothing), Bare(names.Last()))
    End Function

    Private Function Expr(t As List(Of String)) As List(Of String)
        Dim o As New List(Of String)
        Dim limits As New Dictionary(Of Integer, String)
        Dim depth = 0
        Dim between = False, compared = "", escapes = 0
        Dim i = 0
        While i < t.Count
            Dim tok = t(i)
            Dim u = Up(tok)
            Dim nx = NextTok(t, i)
            Dim nu = UpAt(t, nx)
            Dim call_ = nu = "("
            If (u = "DBO" OrElse u = "[DBO]") AndAlso nu = "." Then
                ' Db.dbo.T names a table of another database, which the connection attaches as Db;
                ' the connection's own database is main.
                If o.Count > 1 AndAlso o(o.Count - 1) = "." Then
                    If Bare(o(o.Count - 2)).Equals(_ownDb, StringComparison.OrdinalIgnoreCase) Then
                        o.RemoveRange(o.Count - 2, 2)
                    Else
                        Databases.Add(Bare(o(o.Count - 2)))
                    End If
                End If
                i = nx + 1
                Continue While
            End If
            If u = "WITH" AndAlso call_ AndAlso UpAt(t, NextTok(t, nx)) = "NOLOCK" Then
                i = Closing(t, nx) + 1
                Continue While
            End If
            Select Case u
                Case "("
                    depth += 1
                    o.Add(tok)
                Case ")"
                    If limits.ContainsKey(depth) Then o.Add(" LIMIT " & limits(depth)) : limits.Remove(depth)
                    depth -= 1
                    o.Add(tok)
                Case "TOP"
                    ' TOP n moves to a LIMIT n at the end of its SELECT.
                    If call_ Then
                        Dim c = Closing(t, nx)
                        limits(depth) = String.Concat(Expr(t.GetRange(nx + 1, c - nx - 1)))
                        i = c + 1
                    Else
                        limits(depth) = t(nx)
                        i = nx + 1
                    End If
                    If UpAt(t, NextTok(t, i - 1)) = "PERCENT" Then
                        ' TOP 100 PERCENT (in views and subqueries) limits nothing.
                        limits.Remove(depth)
                        i = NextTok(t, i - 1) + 1
                    End If
                    Continue While
                Case "SCOPE_IDENTITY", "@@IDENTITY"
                    o.Add("last_insert_rowid()")
                    If call_ Then i = NextTok(t, nx)
                Case "@@ROWCOUNT"
                    o.Add("changes()")
                Case "{"
                    ' The ODBC escape { fn F(...) } calls F.
                    If nu = "FN" Then
                        escapes += 1
                        i = nx + 1
                        Continue While
                    End If
                    o.Add(tok)
                Case "}"
                    If escapes > 0 Then escapes -= 1 Else o.Add(tok)
                Case "COLLATE"
                    ' SQL Server's database_default is the collation that the columns have here already.
                    If nu = "DATABASE_DEFAULT" Then
                        i = nx + 1
                        Continue While
                    End If
                    o.Add(tok)
                Case "UCASE"
                    o.Add(If(call_, "UPPER", tok))
                Case "ISNULL"
                    ' ISNULL(a, b) has a's type: where a is a column, b is converted to its declared type.
                    Dim declared = If(call_, DeclaredType(t, nx), Nothing)
                    If declared Is Nothing Then
                        o.Add(If(call_, "IFNULL", tok))
                    Else
                        Dim c = Closing(t, nx)
                        Dim args = SplitCommas(t, nx + 1, c)
                        o.Add("IFNULL(")
                        o.AddRange(Expr(args(0)))
                        o.Add(", TSQL('CONVERT', " & Quote(declared) & ", ")
                        o.AddRange(Expr(args(1)))
                        o.Add("))")
                        i = c + 1
                        Continue While
                    End If
                Case "LEFT", "RIGHT", "LEN", "YEAR", "MONTH", "DAY", "CHARINDEX", "ISNUMERIC"
                    ' T-SQL's functions run as TSQL('NAME', args) (TSqlFunctions).
                    If Not call_ Then
                        o.Add(tok)
                    Else
                        o.Add("TSQL('" & If(u = "LEFT" OrElse u = "RIGHT", "TSQL_" & u, u) & "', ")
                        depth += 1
                        i = nx + 1
                        Continue While
                    End If
                Case "GETDATE"
                    o.Add(If(call_, "TSQL('GETDATE')", tok))
                    If call_ Then i = NextTok(t, nx)
                Case "GETUTCDATE"
                    o.Add(If(call_, "strftime('%Y-%m-%d %H:%M:%f', 'now')", tok))
                    If call_ Then i = NextTok(t, nx)
                Case "CONVERT", "DATEADD", "DATEDIFF", "DATEPART"
                    If Not call_ Then
                        o.Add(tok)
                    Else
                        ' The type or datepart goes to the function as text.
                        Dim parts = SplitCommas(t, nx + 1, Closing(t, nx))
                        o.Add("TSQL('" & u & "', " & Quote(String.Concat(parts(0)).Trim()))
                        depth += 1
                        i = nx + 1 + parts(0).Count
                        Continue While
                    End If
                Case "CAST"
                    If Not call_ Then
                        o.Add(tok)
                    Else
                        Dim c = Closing(t, nx)
                        Dim asAt = t.FindLastIndex(c, c - nx, Function(x) Up(x) = "AS")
                        o.Add("TSQL('CONVERT', " & Quote(String.Concat(t.GetRange(asAt + 1, c - asAt - 1)).Trim()) & ", ")
                        o.AddRange(Expr(t.GetRange(nx + 1, asAt - nx - 1)))
                        o.Add(")")
                        i = c + 1
                        Continue While
                    End If
                Case "INFORMATION_SCHEMA"
                    Dim v = NextTok(t, nx)
                    o.Add(If(UpAt(t, v) = "COLUMNS", ColumnsView, If(UpAt(t, v) = "TABLE_CONSTRAINTS", ConstraintsView, TablesView)))
                    i = v + 1
                    Continue While
                Case "SYSINDEXES"
                    o.Add(IndexesView)
                Case "BETWEEN"
                    between = True
                    compared = LastSig(o, 1)
                    o.Add(tok)
                Case "+"
                    ' + between strings joins them.
                    Dim prev = LastSig(o, 1)
                    o.Add(If(prev IsNot Nothing AndAlso prev.StartsWith("'", StringComparison.Ordinal) OrElse nx < t.Count AndAlso t(nx).StartsWith("'", StringComparison.Ordinal), "||", tok))
                Case Else
                    ' A date literal takes the form that dates are stored in, as SQL Server converts it
                    ' for a datetime column; a bare 'yyyyMMdd' only where it is compared or assigned.
                    Dim prev = Up(If(LastSig(o, 1), ""))
                    If Comparisons.Contains(prev) AndAlso prev <> "BETWEEN" AndAlso LastSig(o, 2) IsNot Nothing Then compared = LastSig(o, 2)
                    If tok.StartsWith("'", StringComparison.Ordinal) AndAlso (Not Regex.IsMatch(tok, "^'\d{8}'$") OrElse nu = "BETWEEN" OrElse
                            (Comparisons.Contains(prev) OrElse prev = "AND" AndAlso between) AndAlso
                            (_isDateColumn Is Nothing OrElse _isDateColumn(Bare(If(compared, ""))))) Then
                        tok = DateLiteral(tok)
                    End If
                    If prev = "AND" AndAlso Not IsWs(tok) Then between = False
                    o.Add(tok)
            End Select
            i += 1
        End While
        If limits.ContainsKey(0) Then o.Add(" LIMIT " & limits(0))
        Return o
    End Function
End Module
