' Lists the SQL Server instances visible on the network as display names and reports success as a
' Boolean. GetListOfServers asks the .NET SqlDataSourceEnumerator for its data-source table and
' turns each row into a "server" or "server\instance" string in a new Collection. The netapi32
' declarations and constants describe the Windows NetServerEnum browse call and its return codes.
Imports IXRERIA.LANG.Language
Imports IXRERIA.Logs.Msg
Public Class SqlServerEnumerator

#Region "Windows API NetServerEnum & structures"
    Private Structure SERVER_INFO_100
        Dim sv100_platform_id As Integer
        Dim sv100_name As Integer
    End Structure

    ''' <summary>
    ''' Server-type flag for the servertype argument of NetServerEnum.
    ''' </summary>
    Private Const SV_TYPE_SQLSERVER As Integer = &H4
    Private Const ERR_SUCCESS As Integer = 0
    Private Const ERROR_MORE_DATA As Integer = 234
    Private Const ERROR_NO_BROWSER_SERVERS_FOUND As Integer = 6118
    Private Declare Unicode Function NetServerEnum Lib "netapi32" (ByVal servername As IntPtr, ByVal level As Integer, _
    ByRef bufptr As IntPtr, ByVal prefmaxlen As Integer, ByRef entriesread As Integer, ByRef totalentries As Integer, ByVal servertype As Integer, ByVal domain As IntPtr, _
    ByVal resume_handle As Integer) As Integer
    Private Declare Function NetApiBufferFree Lib "netapi32" (ByVal BufPtr As IntPtr) As Integer
#End Region

    '********************
    ' GetListOfServers() - Fills a collection with all
    '   the SQL Server instances on the network.
    '********************
    Public Function GetListOfServers(ByRef colSQLServers As Collection) As Boolean
        '***
        ' Vars we need
        Dim _SQLSources As System.Data.Sql.SqlDataSourceEnumerator = System.Data.Sql.SqlDataSourceEnumerator.Instance
        ' GetDataSources runs before the Try, so an exception it raises reaches the caller instead
        ' of the log box.
        Dim _SQLTable As DataTable = _SQLSources.GetDataSources()

        Try
            ' The caller's Collection reference is replaced, so after a failure partway through
            ' the loop it holds only the names added so far.
            colSQLServers = New Collection

            For Each i As DataRow In _SQLTable.Rows
                ' A named instance gives "DB1\SQLEXPRESS" from ServerName "DB1" and InstanceName
                ' "SQLEXPRESS"; a DBNull instance name (the default instance) gives just "DB1".
                If Not IsDBNull(i("InstanceName")) Then
                    colSQLServers.Add(i("ServerName") & "\" & i("InstanceName"))
                Else
                    colSQLServers.Add(i("ServerName"))
                End If
            Next

            Return True
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            Return False
        End Try
    End Function
End Class
