' Uploads a seekable stream to a file-transfer web service in fixed-size chunks through an
' asynchronous generated proxy, and reports progress and failures only through events. Upload
' hashes the whole stream and sends an init request. The init-completed handler then reads and
' sends the first chunk, and each chunk-completed handler reads the next slice of the same stream
' and sends it, until the last chunk. The State property is shared with those handlers: Paused
' parks the next answer, Uploading replays it, and Dormant discards it. ChunkSize must be set
' before SourceStream.
Imports System.ComponentModel
Imports System.IO
Imports IXRERIA.WSFileTransporter.mivibexFiletransfererMirotix
Imports IXRERIA.SHA1Helper
Imports IXRERIA.Encoding
Public Class WSFileClient
    Inherits Component

#Region "Component Designer generated code"

    ''' <summary>
    ''' Joins the designer container so that the container disposes this component with the rest.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.FileUploader = New IXRERIA.WSFileTransporter.mivibexFiletransfererMirotix.MivibexFileTransferer()
        '
        'FileUploader
        '
        Me.FileUploader.Url = "https://service.example/webservices/yahfiletransferer.asmx"
        Me.FileUploader.UseDefaultCredentials = True

    End Sub

#End Region

    ''' <summary>
    ''' WithEvents lets the two Handles clauses receive the proxy's completion events; Upload
    ''' overwrites its Url from the URL property each time.
    ''' </summary>
    Friend WithEvents FileUploader As IXRERIA.WSFileTransporter.mivibexFiletransfererMirotix.MivibexFileTransferer
    Public Event Uploading As EventHandler
    Public Event Uploaded As EventHandler
    Public Event Initializing As EventHandler
    Public Event Initialized As EventHandler

    ''' <summary>
    ''' Sending fires before a chunk goes out and Sent after the service accepts it, each with the
    ''' 1-based chunk number, total chunks, chunk bytes and server file name.
    ''' </summary>
    Public Event Sending(sender As Object, e As SendEventArgs)
    Public Event Sent(sender As Object, e As SendEventArgs)
    ''' <summary>
    ''' Failures, local or from the service, arrive here rather than being thrown, because the work
    ''' runs in asynchronous callbacks.
    ''' </summary>
    Public Event Exception(sender As Object, e As WSFileExceptionEventArgs)

    ''' <summary>
    ''' Hold the service's answer and the chunk it answered while paused; the State setter resumes
    ''' only when a response is held.
    ''' </summary>
    Private LastResponse As mivibexFiletransfererMirotix.WSFileUploadChunkResponse
    Private LastChunk As mivibexFiletransfererMirotix.WSFileChunk
    ''' <summary>
    ''' Sent as the start chunk at initialization; the upload actually starts at the StartChunk the
    ''' service answers with.
    ''' </summary>
    Private _LastChunkID As Integer = 0
    Public Property LastChunkID() As Integer
        Get
            Return Me._LastChunkID
        End Get
        Set(value As Integer)
            Me._LastChunkID = value
        End Set
    End Property
    ''' <summary>
    ''' Lowered to the file size when a smaller stream is assigned, so set it before SourceStream.
    ''' </summary>
    Private _chunkSize As Integer = 20000  'Default 20k
    Public Property ChunkSize() As Integer
        Get
            Return Me._chunkSize
        End Get
        Set(ByVal Value As Integer)
            Me._chunkSize = Value
        End Set
    End Property

    Private _UserName As String
    Private _PassWord As String
    Private _uRL As String

    Public Property UserName() As String
        Get
            Return Me._UserName
        End Get
        Set(ByVal Value As String)
            Me._UserName = Value
        End Set
    End Property

    Public Property PassWord() As String
        Get
            Return Me._PassWord
        End Get
        Set(ByVal Value As String)
            Me._PassWord = Value
        End Set
    End Property

    Public Property URL() As String
        Get
            Return Me._uRL
        End Get
        Set(ByVal Value As String)
            Me._uRL = Value
        End Set
    End Property
    Private _sourceStream As Stream
    <Browsable(False)>
    Public Property SourceStream() As Stream
        Get
            Return _sourceStream
        End Get
        Set(value As Stream)
            ' Assigning Nothing is ignored, so the previous stream and file size stay in place.
            If value Is Nothing Then Exit Property
            If Not value.CanRead Then Throw New ApplicationException("Stream must be readable")
            If Not value.CanSeek Then Throw New ApplicationException("Stream must be seekable")
            Try
                ' CInt throws an OverflowException for streams longer than Integer.MaxValue, and
                ' the rethrow leaves the stream unstored.
                Me._fileSize = CInt(value.Length)
                ' An 8000-byte stream with the default 20000 chunk size becomes one 8000-byte
                ' chunk.
                If Me._fileSize < Me.ChunkSize Then
                    Me.ChunkSize = Me.FileSize
                End If
            Catch ex As Exception
                Throw
            End Try
            Me._sourceStream = value
        End Set
    End Property
    Private _state As State
    Public Property State() As State
        Get
            Return Me._state
        End Get
        Set(value As State)
            ' The state is set before resuming, or the replayed handler would see Paused and park
            ' the answer again.
            If value = State.Uploading Then
                If Me._state = WSFileTransporter.State.Paused AndAlso LastResponse IsNot Nothing Then
                    Me._state = value
                    ResumeUpload()
                    Exit Property
                End If
            End If
            Me._state = value
        End Set
    End Property

    Private _destinationFileName As String
    Public Property DestinationFileName() As String
        Get
            Return _destinationFileName
        End Get
        Set(value As String)
            _destinationFileName = value
        End Set
    End Property
    Private _fileSize As Integer
    Public ReadOnly Property FileSize() As Integer
        Get
            Return Me._fileSize
        End Get
    End Property
    ''' <summary>
    ''' Resets the state to Dormant and drops any parked answer, so a late completion from an
    ''' earlier run is discarded.
    ''' </summary>
    Public Sub Upload()
        Dim istruct As New WSFileInit
        State = State.Dormant
        LastResponse = Nothing
        LastChunk = Nothing
        Try
            FileUploader.Url = _uRL
            With istruct
                Dim simpDec As New IXRERIA.Melvotix.Simple3Des("")
                simpDec.DecryptText(Me._PassWord)
                .FileName = Me.DestinationFileName
                .FileSize = Me.FileSize
                .ChunkSize = Me.ChunkSize
                .PassWord = simpDec.DecryptText(Me.PassWord)
                .UserName = simpDec.DecryptText(Me.UserName)
                .StartChunk = Me.LastChunkID

                ' Reads the whole stream into one buffer to hash the file; the buffer is then
                ' swapped for a one-byte array so the full copy is released.
                Dim b As Byte() = New Byte(FileSize - 1) {}
                With Me.SourceStream
                    .Seek(0, IO.SeekOrigin.Begin)
                    .Read(b, 0, b.Length)
                End With


                istruct.FileHash = SHA1Helper.SHA1Helper.HashBytes(b)
                b = New Byte(0) {}
            End With
            ' Only starts the request; the chunk loop continues in
            ' FileUploader_WSFileInitializeCompleted.
            FileUploader.WSFileInitializeAsync(istruct)
            RaiseEvent Initializing(Me, New EventArgs())
        Catch ex As Exception
            Dim args As New WSFileExceptionEventArgs(ex.Message, ex)
            RaiseEvent Exception(Me, args)
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds completion args from the parked answer: the response as the only result, no error,
    ''' not cancelled, and the chunk as user state. It passes them to the normal handler, which
    ''' sends the chunk after the one last acknowledged.
    ''' </summary>
    Private Sub ResumeUpload()
        Dim stateObj(0) As Object
        stateObj(0) = LastResponse
        Dim stateArgs As New UploadChunkCompletedEventArgs(stateObj, Nothing, False, LastChunk)
        ' Cleared before replaying, so a later pause parks fresh values.
        LastResponse = Nothing
        LastChunk = Nothing
        FileUploader_UploadChunkCompleted(Me, stateArgs)
    End Sub

    Private Sub FileUploader_WSFileInitializeCompleted(sender As Object, e As WSFileInitializeCompletedEventArgs) Handles FileUploader.WSFileInitializeCompleted
        If e.Error IsNot Nothing Then
            RaiseEvent Exception(Me, New WSFileExceptionEventArgs(e.Error.Message, e.Error))
            Exit Sub
        End If
        If Not e.Result.OKToProceed Then
            Dim args As New WSFileExceptionEventArgs(e.Result.Message, New ApplicationException(e.Result.Message))
            RaiseEvent Exception(Me, args)
            Exit Sub
        End If
        Try
            RaiseEvent Initialized(Me, New EventArgs())
            Dim NextChunk As New WSFileChunk
            With NextChunk
                .FileName = e.Result.FileName
                .ChunkSize = Me.ChunkSize
                .LastChunkSent = e.Result.StartChunk
                .FileSize = Me.FileSize
                ' A resume that starts at the last chunk gets only the bytes left in the file.
                .ChunkData = New Byte(Math.Min(.ChunkSize, .FileSize - .ChunkSize * .LastChunkSent) - 1) {}
            End With
            Dim PosOnStream As Integer = 0
            ' LastChunkSent counts chunks the server already has, so with StartChunk 2 and
            ' 20000-byte chunks reading starts at byte 40000 and this is chunk 3.
            PosOnStream = NextChunk.ChunkSize * NextChunk.LastChunkSent
            With Me.SourceStream
                .Seek(PosOnStream, IO.SeekOrigin.Begin)
                .Read(NextChunk.ChunkData, 0, NextChunk.ChunkData.Length)
            End With
            With NextChunk
                .ChunkHashCode = SHA1Helper.SHA1Helper.HashBytes(NextChunk.ChunkData)
                .ThisChunkNumber = .LastChunkSent + 1
                ' Ceiling division: a 45000-byte file with 20000-byte chunks gives 45000 \ 20000 =
                ' 2, plus 1 for the 5000-byte remainder, so 3 chunks.
                .TotalChunks = .FileSize \ .ChunkSize
                If .FileSize Mod .ChunkSize > 0 Then .TotalChunks += 1
            End With
            Dim args As New SendEventArgs(NextChunk.ThisChunkNumber, NextChunk.TotalChunks, NextChunk.ChunkData, NextChunk.FileName)
            RaiseEvent Sending(Me, args)
            ' Set before sending so that the completion handler continues the loop instead of
            ' treating the run as dormant.
            State = State.Uploading
            ' The chunk is also the user state, so the completion handler gets back this same
            ' object and reuses it.
            FileUploader.UploadChunkAsync(NextChunk, NextChunk)
        Catch ex As Exception
            ' The message is the service's init message, while the exception carries the local
            ' failure.
            Dim args As New WSFileExceptionEventArgs(e.Result.Message, ex)
            RaiseEvent Exception(Me, args)
        End Try

    End Sub

    ''' <summary>
    ''' On an error or refusal it reports and stops. Paused parks the answer and Dormant drops it.
    ''' Otherwise it raises Sent, then reads the next slice into the same chunk object and sends it,
    ''' until the last chunk raises Uploaded.
    ''' </summary>
    Private Sub FileUploader_UploadChunkCompleted(sender As Object, e As UploadChunkCompletedEventArgs) Handles FileUploader.UploadChunkCompleted
        If e.Error IsNot Nothing Then
            RaiseEvent Exception(Me, New WSFileExceptionEventArgs(e.Error.Message, e.Error))
            Exit Sub
        End If
        If Not e.Result.OKToProceed Then
            Dim args As New WSFileExceptionEventArgs(e.Result.Message, New ApplicationException(e.Result.Message))
            RaiseEvent Exception(Me, args)
            Exit Sub
        End If
        ' Pause and stop take effect only here, after the chunk in flight is answered.
        Select Case State
            Case State.Paused
                'Wait until resume
                LastResponse = e.Result
                LastChunk = CType(e.UserState, mivibexFiletransfererMirotix.WSFileChunk)
                Exit Sub
            Case State.Dormant
                LastChunk = Nothing
                LastResponse = Nothing
                Exit Sub
        End Select
        Try
            Dim sentChunk As mivibexFiletransfererMirotix.WSFileChunk = CType(e.UserState, mivibexFiletransfererMirotix.WSFileChunk)
            Dim args As New SendEventArgs(sentChunk.ThisChunkNumber, sentChunk.TotalChunks, sentChunk.ChunkData, sentChunk.FileName)
            RaiseEvent Sent(Me, args)
            With sentChunk
                ' Chunk numbers are 1-based, so equality with TotalChunks means the last chunk was
                ' accepted.
                If .ThisChunkNumber = .TotalChunks Then
                    State = State.Dormant
                    RaiseEvent Uploaded(Me, New EventArgs())
                    Exit Sub
                Else
                    .LastChunkSent = .ThisChunkNumber
                    .ThisChunkNumber += 1
                    ' Only the final chunk gets a shorter buffer: in the 45000-byte example chunk
                    ' 3 gets 45000 Mod 20000 = 5000 bytes.
                    If .ThisChunkNumber = .TotalChunks AndAlso .FileSize Mod .ChunkSize > 0 Then
                        .ChunkData = New Byte(((.FileSize Mod .ChunkSize) - 1)) {}
                    End If

                    ' Chunk n starts at ChunkSize * (n - 1), so chunk 3 reads from byte 40000.
                    Dim PosOnStream As Integer = sentChunk.ChunkSize * (sentChunk.ThisChunkNumber - 1)
                    With Me.SourceStream
                        .Seek(PosOnStream, IO.SeekOrigin.Begin)
                        .Read(sentChunk.ChunkData, 0, sentChunk.ChunkData.Length)
                    End With
                    args = New SendEventArgs(sentChunk.ThisChunkNumber, sentChunk.TotalChunks, sentChunk.ChunkData, sentChunk.FileName)
                    RaiseEvent Sending(Me, args)
                    ' Hashed after the new bytes are read, so the hash matches the data sent.
                    .ChunkHashCode = SHA1Helper.SHA1Helper.HashBytes(.ChunkData)
                End If
            End With

            FileUploader.UploadChunkAsync(sentChunk, sentChunk)
        Catch ex As Exception
            Dim args As New WSFileExceptionEventArgs(e.Result.Message, ex)
            RaiseEvent Exception(Me, args)
        End Try


    End Sub

End Class
''' <summary>
''' The message can differ from ex.Message, since handler failures pair the service's message with
''' the local exception.
''' </summary>
Public Class WSFileExceptionEventArgs
    Inherits EventArgs
    Private _message As String
    Private _ex As Exception
    Public Sub New(Message As String, ex As Exception)
        Me._message = Message
        _ex = ex
    End Sub
    Public ReadOnly Property Message As String
        Get
            Return _message
        End Get
    End Property
    Public ReadOnly Property ex As Exception
        Get
            Return Me._ex
        End Get
    End Property

End Class

''' <summary>
''' The aliases share the underlying values, so State.None and State.Dormant compare equal in the
''' setter and the handlers.
''' </summary>
Public Enum State As Integer
    Dormant = 0
    Uploading = 1
    Paused = 2
    ' The names that frmFileTransferor (035) uses for the same states.
    None = Dormant
    Sending = Uploading
    Pausing = Paused
End Enum
