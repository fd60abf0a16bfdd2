' A SOAP-over-HTTP client for a remote file transfer service with two operations: initializing a
' file with WSFileInitialize and sending a piece of it with UploadChunk. Each operation has a
' blocking form and an event-based asynchronous form. The blocking form returns the first element
' of the Invoke results array, cast to the response type. The asynchronous form runs InvokeAsync
' with a cached callback, which raises an event whose args expose the same result through Result.
' The Url and UseDefaultCredentials properties are shadowed to track whether the caller chose the
' credential setting, so that moving from a local endpoint to a remote one can switch implicitly
' enabled default credentials off again.
Option Strict On
Option Explicit On


Namespace IxreriaFileTransportMirotix
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="MivibexFileTransfererSoap", [Namespace]:="https://service.example/MivibexFileTransferer/")>  _
    Partial Public Class MivibexFileTransferer
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first WSFileInitializeAsync call and reused by every later call.
        ''' </summary>
        Private WSFileInitializeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Created on the first UploadChunkAsync call and reused by every later call.
        ''' </summary>
        Private UploadChunkOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Stays False only when the constructor switched default credentials on by itself for a
        ''' local URL; the Url setter reads it before undoing that choice.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Assigned through the shadowed Url property, so the setter's credential check runs
            ' here too.
            Me.Url = Global.IXRERIA.Logs.My.MySettings.Default.MivibexFileTransferor_MivibexFileTransferer2008_MivibexFileTransferer
            ' For example, host localhost with port 8080 counts as local, so default credentials
            ' are enabled and marked as not chosen by the caller.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' With a non-local URL the flag is True, so later Url changes never reset
                ' credentials by themselves.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three must hold: the old URL is local, the caller never set credentials, and
                ' the new URL is not local. For example, building the client on localhost port
                ' 8080 and then pointing it at a remote host turns default credentials off.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False; going through
                    ' Me.UseDefaultCredentials would mark the choice as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, True or False, marks the credential choice as the caller's, which stops
        ''' the Url setter from changing it.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event WSFileInitializeCompleted As WSFileInitializeCompletedEventHandler
        
        Public Event UploadChunkCompleted As UploadChunkCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://service.example/MivibexFileTransferer/WSFileInitialize", RequestNamespace:="https://service.example/MivibexFileTransferer/", ResponseNamespace:="https://service.example/MivibexFileTransferer/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WSFileInitialize(ByVal Init As WSFileInit) As WSFileInitResponse
            ' Invoke blocks until the response arrives, and the single return value sits at index
            ' 0; failures surface as exceptions thrown to the caller.
            Dim results() As Object = Me.Invoke("WSFileInitialize", New Object() {Init})
            Return CType(results(0),WSFileInitResponse)
        End Function
        
        Public Overloads Sub WSFileInitializeAsync(ByVal Init As WSFileInit)
            ' With a Nothing user state, this call cannot be singled out later through
            ' CancelAsync.
            Me.WSFileInitializeAsync(Init, Nothing)
        End Sub
        
        Public Overloads Sub WSFileInitializeAsync(ByVal Init As WSFileInit, ByVal userState As Object)
            If (Me.WSFileInitializeOperationCompleted Is Nothing) Then
                Me.WSFileInitializeOperationCompleted = AddressOf Me.OnWSFileInitializeOperationCompleted
            End If
            ' The user state travels to the completion callback and ends up in the event args as
            ' UserState.
            Me.InvokeAsync("WSFileInitialize", New Object() {Init}, Me.WSFileInitializeOperationCompleted, userState)
        End Sub
        
        Private Sub OnWSFileInitializeOperationCompleted(ByVal arg As Object)
            ' WSFileInitializeCompletedEvent is the backing field Visual Basic creates for the
            ' event; when nobody has subscribed, the results are dropped without building args.
            If (Not (Me.WSFileInitializeCompletedEvent) Is Nothing) Then
                ' InvokeAsync always hands its callback an InvokeCompletedEventArgs, so the cast
                ' holds.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent WSFileInitializeCompleted(Me, New WSFileInitializeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://service.example/MivibexFileTransferer/UploadChunk", RequestNamespace:="https://service.example/MivibexFileTransferer/", ResponseNamespace:="https://service.example/MivibexFileTransferer/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadChunk(ByVal Chunk As WSFileChunk) As WSFileUploadChunkResponse
            ' Same pattern as WSFileInitialize: the blocking call returns the single response at
            ' index 0.
            Dim results() As Object = Me.Invoke("UploadChunk", New Object() {Chunk})
            Return CType(results(0),WSFileUploadChunkResponse)
        End Function
        
        Public Overloads Sub UploadChunkAsync(ByVal Chunk As WSFileChunk)
            Me.UploadChunkAsync(Chunk, Nothing)
        End Sub
        
        Public Overloads Sub UploadChunkAsync(ByVal Chunk As WSFileChunk, ByVal userState As Object)
            If (Me.UploadChunkOperationCompleted Is Nothing) Then
                Me.UploadChunkOperationCompleted = AddressOf Me.OnUploadChunkOperationCompleted
            End If
            ' Completion comes back through OnUploadChunkOperationCompleted with the given user
            ' state.
            Me.InvokeAsync("UploadChunk", New Object() {Chunk}, Me.UploadChunkOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadChunkOperationCompleted(ByVal arg As Object)
            ' Skips building the event args when nobody has subscribed to UploadChunkCompleted.
            If (Not (Me.UploadChunkCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadChunkCompleted(Me, New UploadChunkCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Passes the user state to the base cancellation; the matching pending call then reports
        ''' completion with Cancelled set.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Local means the host name is localhost in any letter case and the port is 1024 or above.
        ''' Nothing or an empty string gives False, and a string that is not an absolute URI makes
        ''' the Uri constructor throw.
        ''' </summary>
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class WSFileInitializeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw return values from the finished call; index 0 holds the response.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As WSFileInitResponse
            Get
                ' Throws if the call failed or was cancelled, so handlers should check Error and
                ' Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSFileInitResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UploadChunkCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As WSFileUploadChunkResponse
            Get
                ' Throws if the upload failed or was cancelled; otherwise returns the response at
                ' index 0.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSFileUploadChunkResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Signature for UploadChunkCompleted handlers; the sender is the client that made the call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub UploadChunkCompletedEventHandler(ByVal sender As Object, ByVal e As UploadChunkCompletedEventArgs)
    
    ''' <summary>
    ''' Signature for WSFileInitializeCompleted handlers; the sender is the client that made the
    ''' call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub WSFileInitializeCompletedEventHandler(ByVal sender As Object, ByVal e As WSFileInitializeCompletedEventArgs)
End Namespace
