Imports System.IO
Imports System.Threading
Imports Microsoft.Win32
Imports Xunit

<Collection("Logs")>
Public Class ReportAndTransferTests
    Private ReadOnly Folder As LogFolder
    Public Sub New(f As LogFolder)
        Folder = f
    End Sub

    ' frmReport (016) shows a Unicode log file.
    <Fact>
    Public Sub FrmReportShowsALogFile()
        Dim file As String = Path.Combine(Folder.Dir, "report.txt")
        IO.File.WriteAllText(file, "line one" & vbCrLf & "line two", System.Text.Encoding.Unicode)
        ' The constructor's text is shown first. LoadFiles then loads the UTF-16 file into the
        ' same box.
        Using f As New IXRERIA.Utilities.frmReport("before")
            Dim box = f.Controls.OfType(Of RichTextBox)().Single()
            Assert.Equal("before", box.Text)
            f.LoadFiles(file)
            Assert.Contains("line two", box.Text)
        End Using
    End Sub

    Private Shared Function FreePort() As Integer
        ' Port 0 lets the system choose a free port. The listener is stopped at once so the server
        ' can bind that port.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim p As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    ''' <summary>Uploads Data through WSFileClient to a stand-in and returns the file that arrived.</summary>
    Private Function Upload(data As Byte(), lastChunkID As Integer) As Byte()
        ' Each upload gets its own port and its own folder, named after the port, so the tests do
        ' not see each other's files.
        Dim port As Integer = FreePort()
        Dim dir As String = Path.Combine(Folder.Dir, "server" & port)
        Dim server As New FileTransferService.StandIn(port, dir)
        Dim t As New Thread(AddressOf server.Run) With {.IsBackground = True}
        t.Start()
        Try
            Dim done As New ManualResetEvent(False)
            Dim failure As String = Nothing
            Dim client As New IXRERIA.WSFileTransporter.WSFileClient()
            ' Both events set done. failure stays Nothing unless Exception fires, so the wait and
            ' then the check on failure tell a finished upload from a failed one.
            AddHandler client.Uploaded, Sub(s, e) done.Set()
            AddHandler client.Exception, Sub(s, e)
                                             failure = e.Message & " " & e.ex.ToString()
                                             done.Set()
                                         End Sub
            client.URL = "http://127.0.0.1:" & port & "/webservices/yahfiletransferer.asmx"
            ' With 2500 bytes and ChunkSize 1000 the file goes in three chunks of 1000, 1000 and
            ' 500 bytes, with ids 0, 1 and 2.
            client.ChunkSize = 1000
            client.SourceStream = New MemoryStream(data)
            ' Only the file name upload.bin is looked for in the server's folder.
            client.DestinationFileName = "C:\logs\upload.bin"
            client.UserName = Environment.UserName
            client.PassWord = "secret"
            ' LastChunkID 0 starts at the first chunk, and 2 starts at the third.
            client.LastChunkID = lastChunkID
            client.Upload()
            Assert.True(done.WaitOne(30000), "upload did not finish")
            Assert.True(failure Is Nothing, failure)
            Return IO.File.ReadAllBytes(Path.Combine(dir, "upload.bin"))
        Finally
            server.Stop()
        End Try
    End Function

    ' 034: the file goes up chunk by chunk, each with its SHA1, and arrives whole.
    <Fact>
    Public Sub UploadArrivesWholeAtTheTransferService()
        Dim data(2499) As Byte
        ' Seed 1 gives the same bytes on every run, so a failure can be repeated.
        Call New Random(1).NextBytes(data)
        Assert.Equal(data, Upload(data, 0))
    End Sub

    ' A resume from LastChunkID 2 of 3 sends only the last, shorter chunk.
    <Fact>
    Public Sub UploadResumedAtTheLastChunkSendsOnlyWhatIsLeft()
        Dim data(2499) As Byte
        Call New Random(2).NextBytes(data)
        Dim arrived As Byte() = Upload(data, 2)
        ' Only chunk 2 is sent, covering bytes 2000 to 2499. The file still arrives 2500 bytes
        ' long, which shows the chunk was placed at offset 2000, so only that tail is compared.
        Assert.Equal(2500, arrived.Length)
        Assert.Equal(data.Skip(2000), arrived.Skip(2000))
    End Sub

    ' 034: a transfer service that isn't there is reported through the Exception event.
    <Fact>
    Public Sub UploadToAServiceThatIsNotThereReportsTheError()
        Dim done As New ManualResetEvent(False)
        Dim failure As String = Nothing
        Dim client As New IXRERIA.WSFileTransporter.WSFileClient()
        AddHandler client.Exception, Sub(s, e)
                                         failure = e.Message
                                         done.Set()
                                     End Sub
        ' Nothing listens on a freshly freed port, so the first chunk's request fails and
        ' Exception fires.
        client.URL = "http://127.0.0.1:" & FreePort() & "/webservices/yahfiletransferer.asmx"
        client.ChunkSize = 1000
        client.SourceStream = New MemoryStream(New Byte(2499) {})
        client.DestinationFileName = "C:\logs\upload.bin"
        client.UserName = Environment.UserName
        client.PassWord = "secret"
        client.Upload()
        Assert.True(done.WaitOne(30000), "no error was reported")
        Assert.NotNull(failure)
    End Sub

    ' 035: after an upload stopped at chunk 2, choosing another file sends it from its first chunk.
    <Fact>
    Public Sub AnotherFileIsSentFromItsFirstChunk()
        ' The form's settings are reached by reflection through My.MySettings.Default in its
        ' assembly. The indexer reads and writes a setting by name.
        Dim settings = CType(GetType(IXRERIA.FileTransfer.frmFileTransferor).Assembly.GetType("IXRERIA.FileTransfer.My.MySettings").GetProperty("Default").GetValue(Nothing), Configuration.ApplicationSettingsBase)
        settings("LastChunkID") = 2
        Try
            Using f As New IXRERIA.FileTransfer.frmFileTransferor
                f.Show()
                ' Setting txtFileName's text is enough to reset LastChunkID from 2 to 0.
                f.Controls.Find("txtFileName", True)(0).Text = Path.Combine(Folder.Dir, "other.zip")
                Assert.Equal(0, CInt(settings("LastChunkID")))
            End Using
        Finally
            ' Finally puts LastChunkID back to 0 for the tests that follow.
            settings("LastChunkID") = 0
        End Try
    End Sub
End Class
