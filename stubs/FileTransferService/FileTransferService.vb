' Stands in for the "MivibexFileTransferer" web service (SOAP 1.1, namespace
' http://transfer.example/MivibexFileTransferer/) that 034's WSFileClient and 035's
' frmFileTransferor upload to. It answers the two operations on 127.0.0.1 (port from
' IXRERIA_FILETRANSFER_PORT, default 8740, any path): WSFileInitialize, and UploadChunk, which
' writes each chunk at its place in a file of that name in its folder (IXRERIA_FILETRANSFER_DIR,
' default <temp>/ixreria-filetransfer) after checking the chunk's SHA1 (Base64, as the client
' computes it); a chunk whose hash does not fit is refused with a message.
Public Class StandIn
    Private Const Ns As String = "http://transfer.example/MivibexFileTransferer/"
    Private ReadOnly Listener As New HttpListener
    Private ReadOnly Folder As String

    Public Shared Sub Main()
        Dim port As String = If(Environment.GetEnvironmentVariable("IXRERIA_FILETRANSFER_PORT"), "8740")
        Dim dir As String = If(Environment.GetEnvironmentVariable("IXRERIA_FILETRANSFER_DIR"), Path.Combine(Path.GetTempPath(), "ixreria-filetransfer"))
        Dim s As New StandIn(CInt(port), dir)
        Console.WriteLine("File-transfer stand-in on 127.0.0.1:" & port & ", files in " & dir)
        s.Run()
    End Sub

    Public Sub New(ByVal Port As Integer, ByVal Folder As String)
        Me.Folder = Folder
        Directory.CreateDirectory(Folder)
        Listener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        Listener.Start()
    End Sub

    ''' <summary>Answers requests until Stop is called.</summary>
    Public Sub Run()
        While Listener.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = Listener.GetContext()
            Catch ex As Exception
                Exit While
            End Try
            Try
                Answer(ctx)
            Catch ex As Exception
                Console.WriteLine("error: " & ex.Message)
                ctx.Response.StatusCode = 500
                ctx.Response.Close()
            End Try
        End While
    End Sub

    Public Sub [Stop]()
        Listener.Stop()
    End Sub

    Private Sub Answer(ByVal ctx As HttpListenerContext)
        Dim doc As New XmlDocument
        doc.Load(ctx.Request.InputStream)
        Dim nsm As New XmlNamespaceManager(doc.NameTable)
        nsm.AddNamespace("t", Ns)
        Dim reply As String
        Dim init As XmlNode = doc.SelectSingleNode("//t:WSFileInitialize/t:Init", nsm)
        If init IsNot Nothing Then
            Dim name As String = Path.GetFileName(Field(init, "FileName", nsm).Replace("\"c, "/"c))
            Dim start As String = Field(init, "StartChunk", nsm)
            Console.WriteLine("WSFileInitialize " & name & " size " & Field(init, "FileSize", nsm) & " from chunk " & start)
            reply = Result("WSFileInitialize", "<OKToProceed>true</OKToProceed><Message /><FileName>" & SecurityElement(name) & "</FileName><StartChunk>" & start & "</StartChunk>")
        Else
            Dim chunk As XmlNode = doc.SelectSingleNode("//t:UploadChunk/t:Chunk", nsm)
            If chunk Is Nothing Then Throw New InvalidDataException("unknown operation")
            reply = Result("UploadChunk", SaveChunk(chunk, nsm))
        End If
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(reply)
        ' Each answer closes its connection, so no client keeps one to a stand-in that a test has stopped.
        ctx.Response.KeepAlive = False
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub

    Private Function SaveChunk(ByVal chunk As XmlNode, ByVal nsm As XmlNamespaceManager) As String
        Dim name As String = Path.GetFileName(Field(chunk, "FileName", nsm).Replace("\"c, "/"c))
        Dim number As Integer = CInt(Field(chunk, "ThisChunkNumber", nsm))
        Dim data() As Byte = Convert.FromBase64String(Field(chunk, "ChunkData", nsm))
        Dim hash As String
        Using sha As System.Security.Cryptography.SHA1 = System.Security.Cryptography.SHA1.Create()
            hash = Convert.ToBase64String(sha.ComputeHash(data))
        End Using
        Console.WriteLine("UploadChunk " & name & " " & number & " of " & Field(chunk, "TotalChunks", nsm))
        If hash <> Field(chunk, "ChunkHashCode", nsm) Then
            Return "<OKToProceed>false</OKToProceed><Message>Chunk " & number & " of " & SecurityElement(name) & " arrived damaged (SHA1 differs)</Message>"
        End If
        Using fs As New FileStream(Path.Combine(Folder, name), FileMode.OpenOrCreate, FileAccess.Write)
            fs.Position = CLng(number - 1) * CLng(Field(chunk, "ChunkSize", nsm))
            fs.Write(data, 0, data.Length)
        End Using
        Return "<OKToProceed>true</OKToProceed><Message />"
    End Function

    Private Shared Function Field(ByVal node As XmlNode, ByVal name As String, ByVal nsm As XmlNamespaceManager) As String
        Dim n As XmlNode = node.SelectSingleNode("t:" & name, nsm)
        Return If(n Is Nothing, "", n.InnerText)
    End Function

    Private Shared Function SecurityElement(ByVal text As String) As String
        Return System.Security.SecurityElement.Escape(text)
    End Function

    Private Shared Function Result(ByVal op As String, ByVal body As String) As String
        Return "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" &
            "<" & op & "Response xmlns=""" & Ns & """><" & op & "Result>" & body & "</" & op & "Result></" & op & "Response></soap:Body></soap:Envelope>"
    End Function
End Class
