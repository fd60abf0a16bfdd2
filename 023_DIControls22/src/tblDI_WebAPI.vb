' The entity of tblDI_WebAPI, with the columns that 011's GetWebAPIData reads from that table.
Partial Public Class tblDI_WebAPI
    Public Property GlobalName As String
    Public Property SourceName As String
    Public Property URL As String
    Public Property Headers As String
    Public Property Path2Json As String
End Class
