' SOAP client over HTTP for a remote file-transfer service with two operations: starting a file
' transfer and uploading one chunk of it. Each operation has a blocking call that sends the named
' SOAP method and casts the first returned object to the typed response. Each also has an async
' pair that creates its completion callback once, passes it to InvokeAsync, and turns the
' completion into a typed event whose args expose the result. The shadowing Url and
' UseDefaultCredentials properties share a flag, so default credentials that were turned on
' automatically for a local endpoint are dropped when the URL moves to a non-local host, unless
' the caller set them explicitly.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace mivibexFiletransfererMirotix
  
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Web.Services.WebServiceBindingAttribute(Name:="MivibexFileTransfererSoap", [Namespace]:="http://transfer.example/MivibexFileTransferer/")>  _
  Public Class MivibexFileTransferer
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Created on the first async initialize call and reused by every later one, so repeated calls
    ''' do not allocate new delegates.
    ''' </summary>
    Private WSFileInitializeOperationCompleted As System.Threading.SendOrPostCallback
    
    Private UploadChunkOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' True once credentials count as a deliberate choice, either by the caller or by the
    ''' constructor for a non-local URL; while true, the Url setter leaves UseDefaultCredentials
    ''' alone.
    ''' </summary>
    Private useDefaultCredentialsSetExplicitly As Boolean
    
    '''<remarks/>
    Public Sub New()
      MyBase.New
      ' The starting endpoint comes from the application's default settings, and the local-host
      ' check below is made against it.
      Me.Url = Global.IXRERIA.WSFileTransporter.My.MySettings.Default.WSFileTransporter_il_co_melvotix_mivibex2003_MivibexFileTransferer
      If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
        Me.UseDefaultCredentials = true
        ' The assignment above goes through the shadowing setter, which sets the flag to true, so
        ' this reset must come after it to mark the credentials as automatic rather than chosen.
        Me.useDefaultCredentialsSetExplicitly = false
      Else
        Me.useDefaultCredentialsSetExplicitly = true
      End If
    End Sub
    
    Public Shadows Property Url() As String
      Get
        Return MyBase.Url
      End Get
      Set
        If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                    AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                    AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
          MyBase.UseDefaultCredentials = false
        End If
        MyBase.Url = value
      End Set
    End Property
    
    Public Shadows Property UseDefaultCredentials() As Boolean
      Get
        Return MyBase.UseDefaultCredentials
      End Get
      Set
        MyBase.UseDefaultCredentials = value
        ' Any direct assignment, true or false, pins the credential choice so later Url changes
        ' keep it.
        Me.useDefaultCredentialsSetExplicitly = true
      End Set
    End Property
    
    '''<remarks/>
    Public Event WSFileInitializeCompleted As WSFileInitializeCompletedEventHandler
    
    '''<remarks/>
    Public Event UploadChunkCompleted As UploadChunkCompletedEventHandler
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://transfer.example/MivibexFileTransferer/WSFileInitialize", RequestNamespace:="http://transfer.example/MivibexFileTransferer/", ResponseNamespace:="http://transfer.example/MivibexFileTransferer/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function WSFileInitialize(ByVal Init As WSFileInit) As WSFileInitResponse
      ' Sends the Init object as the single wrapped literal parameter; the response is the first
      ' element of the returned array.
      Dim results() As Object = Me.Invoke("WSFileInitialize", New Object() {Init})
      Return CType(results(0),WSFileInitResponse)
    End Function
    
    '''<remarks/>
    Public Overloads Sub WSFileInitializeAsync(ByVal Init As WSFileInit)
      Me.WSFileInitializeAsync(Init, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub WSFileInitializeAsync(ByVal Init As WSFileInit, ByVal userState As Object)
      If (Me.WSFileInitializeOperationCompleted Is Nothing) Then
        Me.WSFileInitializeOperationCompleted = AddressOf Me.OnWSFileInitializeOperationCompleted
      End If
      Me.InvokeAsync("WSFileInitialize", New Object() {Init}, Me.WSFileInitializeOperationCompleted, userState)
    End Sub
    
    Private Sub OnWSFileInitializeOperationCompleted(ByVal arg As Object)
      ' The event's backing delegate is Nothing when no handler is attached, and in that case the
      ' completion is dropped without building event args.
      If (Not (Me.WSFileInitializeCompletedEvent) Is Nothing) Then
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        ' Copies the outcome, error, cancellation state and caller token into the typed args;
        ' reading Result later is what surfaces a failure.
        RaiseEvent WSFileInitializeCompleted(Me, New WSFileInitializeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
      End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://transfer.example/MivibexFileTransferer/UploadChunk", RequestNamespace:="http://transfer.example/MivibexFileTransferer/", ResponseNamespace:="http://transfer.example/MivibexFileTransferer/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function UploadChunk(ByVal Chunk As WSFileChunk) As WSFileUploadChunkResponse
      ' Same pattern as WSFileInitialize, with one chunk per request.
      Dim results() As Object = Me.Invoke("UploadChunk", New Object() {Chunk})
      Return CType(results(0),WSFileUploadChunkResponse)
    End Function
    
    '''<remarks/>
    Public Overloads Sub UploadChunkAsync(ByVal Chunk As WSFileChunk)
      Me.UploadChunkAsync(Chunk, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub UploadChunkAsync(ByVal Chunk As WSFileChunk, ByVal userState As Object)
      If (Me.UploadChunkOperationCompleted Is Nothing) Then
        Me.UploadChunkOperationCompleted = AddressOf Me.OnUploadChunkOperationCompleted
      End If
      Me.InvokeAsync("UploadChunk", New Object() {Chunk}, Me.UploadChunkOperationCompleted, userState)
    End Sub
    
    Private Sub OnUploadChunkOperationCompleted(ByVal arg As Object)
      ' As with initialize, nothing is raised when no handler is attached.
      If (Not (Me.UploadChunkCompletedEvent) Is Nothing) Then
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        RaiseEvent UploadChunkCompleted(Me, New UploadChunkCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
      End If
    End Sub
    
    '''<remarks/>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
      ' Cancels the pending async call that was started with this same userState token.
      MyBase.CancelAsync(userState)
    End Sub
    
    Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
      If ((url Is Nothing)  _
            OrElse (url Is String.Empty)) Then
        Return false
      End If
      Dim wsUri As System.Uri = New System.Uri(url)
      If ((wsUri.Port >= 1024)  _
            AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
        Return true
      End If
      Return false
    End Function
  End Class
  
  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code")>  _
  Public Class WSFileInitializeCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
      MyBase.New(exception, cancelled, userState)
      Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As WSFileInitResponse
      Get
        ' Throws instead of returning when the async call failed or was cancelled, so handlers
        ' should check Error or Cancelled before reading Result.
        Me.RaiseExceptionIfNecessary
        Return CType(Me.results(0),WSFileInitResponse)
      End Get
    End Property
  End Class
  
  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code")>  _
  Public Class UploadChunkCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
      MyBase.New(exception, cancelled, userState)
      Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As WSFileUploadChunkResponse
      Get
        ' Same guard as the initialize result: the error is raised here rather than when the event
        ' fires.
        Me.RaiseExceptionIfNecessary
        Return CType(Me.results(0),WSFileUploadChunkResponse)
      End Get
    End Property
  End Class
  
End Namespace
