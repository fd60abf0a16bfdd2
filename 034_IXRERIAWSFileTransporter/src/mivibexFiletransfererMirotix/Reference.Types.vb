' The data classes of the MivibexFileTransferer SOAP service (the rest of Reference.vb), with the
' fields that WSFileClient sets and reads. 042's copy of the proxy uses these same classes.
Imports System.Xml.Serialization

Namespace mivibexFiletransfererMirotix

    <XmlType([Namespace]:="http://transfer.example/MivibexFileTransferer/")>
    Public Class WSFileInit
        Public FileName As String
        Public FileSize As Integer
        Public ChunkSize As Integer
        Public PassWord As String
        Public UserName As String
        Public StartChunk As Integer
        Public FileHash As String
    End Class

    <XmlType([Namespace]:="http://transfer.example/MivibexFileTransferer/")>
    Public Class WSFileInitResponse
        Public OKToProceed As Boolean
        Public Message As String
        Public FileName As String
        Public StartChunk As Integer
    End Class

    <XmlType([Namespace]:="http://transfer.example/MivibexFileTransferer/")>
    Public Class WSFileChunk
        Public FileName As String
        Public ChunkSize As Integer
        Public LastChunkSent As Integer
        Public FileSize As Integer
        Public ChunkData As Byte()
        Public ChunkHashCode As String
        Public ThisChunkNumber As Integer
        Public TotalChunks As Integer
    End Class

    <XmlType([Namespace]:="http://transfer.example/MivibexFileTransferer/")>
    Public Class WSFileUploadChunkResponse
        Public OKToProceed As Boolean
        Public Message As String
    End Class

End Namespace
