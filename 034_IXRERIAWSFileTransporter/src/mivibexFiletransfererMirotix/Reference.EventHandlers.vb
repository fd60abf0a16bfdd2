Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace mivibexFiletransfererMirotix
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")> _
    Public Delegate Sub WSFileInitializeCompletedEventHandler(ByVal sender As Object, ByVal e As WSFileInitializeCompletedEventArgs)
    
    '<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")> _
    Public Delegate Sub UploadChunkCompletedEventHandler(ByVal sender As Object, ByVal e As UploadChunkCompletedEventArgs)
    
End Namespace
