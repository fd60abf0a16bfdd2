Imports Mono.Data.Sqlite
' Part of the SQL Server stand-in (see SqlServer.vb): the store. Each database is one SQLite file in the data folder
' (<name>.mdf); master.mdf holds the table sysdatabases (name, dbid, filename, crdate, recovery_model_desc,
' is_arithabort_on) that lists them. A Session is one client connection's SQLite connection to its current database:
' it runs a batch's statements one after another (IF <condition> and BEGIN .. END as T-SQL does; the rest rewritten
' by Rewrite.vb and run by SQLite), the statements about databases (USE, CREATE/DROP/ALTER DATABASE, BACKUP,
' RESTORE, DBCC SHRINK...), transactions, BULK INSERT, and the system procedures; and it answers in TDS tokens: a
' result set's columns and rows, DONE with the rows affected, and what it can't run as SQL Server's ERROR.

''' <summary>An error as SQL Server gives it: its number, class and message.</summary>
Class SqlError
    Inherits Exception
    Public ReadOnly Number As Integer, Level As Byte

    Sub New(number As Integer, message As String, Optional level As Byte = 16)
        MyBase.New(message)
        Me.Number = number
        Me.Level = level
    End Sub

    ''' <summary>SQLite's error as the SQL Server error that says the same.</summary>
    Shared Function From(ex As SqliteException) As SqlError
        Dim text As String = ex.Message.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).Last()
        Dim m As Match = Regex.Match(text, "^(?<what>no such table|no such view|no such column|no such function|near ""(?<near>.*)"": syntax error|" &
            "(?:table|view|index) (?<name>\S+) already exists|UNIQUE constraint failed|NOT NULL constraint failed|duplicate column name|" &
            "FOREIGN KEY constraint failed|Insufficient parameters|database is locked|incomplete input)(?::\s*(?<name>.*))?")
        Dim name As String = m.Groups("name").Value.Trim()
        Select Case If(m.Success, m.Groups("what").Value, "")
            Case "no such table" ' a catalog view by the name that the statement gave it
                Return New SqlError(208, "Invalid object name '" & Regex.Replace(name, "^(sys|INFORMATION_SCHEMA)_", "$1.", RegexOptions.IgnoreCase) & "'.")
            Case "no such view" : Return New SqlError(3701, "Cannot drop the view '" & name & "', because it does not exist or you do not have permission.", 11)
            Case "no such column" : Return New SqlError(207, "Invalid column name '" & name.Split("."c).Last() & "'.")
            Case "no such function" : Return New SqlError(195, "'" & name & "' is not a recognized built-in function name.", 15)
            Case "UNIQUE constraint failed"
                Dim table As String = name.Split("."c)(0)
                ' Every UNIQUE failure comes back as a PRIMARY KEY violation of a constraint named
                ' PK_ and the table. SQL Server gives the constraint's own name, says "UNIQUE KEY"
                ' for a unique constraint, and answers 2601 for a unique index.
                Return New SqlError(2627, "Violation of PRIMARY KEY constraint 'PK_" & table & "'. Cannot insert duplicate key in object 'dbo." & table & "'.", 14)
            Case "NOT NULL constraint failed"
                Dim parts As String() = name.Split("."c)
                Return New SqlError(515, "Cannot insert the value NULL into column '" & parts.Last() & "', table '" & parts(0) & "'; column does not allow nulls. INSERT fails.")
            Case "duplicate column name" : Return New SqlError(2705, "Column names in each table must be unique. Column name '" & name & "' is specified more than once.")
            ' SQL Server's 547 message also names the constraint, database, table and column. This
            ' one never does.
            Case "FOREIGN KEY constraint failed" : Return New SqlError(547, "The statement conflicted with a FOREIGN KEY constraint.")
            ' SQL Server's 137 message names the undeclared variable. This one leaves it out.
            Case "Insufficient parameters" : Return New SqlError(137, "Must declare the scalar variable.", 15)
            Case "database is locked" : Return New SqlError(1222, "Lock request time out period exceeded.")
            Case "incomplete input" : Return New SqlError(102, "Incorrect syntax near the end of the batch.", 15)
            ' Any SQLite message that no case matches goes to the client as error 50000 with
            ' SQLite's own text. In SQL Server, 50000 is the number of a user's RAISERROR.
            Case "" : Return New SqlError(50000, text)
            Case Else
                If m.Groups("near").Success Then Return New SqlError(102, "Incorrect syntax near '" & m.Groups("near").Value & "'.", 15)
                Return New SqlError(2714, "There is already an object named '" & name.Trim(""""c) & "' in the database.")
        End Select
    End Function
End Class

''' <summary>The databases of the data folder, listed in master's sysdatabases.</summary>
Module Databases
    Friend Folder As String
    Private ReadOnly Gate As New Object
    ''' <summary>Bumped when a database's file is dropped or replaced, so that sessions open it again.</summary>
    Private ReadOnly Generations As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)

    Function MasterPath() As String
        Return IO.Path.Combine(Folder, "master.mdf")
    End Function

    Sub Start(folder As String)
        Databases.Folder = folder
        Directory.CreateDirectory(folder)
        Using con As SqliteConnection = Connect(MasterPath())
            Master(con, "CREATE TABLE IF NOT EXISTS sysdatabases (name nvarchar(128) COLLATE NOCASE PRIMARY KEY, dbid int, filename nvarchar(260), " &
                "crdate datetime, recovery_model_desc nvarchar(60), is_arithabort_on bit)")
            ' Only master is listed at start. SQL Server always also has tempdb, model and msdb,
            ' so statements naming those databases get 911 here.
            Master(con, "INSERT OR IGNORE INTO sysdatabases VALUES ('master', 1, @p0, @p1, 'SIMPLE', 0)", MasterPath(), Functions.DateText(Now))
        End Using
    End Sub

    Function Connect(path As String) As SqliteConnection
        Dim con As New SqliteConnection("Data Source=" & path & ";Synchronous=Off;Default Timeout=30")
        con.Open()
        Using cmd As New SqliteCommand("PRAGMA foreign_keys = ON", con) ' as SQL Server holds its FOREIGN KEY constraints
            cmd.ExecuteNonQuery()
        End Using
        Return con
    End Function

    Private Function Master(con As SqliteConnection, sql As String, ParamArray values As Object()) As Object
        Using cmd As New SqliteCommand(sql, con)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>A statement on master's sysdatabases.</summary>
    Function OnMaster(sql As String, ParamArray values As Object()) As Object
        SyncLock Gate
            Using con As SqliteConnection = Connect(MasterPath())
                Dim v As Object = Master(con, sql, values)
                Return If(TypeOf v Is DBNull, Nothing, v)
            End Using
        End SyncLock
    End Function

    ''' <summary>The file of a database; Nothing when there is no such database.</summary>
    Function PathOf(name As String) As String
        Return CStr(OnMaster("SELECT filename FROM sysdatabases WHERE name = @p0", name))
    End Function

    Function Generation(name As String) As Integer
        SyncLock Gate
            Dim g As Integer
            Generations.TryGetValue(name, g)
            Return g
        End SyncLock
    End Function

    ''' <summary>Lists a database (a new file in the data folder, or the file given) and returns its file.</summary>
    Function Add(name As String, Optional file As String = Nothing, Optional create As Boolean = True) As String
        SyncLock Gate
            If PathOf(name) IsNot Nothing Then Throw New SqlError(1801, "Database '" & name & "' already exists. Choose a different database name.")
            If file Is Nothing Then file = IO.Path.Combine(Folder, name & ".mdf")
            If create Then
                If IO.File.Exists(file) Then IO.File.Delete(file)
                Connect(file).Dispose()
            ElseIf Not IO.File.Exists(file) Then
                Throw New SqlError(5120, "Unable to open the physical file """ & file & """. Operating system error 2: ""2(The system cannot find the file specified.)"".")
            End If
            OnMaster("INSERT INTO sysdatabases VALUES (@p0, (SELECT MAX(dbid) + 1 FROM sysdatabases), @p1, @p2, 'FULL', 0)", name, file, Functions.DateText(Now))
            Generations(name) = Generation(name) + 1
            Return file
        End SyncLock
    End Function

    ''' <summary>Gives a database a new name: its row in sysdatabases and its file (named after it).</summary>
    Sub Rename(name As String, newName As String)
        SyncLock Gate
            Dim file As String = PathOf(name)
            If file Is Nothing OrElse name.Equals("master", StringComparison.OrdinalIgnoreCase) Then
                Throw New SqlError(5011, "User does not have permission to alter database '" & name & "', the database does not exist, or the database is not in a state that allows access checks.", 14)
            End If
            If PathOf(newName) IsNot Nothing Then Throw New SqlError(1801, "Database '" & newName & "' already exists. Choose a different database name.")
            Dim newFile As String = IO.Path.Combine(IO.Path.GetDirectoryName(file), newName & IO.Path.GetExtension(file))
            If IO.File.Exists(newFile) Then Throw New SqlError(5170, "Cannot create file '" & newFile & "' because it already exists. Change the file path or the file name, and retry the operation.")
            ' MODIFY NAME here also moves the database's file to a file named after the new name.
            ' SQL Server renames only the logical database and leaves its physical files as they
            ' are.
            IO.File.Move(file, newFile)
            OnMaster("UPDATE sysdatabases SET name = @p1, filename = @p2 WHERE name = @p0", name, newName, newFile)
            Generations(name) = Generation(name) + 1
        End SyncLock
    End Sub

    ''' <summary>Takes a database off the list (deleting its file when asked).</summary>
    Sub Remove(name As String, deleteFile As Boolean)
        SyncLock Gate
            Dim file As String = PathOf(name)
            If file Is Nothing OrElse name.Equals("master", StringComparison.OrdinalIgnoreCase) Then
                Throw New SqlError(3701, "Cannot drop the database '" & name & "', because it does not exist or you do not have permission.", 11)
            End If
            OnMaster("DELETE FROM sysdatabases WHERE name = @p0", name)
            Generations(name) = Generation(name) + 1
            If deleteFile Then IO.File.Delete(file)
        End SyncLock
    End Sub
End Module

''' <summary>One client connection's store: its current database and SQLite connection, transaction and SET options.</summary>
Class Session
    <ThreadStatic> Friend Shared Current As Session
    Private Con As SqliteConnection
    Friend Database As String
    Private LoginDatabase As String, OpenGeneration As Integer
    Private TranCount As Integer
    Private FmtOnly, Browse, NoCount As Boolean
    Private Params As Dictionary(Of String, Object)
    Private InProc As Boolean
    Private ReadOnly Attached As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    Private Transaction As Long
    Private Shared NextTransaction As Long
    ''' <summary>Where the tokens of the request being answered go.</summary>
    Friend W As BinaryWriter

    ''' <summary>Opens the login's database; an error as SQL Server gives it when there is no such database.</summary>
    Sub Login(database As String)
        LoginDatabase = database
        Use(database)
    End Sub

    Private Sub Use(name As String)
        Dim file As String = Databases.PathOf(name)
        If file Is Nothing Then Throw New SqlError(911, "Database '" & name & "' does not exist. Make sure that the name is entered correctly.")
        ' USE while a transaction is open rolls it back here, because the SQLite connection is
        ' closed and reopened. SQL Server keeps the transaction open across USE.
        If TranCount > 0 Then RollbackAll()
        Close()
        Dim generation As Integer = Databases.Generation(name)
        Con = Databases.Connect(file)
        Attached.Clear()
        Dim master As String = If(name.Equals("master", StringComparison.OrdinalIgnoreCase), "main", "master")
        If master = "master" Then Attach("master", Databases.MasterPath())
        Execute(Catalog.Views(master))
        Dim old As String = Database
        Database = CStr(Databases.OnMaster("SELECT name FROM sysdatabases WHERE name = @p0", name))
        OpenGeneration = generation
        If old IsNot Nothing AndAlso old <> Database Then TdsSession.EnvChange(W, 1, TdsSession.BVarChar(Database), TdsSession.BVarChar(old))
    End Sub

    ''' <summary>Opens the current database again when its file was dropped or replaced since it was opened.</summary>
    Private Sub Reopen()
        If Database IsNot Nothing AndAlso Databases.Generation(Database) <> OpenGeneration Then Use(Database)
    End Sub

    Sub Close()
        If Con IsNot Nothing Then Con.Dispose() : Con = Nothing
    End Sub

    ''' <summary>sp_reset_connection: the transaction rolled back (unless kept), the login's database, the options off.</summary>
    Sub Reset(keepTransaction As Boolean)
        If Not keepTransaction AndAlso TranCount > 0 Then RollbackAll()
        FmtOnly = False : Browse = False : NoCount = False
        If Not String.Equals(Database, LoginDatabase, StringComparison.OrdinalIgnoreCase) Then Use(LoginDatabase)
    End Sub

    Private Sub Attach(name As String, file As String)
        Execute("ATTACH DATABASE '" & file.Replace("'", "''") & "' AS """ & name.Replace("""", """""") & """")
        Attached.Add(name)
    End Sub

    ''' <summary>The schema of a database named in a three-part name: main for the current one, else it attached.</summary>
    Private Function SchemaOf(name As String) As String
        If name.Equals(Database, StringComparison.OrdinalIgnoreCase) Then Return "main"
        If Attached.Contains(name) Then Return name
        Dim file As String = Databases.PathOf(name)
        If file Is Nothing Then Throw New SqlError(911, "Database '" & name & "' does not exist. Make sure that the name is entered correctly.")
        Attach(name, file)
        Return name
    End Function

    Private Sub Execute(sql As String)
        Using cmd As New SqliteCommand(sql, Con)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>The first value of a query on the current connection (for the catalog's functions); Nothing for none.</summary>
    ''' <summary>The T-SQL type of an identity column, kept in a comment of its table's definition (Rewrite.vb); INTEGER
    ''' for a table made before it was kept.</summary>
    Private Function IdentityType(table As String, column As String) As String
        Dim m As Match = Regex.Match(If(CStr(Scalar("SELECT sql FROM sqlite_master WHERE name = @p0", table)), ""),
                                     "[""\s(,]" & Regex.Escape(column) & "[""]?\s+INTEGER\s*/\*(.+?)\*/", RegexOptions.IgnoreCase)
        Return If(m.Success, m.Groups(1).Value, "INTEGER")
    End Function

    Function Scalar(sql As String, ParamArray values As Object()) As Object
        Using cmd As New SqliteCommand(sql, Con)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
            Next
            Dim v As Object = cmd.ExecuteScalar()
            Return If(TypeOf v Is DBNull, Nothing, v)
        End Using
    End Function

    Private Function HasTable(name As String) As Boolean
        Return Scalar("SELECT 1 FROM sqlite_master WHERE name = @p0", name) IsNot Nothing
    End Function

    ' ---- batches ----

    ''' <summary>Runs a batch (or sp_executesql's statement, inProc, with its parameters) and writes its tokens up to
    ''' its last statement's DONE; False after an error.</summary>
    Function Run(sql As String, parameters As Dictionary(Of String, Object), w As BinaryWriter, inProc As Boolean) As Boolean
        Return Guarded(parameters, w, inProc, Sub()
                                                  For Each s As Stmt In Rewrite.Parse(sql)
                                                      RunStatement(s)
                                                  Next
                                              End Sub)
    End Function

    ''' <summary>Runs a stored procedure called by RPC; False after an error.</summary>
    Function RunProcedure(name As String, args As List(Of KeyValuePair(Of String, Object)), w As BinaryWriter) As Boolean
        Return Guarded(Nothing, w, True, Sub() Procedure(name, args))
    End Function

    ''' <summary>Runs a request's work with its parameters and writer; False after an error (written as SQL Server's ERROR).</summary>
    Private Function Guarded(parameters As Dictionary(Of String, Object), w As BinaryWriter, inProc As Boolean, work As Action) As Boolean
        Current = Me
        Params = parameters : Me.InProc = inProc : Me.W = w
        Try
            Reopen()
            ' A batch stops at its first error, since the exception leaves the loop in Run. SQL
            ' Server goes on to the next statement after statement-level errors such as a key
            ' violation, unless XACT_ABORT is on.
            work()
            Return True
        Catch ex As Exception When TypeOf ex Is SqlError OrElse TypeOf ex Is SqliteException
            Fail(If(TryCast(ex, SqlError), SqlError.From(TryCast(ex, SqliteException))))
            Return False
        End Try
    End Function

    Sub Fail(e As SqlError)
        Dim message As Byte() = Encoding.Unicode.GetBytes(e.Message), server As Byte() = Encoding.Unicode.GetBytes("SQL Server stand-in")
        W.Write(CByte(&HAA))
        W.Write(CUShort(4 + 1 + 1 + 2 + message.Length + 1 + server.Length + 1 + 4))
        ' The state is always 1, and below the procedure name is empty and the line number is
        ' always 1. SQL Server sends the error's own state and the line of the failing statement.
        W.Write(e.Number) : W.Write(CByte(1)) : W.Write(e.Level)
        W.Write(CUShort(message.Length \ 2)) : W.Write(message)
        W.Write(CByte(server.Length \ 2)) : W.Write(server)
        W.Write(CByte(0)) : W.Write(1)
        StandIn.Log("-- error " & e.Number & ": " & e.Message, True)
    End Sub

    Private Sub RunStatement(s As Stmt)
        Select Case s.Kind
            Case "BLOCK"
                For Each b As Stmt In s.Body
                    RunStatement(b)
                Next
            Case "IF"
                Dim cond As New List(Of Tok) From {Tok.Make("w"c, "SELECT"), Tok.Make("w"c, "CASE"), Tok.Make("w"c, "WHEN")}
                cond.AddRange(s.Toks)
                cond.AddRange({Tok.Make("w"c, "THEN"), Tok.Make("n"c, "1"), Tok.Make("w"c, "ELSE"), Tok.Make("n"c, "0"), Tok.Make("w"c, "END")})
                Dim sql As String = Rewrite.ToSqlite(cond, AddressOf SchemaOf, AddressOf HasTable)(0)
                Dim yes As Boolean
                Using cmd As SqliteCommand = Command(sql)
                    yes = Convert.ToInt64(cmd.ExecuteScalar()) = 1
                End Using
                If yes Then
                    RunStatement(s.Body(0))
                ElseIf s.Other IsNot Nothing Then
                    RunStatement(s.Other)
                End If
            Case Else
                Simple(s.Toks)
        End Select
    End Sub

    Private Function Command(sql As String) As SqliteCommand
        Dim cmd As New SqliteCommand(sql, Con)
        If Params IsNot Nothing Then
            For Each p As KeyValuePair(Of String, Object) In Params
                If sql.IndexOf(p.Key, StringComparison.OrdinalIgnoreCase) < 0 Then Continue For
                Dim v As Object = p.Value
                If TypeOf v Is Date Then v = Functions.DateText(CDate(v))
                If TypeOf v Is Guid Then v = v.ToString().ToUpperInvariant()
                If TypeOf v Is TimeSpan OrElse TypeOf v Is DateTimeOffset Then v = Functions.Text(v)
                cmd.Parameters.AddWithValue(p.Key, If(v, DBNull.Value))
            Next
        End If
        Return cmd
    End Function

    Private Sub Done(Optional count As Long = -1)
        TdsSession.Done(W, If(InProc, CByte(&HFF), CByte(&HFD)), 1 Or If(count >= 0 AndAlso Not NoCount, &H10, 0), Math.Max(count, 0))
    End Sub

    Private Shared Function Words(t As List(Of Tok), from As Integer) As String
        Return String.Join(" ", t.Skip(from).Select(Function(k) k.Word))
    End Function

    Private Sub Simple(t As List(Of Tok))
        Dim w0 As String = t(0).Word, w1 As String = If(t.Count > 1, t(1).Word, "")
        If w1 = "DATABASE" OrElse {"BACKUP", "RESTORE", "DBCC"}.Contains(w0) Then DatabaseStatement(t) : Return
        If w0 = "DROP" AndAlso {"PROCEDURE", "PROC", "FUNCTION"}.Contains(w1) AndAlso t.Count > 2 Then
            Throw New SqlError(3701, "Cannot drop the " & If(w1 = "FUNCTION", "function", "procedure") & " '" & t(2).Text & "', because it does not exist or you do not have permission.", 11)
        End If
        Select Case w0
            ' Only FMTONLY, NO_BROWSETABLE and NOCOUNT are kept. Every other SET option, such as
            ' ANSI_NULLS or DATEFORMAT, is answered done and has no effect, where SQL Server
            ' applies it.
            Case "SET" : SetOptions(t) : Done()
            Case "USE" : Use(t(1).Text) : Done()
            Case "BEGIN" : BeginTransaction() : Done()
            Case "COMMIT" : CommitTransaction() : Done()
            ' ROLLBACK always ends the whole transaction, even ROLLBACK TRANSACTION with a
            ' savepoint name. SQL Server rolls back only to that savepoint and keeps the
            ' transaction.
            Case "ROLLBACK" : RollbackAll() : Done()
            ' SAVE TRANSACTION sets no savepoint. PRINT sends no INFO token with its text, as SQL
            ' Server would; the client gets only DONE.
            Case "SAVE", "PRINT" : Done()
            Case "EXEC", "EXECUTE" : Exec(t, 1)
            Case "BULK" : BulkInsert(t)
            Case Else
                ' Any statement of a batch that begins with a non-keyword name runs as EXEC. SQL
                ' Server runs a procedure without EXEC only when its name is the first statement
                ' of the batch.
                If Not Rewrite.IsKeyword(w0) AndAlso t(0).IsName() Then Exec(t, 0) : Return ' a procedure's name first in the batch
                Dim sqls As List(Of String) = Rewrite.ToSqlite(t, AddressOf SchemaOf, AddressOf HasTable)
                For i As Integer = 0 To sqls.Count - 1
                    Query(sqls(i), i = sqls.Count - 1)
                Next
        End Select
    End Sub

    ''' <summary>Runs one SQLite statement; the last of a T-SQL statement answers with its result set (the columns only
    ''' under FMTONLY, and their tables and keys under NO_BROWSETABLE) or the rows it changed.</summary>
    Private Sub Query(sql As String, answer As Boolean)
        Dim isSelect As Boolean = Regex.IsMatch(sql, "^\s*(SELECT|WITH|PRAGMA|VALUES)\b", RegexOptions.IgnoreCase)
        If FmtOnly AndAlso Not isSelect Then Return
        Using cmd As SqliteCommand = Command(sql)
            Using r As SqliteDataReader = cmd.ExecuteReader(If(FmtOnly, CommandBehavior.SchemaOnly, CommandBehavior.Default))
                If r.FieldCount = 0 OrElse Not answer Then
                    While r.Read() : End While
                    r.Close()
                    If answer Then Done(r.RecordsAffected)
                    Return
                End If
                Dim schema As DataTable = r.GetSchemaTable()
                Dim names As New List(Of String), decls As New List(Of String)
                For i As Integer = 0 To r.FieldCount - 1
                    ' An expression without an alias has no name in SQL Server (SQLite names it by its text).
                    Dim name As String = r.GetName(i)
                    If Not Regex.IsMatch(name, "^[^\W\d]\w*$") AndAlso sql.Contains(name) AndAlso Not Regex.IsMatch(sql, "\bAS\s*[""'\[]?" & Regex.Escape(name), RegexOptions.IgnoreCase) Then name = ""
                    names.Add(name) : decls.Add(r.GetDataTypeName(i))
                Next
                Dim rows As New List(Of Object())
                While Not FmtOnly AndAlso r.Read()
                    Dim values(r.FieldCount - 1) As Object
                    For i As Integer = 0 To r.FieldCount - 1
                        Try
                            values(i) = r.GetValue(i)
                        Catch ex As FormatException ' a value that SQLite keeps as text and its type can't read: the text
                            values(i) = r.GetString(i)
                        End Try
                    Next
                    rows.Add(values)
                End While
                Dim cols As New List(Of TdsValue.Column)
                For i As Integer = 0 To names.Count - 1
                    Dim n As Integer = i
                    Dim info As DataRow = schema.Rows(i)
                    If TypeOf info("IsAutoIncrement") Is Boolean AndAlso CBool(info("IsAutoIncrement")) Then decls(i) = IdentityType(CStr(info("BaseTableName")), CStr(info("BaseColumnName")))
                    Dim c As TdsValue.Column = If(TdsValue.Declared(names(i), decls(i)), TdsValue.FromValues(names(i), rows.Select(Function(v) v(n))))
                    c.Nullable = Not (TypeOf info("AllowDBNull") Is Boolean) OrElse CBool(info("AllowDBNull")) OrElse
                        rows.Any(Function(v) v(n) Is Nothing OrElse TypeOf v(n) Is DBNull)
                    c.Identity = TypeOf info("IsAutoIncrement") Is Boolean AndAlso CBool(info("IsAutoIncrement"))
                    cols.Add(c)
                Next
                WriteResult(cols, rows, If(Browse, schema, Nothing))
            End Using
        End Using
    End Sub

    ''' <summary>COLMETADATA, under NO_BROWSETABLE the TABNAME and COLINFO (table and key of each column), the ROWs
    ''' and their DONE.</summary>
    Private Sub WriteResult(cols As List(Of TdsValue.Column), rows As List(Of Object()), browse As DataTable)
        W.Write(CByte(&H81)) : W.Write(CUShort(cols.Count))
        For Each c As TdsValue.Column In cols
            TdsValue.WriteColumn(W, c)
        Next
        If browse IsNot Nothing Then
            Dim tables As List(Of String) = browse.Rows.Cast(Of DataRow).Select(Function(r) Convert.ToString(r("BaseTableName"))).Where(Function(n) n.Length > 0).Distinct().ToList()
            Dim names As New MemoryStream
            For Each table As String In tables
                Dim b As Byte() = Encoding.Unicode.GetBytes(table)
                names.WriteByte(1) : names.WriteByte(CByte(table.Length And &HFF)) : names.WriteByte(CByte(table.Length >> 8)) : names.Write(b, 0, b.Length)
            Next
            W.Write(CByte(&HA4)) : W.Write(CUShort(names.Length)) : W.Write(names.ToArray())
            W.Write(CByte(&HA5)) : W.Write(CUShort(3 * cols.Count))
            For n As Integer = 0 To cols.Count - 1
                Dim info As DataRow = browse.Rows(n)
                Dim table As Integer = tables.IndexOf(Convert.ToString(info("BaseTableName"))) + 1
                Dim key As Boolean = TypeOf info("IsKey") Is Boolean AndAlso CBool(info("IsKey"))
                W.Write(New Byte() {CByte(n + 1), CByte(table), If(table = 0, CByte(4), If(key, CByte(8), CByte(0)))})
            Next
        End If
        For Each values As Object() In rows
            W.Write(CByte(&HD1))
            For i As Integer = 0 To cols.Count - 1
                TdsValue.Write(W, cols(i), values(i))
            Next
        Next
        Done(rows.Count)
    End Sub

    ''' <summary>A result set of a query whose parameters are @p0, @p1...: the system procedures' answers.</summary>
    Private Sub Answer(sql As String, ParamArray values As Object())
        Dim saved As Dictionary(Of String, Object) = Params
        Params = New Dictionary(Of String, Object)
        For i As Integer = 0 To values.Length - 1
            Params("@p" & i) = values(i)
        Next
        Try
            Query(sql, True)
        Finally
            Params = saved
        End Try
    End Sub

    ' ---- SET options and transactions ----

    Private Sub SetOptions(t As List(Of Tok))
        ' SET @variable = value always fails with 137 here, even for a parameter that
        ' sp_executesql passed in. SQL Server assigns to a declared variable or parameter.
        If t.Count > 1 AndAlso t(1).Kind = "v"c Then Throw New SqlError(137, "Must declare the scalar variable """ & t(1).Text & """.", 15)
        Dim value As Boolean = t.Last().Word = "ON"
        For Each k As Tok In t.Skip(1)
            Select Case k.Word
                Case "FMTONLY" : FmtOnly = value
                Case "NO_BROWSETABLE" : Browse = value
                Case "NOCOUNT" : NoCount = value
            End Select
        Next
    End Sub

    ''' <summary>BEGIN TRANSACTION (text or a transaction manager request): SQLite's BEGIN for the outermost,
    ''' told to the client with its transaction descriptor.</summary>
    Sub BeginTransaction()
        If TranCount = 0 Then
            Execute("BEGIN")
            Transaction = Interlocked.Increment(NextTransaction)
            TdsSession.EnvChange(W, 8, TdsSession.BVarByte(BitConverter.GetBytes(Transaction)), TdsSession.BVarByte(New Byte() {}))
        End If
        TranCount += 1
    End Sub

    Sub CommitTransaction()
        If TranCount = 0 Then Throw New SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        TranCount -= 1
        If TranCount = 0 Then Execute("COMMIT") : Ended(9)
    End Sub

    Sub RollbackAll()
        If TranCount = 0 Then Throw New SqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        TranCount = 0
        Execute("ROLLBACK")
        Ended(10)
    End Sub

    Private Sub Ended(change As Byte)
        If W IsNot Nothing Then TdsSession.EnvChange(W, change, TdsSession.BVarByte(New Byte() {}), TdsSession.BVarByte(BitConverter.GetBytes(Transaction)))
        Transaction = 0
    End Sub

    ' ---- procedures ----

    ''' <summary>EXEC name [@param =] value, ...: the arguments as values (literals, variables, names).</summary>
    Private Sub Exec(t As List(Of Tok), at As Integer)
        If at >= t.Count Then Throw New SqlError(102, "Incorrect syntax near 'EXEC'.", 15)
        Dim name As String = t(at).Text, i As Integer = at + 1
        While i + 1 < t.Count AndAlso t(i).Text = "." : name &= "." & t(i + 1).Text : i += 2 : End While
        Dim args As New List(Of KeyValuePair(Of String, Object))
        While i < t.Count
            Dim param As String = ""
            If t(i).Kind = "v"c AndAlso i + 1 < t.Count AndAlso t(i + 1).Text = "=" Then param = t(i).Text : i += 2
            If i >= t.Count Then Exit While
            Dim k As Tok = t(i), v As Object
            Select Case k.Kind
                Case "s"c : v = k.Text
                Case "n"c : v = If(k.Text.Contains("."), CObj(Double.Parse(k.Text, CultureInfo.InvariantCulture)), Long.Parse(k.Text, CultureInfo.InvariantCulture))
                Case "v"c
                    If Params Is Nothing OrElse Not Params.TryGetValue(k.Text, v) Then Throw New SqlError(137, "Must declare the scalar variable """ & k.Text & """.", 15)
                Case Else : v = If(k.Word = "NULL", Nothing, k.Text)
            End Select
            args.Add(New KeyValuePair(Of String, Object)(param, v))
            i += 1
            While i < t.Count AndAlso t(i).Text <> "," : i += 1 : End While ' OUTPUT
            i += 1
        End While
        Procedure(name, args)
    End Sub

    ''' <summary>The system procedures; any other answers as SQL Server does for a procedure that the database lacks.</summary>
    Private Sub Procedure(name As String, args As List(Of KeyValuePair(Of String, Object)))
        ' Arguments are taken by position and their names are ignored. A call that passes named
        ' parameters in another order binds them differently than SQL Server, which matches them
        ' by name.
        Dim arg = Function(n As Integer) If(args.Count > n, args(n).Value, Nothing)
        Select Case name.Split("."c).Last().ToLowerInvariant()
            Case "sp_executesql"
                Dim values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                For Each a As KeyValuePair(Of String, Object) In args.Skip(2)
                    values(a.Key) = a.Value
                Next
                Dim saved As Dictionary(Of String, Object) = Params
                Params = values
                Try
                    For Each s As Stmt In Rewrite.Parse(CStr(arg(0)))
                        RunStatement(s)
                    Next
                Finally
                    Params = saved
                End Try
            Case "sp_tables"
                Answer("SELECT DB_NAME() AS TABLE_QUALIFIER, 'dbo' AS TABLE_OWNER, name AS TABLE_NAME, CASE xtype WHEN 'V' THEN 'VIEW' ELSE 'TABLE' END AS TABLE_TYPE, " &
                    "NULL AS REMARKS FROM sysobjects WHERE name LIKE ifnull(@p0, '%') ORDER BY 4, 3", arg(0))
            Case "sp_rename"
                Dim old As String = CStr(arg(0)), parts As String() = old.Split("."c)
                If Convert.ToString(arg(2)).Equals("COLUMN", StringComparison.OrdinalIgnoreCase) Then
                    Query("ALTER TABLE """ & parts(parts.Length - 2) & """ RENAME COLUMN """ & parts.Last() & """ TO """ & CStr(arg(1)) & """", True)
                Else
                    If Not HasTable(parts.Last()) Then Throw New SqlError(15248, "Either the parameter @objname is ambiguous or the claimed @objtype (" & If(arg(2), "(null)") & ") is wrong.", 11)
                    Query("ALTER TABLE """ & parts.Last() & """ RENAME TO """ & CStr(arg(1)) & """", True)
                End If
            Case "sp_helpfile"
                ' The size column is NULL here. SQL Server's sp_helpfile gives each file's size as
                ' text such as "8192 KB".
                Answer("SELECT name, 1 AS fileid, physical_name AS filename, 'PRIMARY' AS filegroup, NULL AS size, 'Unlimited' AS maxsize, '10%' AS growth, " &
                    "'data only' AS usage FROM sys_master_files WHERE database_id = DB_ID()")
            Case "sp_attach_db"
                Databases.Add(CStr(arg(0)), CStr(arg(1)), False) : Done()
            Case "sp_detach_db"
                Databases.Remove(CStr(arg(0)), False) : Done()
            Case "xp_create_subdir"
                IO.Directory.CreateDirectory(LocalPath(CStr(arg(0)))) : Done()
            ' Only the procedures above are known. Any other name, including SQL Server's own
            ' system procedures such as sp_help or sp_columns, gives 2812.
            Case Else
                Throw New SqlError(2812, "Could not find stored procedure '" & name & "'.")
        End Select
    End Sub

    ' ---- databases ----

    ''' <summary>The name a statement gives: a value of a parameter, a string, or a name.</summary>
    Private Function NameAt(t As List(Of Tok), i As Integer) As String
        If i >= t.Count Then Throw New SqlError(102, "Incorrect syntax near '" & t.Last().Text & "'.", 15)
        If t(i).Kind = "v"c Then
            Dim v As Object = Nothing
            If Params Is Nothing OrElse Not Params.TryGetValue(t(i).Text, v) Then Throw New SqlError(137, "Must declare the scalar variable """ & t(i).Text & """.", 15)
            Return CStr(v)
        End If
        Return t(i).Text
    End Function

    ''' <summary>The value after "word =" in a statement (DISK = 'x'), or Nothing.</summary>
    Private Function After(t As List(Of Tok), word As String) As String
        Dim i As Integer = t.FindIndex(Function(k) k.Word = word)
        Return If(i < 0 OrElse i + 2 >= t.Count, Nothing, NameAt(t, i + 2))
    End Function

    Private Sub DatabaseStatement(t As List(Of Tok))
        Dim what As String = t(0).Word & " " & t(1).Word
        Select Case what
            Case "CREATE DATABASE"
                Databases.Add(NameAt(t, 2))
            Case "DROP DATABASE"
                Dim name As String = NameAt(t, 2)
                ' Only this session's own current database is checked. SQL Server also refuses to
                ' drop a database that any other session is using, but here another session can
                ' drop it and the other sessions reopen on their next request.
                If name.Equals(Database, StringComparison.OrdinalIgnoreCase) Then Throw New SqlError(3702, "Cannot drop database """ & name & """ because it is currently in use.")
                Databases.Remove(name, True)
            Case "ALTER DATABASE"
                Dim name As String = NameAt(t, 2), opt As String = Words(t, 3)
                If opt.StartsWith("MODIFY NAME ") Then Databases.Rename(name, NameAt(t, 6)) : Done() : Return
                ' Only SET RECOVERY and SET ARITHABORT are read. Every other ALTER DATABASE option
                ' gives error 102 here, where SQL Server accepts many more.
                Dim m As Match = Regex.Match(opt, "^SET (RECOVERY (SIMPLE|FULL|BULK_LOGGED)|ARITHABORT (ON|OFF))$")
                If Not m.Success Then Throw New SqlError(102, "Incorrect syntax near '" & t(3).Text & "'.", 15)
                If Databases.PathOf(name) Is Nothing Then Throw New SqlError(5011, "User does not have permission to alter database '" & name & "', the database does not exist, or the database is not in a state that allows access checks.", 14)
                If m.Groups(2).Success Then
                    Databases.OnMaster("UPDATE sysdatabases SET recovery_model_desc = @p1 WHERE name = @p0", name, m.Groups(2).Value)
                Else
                    Databases.OnMaster("UPDATE sysdatabases SET is_arithabort_on = @p1 WHERE name = @p0", name, If(m.Groups(3).Value = "ON", 1, 0))
                End If
            Case "BACKUP DATABASE"
                Dim file As String = LocalPath(After(t, "DISK")), source As String = Databases.PathOf(NameAt(t, 2))
                If source Is Nothing Then Throw New SqlError(911, "Database '" & NameAt(t, 2) & "' does not exist. Make sure that the name is entered correctly.")
                ' An existing backup file is replaced, and WITH options such as INIT or
                ' COMPRESSION are ignored. SQL Server appends a backup set to an existing device
                ' by default (NOINIT). The file written is a SQLite copy made by VACUUM INTO, not
                ' a SQL Server backup.
                If IO.File.Exists(file) Then IO.File.Delete(file)
                Using con As SqliteConnection = Databases.Connect(source), cmd As New SqliteCommand("VACUUM INTO @p0", con)
                    cmd.Parameters.AddWithValue("@p0", file)
                    cmd.ExecuteNonQuery()
                End Using
            Case "RESTORE FILELISTONLY"
                Dim file As String = LocalPath(After(t, "DISK"))
                If Not IO.File.Exists(file) Then Throw New SqlError(3201, "Cannot open backup device '" & file & "'. Operating system error 2(The system cannot find the file specified.).")
                Dim logical As String = IO.Path.GetFileNameWithoutExtension(file)
                ' One row with five columns is returned, for the data file only. SQL Server's
                ' RESTORE FILELISTONLY returns a row for each file, the log file included, with
                ' many more columns.
                Answer("SELECT @p0 AS LogicalName, @p1 AS PhysicalName, 'D' AS Type, 'PRIMARY' AS FileGroupName, @p2 AS Size", logical,
                    IO.Path.Combine(Databases.Folder, logical & ".mdf"), New FileInfo(file).Length)
                Return
            Case "RESTORE DATABASE"
                Dim name As String = NameAt(t, 2), file As String = LocalPath(After(t, "DISK"))
                If Not IO.File.Exists(file) Then Throw New SqlError(3201, "Cannot open backup device '" & file & "'. Operating system error 2(The system cannot find the file specified.).")
                Dim moveAt As Integer = t.FindIndex(Function(k) k.Word = "TO")
                ' Only the first TO after MOVE is used, as the data file's place; a MOVE for the
                ' log file has no effect.
                Dim target As String = If(moveAt < 0, If(Databases.PathOf(name), IO.Path.Combine(Databases.Folder, name & ".mdf")), LocalPath(NameAt(t, moveAt + 1)))
                If name.Equals(Database, StringComparison.OrdinalIgnoreCase) Then Throw New SqlError(3101, "Exclusive access could not be obtained because the database is in use.")
                If Databases.PathOf(name) IsNot Nothing Then Databases.Remove(name, False)
                IO.File.Copy(file, target, True)
                Databases.Add(name, target, False)
            Case Else
                ' Both shrinks run SQLite's VACUUM on the whole file and answer only DONE. SQL
                ' Server's DBCC SHRINKDATABASE and SHRINKFILE return a result set of file sizes,
                ' and SHRINKFILE acts on the file named in it, not on the current database.
                If t(0).Word = "DBCC" AndAlso (t(1).Word = "SHRINKDATABASE" OrElse t(1).Word = "SHRINKFILE") Then
                    Dim name As String = If(t(1).Word = "SHRINKFILE", Database, NameAt(t, 3))
                    Dim file As String = Databases.PathOf(name)
                    If file Is Nothing Then Throw New SqlError(911, "Database '" & name & "' does not exist. Make sure that the name is entered correctly.")
                    If name.Equals(Database, StringComparison.OrdinalIgnoreCase) Then
                        Execute("VACUUM")
                    Else
                        Using con As SqliteConnection = Databases.Connect(file), cmd As New SqliteCommand("VACUUM", con)
                            cmd.ExecuteNonQuery()
                        End Using
                    End If
                Else
                    Throw New SqlError(102, "Incorrect syntax near '" & t(1).Text & "'.", 15)
                End If
        End Select
        Done()
    End Sub

    ''' <summary>A path as the code writes it, on this machine (a Windows path's separators as "/").</summary>
    Private Shared Function LocalPath(path As String) As String
        If path Is Nothing Then Throw New SqlError(102, "Incorrect syntax near 'DISK'.", 15)
        Return If(IO.File.Exists(path) OrElse IO.Path.DirectorySeparatorChar = "\"c, path, path.Replace("\"c, "/"c))
    End Function

    ' ---- BULK INSERT ----

    ''' <summary>BULK INSERT table FROM 'file' [WITH (DATAFILETYPE = 'widechar', FIELDTERMINATOR = '..', ROWTERMINATOR
    ''' = '..', FIRSTROW = n, ...)]: the file's rows into the table, each field in its column's order.</summary>
    Private Sub BulkInsert(t As List(Of Tok))
        Dim table As String = Rewrite.ToSqlite(t.Skip(2).TakeWhile(Function(k) k.Word <> "FROM").ToList(), AddressOf SchemaOf, AddressOf HasTable)(0)
        Dim from As Integer = t.FindIndex(Function(k) k.Word = "FROM")
        Dim file As String = LocalPath(If(from < 0, Nothing, NameAt(t, from + 1)))
        If Not IO.File.Exists(file) Then Throw New SqlError(4860, "Cannot bulk load. The file """ & file & """ does not exist or you don't have file access rights.")
        Dim options As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim i As Integer = t.FindIndex(Function(k) k.Word = "WITH")
        While i >= 0 AndAlso i + 1 < t.Count
            ' Every "name = value" after WITH is collected, but only FIELDTERMINATOR,
            ' ROWTERMINATOR, DATAFILETYPE and FIRSTROW are used. Options SQL Server applies, such
            ' as FORMATFILE, CODEPAGE, KEEPIDENTITY, LASTROW or MAXERRORS, have no effect.
            If t(i).IsName() AndAlso i + 2 < t.Count AndAlso t(i + 1).Text = "=" Then options(t(i).Text) = t(i + 2).Text
            i += 1
        End While
        Dim field As String = Unescape(If(options.ContainsKey("FIELDTERMINATOR"), options("FIELDTERMINATOR"), "\t"))
        Dim row As String = Unescape(If(options.ContainsKey("ROWTERMINATOR"), options("ROWTERMINATOR"), "\n"))
        Dim wide As Boolean = options.ContainsKey("DATAFILETYPE") AndAlso options("DATAFILETYPE").StartsWith("widechar", StringComparison.OrdinalIgnoreCase)
        Dim text As String = IO.File.ReadAllText(file, If(wide, Encoding.Unicode, Encoding.Default))
        If row = vbLf Then text = text.Replace(vbCrLf, vbLf)
        Dim lines As List(Of String) = text.Split({row}, StringSplitOptions.None).Skip(If(options.ContainsKey("FIRSTROW"), CInt(options("FIRSTROW")) - 1, 0)).ToList()
        If lines.Count > 0 AndAlso lines.Last().Length = 0 Then lines.RemoveAt(lines.Count - 1)
        Dim types As New List(Of String)
        Using cmd As New SqliteCommand("SELECT type FROM pragma_table_info(@p0) ORDER BY cid", Con)
            cmd.Parameters.AddWithValue("@p0", table.Trim(""""c))
            Using r As SqliteDataReader = cmd.ExecuteReader()
                While r.Read() : types.Add(r.GetString(0)) : End While
            End Using
        End Using
        If types.Count = 0 Then Throw New SqlError(208, "Invalid object name '" & table.Trim(""""c) & "'.")
        Dim inTransaction As Boolean = TranCount > 0
        If Not inTransaction Then Execute("BEGIN")
        Try
            Using cmd As New SqliteCommand("INSERT INTO " & table & " VALUES (" & String.Join(", ", types.Select(Function(x, n) "@p" & n)) & ")", Con)
                For Each line As String In lines
                    Dim fields As String() = line.Split({field}, StringSplitOptions.None)
                    cmd.Parameters.Clear()
                    For n As Integer = 0 To types.Count - 1
                        Dim v As Object = If(n < fields.Length AndAlso fields(n).Length > 0, CObj(fields(n)), DBNull.Value)
                        If TypeOf v Is String AndAlso TdsValue.Declared("", types(n)) IsNot Nothing AndAlso TdsValue.Declared("", types(n)).Type = "datetime" Then
                            v = Functions.DateText(Functions.ToDate(CStr(v), 0))
                        End If
                        cmd.Parameters.AddWithValue("@p" & n, v)
                    Next
                    cmd.ExecuteNonQuery()
                Next
            End Using
            If Not inTransaction Then Execute("COMMIT")
        Catch
            If Not inTransaction Then Execute("ROLLBACK")
            Throw
        End Try
        Done(lines.Count)
    End Sub

    Private Shared Function Unescape(s As String) As String
        Return s.Replace("\t", vbTab).Replace("\n", vbLf).Replace("\r", vbCr)
    End Function
End Class
