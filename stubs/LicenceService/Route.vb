' Part of the licence-service stand-in: a web request module for the service's fixed hosts
' (WebRequest.RegisterPrefix; Mono reads no system.net/webRequestModules from a .config), so that
' their requests go to the stand-in at the given address with the same path.
Public Class Route
    Implements IWebRequestCreate
    Private ReadOnly local As Uri

    Public Sub New(ByVal localUrl As String)
        local = New Uri(localUrl)
    End Sub

    Public Function Create(ByVal uri As Uri) As WebRequest Implements IWebRequestCreate.Create
        Return WebRequest.CreateHttp(New Uri(local, uri.PathAndQuery))
    End Function
End Class
