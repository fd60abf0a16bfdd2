' Stand-in for Microsoft SQL Server, the database engine that the suite reaches through System.Data.SqlClient.
' A TDS 7.4 listener on 127.0.0.1: it answers PRELOGIN (encryption not supported), LOGIN7 (any login is accepted;
' the database named in the login becomes the current one, an error when there is none), SQL batches, RPC calls
' (sp_executesql with its parameters, the system procedures, any other as a procedure that the database lacks),
' transaction requests and attention. The data is kept in SQLite through Mono.Data.Sqlite (Store.vb): each database
' one file in the data folder, each statement rewritten into SQLite's dialect (Rewrite.vb) and run there, the
' catalog answered from SQLite's own (Catalog.vb); what it can't run is answered with SQL Server's error.
' It also answers the SQL Server Browser's instance query (UDP 1434) with its own port, so that a data source
' "127.0.0.1\INSTANCE" reaches it too. It writes each statement it receives (batch text, or EXEC with the RPC name
' and its parameter values) and each error it answers as one line to its log file and to standard output.
' Integrated security can't reach it: Mono's SqlClient fails in Kerberos before it sends a login.
' Settings: port = first argument, else IXRERIA_SQLSERVER_PORT, else 1433;
'           log  = IXRERIA_SQLSERVER_LOG, else /tmp/ixreria-sqlserver.log;
'           data folder = IXRERIA_SQLSERVER_DATA, else <temp>/ixreria-sqlserver-data.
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
        Dim data As String = Environment.GetEnvironmentVariable("IXRERIA_SQLSERVER_DATA")
        Databases.Start(If(String.IsNullOrEmpty(data), IO.Path.Combine(IO.Path.GetTempPath(), "ixreria-sqlserver-data"), data))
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
    Private ReadOnly Store As New Session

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
                Store.W = w
                ' RESETCONNECTION or RESETCONNECTIONSKIPTRAN: pooling's sp_reset_connection (Mono's SqlClient fails on a
                ' RESETCONNECTIONACK change, so none is sent).
                If (status And &H18) <> 0 Then StandIn.Log("-- spid " & Spid & ": sp_reset_connection", False) : Store.Reset((status And &H10) <> 0)
                Select Case type
                    Case &H10 : Login(msg, w)
                    Case &H1
                        Dim p As Integer = SkipHeaders(msg)
                        Dim batch As String = Encoding.Unicode.GetString(msg, p, msg.Length - p)
                        StandIn.Log(OneLine(batch), True)
                        Done(w, &HFD, If(Store.Run(batch, Nothing, w, False), 0, 2))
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
            Store.Close()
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
        Try
            Store.Login(database)
        Catch ex As Exception When TypeOf ex Is SqlError OrElse TypeOf ex Is Mono.Data.Sqlite.SqliteException
            Store.Fail(New SqlError(4060, "Cannot open database """ & database & """ requested by the login. The login failed.", 11))
            Store.Fail(New SqlError(18456, "Login failed for user '" & user & "'.", 14))
            Done(w, &HFD, 2)
            Return
        End Try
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
            Dim values As New List(Of String), args As New List(Of KeyValuePair(Of String, Object))
            Try
                While p < m.Length AndAlso m(p) <> &HFF AndAlso m(p) <> &H80
                    Dim param As String = Encoding.Unicode.GetString(m, p + 1, 2 * m(p)) : p += 1 + 2 * m(p)
                    Dim output As Boolean = (m(p) And 1) <> 0 : p += 1
                    Dim v As Object = TdsValue.Read(m, p)
                    values.Add(If(param.Length > 0, param & "=", "") & TdsValue.Literal(v) & If(output, " OUTPUT", ""))
                    args.Add(New KeyValuePair(Of String, Object)(param, v))
                End While
            Catch ex As Exception
                values.Add("(parameters not read: " & ex.Message & ")")
                p = m.Length
            End Try
            StandIn.Log(OneLine("EXEC " & name & If(values.Count > 0, " " & String.Join(", ", values), "")), True)
            If p < m.Length Then p += 1 ' batch separator
            Dim ok As Boolean = Store.RunProcedure(name, args, w)
            w.Write(CByte(&H79)) : w.Write(If(ok, 0, -6)) ' RETURNSTATUS
            Done(w, &HFE, If(p < m.Length, 1, 0) Or If(ok, 0, 2)) ' DONE_MORE before the last, DONE_ERROR
        End While
    End Sub

    ''' <summary>Transaction manager request: begin, commit, rollback, save.</summary>
    Private Sub TransactionRequest(m As Byte(), w As BinaryWriter)
        Dim p As Integer = SkipHeaders(m)
        Dim request As Integer = BitConverter.ToUInt16(m, p) : p += 2
        Try
            Transact(m, p, request)
            Done(w, &HFD, 0)
        Catch ex As Exception When TypeOf ex Is SqlError OrElse TypeOf ex Is Mono.Data.Sqlite.SqliteException
            Store.Fail(If(TryCast(ex, SqlError), SqlError.From(TryCast(ex, Mono.Data.Sqlite.SqliteException))))
            Done(w, &HFD, 2)
        End Try
    End Sub

    Private Sub Transact(m As Byte(), p As Integer, request As Integer)
        Select Case request
            Case 5 ' TM_BEGIN_XACT: isolation level, name
                StandIn.Log(OneLine(("BEGIN TRANSACTION " & Encoding.Unicode.GetString(m, p + 2, 2 * m(p + 1))).TrimEnd()), True)
                Store.BeginTransaction()
            Case 7, 8 ' TM_COMMIT_XACT / TM_ROLLBACK_XACT: name, flags (1 = begin another)
                Dim name As String = Encoding.Unicode.GetString(m, p + 1, 2 * m(p))
                p += 1 + 2 * m(p)
                StandIn.Log(OneLine((If(request = 7, "COMMIT", "ROLLBACK") & " TRANSACTION " & name).TrimEnd()), True)
                If request = 7 OrElse name.Length = 0 Then ' a rollback to a savepoint keeps the transaction
                    If request = 7 Then Store.CommitTransaction() Else Store.RollbackAll()
                    If p < m.Length AndAlso (m(p) And 1) <> 0 Then Store.BeginTransaction()
                End If
            Case 9 ' TM_SAVE_XACT
                StandIn.Log(OneLine("SAVE TRANSACTION " & Encoding.Unicode.GetString(m, p + 1, 2 * m(p))), True)
            Case Else
                StandIn.Log("-- spid " & Spid & ": transaction request " & request & " answered done", False)
        End Select
    End Sub

    ' ---- tokens ----

    Friend Shared Sub Done(w As BinaryWriter, token As Byte, status As Integer, Optional count As Long = 0)
        w.Write(token) : w.Write(CUShort(status)) : w.Write(CUShort(0)) : w.Write(count)
    End Sub

    Friend Shared Sub EnvChange(w As BinaryWriter, type As Byte, newValue As Byte(), oldValue As Byte())
        w.Write(CByte(&HE3)) : w.Write(CUShort(1 + newValue.Length + oldValue.Length))
        w.Write(type) : w.Write(newValue) : w.Write(oldValue)
    End Sub

    Friend Shared Function BVarChar(s As String) As Byte()
        Return BVarByte(Encoding.Unicode.GetBytes(s), s.Length)
    End Function

    Friend Shared Function BVarByte(b As Byte(), Optional count As Integer = -1) As Byte()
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
