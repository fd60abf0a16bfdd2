' Stand-in for Microsoft SQL Server, the database engine that the suite reaches through System.Data.SqlClient.
' A plain TDS 7.4 listener on 127.0.0.1: it answers PRELOGIN (encryption not supported), LOGIN7 (any login is
' accepted, the database named in the login becomes the current one), SQL batches, RPC calls, transaction
' requests and attention, each as done and successful with no result set (every RPC returns status 0).
' It also answers the SQL Server Browser's instance query (UDP 1434) with its own port, so that a data source
' "127.0.0.1\INSTANCE" reaches it too. It runs no SQL. It writes each statement it receives
' (batch text, or EXEC with the RPC name and its parameter values) as one line to its log file and to standard
' output. Integrated security can't reach it: Mono's SqlClient fails in Kerberos before it sends a login.
' Table files, its only data: a file <Table>.tsv in the data folder (name matched ignoring case) holds a table's
' rows: first line the column names, tab-separated, each Name or Name:type (int, bigint, smallint, tinyint, bit,
' float, decimal, datetime, uniqueidentifier, nvarchar = the default), ending in :key for a key column; then one line a row, tab-separated, \N for
' NULL. A batch or sp_executesql that is one SELECT on such a table
'   SELECT [DISTINCT] * | col, ... FROM [dbo.][Table] [AS alias] [WHERE col = 'literal' | number | @param [AND ...]] [ORDER BY ...]
' is answered with the file's rows (columns by name, WHERE applied, in the file's order); any other statement,
' or a column the file lacks, is answered done with no rows as above. The SET FMTONLY / NO_BROWSETABLE options
' that SqlClient puts around it for a schema (a command builder's) are heeded: FMTONLY ON gives the columns only,
' NO_BROWSETABLE ON adds the table name and the key columns to them.
' Settings: port = first argument, else IXRERIA_SQLSERVER_PORT, else 1433;
'           log  = IXRERIA_SQLSERVER_LOG, else /tmp/ixreria-sqlserver.log;
'           data folder = IXRERIA_SQLSERVER_DATA (unset: no table files).
Module StandIn
    Private ReadOnly LogLock As New Object
    Private LogPath As String
    Private NextSpid As Integer = 50

    Sub Main(args As String())
        Dim setting As String = Environment.GetEnvironmentVariable("IXRERIA_SQLSERVER_PORT")
        If args.Length > 0 Then setting = args(0)
        Dim port As Integer = If(String.IsNullOrEmpty(setting), 1433, CInt(setting))
        LogPath = Environment.GetEnvironmentVariable("IXRERIA_SQLSERVER_LOG")
        If String.IsNullOrEmpty(LogPath) Then LogPath = "/tmp/ixreria-sqlserver.log"
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SQL Server stand-in on 127.0.0.1:" & port & ", log " & LogPath)
        Dim lookup As New Thread(Sub() Browser(port))
        lookup.IsBackground = True
        lookup.Start()
        Do
            Dim session As New TdsSession(listener.AcceptTcpClient(), Interlocked.Increment(NextSpid))
            Dim worker As New Thread(AddressOf session.Run)
            worker.IsBackground = True
            worker.Start()
        Loop
    End Sub

    ''' <summary>SQL Server Browser: any instance named in a CLNT_UCAST_INST request is at this port.</summary>
    Private Sub Browser(port As Integer)
        Try
            Dim udp As New UdpClient(New IPEndPoint(IPAddress.Loopback, 1434))
            Do
                Dim from As New IPEndPoint(IPAddress.Any, 0)
                Dim request As Byte() = udp.Receive(from)
                If request.Length < 2 OrElse request(0) <> 4 Then Continue Do
                Dim instance As String = Encoding.ASCII.GetString(request, 1, request.Length - 1).TrimEnd(ChrW(0))
                Dim text As Byte() = Encoding.ASCII.GetBytes("ServerName;" & Dns.GetHostName() & ";InstanceName;" & instance &
                    ";IsClustered;No;Version;11.0.2100.60;tcp;" & port & ";;")
                Dim reply(text.Length + 2) As Byte
                reply(0) = 5 : reply(1) = CByte(text.Length And &HFF) : reply(2) = CByte(text.Length >> 8)
                Buffer.BlockCopy(text, 0, reply, 3, text.Length)
                udp.Send(reply, reply.Length, from)
            Loop
        Catch ex As SocketException
            Console.WriteLine("-- no instance lookup on UDP 1434: " & ex.Message)
        End Try
    End Sub

    ''' <summary>One line to standard output and, for a statement, to the log file.</summary>
    Sub Log(line As String, statement As Boolean)
        SyncLock LogLock
            Console.WriteLine(line)
            If statement Then File.AppendAllText(LogPath, line & vbLf)
        End SyncLock
    End Sub
End Module

''' <summary>One client connection: reads TDS messages and answers each one.</summary>
Class TdsSession
    Private ReadOnly Client As TcpClient
    Private ReadOnly Net As NetworkStream
    Private ReadOnly Spid As Integer
    Private PacketSize As Integer = 4096
    Private Transaction As Long
    Private Shared NextTransaction As Long

    Sub New(client As TcpClient, spid As Integer)
        Me.Client = client
        Net = client.GetStream()
        Me.Spid = spid
    End Sub

    Sub Run()
        Try
            Do
                Dim type, status As Byte
                Dim ignored As Boolean
                Dim msg As Byte() = ReadMessage(type, status, ignored)
                If msg Is Nothing Then Exit Do
                If ignored Then Continue Do
                If type = &H12 Then Send(PreLoginReply()) : Continue Do
                Dim reply As New MemoryStream
                Dim w As New BinaryWriter(reply, Encoding.Unicode)
                ' RESETCONNECTION or RESETCONNECTIONSKIPTRAN: pooling's sp_reset_connection. Nothing to reset; Mono's
                ' SqlClient fails on a RESETCONNECTIONACK change, so the answer is the plain one.
                If (status And &H18) <> 0 Then StandIn.Log("-- spid " & Spid & ": sp_reset_connection", False)
                Select Case type
                    Case &H10 : Login(msg, w)
                    Case &H1
                        Dim p As Integer = SkipHeaders(msg)
                        Dim batch As String = Encoding.Unicode.GetString(msg, p, msg.Length - p)
                        StandIn.Log(OneLine(batch), True)
                        Dim rows As Long = TableFiles.Answer(batch, Nothing, w)
                        Done(w, &HFD, If(rows < 0, 0, &H10), Math.Max(rows, 0))
                    Case &H3 : Rpc(msg, w)
                    Case &HE : TransactionRequest(msg, w)
                    Case &H6 : Done(w, &HFD, &H20) ' attention: DONE_ATTN
                    Case Else
                        StandIn.Log("-- spid " & Spid & ": packet type " & type & " answered done", False)
                        Done(w, &HFD, 0)
                End Select
                w.Flush()
                Send(reply.ToArray())
            Loop
        Catch ex As IOException
        Catch ex As Exception
            StandIn.Log("-- spid " & Spid & ": " & ex.ToString(), False)
        Finally
            Client.Close()
        End Try
    End Sub

    ' ---- packets ----

    Private Function ReadExact(count As Integer) As Byte()
        Dim buf(count - 1) As Byte
        Dim got As Integer = 0
        While got < count
            Dim n As Integer = Net.Read(buf, got, count - got)
            If n <= 0 Then Return Nothing
            got += n
        End While
        Return buf
    End Function

    ''' <summary>Joins packets up to end of message; Nothing when the client has gone.</summary>
    Private Function ReadMessage(ByRef type As Byte, ByRef status As Byte, ByRef ignored As Boolean) As Byte()
        Dim body As New MemoryStream
        Dim first As Boolean = True
        Do
            Dim head As Byte() = ReadExact(8)
            If head Is Nothing Then Return Nothing
            If first Then type = head(0) : status = head(1) : first = False
            Dim part As Byte() = ReadExact(((CInt(head(2)) << 8) Or head(3)) - 8)
            If part Is Nothing Then Return Nothing
            body.Write(part, 0, part.Length)
            If (head(1) And 1) <> 0 Then ignored = (head(1) And 2) <> 0 : Return body.ToArray()
        Loop
    End Function

    ''' <summary>Sends a tabular response (type 4), split into packets of the negotiated size.</summary>
    Private Sub Send(payload As Byte())
        Dim room As Integer = PacketSize - 8, offset As Integer = 0, id As Integer = 1
        Do
            Dim n As Integer = Math.Min(room, payload.Length - offset)
            Dim last As Boolean = offset + n >= payload.Length
            Dim packet(n + 7) As Byte
            packet(0) = 4
            packet(1) = If(last, CByte(1), CByte(0))
            packet(2) = CByte((n + 8) >> 8) : packet(3) = CByte((n + 8) And &HFF)
            packet(4) = CByte(Spid >> 8) : packet(5) = CByte(Spid And &HFF)
            packet(6) = CByte(id And &HFF)
            Buffer.BlockCopy(payload, offset, packet, 8, n)
            Net.Write(packet, 0, packet.Length)
            offset += n : id += 1
            If last Then Exit Do
        Loop
    End Sub

    ' ---- answers ----

    Private Shared ReadOnly Version As Byte() = {11, 0, 8, 52} ' 11.0.2100

    Private Function PreLoginReply() As Byte()
        ' VERSION, ENCRYPTION = NOT_SUP, INSTOPT = OK, THREADID (empty), MARS = off; then their data.
        Dim r As New List(Of Byte)
        Dim options As Byte()() = {
            New Byte() {Version(0), Version(1), Version(2), Version(3), 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        Dim offset As Integer = options.Length * 5 + 1
        For i As Integer = 0 To options.Length - 1
            r.AddRange(New Byte() {CByte(i), CByte(offset >> 8), CByte(offset And &HFF), 0, CByte(options(i).Length)})
            offset += options(i).Length
        Next
        r.Add(&HFF)
        For Each o As Byte() In options
            r.AddRange(o)
        Next
        Return r.ToArray()
    End Function

    Private Sub Login(m As Byte(), w As BinaryWriter)
        PacketSize = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(m, 8)))
        Dim user As String = LoginText(m, 40), app As String = LoginText(m, 48), database As String = LoginText(m, 68)
        If BitConverter.ToUInt16(m, 80) > 0 OrElse (m(25) And &H80) <> 0 Then user = "(integrated security)"
        If database.Length = 0 Then database = "master"
        StandIn.Log("-- spid " & Spid & ": login " & user & " from " & LoginText(m, 36) & " app '" & app & "' database " & database, False)
        EnvChange(w, 1, BVarChar(database), BVarChar("master"))
        EnvChange(w, 7, BVarByte(New Byte() {9, 4, &HD0, 0, 52}), BVarByte(New Byte() {})) ' SQL_Latin1_General_CP1_CI_AS
        EnvChange(w, 2, BVarChar("us_english"), BVarChar(""))
        Dim name As Byte() = BVarChar("SQL Server stand-in")
        w.Write(CByte(&HAD))
        w.Write(CUShort(1 + 4 + name.Length + 4))
        w.Write(CByte(1)) ' interface: T-SQL
        w.Write(New Byte() {&H74, 0, 0, 4}) ' TDS 7.4
        w.Write(name)
        w.Write(Version)
        EnvChange(w, 4, BVarChar(PacketSize.ToString(CultureInfo.InvariantCulture)), BVarChar("4096"))
        Done(w, &HFD, 0)
    End Sub

    ''' <summary>A LOGIN7 string: offset and length in characters at position at.</summary>
    Private Shared Function LoginText(m As Byte(), at As Integer) As String
        Return Encoding.Unicode.GetString(m, BitConverter.ToUInt16(m, at), 2 * BitConverter.ToUInt16(m, at + 2))
    End Function

    Private Shared ReadOnly ProcNames As String() = {"", "sp_cursor", "sp_cursoropen", "sp_cursorprepare", "sp_cursorexecute",
        "sp_cursorprepexec", "sp_cursorunprepare", "sp_cursorfetch", "sp_cursoroption", "sp_cursorclose", "sp_executesql",
        "sp_prepare", "sp_execute", "sp_prepexec", "sp_prepexecrpc", "sp_unprepare"}

    ''' <summary>Logs each RPC of the request and answers each with return status 0 and DONEPROC.</summary>
    Private Sub Rpc(m As Byte(), w As BinaryWriter)
        Dim p As Integer = SkipHeaders(m)
        While p < m.Length
            Dim nameLength As Integer = BitConverter.ToUInt16(m, p) : p += 2
            Dim name As String
            If nameLength = &HFFFF Then
                Dim id As Integer = BitConverter.ToUInt16(m, p) : p += 2
                name = If(id < ProcNames.Length, ProcNames(id), "proc#" & id)
            Else
                name = Encoding.Unicode.GetString(m, p, 2 * nameLength) : p += 2 * nameLength
            End If
            p += 2 ' option flags
            Dim values As New List(Of String), literals As New List(Of String)
            Dim named As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Try
                While p < m.Length AndAlso m(p) <> &HFF AndAlso m(p) <> &H80
                    Dim param As String = Encoding.Unicode.GetString(m, p + 1, 2 * m(p)) : p += 1 + 2 * m(p)
                    Dim output As Boolean = (m(p) And 1) <> 0 : p += 1
                    Dim v As String = TdsValue.Read(m, p)
                    values.Add(If(param.Length > 0, param & "=", "") & v & If(output, " OUTPUT", ""))
                    literals.Add(v)
                    If param.Length > 0 Then named(param) = v
                End While
            Catch ex As Exception
                values.Add("(parameters not read: " & ex.Message & ")")
                p = m.Length
            End Try
            StandIn.Log(OneLine("EXEC " & name & If(values.Count > 0, " " & String.Join(", ", values), "")), True)
            If p < m.Length Then p += 1 ' batch separator
            If name = "sp_executesql" AndAlso literals.Count > 0 Then
                Dim rows As Long = TableFiles.Answer(TableFiles.Unquote(literals(0)), named, w)
                If rows >= 0 Then Done(w, &HFF, &H11, rows) ' DONEINPROC: DONE_MORE, DONE_COUNT
            End If
            w.Write(CByte(&H79)) : w.Write(0) ' RETURNSTATUS 0
            Done(w, &HFE, If(p < m.Length, 1, 0)) ' DONE_MORE before the last
        End While
    End Sub

    ''' <summary>Transaction manager request: begin, commit, rollback, save.</summary>
    Private Sub TransactionRequest(m As Byte(), w As BinaryWriter)
        Dim p As Integer = SkipHeaders(m)
        Dim request As Integer = BitConverter.ToUInt16(m, p) : p += 2
        Select Case request
            Case 5 ' TM_BEGIN_XACT: isolation level, name
                StandIn.Log(OneLine(("BEGIN TRANSACTION " & Encoding.Unicode.GetString(m, p + 2, 2 * m(p + 1))).TrimEnd()), True)
                BeginTransaction(w)
            Case 7, 8 ' TM_COMMIT_XACT / TM_ROLLBACK_XACT: name, flags (1 = begin another)
                Dim name As String = Encoding.Unicode.GetString(m, p + 1, 2 * m(p))
                p += 1 + 2 * m(p)
                StandIn.Log(OneLine((If(request = 7, "COMMIT", "ROLLBACK") & " TRANSACTION " & name).TrimEnd()), True)
                If request = 7 OrElse name.Length = 0 Then ' a rollback to a savepoint keeps the transaction
                    EnvChange(w, If(request = 7, CByte(9), CByte(10)), BVarByte(New Byte() {}), BVarByte(BitConverter.GetBytes(Transaction)))
                    Transaction = 0
                    If p < m.Length AndAlso (m(p) And 1) <> 0 Then BeginTransaction(w)
                End If
            Case 9 ' TM_SAVE_XACT
                StandIn.Log(OneLine("SAVE TRANSACTION " & Encoding.Unicode.GetString(m, p + 1, 2 * m(p))), True)
            Case Else
                StandIn.Log("-- spid " & Spid & ": transaction request " & request & " answered done", False)
        End Select
        Done(w, &HFD, 0)
    End Sub

    Private Sub BeginTransaction(w As BinaryWriter)
        Transaction = Interlocked.Increment(NextTransaction)
        EnvChange(w, 8, BVarByte(BitConverter.GetBytes(Transaction)), BVarByte(New Byte() {}))
    End Sub

    ' ---- tokens ----

    Private Shared Sub Done(w As BinaryWriter, token As Byte, status As Integer, Optional count As Long = 0)
        w.Write(token) : w.Write(CUShort(status)) : w.Write(CUShort(0)) : w.Write(count)
    End Sub

    Private Shared Sub EnvChange(w As BinaryWriter, type As Byte, newValue As Byte(), oldValue As Byte())
        w.Write(CByte(&HE3)) : w.Write(CUShort(1 + newValue.Length + oldValue.Length))
        w.Write(type) : w.Write(newValue) : w.Write(oldValue)
    End Sub

    Private Shared Function BVarChar(s As String) As Byte()
        Return BVarByte(Encoding.Unicode.GetBytes(s), s.Length)
    End Function

    Private Shared Function BVarByte(b As Byte(), Optional count As Integer = -1) As Byte()
        Dim r(b.Length) As Byte
        r(0) = CByte(If(count < 0, b.Length, count))
        Buffer.BlockCopy(b, 0, r, 1, b.Length)
        Return r
    End Function

    ''' <summary>Position after ALL_HEADERS (its first DWORD is its total length).</summary>
    Private Shared Function SkipHeaders(m As Byte()) As Integer
        Dim total As Integer = If(m.Length >= 4, BitConverter.ToInt32(m, 0), 0)
        Return If(total >= 4 AndAlso total <= m.Length, total, 0)
    End Function

    Private Shared Function OneLine(s As String) As String
        Return s.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ")
    End Function
End Class

''' <summary>The table files of the data folder (see the header): answers a SELECT on one of them.</summary>
Module TableFiles
    Private ReadOnly Folder As String = Environment.GetEnvironmentVariable("IXRERIA_SQLSERVER_DATA")
    Private ReadOnly SetOption As New Regex("\s*SET\s+(FMTONLY|NO_BROWSETABLE)\s+(ON|OFF)\s*;", RegexOptions.IgnoreCase)
    Private ReadOnly SelectOne As New Regex("^\s*SELECT\s+(?<distinct>DISTINCT\s+)?(?<cols>.+?)\s+FROM\s+(\[?dbo\]?\.)?\[?(?<table>[^\[\]\s.;]+)\]?(\s+AS\s+\[?\w+\]?)?" &
        "(\s+WHERE\s+(?<where>.+?))?(\s+ORDER\s+BY\s+.+?)?\s*;?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
    Private ReadOnly Condition As New Regex("^\s*(\[?\w+\]?\.)?\[?(?<col>\w+)\]?\s*=\s*(?<value>N?'(?:[^']|'')*'|@\w+|-?[\d.]+)\s*$", RegexOptions.IgnoreCase)

    ''' <summary>Writes COLMETADATA and the ROWs of the table that the SELECT names and returns their count;
    ''' -1 (nothing written) when it is no such SELECT or its table has no file.</summary>
    Function Answer(sql As String, params As Dictionary(Of String, String), w As BinaryWriter) As Long
        If String.IsNullOrEmpty(Folder) OrElse Not Directory.Exists(Folder) Then Return -1
        Dim upper As String = sql.ToUpperInvariant()
        Dim fmtOnly As Boolean = upper.Contains("SET FMTONLY ON"), browse As Boolean = upper.Contains("SET NO_BROWSETABLE ON")
        Dim m As Match = SelectOne.Match(SetOption.Replace(sql, " "))
        If Not m.Success Then Return -1
        Dim path As String = Array.Find(Directory.GetFiles(Folder, "*.tsv"),
            Function(f) String.Equals(IO.Path.GetFileNameWithoutExtension(f), m.Groups("table").Value, StringComparison.OrdinalIgnoreCase))
        If path Is Nothing Then Return -1
        Dim lines As String()
        Try
            lines = File.ReadAllLines(path)
        Catch ex As IOException ' a file that a test is deleting: as if it had none
            Return -1
        End Try
        If lines.Length = 0 Then Return -1
        Dim head As String() = lines(0).Split(ControlChars.Tab)
        Dim names(head.Length - 1) As String, types(head.Length - 1) As String, keys(head.Length - 1) As Boolean
        For i As Integer = 0 To head.Length - 1
            Dim parts As String() = head(i).Split(":"c)
            names(i) = parts(0).Trim()
            types(i) = If(parts.Length > 1 AndAlso TdsValue.Types.Contains(parts(1).Trim().ToLowerInvariant()), parts(1).Trim().ToLowerInvariant(), "nvarchar")
            keys(i) = parts.Last().Trim().Equals("key", StringComparison.OrdinalIgnoreCase)
        Next
        Dim cols As New List(Of Integer)
        If m.Groups("cols").Value.Trim() = "*" Then
            For i As Integer = 0 To names.Length - 1 : cols.Add(i) : Next
        Else
            For Each col As String In m.Groups("cols").Value.Split(","c)
                Dim i As Integer = IndexOf(names, col.Split("."c).Last())
                If i < 0 Then Return -1
                cols.Add(i)
            Next
        End If
        Dim filter As New List(Of KeyValuePair(Of Integer, String))
        If m.Groups("where").Success Then
            For Each part As String In Regex.Split(m.Groups("where").Value, "\s+AND\s+", RegexOptions.IgnoreCase)
                Dim c As Match = Condition.Match(part)
                If Not c.Success Then Return -1
                Dim i As Integer = IndexOf(names, c.Groups("col").Value)
                Dim value As String = c.Groups("value").Value
                If i < 0 OrElse (value.StartsWith("@") AndAlso (params Is Nothing OrElse Not params.TryGetValue(value, value))) Then Return -1
                filter.Add(New KeyValuePair(Of Integer, String)(i, Unquote(value)))
            Next
        End If
        Dim rows As New List(Of String())
        For Each line As String In lines.Skip(1)
            If line.Length = 0 Then Continue For
            Dim fields As String() = line.Split(ControlChars.Tab)
            ReDim Preserve fields(names.Length - 1)
            If fmtOnly OrElse Not filter.All(Function(f) TdsValue.Same(types(f.Key), fields(f.Key), f.Value)) Then Continue For
            If m.Groups("distinct").Success AndAlso rows.Exists(Function(r) cols.TrueForAll(Function(i) r(i) = fields(i))) Then Continue For
            rows.Add(fields)
        Next
        Dim scales(names.Length - 1) As Integer ' decimal: the most places after the point in the rows
        For Each fields As String() In rows
            For i As Integer = 0 To names.Length - 1
                If fields(i) IsNot Nothing AndAlso fields(i).Contains(".") Then scales(i) = Math.Max(scales(i), fields(i).Length - fields(i).IndexOf("."c) - 1)
            Next
        Next
        w.Write(CByte(&H81)) : w.Write(CUShort(cols.Count)) ' COLMETADATA
        For Each i As Integer In cols
            TdsValue.WriteColumn(w, names(i), types(i), scales(i))
        Next
        If browse Then ' TABNAME (one table, one part), COLINFO (each column from table 1, 8 for a key)
            Dim table As Byte() = Encoding.Unicode.GetBytes(IO.Path.GetFileNameWithoutExtension(path))
            w.Write(CByte(&HA4)) : w.Write(CUShort(3 + table.Length)) : w.Write(CByte(1)) : w.Write(CUShort(table.Length \ 2)) : w.Write(table)
            w.Write(CByte(&HA5)) : w.Write(CUShort(3 * cols.Count))
            For n As Integer = 1 To cols.Count
                w.Write(New Byte() {CByte(n), 1, If(keys(cols(n - 1)), CByte(8), CByte(0))})
            Next
        End If
        For Each fields As String() In rows
            w.Write(CByte(&HD1)) ' ROW
            For Each i As Integer In cols
                TdsValue.Write(w, types(i), fields(i), scales(i))
            Next
        Next
        Return rows.Count
    End Function

    Private Function IndexOf(names As String(), name As String) As Integer
        Return Array.FindIndex(names, Function(n) String.Equals(n, name.Trim().Trim("["c, "]"c), StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>The text of a T-SQL literal as the log writes it ('..', N'..', a number); Nothing for NULL.</summary>
    Function Unquote(literal As String) As String
        If literal = "NULL" Then Return Nothing
        If literal.StartsWith("N'") Then literal = literal.Substring(1)
        If literal.StartsWith("'") AndAlso literal.EndsWith("'") Then Return literal.Substring(1, literal.Length - 2).Replace("''", "'")
        Return literal
    End Function
End Module
