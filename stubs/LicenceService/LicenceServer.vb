' Stand-in for the version and genuine-validation web service that 033 (IXRERIA.Net) calls
' (SOAP 1.1, namespace http://service.example/webservices/, binding VersionInfoSoap). It is a licence
' server, so the stand-in refuses every request: ReleaseVersion, BetaVersion, TestVersion and
' GenuineValidation answer an empty result (no version, no validation), RegisterAction is taken
' and ignored, and a plain GET (the client's "is the server there" check) gets a short 200 page.
' Each request is recorded (time, method, SOAPAction) in the log file and in Requests.
Public Class LicenceServer
    Implements IDisposable

    Private Const ServiceNamespace As String = "http://service.example/webservices/"
    Private ReadOnly listener As Sockets.TcpListener
    Private ReadOnly logFile As String
    Private ReadOnly _requests As New List(Of String)

    Public Sub New(ByVal port As Integer, Optional ByVal logFile As String = Nothing)
        Me.logFile = logFile
        listener = New Sockets.TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim t As New Threading.Thread(AddressOf AcceptLoop) With {.IsBackground = True}
        t.Start()
    End Sub

    ''' <summary>The requests taken so far, as "METHOD SOAPAction-or-path".</summary>
    Public ReadOnly Property Requests As String()
        Get
            SyncLock _requests
                Return _requests.ToArray()
            End SyncLock
        End Get
    End Property

    Private Sub AcceptLoop()
        Try
            Do
                Dim client = listener.AcceptTcpClient()
                Threading.ThreadPool.QueueUserWorkItem(Sub() Serve(client))
            Loop
        Catch ex As Exception
            ' The listener was stopped.
        End Try
    End Sub

    Private Sub Serve(ByVal client As Sockets.TcpClient)
        Try
            Using client
                Dim stream = client.GetStream()
                Dim head = ReadHead(stream)
                If head Is Nothing Then Return
                Dim lines = head.Split({vbCrLf}, StringSplitOptions.None)
                Dim parts = lines(0).Split(" "c)
                Dim headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                For Each l In lines.Skip(1)
                    Dim i = l.IndexOf(":"c)
                    If i > 0 Then headers(l.Substring(0, i).Trim()) = l.Substring(i + 1).Trim()
                Next
                If headers.ContainsKey("Expect") Then Send(stream, "HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
                Dim length = If(headers.ContainsKey("Content-Length"), CInt(headers("Content-Length")), 0)
                Dim body(length - 1) As Byte
                Dim got = 0
                While got < length
                    Dim n = stream.Read(body, got, length - got)
                    If n <= 0 Then Exit While
                    got += n
                End While

                Dim action = If(headers.ContainsKey("SOAPAction"), headers("SOAPAction").Trim(""""c), parts(1))
                Record(parts(0) & " " & action)

                If parts(0) = "POST" AndAlso action.StartsWith(ServiceNamespace) Then
                    Dim method = action.Substring(ServiceNamespace.Length)
                    Dim result = If(method = "RegisterAction", "", "<" & method & "Result />")
                    Reply(stream, "200 OK", "text/xml; charset=utf-8",
                          "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" &
                          "<" & method & "Response xmlns=""" & ServiceNamespace & """>" & result & "</" & method & "Response></soap:Body></soap:Envelope>")
                ElseIf parts(0) = "GET" OrElse parts(0) = "HEAD" Then
                    Reply(stream, "200 OK", "text/plain; charset=utf-8", "VersionInfo licence service stand-in: every request is refused.")
                Else
                    Reply(stream, "403 Forbidden", "text/plain; charset=utf-8", "Refused.")
                End If
            End Using
        Catch ex As Exception
            Record("ERROR " & ex.Message)
        End Try
    End Sub

    Private Shared Function ReadHead(ByVal stream As IO.Stream) As String
        Dim sb As New StringBuilder
        Do
            Dim b = stream.ReadByte()
            If b < 0 Then Return Nothing
            sb.Append(ChrW(b))
            If sb.Length >= 4 AndAlso sb.ToString(sb.Length - 4, 4) = vbCrLf & vbCrLf Then Return sb.ToString(0, sb.Length - 4)
        Loop
    End Function

    Private Shared Sub Send(ByVal stream As IO.Stream, ByVal text As String)
        Dim bytes = Encoding.UTF8.GetBytes(text)
        stream.Write(bytes, 0, bytes.Length)
    End Sub

    Private Shared Sub Reply(ByVal stream As IO.Stream, ByVal status As String, ByVal contentType As String, ByVal body As String)
        Dim bytes = Encoding.UTF8.GetBytes(body)
        Send(stream, "HTTP/1.1 " & status & vbCrLf & "Content-Type: " & contentType & vbCrLf &
             "Content-Length: " & bytes.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        stream.Write(bytes, 0, bytes.Length)
        stream.Flush()
    End Sub

    Private Sub Record(ByVal line As String)
        SyncLock _requests
            _requests.Add(line)
            If logFile IsNot Nothing Then File.AppendAllText(logFile, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & line & vbLf)
        End SyncLock
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Stop()
    End Sub
End Class
