' Stand-in for ADODB.Command / ADODB.CommandClass (ADO 2.x COM library): runs its text on the
' connection (see Connection.Execute).
Public Class Command
    Private _connection As Connection

    Public Property CommandText As String = ""

    Public Sub let_ActiveConnection(ppvObject As Object)
        _connection = DirectCast(ppvObject, Connection)
    End Sub

    Public Function Execute(Optional ByRef RecordsAffected As Object = Nothing, Optional ByRef Parameters As Object = Nothing, Optional Options As Integer = -1) As Recordset
        If _connection Is Nothing Then Throw AdoError(3709, "The connection cannot be used to perform this operation. It is either closed or invalid in this context.")
        Return _connection.Execute(CommandText, RecordsAffected, Options)
    End Function
End Class

Public Class CommandClass
    Inherits Command
End Class
