' Part of the SQL Server stand-in (see SqlServer.vb): cuts a T-SQL batch into its statements (statements in
' sequence, BEGIN .. END blocks, IF <condition> <statement> [ELSE <statement>]) and rewrites the T-SQL that the
' suite sends into SQLite's dialect: dbo. and db.dbo. prefixes, the catalog's sys.X and INFORMATION_SCHEMA.X
' names, N'..', TOP n, the column types, IDENTITY and key clauses of CREATE TABLE and ALTER TABLE .. ADD,
' TRUNCATE TABLE, DELETE without FROM, SELECT .. INTO, ALTER VIEW, #temp tables (SQLite's TEMP tables of the
' connection), string + string, SCOPE_IDENTITY()/@@IDENTITY,
' and the arguments of CONVERT, CAST and the date functions that name a type or a date part. The T-SQL functions
' themselves are SqliteFunction classes (Catalog.vb).

''' <summary>A T-SQL token: w word, q [quoted] or "quoted" name, s 'string', n number, v @variable, p sign.</summary>
Class Tok
    Public Kind As Char
    Public Text As String ' a string or a quoted name without its quotes (and a string without its N)
    Public Space As Boolean = True ' white space or a comment before it

    Function Word() As String
        Return If(Kind = "w"c, Text.ToUpperInvariant(), "")
    End Function

    Function IsName() As Boolean
        Return Kind = "w"c OrElse Kind = "q"c
    End Function

    Public Overrides Function ToString() As String
        Select Case Kind
            Case "q"c : Return """" & Text.Replace("""", """""") & """"
            Case "s"c : Return "'" & Text.Replace("'", "''") & "'"
            Case Else : Return Text
        End Select
    End Function

    Shared Function Make(kind As Char, text As String) As Tok
        Return New Tok With {.Kind = kind, .Text = text}
    End Function
End Class

''' <summary>A statement of a batch: SIMPLE (its tokens), IF (condition tokens, Body(0), Other), BLOCK (Body).</summary>
Class Stmt
    Public Kind As String
    Public Toks As List(Of Tok)
    Public Body As New List(Of Stmt)
    Public Other As Stmt
End Class

Module Rewrite
    Private ReadOnly Starters As New HashSet(Of String) From {"SELECT", "INSERT", "UPDATE", "DELETE", "CREATE", "ALTER", "DROP",
        "IF", "BEGIN", "END", "ELSE", "EXEC", "EXECUTE", "SET", "DECLARE", "USE", "TRUNCATE", "PRINT", "BACKUP", "RESTORE",
        "DBCC", "BULK", "COMMIT", "ROLLBACK", "SAVE", "RETURN", "WHILE", "GRANT", "MERGE"}
    Private ReadOnly CharTypes As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "char", "varchar", "nchar", "nvarchar", "text", "ntext", "sysname", "uniqueidentifier", "xml"}
    Private ReadOnly TableConstraints As New HashSet(Of String) From {"CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "INDEX"}

    ' ---- tokens ----

    Function Tokens(sql As String) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i As Integer = 0, space As Boolean = False
        While i < sql.Length
            Dim c As Char = sql(i), nx As Char = If(i + 1 < sql.Length, sql(i + 1), ChrW(0))
            If Char.IsWhiteSpace(c) Then
                space = True : i += 1 : Continue While
            ElseIf c = "-"c AndAlso nx = "-"c Then
                While i < sql.Length AndAlso sql(i) <> vbLf : i += 1 : End While
                space = True : Continue While
            ElseIf c = "/"c AndAlso nx = "*"c Then
                Dim e As Integer = sql.IndexOf("*/", i + 2, StringComparison.Ordinal)
                i = If(e < 0, sql.Length, e + 2)
                space = True : Continue While
            End If
            Dim t As New Tok With {.Space = space}
            space = False
            If (c = "N"c OrElse c = "n"c) AndAlso nx = "'"c Then i += 1 : c = "'"c
            Dim start As Integer = i
            If c = "'"c OrElse c = "["c OrElse c = """"c Then
                Dim close As Char = If(c = "["c, "]"c, c)
                Dim b As New StringBuilder
                i += 1
                While i < sql.Length
                    If sql(i) = close Then
                        If i + 1 < sql.Length AndAlso sql(i + 1) = close Then b.Append(close) : i += 2 : Continue While
                        Exit While
                    End If
                    b.Append(sql(i)) : i += 1
                End While
                If i >= sql.Length Then Throw New SqlError(105, "Unclosed quotation mark after the character string '" & b.ToString() & "'.")
                i += 1
                t.Kind = If(c = "'"c, "s"c, "q"c) : t.Text = b.ToString()
            ElseIf c = "0"c AndAlso (nx = "x"c OrElse nx = "X"c) Then ' a binary constant 0x..: SQLite's X'..'
                i += 2
                While i < sql.Length AndAlso Uri.IsHexDigit(sql(i)) : i += 1 : End While
                t.Kind = "n"c : t.Text = "X'" & sql.Substring(start + 2, i - start - 2) & "'"
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso Char.IsDigit(nx)) Then
                While i < sql.Length AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c OrElse
                    ((sql(i) = "e"c OrElse sql(i) = "E"c) AndAlso i + 1 < sql.Length AndAlso (Char.IsDigit(sql(i + 1)) OrElse "+-".Contains(sql(i + 1)))) OrElse
                    ("+-".Contains(sql(i)) AndAlso "eE".Contains(sql(i - 1))))
                    i += 1
                End While
                t.Kind = "n"c : t.Text = sql.Substring(start, i - start)
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c OrElse c = "@"c Then
                i += 1
                While i < sql.Length AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse "_#$@".Contains(sql(i))) : i += 1 : End While
                t.Kind = If(c = "@"c, "v"c, "w"c) : t.Text = sql.Substring(start, i - start)
            Else
                Dim two As String = If(i + 1 < sql.Length, sql.Substring(i, 2), "")
                t.Kind = "p"c
                t.Text = If({"<=", ">=", "<>", "!=", "!<", "!>", "||"}.Contains(two), two, c.ToString())
                i += t.Text.Length
            End If
            r.Add(t)
        End While
        Return r
    End Function

    Function Render(t As IEnumerable(Of Tok)) As String
        Dim b As New StringBuilder
        For Each k As Tok In t
            If k.Space AndAlso b.Length > 0 Then b.Append(" "c)
            b.Append(k.ToString())
        Next
        Return b.ToString()
    End Function

    ' ---- statements ----

    ''' <summary>Whether a word begins a statement (else a batch's first word names a procedure to run).</summary>
    Function IsKeyword(w As String) As Boolean
        Return Starters.Contains(w) OrElse w = "WITH"
    End Function

    Function Parse(sql As String) As List(Of Stmt)
        Dim t As List(Of Tok) = Tokens(sql)
        Dim i As Integer = 0
        Return ParseList(t, i, False)
    End Function

    Private Function ParseList(t As List(Of Tok), ByRef i As Integer, block As Boolean) As List(Of Stmt)
        Dim list As New List(Of Stmt)
        While i < t.Count
            If t(i).Text = ";" Then i += 1 : Continue While
            If block AndAlso t(i).Word = "END" Then i += 1 : Return list
            list.Add(ParseOne(t, i))
        End While
        If block Then Throw New SqlError(102, "Incorrect syntax near 'BEGIN'.")
        Return list
    End Function

    Private Function ParseOne(t As List(Of Tok), ByRef i As Integer) As Stmt
        Dim w As String = t(i).Word
        If w = "IF" Then
            i += 1
            Dim s As New Stmt With {.Kind = "IF", .Toks = ReadSimple(t, i, "IF")}
            If i >= t.Count Then Throw New SqlError(102, "Incorrect syntax near '" & Render(s.Toks) & "'.")
            s.Body.Add(ParseOne(t, i))
            While i < t.Count AndAlso t(i).Text = ";" : i += 1 : End While
            If i < t.Count AndAlso t(i).Word = "ELSE" Then i += 1 : s.Other = ParseOne(t, i)
            Return s
        End If
        If w = "BEGIN" AndAlso Not (i + 1 < t.Count AndAlso {"TRAN", "TRANSACTION", "DISTRIBUTED"}.Contains(t(i + 1).Word)) Then
            i += 1
            Return New Stmt With {.Kind = "BLOCK", .Body = ParseList(t, i, True)}
        End If
        Return New Stmt With {.Kind = "SIMPLE", .Toks = ReadSimple(t, i, "")}
    End Function

    ''' <summary>The tokens of one statement (or of an IF's condition, first = "IF"): up to a ";", or a word that
    ''' starts the next statement at the outer level, or the END/ELSE of the block or IF around it.</summary>
    Private Function ReadSimple(t As List(Of Tok), ByRef i As Integer, first As String) As List(Of Tok)
        Dim r As New List(Of Tok)
        If first = "" Then first = t(i).Word : r.Add(t(i)) : i += 1
        ' CREATE VIEW, PROCEDURE, FUNCTION and TRIGGER take the rest of the batch.
        If first = "CREATE" OrElse first = "ALTER" Then
            Dim kind As String = If(i < t.Count, t(i).Word, "")
            If {"VIEW", "PROCEDURE", "PROC", "FUNCTION", "TRIGGER"}.Contains(kind) Then
                r.AddRange(t.Skip(i)) : i = t.Count : Return r
            End If
        End If
        Dim depth As Integer = 0, cases As Integer = 0, valuesSeen As Boolean = False
        While i < t.Count
            Dim k As Tok = t(i), w As String = k.Word
            Dim prev As String = If(r.Count > 0, r(r.Count - 1).Word, "")
            If k.Text = "(" AndAlso k.Kind = "p"c Then depth += 1
            If k.Text = ")" AndAlso k.Kind = "p"c Then depth -= 1
            If depth < 0 Then Throw New SqlError(102, "Incorrect syntax near ')'.")
            If w = "CASE" Then cases += 1
            If w = "END" AndAlso cases > 0 Then
                cases -= 1
            ElseIf depth = 0 AndAlso k.Text = ";" Then
                Exit While
            ElseIf depth = 0 AndAlso Starters.Contains(w) AndAlso Not Continues(first, prev, w, valuesSeen) Then
                Exit While
            End If
            If depth = 0 AndAlso (w = "VALUES" OrElse w = "SELECT") Then valuesSeen = True
            r.Add(k) : i += 1
        End While
        Return r
    End Function

    ''' <summary>Whether a statement-starting word at the outer level belongs to the statement that began with first.</summary>
    Private Function Continues(first As String, prev As String, w As String, valuesSeen As Boolean) As Boolean
        Select Case w
            Case "SELECT" : Return {"UNION", "ALL", "EXCEPT", "INTERSECT", "AS"}.Contains(prev) OrElse (first = "INSERT" AndAlso Not valuesSeen)
            Case "SET" : Return first = "UPDATE" OrElse first = "ALTER" OrElse prev = "DELETE" OrElse prev = "UPDATE"
            Case "DELETE", "UPDATE" : Return prev = "ON"
            Case "INSERT" : Return prev = "BULK"
            Case "EXEC", "EXECUTE" : Return first = "INSERT" AndAlso Not valuesSeen
            Case "DROP", "ALTER" : Return first = "ALTER"
            Case Else : Return False
        End Select
    End Function

    ' ---- rewriting ----

    ''' <summary>
    ''' The SQLite statements for one T-SQL statement. schema gives the SQLite schema name for a database named in a
    ''' three-part name (attaching it), hasTable whether the current database has a table.
    ''' </summary>
    Function ToSqlite(source As List(Of Tok), schema As Func(Of String, String), hasTable As Func(Of String, Boolean)) As List(Of String)
        Dim t As New List(Of Tok)(source)
        Names(t, schema)
        Expressions(t)
        Dim w0 As String = If(t.Count > 0, t(0).Word, ""), w1 As String = If(t.Count > 1, t(1).Word, "")
        Dim r As New List(Of String)
        If w0 = "TRUNCATE" AndAlso w1 = "TABLE" AndAlso t.Count > 2 Then
            r.Add("DELETE FROM " & t(2).ToString())
            If hasTable("sqlite_sequence") Then r.Add("DELETE FROM sqlite_sequence WHERE name = '" & t(2).Text.Replace("'", "''") & "'")
            Return r
        End If
        If w0 = "DELETE" AndAlso w1 <> "FROM" AndAlso t.Count > 1 Then t.Insert(1, Tok.Make("w"c, "FROM"))
        If w0 = "SELECT" Then SelectInto(t)
        If w0 = "CREATE" AndAlso w1 = "TABLE" Then CreateTable(t)
        If w0 = "ALTER" AndAlso w1 = "VIEW" AndAlso t.Count > 2 Then
            r.Add("DROP VIEW " & t(2).ToString())
            t(0) = Tok.Make("w"c, "CREATE")
        End If
        If w0 = "ALTER" AndAlso w1 = "TABLE" AndAlso t.Count > 4 AndAlso t(3).Word = "ADD" AndAlso Not TableConstraints.Contains(t(4).Word) Then
            For Each def As List(Of Tok) In Split(t, 4, t.Count)
                r.Add("ALTER TABLE " & t(2).ToString() & " ADD COLUMN " & Render(ColumnDef(def, Nothing)))
            Next
            Return r
        End If
        r.Add(Render(t))
        Return r
    End Function

    ''' <summary>db.dbo.X, db..X, dbo.X: X (in the schema that the database is attached as); sys.X and
    ''' INFORMATION_SCHEMA.X: the catalog views sys_X and INFORMATION_SCHEMA_X; #X: temp."#X".</summary>
    Private Sub Names(t As List(Of Tok), schema As Func(Of String, String))
        Dim i As Integer = 0
        While i < t.Count
            If Not t(i).IsName() OrElse (i > 0 AndAlso t(i - 1).Text = ".") Then i += 1 : Continue While
            Dim parts As New List(Of Tok) From {t(i)}
            Dim j As Integer = i + 1
            While j < t.Count AndAlso t(j).Text = "." AndAlso t(j).Kind = "p"c
                If j + 1 < t.Count AndAlso t(j + 1).IsName() Then
                    parts.Add(t(j + 1)) : j += 2
                ElseIf j + 1 < t.Count AndAlso t(j + 1).Text = "." Then
                    parts.Add(Tok.Make("w"c, "dbo")) : j += 1
                Else
                    Exit While
                End If
            End While
            Dim first As String = parts(0).Text.ToLowerInvariant()
            Dim name As New List(Of Tok)
            If parts.Count = 3 AndAlso parts(1).Text.Equals("dbo", StringComparison.OrdinalIgnoreCase) Then
                Dim s As String = schema(parts(0).Text)
                If s <> "main" Then name.Add(Tok.Make("q"c, s)) : name.Add(New Tok With {.Kind = "p"c, .Text = ".", .Space = False})
                name.Add(New Tok With {.Kind = "q"c, .Text = parts(2).Text, .Space = name.Count = 0})
            ElseIf parts.Count = 2 AndAlso first = "dbo" Then
                name.Add(parts(1))
            ElseIf parts.Count = 2 AndAlso (first = "sys" OrElse first = "information_schema") Then
                name.Add(Tok.Make("q"c, parts(0).Text & "_" & parts(1).Text))
            ElseIf parts.Count = 1 AndAlso first.StartsWith("#") Then ' a #temp table: a TEMP table of the connection
                name.Add(Tok.Make("w"c, "temp." & Tok.Make("q"c, parts(0).Text).ToString()))
            End If
            If name.Count = 0 Then i = j : Continue While
            name(0).Space = t(i).Space
            t.RemoveRange(i, j - i)
            t.InsertRange(i, name)
            i += name.Count
        End While
    End Sub

    ''' <summary>The rewrites inside expressions and clauses, anywhere in a statement.</summary>
    Private Sub Expressions(t As List(Of Tok))
        Dim i As Integer = 0
        While i < t.Count
            Dim w As String = t(i).Word, nextText As String = If(i + 1 < t.Count, t(i + 1).Text, "")
            If nextText = "(" AndAlso (w = "LEFT" OrElse w = "RIGHT") Then
                t(i) = New Tok With {.Kind = "q"c, .Text = w.ToLowerInvariant(), .Space = t(i).Space}
            ElseIf nextText = "(" AndAlso w = "ISNULL" Then
                t(i).Text = "ifnull"
            ElseIf (nextText = "(" AndAlso w = "SCOPE_IDENTITY") OrElse t(i).Text.Equals("@@IDENTITY", StringComparison.OrdinalIgnoreCase) Then
                Dim sp As Boolean = t(i).Space
                If w = "SCOPE_IDENTITY" Then t.RemoveRange(i, 3) Else t.RemoveAt(i)
                t.InsertRange(i, {New Tok With {.Kind = "w"c, .Text = "last_insert_rowid", .Space = sp}, New Tok With {.Kind = "p"c, .Text = "(", .Space = False}, Tok.Make("p"c, ")")})
            ElseIf nextText = "(" AndAlso (w = "CONVERT" OrElse w = "TRY_CONVERT") Then
                TypeArgument(t, i + 2)
            ElseIf nextText = "(" AndAlso (w = "CAST" OrElse w = "TRY_CAST") Then
                Cast(t, i)
            ElseIf nextText = "(" AndAlso {"DATEADD", "DATEDIFF", "DATEPART", "DATENAME"}.Contains(w) AndAlso i + 2 < t.Count AndAlso t(i + 2).IsName() Then
                t(i + 2) = New Tok With {.Kind = "s"c, .Text = t(i + 2).Text.ToLowerInvariant(), .Space = t(i + 2).Space}
            ElseIf w = "SELECT" Then
                Top(t, i)
            ElseIf t(i).Text = "+" AndAlso t(i).Kind = "p"c AndAlso i > 0 AndAlso (t(i - 1).Kind = "s"c OrElse (i + 1 < t.Count AndAlso t(i + 1).Kind = "s"c)) Then
                t(i) = New Tok With {.Kind = "p"c, .Text = "||", .Space = True}
            ElseIf (w = "CLUSTERED" OrElse w = "NONCLUSTERED") AndAlso i > 0 Then
                t.RemoveAt(i) : Continue While
            ElseIf (w = "ON" AndAlso i + 1 < t.Count AndAlso t(i + 1).Text.Equals("PRIMARY", StringComparison.OrdinalIgnoreCase) AndAlso
                    Not (i + 2 < t.Count AndAlso t(i + 2).Word = "KEY")) OrElse w = "TEXTIMAGE_ON" Then
                t.RemoveRange(i, Math.Min(2, t.Count - i)) : Continue While
            ElseIf w = "WITH" AndAlso nextText = "(" AndAlso i + 3 < t.Count AndAlso t(i + 2).Kind = "w"c AndAlso {"=", ")", ","}.Contains(t(i + 3).Text) Then
                t.RemoveRange(i, Closing(t, i + 1) - i + 1) : Continue While ' index options and table hints
            End If
            i += 1
        End While
    End Sub

    ''' <summary>The index of the ")" that closes the "(" at open.</summary>
    Private Function Closing(t As List(Of Tok), open As Integer) As Integer
        Dim depth As Integer = 0
        For j As Integer = open To t.Count - 1
            If t(j).Kind <> "p"c Then Continue For
            If t(j).Text = "(" Then depth += 1
            If t(j).Text = ")" Then depth -= 1 : If depth = 0 Then Return j
        Next
        Throw New SqlError(102, "Incorrect syntax near '('.")
    End Function

    ''' <summary>A type name at position at (CONVERT's first argument) becomes the string 'type(n)'.</summary>
    Private Sub TypeArgument(t As List(Of Tok), at As Integer)
        If at >= t.Count OrElse Not t(at).IsName() Then Return
        Dim last As Integer = at
        If at + 1 < t.Count AndAlso t(at + 1).Text = "(" Then last = Closing(t, at + 1)
        Dim text As String = String.Concat(t.Skip(at).Take(last - at + 1).Select(Function(k) k.Text)).ToLowerInvariant()
        t.RemoveRange(at, last - at + 1)
        t.Insert(at, New Tok With {.Kind = "s"c, .Text = text, .Space = False})
    End Sub

    ''' <summary>CAST(expr AS type) becomes CONVERT('type', expr).</summary>
    Private Sub Cast(t As List(Of Tok), at As Integer)
        Dim close As Integer = Closing(t, at + 1), depth As Integer = 0, asAt As Integer = -1
        For j As Integer = at + 2 To close - 1
            If t(j).Text = "(" Then depth += 1
            If t(j).Text = ")" Then depth -= 1
            If depth = 0 AndAlso t(j).Word = "AS" Then asAt = j
        Next
        If asAt < 0 Then Return
        Dim type As List(Of Tok) = t.GetRange(asAt + 1, close - asAt - 1)
        t.RemoveRange(asAt, close - asAt)
        t(at).Text = "CONVERT"
        type(0).Space = False
        type.Add(Tok.Make("p"c, ","))
        t.InsertRange(at + 2, type)
        TypeArgument(t, at + 2)
    End Sub

    ''' <summary>SELECT [DISTINCT] TOP n | TOP (n) ..: the same SELECT with LIMIT n at its end.</summary>
    Private Sub Top(t As List(Of Tok), at As Integer)
        Dim p As Integer = at + 1
        If p < t.Count AndAlso (t(p).Word = "DISTINCT" OrElse t(p).Word = "ALL") Then p += 1
        If p + 1 >= t.Count OrElse t(p).Word <> "TOP" Then Return
        Dim count As List(Of Tok)
        If t(p + 1).Text = "(" Then count = t.GetRange(p + 1, Closing(t, p + 1) - p) Else count = t.GetRange(p + 1, 1)
        If p + 1 + count.Count < t.Count AndAlso t(p + 1 + count.Count).Word = "PERCENT" Then Return
        t.RemoveRange(p, 1 + count.Count)
        Dim depth As Integer = 0, ends As Integer = t.Count
        For j As Integer = at + 1 To t.Count - 1
            If t(j).Text = "(" AndAlso t(j).Kind = "p"c Then depth += 1
            If t(j).Text = ")" AndAlso t(j).Kind = "p"c Then
                If depth = 0 Then ends = j : Exit For
                depth -= 1
            End If
        Next
        count(0).Space = True
        t.InsertRange(ends, {Tok.Make("w"c, "LIMIT")}.Concat(count))
    End Sub

    ''' <summary>SELECT .. INTO t FROM ..: CREATE TABLE t AS SELECT .. FROM ...</summary>
    Private Sub SelectInto(t As List(Of Tok))
        Dim depth As Integer = 0
        For j As Integer = 1 To t.Count - 2
            If t(j).Text = "(" Then depth += 1
            If t(j).Text = ")" Then depth -= 1
            If depth = 0 AndAlso t(j).Word = "FROM" Then Return
            If depth = 0 AndAlso t(j).Word = "INTO" Then
                Dim target As Tok = t(j + 1)
                t.RemoveRange(j, 2)
                t.InsertRange(0, {Tok.Make("w"c, "CREATE"), Tok.Make("w"c, "TABLE"), target, Tok.Make("w"c, "AS")})
                Return
            End If
        Next
    End Sub

    ''' <summary>The definitions between the commas at the outer level of t(from .. upto - 1).</summary>
    Private Function Split(t As List(Of Tok), from As Integer, upto As Integer) As List(Of List(Of Tok))
        Dim r As New List(Of List(Of Tok)) From {New List(Of Tok)}
        Dim depth As Integer = 0
        For j As Integer = from To upto - 1
            If t(j).Text = "(" Then depth += 1
            If t(j).Text = ")" Then depth -= 1
            If depth = 0 AndAlso t(j).Text = "," AndAlso t(j).Kind = "p"c Then r.Add(New List(Of Tok)) Else r(r.Count - 1).Add(t(j))
        Next
        Return r
    End Function

    ''' <summary>CREATE TABLE name (defs): each column definition in SQLite's form; an IDENTITY column becomes
    ''' SQLite's INTEGER PRIMARY KEY AUTOINCREMENT, taking the place of a primary key on it alone. Another primary
    ''' key is clustered, as SQL Server makes it: the table is WITHOUT ROWID, kept and read in the key's order.</summary>
    Private Sub CreateTable(t As List(Of Tok))
        Dim open As Integer = t.FindIndex(Function(k) k.Text = "(" AndAlso k.Kind = "p"c)
        If open < 0 Then Return
        Dim close As Integer = Closing(t, open)
        Dim defs As List(Of List(Of Tok)) = Split(t, open + 1, close)
        ' T-SQL lets a table constraint follow a column with no comma between them.
        For n As Integer = defs.Count - 1 To 0 Step -1
            Dim def As List(Of Tok) = defs(n)
            Dim k As Integer = def.FindIndex(1, Function(x) x.Word = "CONSTRAINT" OrElse x.Word = "PRIMARY" OrElse x.Word = "UNIQUE")
            While k > 0
                Dim at As Integer = k + If(def(k).Word = "CONSTRAINT", 2, 0)
                Dim list As Integer = at + If(at < def.Count AndAlso def(at).Word = "UNIQUE", 1, 2)
                If list < def.Count AndAlso {"PRIMARY", "UNIQUE", "FOREIGN"}.Contains(def(at).Word) AndAlso def(list).Text = "(" AndAlso
                    Not TableConstraints.Contains(def(0).Word) Then
                    defs.Insert(n + 1, def.GetRange(k, def.Count - k))
                    def.RemoveRange(k, def.Count - k)
                    Exit While
                End If
                k = def.FindIndex(k + 1, Function(x) x.Word = "CONSTRAINT" OrElse x.Word = "PRIMARY" OrElse x.Word = "UNIQUE")
            End While
        Next
        Dim identity As String = Nothing
        For n As Integer = 0 To defs.Count - 1
            If defs(n).Count > 0 AndAlso Not TableConstraints.Contains(defs(n)(0).Word) Then defs(n) = ColumnDef(defs(n), identity)
        Next
        Dim body As New List(Of Tok)
        For Each def As List(Of Tok) In defs
            Dim key As Integer = def.FindIndex(Function(k) k.Word = "PRIMARY")
            If identity IsNot Nothing AndAlso key >= 0 AndAlso def.Count > 0 AndAlso TableConstraints.Contains(def(0).Word) Then
                Dim cols As List(Of Tok) = def.Skip(key + 2).Where(Function(k) k.IsName() AndAlso k.Word <> "ASC" AndAlso k.Word <> "DESC").ToList()
                If cols.Count = 1 AndAlso cols(0).Text.Equals(identity, StringComparison.OrdinalIgnoreCase) Then Continue For
                def(key) = Tok.Make("w"c, "UNIQUE") : def.RemoveAt(key + 1)
            End If
            If body.Count > 0 Then body.Add(New Tok With {.Kind = "p"c, .Text = ",", .Space = False})
            body.AddRange(def)
        Next
        t.RemoveRange(open + 1, close - open - 1)
        t.InsertRange(open + 1, body)
        If identity Is Nothing AndAlso body.Any(Function(k) k.Word = "PRIMARY") Then t.InsertRange(open + body.Count + 2, {Tok.Make("w"c, "WITHOUT"), Tok.Make("w"c, "ROWID")})
    End Sub

    ''' <summary>A column definition: its type unquoted, (max) as (-1), text compared ignoring case (the CI
    ''' collation), IDENTITY as INTEGER PRIMARY KEY AUTOINCREMENT (identity gets the column's name), its T-SQL type
    ''' kept in a comment after INTEGER (Store answers it).</summary>
    Private Function ColumnDef(def As List(Of Tok), ByRef identity As String) As List(Of Tok)
        If def.Count < 2 OrElse Not def(1).IsName() OrElse def(1).Word = "AS" Then Return def
        Dim r As New List(Of Tok) From {def(0), New Tok With {.Kind = "w"c, .Text = def(1).Text.ToLowerInvariant()}}
        Dim j As Integer = 2
        If j < def.Count AndAlso def(j).Text = "(" Then
            Dim e As Integer = Closing(def, j)
            For Each k As Tok In def.GetRange(j, e - j + 1)
                r.Add(If(k.Word = "MAX", New Tok With {.Kind = "n"c, .Text = "-1", .Space = k.Space}, k))
            Next
            j = e + 1
            r(2).Space = False
        End If
        Dim type As String = String.Concat(r.Skip(1).Select(Function(k) k.Text))
        Dim isIdentity As Boolean = False
        While j < def.Count
            If def(j).Word = "IDENTITY" Then
                isIdentity = True
                j += If(j + 1 < def.Count AndAlso def(j + 1).Text = "(", Closing(def, j + 1) - j + 1, 1)
            ElseIf def(j).Word = "PRIMARY" AndAlso isIdentity Then
                j += 2
            ElseIf {"ROWGUIDCOL", "SPARSE"}.Contains(def(j).Word) Then
                j += 1
            Else
                r.Add(def(j)) : j += 1
            End If
        End While
        If isIdentity Then
            identity = def(0).Text
            r.RemoveRange(1, r.Count - 1) ' the type and the rest: NOT NULL and a default go too
            r.AddRange({Tok.Make("w"c, "INTEGER"), Tok.Make("w"c, "/*" & type & "*/"), Tok.Make("w"c, "PRIMARY"), Tok.Make("w"c, "KEY"), Tok.Make("w"c, "AUTOINCREMENT")})
        ElseIf CharTypes.Contains(r(1).Text) Then
            r.AddRange({Tok.Make("w"c, "COLLATE"), Tok.Make("w"c, "NOCASE")})
        End If
        Return r
    End Function
End Module
