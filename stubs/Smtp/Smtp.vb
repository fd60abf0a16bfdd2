' Stand-in for an SMTP mail server (the mail host that 014's mailings reach through CDO and System.Net.Mail).
' A plain SMTP listener on 127.0.0.1: it answers EHLO/HELO, AUTH PLAIN and LOGIN (any login is accepted),
' MAIL, RCPT, DATA, RSET, NOOP and QUIT; STARTTLS is not offered, so a client that asks for SSL fails. Each
' mail it receives is kept as one file <n>.eml in its folder, headed by X-Envelope-From and X-Envelope-To lines
' (Bcc recipients appear only there), and one line per mail goes to standard output. It relays nothing.
' Settings: port = first argument, else IXRERIA_SMTP_PORT, else 2525;
'           folder = second argument, else IXRERIA_SMTP_DIR, else /tmp/ixreria-smtp.
Public Module StandIn
    Sub Main(args As String())
        Dim port As String = If(args.Length > 0, args(0), Environment.GetEnvironmentVariable("IXRERIA_SMTP_PORT"))
        Dim folder As String = If(args.Length > 1, args(1), Environment.GetEnvironmentVariable("IXRERIA_SMTP_DIR"))
        Dim server As New Server(If(String.IsNullOrEmpty(port), 2525, CInt(port)), If(String.IsNullOrEmpty(folder), "/tmp/ixreria-smtp", folder))
        Console.WriteLine("SMTP stand-in on 127.0.0.1:" & server.Port & ", mail kept in " & server.Folder)
        server.Serve()
    End Sub
End Module

''' <summary>The listener; Start serves on a background thread (port 0 takes a free port).</summary>
Public Class Server
    Private ReadOnly Listener As TcpListener
    Private Count As Integer
    Public ReadOnly Property Folder As String

    Public Sub New(port As Integer, folder As String)
        Me.Folder = folder
        Directory.CreateDirectory(folder)
        Count = Directory.GetFiles(folder, "*.eml").Length
        Listener = New TcpListener(IPAddress.Loopback, port)
        Listener.Start()
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(Listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Public Sub Start()
        Dim t As New Thread(AddressOf Serve) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Sub [Stop]()
        Listener.Stop()
    End Sub

    Public Sub Serve()
        Try
            Do
                Dim client As TcpClient = Listener.AcceptTcpClient()
                Dim t As New Thread(Sub() Session(client)) With {.IsBackground = True}
                t.Start()
            Loop
        Catch ex As SocketException
        Catch ex As ObjectDisposedException
        Catch ex As InvalidOperationException
            ' Stopped.
        End Try
    End Sub

    Private Sub Session(client As TcpClient)
        Try
            Using client
                Dim net As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(net, New UTF8Encoding(False))
                Dim writer As New StreamWriter(net, New UTF8Encoding(False)) With {.NewLine = vbCrLf, .AutoFlush = True}
                Dim from As String = ""
                Dim rcpt As New List(Of String)
                writer.WriteLine("220 127.0.0.1 SMTP stand-in ready")
                Do
                    Dim line As String = reader.ReadLine()
                    If line Is Nothing Then Exit Do
                    Dim verb As String = line.Split(" "c)(0).ToUpperInvariant()
                    Select Case verb
                        Case "EHLO"
                            writer.WriteLine("250-127.0.0.1")
                            writer.WriteLine("250-8BITMIME")
                            writer.WriteLine("250 AUTH PLAIN LOGIN")
                        Case "HELO" : writer.WriteLine("250 127.0.0.1")
                        Case "AUTH"
                            Dim parts As String() = line.Split(" "c)
                            If parts.Length > 1 AndAlso parts(1).ToUpperInvariant() = "LOGIN" Then
                                If parts.Length < 3 Then writer.WriteLine("334 VXNlcm5hbWU6") : reader.ReadLine()
                                writer.WriteLine("334 UGFzc3dvcmQ6") : reader.ReadLine()
                            ElseIf parts.Length < 3 Then
                                writer.WriteLine("334 ") : reader.ReadLine()
                            End If
                            writer.WriteLine("235 2.7.0 Authentication successful")
                        Case "MAIL" : from = Address(line) : rcpt.Clear() : writer.WriteLine("250 OK")
                        Case "RCPT" : rcpt.Add(Address(line)) : writer.WriteLine("250 OK")
                        Case "DATA"
                            If rcpt.Count = 0 Then writer.WriteLine("503 RCPT first") : Continue Do
                            writer.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                            Dim mail As New StringBuilder
                            mail.Append("X-Envelope-From: " & from & vbCrLf & "X-Envelope-To: " & String.Join(", ", rcpt) & vbCrLf)
                            Do
                                Dim data As String = reader.ReadLine()
                                If data Is Nothing OrElse data = "." Then Exit Do
                                mail.Append(If(data.StartsWith(".."), data.Substring(1), data)).Append(vbCrLf)
                            Loop
                            Dim name As String = Path.Combine(Folder, Interlocked.Increment(Count).ToString("0000") & ".eml")
                            File.WriteAllText(name, mail.ToString())
                            Console.WriteLine("mail from " & from & " to " & String.Join(", ", rcpt) & ": " & name)
                            rcpt.Clear()
                            writer.WriteLine("250 OK queued as " & Path.GetFileName(name))
                        Case "RSET" : from = "" : rcpt.Clear() : writer.WriteLine("250 OK")
                        Case "NOOP" : writer.WriteLine("250 OK")
                        Case "QUIT" : writer.WriteLine("221 Bye") : Exit Do
                        Case Else : writer.WriteLine("502 Command not implemented")
                    End Select
                Loop
            End Using
        Catch ex As IOException
        End Try
    End Sub

    ''' <summary>The address between angle brackets of a MAIL FROM or RCPT TO line.</summary>
    Private Shared Function Address(line As String) As String
        Dim open As Integer = line.IndexOf("<"c)
        Dim close As Integer = line.IndexOf(">"c, open + 1)
        If open < 0 OrElse close < 0 Then Return line.Substring(line.IndexOf(":"c) + 1).Trim()
        Return line.Substring(open + 1, close - open - 1)
    End Function
End Class
