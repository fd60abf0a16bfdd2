' The result type of the two older service folders' event arguments (IxreriaFileTransportServiceMirotix,
' MivibexFileTransferer2008); nothing reads its members.
Public Class WSFileInfo
End Class
