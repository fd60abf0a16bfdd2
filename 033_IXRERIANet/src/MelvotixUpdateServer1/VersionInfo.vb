' Calls a remote SOAP web service that reports the caller's address and host, counts session hits,
' checks installs, returns version details, records actions and lists customers. Each operation
' has the same pattern: a blocking function that calls Invoke with the arguments in wire order and
' casts the first result, and a pair of Async overloads that call InvokeAsync with a completion
' callback. That callback, created on first use and kept in a per-operation field, turns the base
' class's InvokeCompletedEventArgs into the matching Completed event. The Url and
' UseDefaultCredentials shadows share one flag, so default credentials are only dropped when the
' code itself turned them on for a localhost endpoint.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MelvotixUpdateServer1
    
    ''' <summary>
    ''' SOAP client for the binding named VersionInfoSoap; every operation below uses
    ''' document/literal wrapped messages, so the arguments are sent as child elements of one
    ''' wrapper element in the order of each object array, and the reply's return value arrives as
    ''' the first item of the results array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="VersionInfoSoap", [Namespace]:="http://service.example/webservices/")>  _
    Public Class VersionInfo
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callbacks for the async calls, one per operation; each stays Nothing until
        ''' its first Async call, then that same delegate is reused for every later call of that
        ''' operation.
        ''' </summary>
        Private RemoteIPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RemoteHostOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SessionHitCounterOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GenuineValidationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLatestVersionDetailsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReleaseVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BetaVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TestVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegisterActionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CustomerListOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once default credentials were chosen by a caller rather than switched on by the
        ''' constructor for a localhost URL; the Url setter reads it to decide whether it may turn
        ''' them off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The order inside matters: the endpoint comes from settings first, and only then is the
        ''' localhost test run on the URL that was actually stored.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Goes through the shadowed Url setter below, so the localhost credential rule already
            ' applies to this first assignment.
            Me.Url = My.MySettings.Default.MivibexNet_mivibex2008_melvotix_co_il_VersionInfo
            ' Setting UseDefaultCredentials through the shadowed property marks the flag True; the
            ' next line must reset it to False so a later move to a non-local URL can switch those
            ' credentials off again.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any URL that is not localhost on port 1024 or higher, the constructor treats
                ' the credential choice as the caller's own, so the Url setter will never change
                ' it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows rather than Overrides, so this credential logic only runs when the property is
        ''' reached through a VersionInfo reference; a reference typed as the base class sets the
        ''' base Url directly.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: the constructor loaded a localhost URL on port 8080 and turned on
                ' default credentials itself; setting Url to a remote host on port 80 now meets
                ' all three tests, so those credentials are switched off before the new URL is
                ' stored. Had a caller set UseDefaultCredentials, the flag would be True and
                ' nothing would change.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, so the explicit flag stays False and is
                    ' not mistaken for a caller's choice.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment through this property counts as the caller's decision, True or False, and
        ''' stops the Url setter from altering it later.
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
        
        ''' <summary>
        ''' Each event is raised by the matching On...OperationCompleted callback once an async call
        ''' ends, with the result, error, cancel state and userState of that call.
        ''' </summary>
        Public Event RemoteIPCompleted As RemoteIPCompletedEventHandler
        
        Public Event RemoteHostCompleted As RemoteHostCompletedEventHandler
        
        Public Event SessionHitCounterCompleted As SessionHitCounterCompletedEventHandler
        
        Public Event GenuineValidationCompleted As GenuineValidationCompletedEventHandler
        
        Public Event GetLatestVersionDetailsCompleted As GetLatestVersionDetailsCompletedEventHandler
        
        Public Event ReleaseVersionCompleted As ReleaseVersionCompletedEventHandler
        
        Public Event BetaVersionCompleted As BetaVersionCompletedEventHandler
        
        Public Event TestVersionCompleted As TestVersionCompletedEventHandler
        
        Public Event RegisterActionCompleted As RegisterActionCompletedEventHandler
        
        Public Event CustomerListCompleted As CustomerListCompletedEventHandler
        
        ''' <summary>
        ''' Takes no arguments; the returned string is whatever the service puts in its reply, and
        ''' Invoke blocks until the reply arrives or throws on a SOAP fault or transport error.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/webservices/RemoteIP", RequestNamespace:="http://service.example/webservices/", ResponseNamespace:="http://service.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RemoteIP() As String
            ' An empty argument array sends a request with no parameter elements; results(0) holds
            ' the reply's single return value.
            Dim results() As Object = Me.Invoke("RemoteIP", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState; callers who need to tell overlapping calls apart, or cancel
        ''' one, should use the overload that takes a state object.
        ''' </summary>
        Public Overloads Sub RemoteIPAsync()
            Me.RemoteIPAsync(Nothing)
        End Sub
        
        Public Overloads Sub RemoteIPAsync(ByVal userState As Object)
            ' Lazy creation gives each instance one callback delegate per operation instead of a
            ' new one on every call.
            If (Me.RemoteIPOperationCompleted Is Nothing) Then
                Me.RemoteIPOperationCompleted = AddressOf Me.OnRemoteIPOperationCompleted
            End If
            ' Returns at once; the callback runs when the reply arrives, and userState is handed
            ' back unchanged in the event arguments.
            Me.InvokeAsync("RemoteIP", New Object(-1) {}, Me.RemoteIPOperationCompleted, userState)
        End Sub
        
        Private Sub OnRemoteIPOperationCompleted(ByVal arg As Object)
            ' RemoteIPCompletedEvent is the hidden delegate field behind the event and is Nothing
            ' while no handler is attached, so in that case the result is dropped without building
            ' an event-args object.
            If (Not (Me.RemoteIPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw results array is passed on whole; the event-args type reads the string
                ' from it when a handler asks for the result.
                RaiseEvent RemoteIPCompleted(Me, New RemoteIPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/webservices/RemoteHost", RequestNamespace:="http://service.example/webservices/", ResponseNamespace:="http://service.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RemoteHost() As String
            Dim results() As Object = Me.Invoke("RemoteHost", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub RemoteHostAsync()
            Me.RemoteHostAsync(Nothing)
        End Sub
        
        Public Overloads Sub RemoteHostAsync(ByVal userState As Object)
            If (Me.RemoteHostOperationCompleted Is Nothing) Then
                Me.RemoteHostOperationCompleted = AddressOf Me.OnRemoteHostOperationCompleted
            End If
            Me.InvokeAsync("RemoteHost", New Object(-1) {}, Me.RemoteHostOperationCompleted, userState)
        End Sub
        
        Private Sub OnRemoteHostOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoteHostCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RemoteHostCompleted(Me, New RemoteHostCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as RemoteIP, but the reply value is an Integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/webservices/SessionHitCounter", RequestNamespace:="http://service.example/webservices/", ResponseNamespace:="http://service.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SessionHitCounter() As Integer
            Dim results() As Object = Me.Invoke("SessionHitCounter", New Object(-1) {})
            ' With Option Strict Off, CType converts the boxed reply value to Integer; a reply
            ' value that cannot be converted throws here rather than inside Invoke.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub SessionHitCounterAsync()
            Me.SessionHitCounterAsync(Nothing)
        End Sub
        
        Public Overloads Sub SessionHitCounterAsync(ByVal userState As Object)
            If (Me.SessionHitCounterOperationCompleted Is Nothing) Then
                Me.SessionHitCounterOperationCompleted = AddressOf Me.OnSessionHitCounterOperationCompleted
            End If
            Me.InvokeAsync("SessionHitCounter", New Object(-1) {}, Me.SessionHitCounterOperationCompleted, userState)
        End Sub
        
        Private Sub OnSessionHitCounterOperationCompleted(ByVal arg As Object)
            If (Not (Me.SessionHitCounterCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SessionHitCounterCompleted(Me, New SessionHitCounterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The five strings are sent as separate parameter elements in exactly the order of the
        ''' object array in the body; reordering that array would send values under the wrong
        ''' elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/webservices/GenuineValidation", RequestNamespace:="http://service.example/webservices/", ResponseNamespace:="http://service.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GenuineValidation( _
                    ByVal SystemName As String,  _
                    ByVal UserName As String,  _
                    ByVal InstalledVersion As String,  _
                    ByVal xlVer As String,  _
                    ByVal Description As String) As String
            Dim results() As Object = Me.Invoke("GenuineValidation", New Object() {SystemName, UserName, InstalledVersion, xlVer, Description})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GenuineValidationAsync( _
                    ByVal SystemName As String,  _
                    ByVal UserName As String,  _
                    ByVal InstalledVersion As String,  _
                    ByVal xlVer As String,  _
                    ByVal Description As String)
            Me.GenuineValidationAsync(SystemName, UserName, InstalledVersion, xlVer, Description, Nothing)
        End Sub
        
        Public Overloads Sub GenuineValidationAsync( _
                    ByVal SystemName As String,  _
                    ByVal UserName As String,  _
                    ByVal InstalledVersion As String,  _
                    ByVal xlVer As String,  _
                    ByVal Description As String,  _
                    ByVal userState As Object)
            If (Me.GenuineValidationOperationCompleted Is Nothing) Then
                Me.GenuineValidationOperationCompleted = AddressOf Me.OnGenuineValidationOperationCompleted
            End If
            ' Carries the same five values in the same order as the blocking call, so both paths
            ' produce the same request.
            Me.InvokeAsync("GenuineValidation", New Object() {SystemName, UserName, InstalledVersion, xlVer, Description}, Me.GenuineValidationOperationCompleted, userState)
        End Sub
        
        Private Sub OnGenuineValidationOperationCompleted(ByVal arg As Object)
            If (Not (Me.GenuineValidationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GenuineValidationCompleted(Me, New GenuineValidationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the other operations, each parameter is a string array and is serialized as a
        ''' list of elements; a Nothing array is handed to the serializer as it is.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/webservices/GetLatestVersionDetails", RequestNamespace:="http://service.example/webservices/", ResponseNamespace:="http://service.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLatestVersionDetails(ByVal SystemName() As String, ByVal UserName() As String, ByVal AppInfo() As String, ByVal RequestInfo() As String) As String
            Dim results() As Object = Me.Invoke("GetLatestVersionDetails", New Object() {SystemName, UserName, AppInfo, RequestInfo})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetLatestVersionDetailsAsync(ByVal SystemName() As String, ByVal UserName() As String, ByVal AppInfo() As String, ByVal RequestInfo() As String)
            Me.GetLatestVersionDetailsAsync(SystemName, UserName, AppInfo, RequestInfo, Nothing)
        End Sub
        
        Public Overloads Sub GetLatestVersionDetailsAsync(ByVal SystemName() As String, ByVal UserName() As String, ByVal AppInfo() As String, ByVal RequestInfo() As String, ByVal userState As Object)
            If (Me.GetLatestVersionDetailsOperationCompleted Is Nothing) Then
                Me.GetLatestVersionDetailsOperationCompleted = AddressOf Me.OnGetLatestVersionDetailsOperationCompleted
            End If
            ' Arrays are passed by reference into the argument list, so changing them before the
            ' request is written can change what is sent.
            Me.InvokeAsync("GetLatestVersionDetails", New Object() {SystemName, UserName, AppInfo, RequestInfo}, Me.GetLatestVersionDetailsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLatestVersionDetailsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLatestVersionDetailsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLatestVersionDetailsCompleted(Me, New GetLatestVersionDetailsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ReleaseVersion, BetaVersion and TestVersion share the same four string parameters and
        ''' string reply; they differ only in the operation name and SOAP action sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/webservices/ReleaseVersion", RequestNamespace:="http://service.example/webservices/", ResponseNamespace:="http://service.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReleaseVersion( _
                    ByVal SystemName As String,  _
                    ByVal UserName As String,  _
                    ByVal InstalledVersion As String,  _
                    ByVal xlVer As String) As String
            ' The argument order here is SystemName, UserName, InstalledVersion, xlVer, matching
            ' the parameter order of the SOAP operation.
            Dim results() As Object = Me.Invoke("ReleaseVersion", New Object() {SystemName, UserName, InstalledVersion, xlVer})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ReleaseVersionAsync( _
                    ByVal SystemName As String,  _
                    ByVal UserName As String,  _
                    ByVal InstalledVersion As String,  _
                    ByVal xlVer As String)
            Me.ReleaseVersionAsync(SystemName, UserName, InstalledVersion, xlVer, Nothing)
        End Sub
        
        Public Overloads Sub ReleaseVersionAsync( _
                    ByVal SystemName As String,  _
                    ByVal UserName As String,  _
                    ByVal InstalledVersion As String,  _
                    ByVal xlVer As String,  _
                    ByVal userState As Object)
            If (Me.ReleaseVersionOperationCompleted Is Nothing) Then
                Me.ReleaseVersionOperationCompleted = AddressOf Me.OnReleaseVersionOperationCompleted
            End If
            Me.InvokeAsync("ReleaseVersion", New Object() {SystemName, UserName, InstalledVersion, xlVer}, Me.ReleaseVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnReleaseVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReleaseVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReleaseVersionCompleted(Me, New ReleaseVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same request shape as ReleaseVersion; only the SOAP action and operation name differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/webservices/BetaVersion", RequestNamespace:="http://service.example/webservices/", ResponseNamespace:="http://service.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BetaVersion( _
                    ByVal SystemName As String,  _
                    ByVal UserName As String,  _
                    ByVal InstalledVersion As String,  _
                    ByVal xlVer As String) As String
            Dim results() As Object = Me.Invoke("BetaVersion", New Object() {SystemName, UserName, InstalledVersion, xlVer})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub BetaVersionAsync( _
                    ByVal SystemName As String,  _
                    ByVal UserName As String,  _
                    ByVal InstalledVersion As String,  _
                    ByVal xlVer As String)
            Me.BetaVersionAsync(SystemName, UserName, InstalledVersion, xlVer, Nothing)
        End Sub
        
        Public Overloads Sub BetaVersionAsync( _
                    ByVal SystemName As String,  _
                    ByVal UserName As String,  _
                    ByVal InstalledVersion As String,  _
                    ByVal xlVer As String,  _
                    ByVal userState As Object)
            If (Me.BetaVersionOperationCompleted Is Nothing) Then
                Me.BetaVersionOperationCompleted = AddressOf Me.OnBetaVersionOperationCompleted
            End If
            Me.InvokeAsync("BetaVersion", New Object() {SystemName, UserName, InstalledVersion, xlVer}, Me.BetaVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnBetaVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.BetaVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BetaVersionCompleted(Me, New BetaVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same request shape as ReleaseVersion and BetaVersion, sent under the TestVersion action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/webservices/TestVersion", RequestNamespace:="http://service.example/webservices/", ResponseNamespace:="http://service.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestVersion( _
                    ByVal SystemName As String,  _
                    ByVal UserName As String,  _
                    ByVal InstalledVersion As String,  _
                    ByVal xlVer As String) As String
            Dim results() As Object = Me.Invoke("TestVersion", New Object() {SystemName, UserName, InstalledVersion, xlVer})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TestVersionAsync( _
                    ByVal SystemName As String,  _
                    ByVal UserName As String,  _
                    ByVal InstalledVersion As String,  _
                    ByVal xlVer As String)
            Me.TestVersionAsync(SystemName, UserName, InstalledVersion, xlVer, Nothing)
        End Sub
        
        Public Overloads Sub TestVersionAsync( _
                    ByVal SystemName As String,  _
                    ByVal UserName As String,  _
                    ByVal InstalledVersion As String,  _
                    ByVal xlVer As String,  _
                    ByVal userState As Object)
            If (Me.TestVersionOperationCompleted Is Nothing) Then
                Me.TestVersionOperationCompleted = AddressOf Me.OnTestVersionOperationCompleted
            End If
            Me.InvokeAsync("TestVersion", New Object() {SystemName, UserName, InstalledVersion, xlVer}, Me.TestVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnTestVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TestVersionCompleted(Me, New TestVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A Sub: the operation returns no value, so the results array from Invoke is ignored and
        ''' only a SOAP fault or transport error reaches the caller, as an exception.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/webservices/RegisterAction", RequestNamespace:="http://service.example/webservices/", ResponseNamespace:="http://service.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RegisterAction( _
                    ByVal SystemName As String,  _
                    ByVal UserName As String,  _
                    ByVal InstalledVersion As String,  _
                    ByVal Description As String)
            Me.Invoke("RegisterAction", New Object() {SystemName, UserName, InstalledVersion, Description})
        End Sub
        
        Public Overloads Sub RegisterActionAsync( _
                    ByVal SystemName As String,  _
                    ByVal UserName As String,  _
                    ByVal InstalledVersion As String,  _
                    ByVal Description As String)
            Me.RegisterActionAsync(SystemName, UserName, InstalledVersion, Description, Nothing)
        End Sub
        
        Public Overloads Sub RegisterActionAsync( _
                    ByVal SystemName As String,  _
                    ByVal UserName As String,  _
                    ByVal InstalledVersion As String,  _
                    ByVal Description As String,  _
                    ByVal userState As Object)
            If (Me.RegisterActionOperationCompleted Is Nothing) Then
                Me.RegisterActionOperationCompleted = AddressOf Me.OnRegisterActionOperationCompleted
            End If
            ' The fourth argument here is Description, not xlVer as in the version operations.
            Me.InvokeAsync("RegisterAction", New Object() {SystemName, UserName, InstalledVersion, Description}, Me.RegisterActionOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegisterActionOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegisterActionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' With no return value there is no result type, so the plain
                ' AsyncCompletedEventArgs is enough to carry error, cancel state and userState.
                RaiseEvent RegisterActionCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply is deserialized into a DataSet; Pw and UserName are sent in that order, as
        ''' plain parameter elements of the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/webservices/CustomerList", RequestNamespace:="http://service.example/webservices/", ResponseNamespace:="http://service.example/webservices/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CustomerList(ByVal Pw As String, ByVal UserName As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("CustomerList", New Object() {Pw, UserName})
            ' If the reply's return value is not a DataSet, the CType conversion throws here.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub CustomerListAsync(ByVal Pw As String, ByVal UserName As String)
            Me.CustomerListAsync(Pw, UserName, Nothing)
        End Sub
        
        Public Overloads Sub CustomerListAsync(ByVal Pw As String, ByVal UserName As String, ByVal userState As Object)
            If (Me.CustomerListOperationCompleted Is Nothing) Then
                Me.CustomerListOperationCompleted = AddressOf Me.OnCustomerListOperationCompleted
            End If
            Me.InvokeAsync("CustomerList", New Object() {Pw, UserName}, Me.CustomerListOperationCompleted, userState)
        End Sub
        
        Private Sub OnCustomerListOperationCompleted(ByVal arg As Object)
            If (Not (Me.CustomerListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CustomerListCompleted(Me, New CustomerListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels pending async calls started with this same
        ''' userState; calls started through the overloads without a state object pass Nothing and
        ''' so cannot be singled out here.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether the endpoint counts as a local development server: true only for host
        ''' "localhost" in any letter case on port 1024 or higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and an empty reference both count as not local, so an unset base Url in the
            ' setter's first test does not reach the Uri constructor.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not an absolute URI makes the Uri constructor throw, and that
            ' exception reaches whoever set Url.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Example: localhost on port 8080 gives True; localhost with no port uses port 80 for
            ' http and gives False, as does a named remote host on any port.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
