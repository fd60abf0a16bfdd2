' Carries the outcome of asynchronous file-initialize and chunk-upload web-service calls to
' completion handlers. Each event-args class keeps the results array passed to its constructor,
' while the base class holds the error, cancellation flag and caller state. Result checks that
' state before casting the first array element to WSFileInfo. Each delegate hands its handler the
' sender and the matching event args.
Option Strict On
Option Explicit On


Namespace IxreriaFileTransportServiceMirotix
    
    Partial Public Class WSFileInitializeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can build these; exception, cancelled and
        ''' userState go straight to the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As WSFileInfo
            Get
                ' Throws if the call failed or was cancelled, so handlers should test Error and
                ' Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),WSFileInfo)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub WSFileInitializeCompletedEventHandler(ByVal sender As Object, ByVal e As WSFileInitializeCompletedEventArgs)
    
    Partial Public Class UploadChunkCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As WSFileInfo
            Get
                Me.RaiseExceptionIfNecessary
                ' Only element 0 is read; an element that is not a WSFileInfo makes the cast throw
                ' InvalidCastException.
                Return CType(Me.results(0),WSFileInfo)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub UploadChunkCompletedEventHandler(ByVal sender As Object, ByVal e As UploadChunkCompletedEventArgs)
    
End Namespace
