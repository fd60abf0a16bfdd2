Imports System.Data.Common
Imports System.Runtime.InteropServices
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' What the batch can do with a list of workbooks: only check their model connections, or repair them
''' first and then check.
''' </summary>
Public Enum RunActions
    Validate
    Update
End Enum

''' <summary>
''' Excel and connection work for the batch windows: opening a workbook, the check and repair of a
''' workbook's model connections (to the SQL Server database, or to the dates workbook), and the
''' window and process helpers around them. The check and repair functions return 0 on success, or the
''' number of the step that failed, which the caller shows as "error from line".
''' </summary>
Public Module Helper

    ''' <summary>What the last check found, put in front of the "Validated OK" status.</summary>
    Public Property LastStatus As String = ""

    <DllImport("user32.dll", EntryPoint:="FindWindow", CharSet:=CharSet.Auto)>
    Public Function FindWindow(lpClassName As String, lpWindowName As String) As IntPtr
    End Function

    ''' <summary>Opens wbPath in xlApp (a running or new Excel when Nothing); an open workbook is reused.</summary>
    Public Function GetExcelWorkbook(wbPath As String, xlApp As Excel.Application, isReadOnly As Boolean) As Excel.Workbook
        If IsNothing(xlApp) Then
            Try
                xlApp = CType(Marshal.GetActiveObject("Excel.Application"), Excel.Application)
            Catch
                xlApp = CType(CreateObject("Excel.Application"), Excel.Application)
            End Try
        End If
        Return xlApp.Workbooks.Open(wbPath, [ReadOnly]:=isReadOnly)
    End Function

    ''' <summary>Ends every other Excel process, so that no instance left by an earlier workbook stays.</summary>
    Public Sub KillExcelExceptProcess(keep As Process)
        For Each p In Process.GetProcessesByName("EXCEL")
            Try
                If p.Id <> keep.Id Then p.Kill()
            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>Runs the pending dispatcher work, without blocking the window.</summary>
    Public Sub DoEvents()
        Try
            Dim frame As New Windows.Threading.DispatcherFrame()
            Windows.Threading.Dispatcher.CurrentDispatcher.BeginInvoke(Windows.Threading.DispatcherPriority.Background,
                New Windows.Threading.DispatcherOperationCallback(Function(f)
                                                                     CType(f, Windows.Threading.DispatcherFrame).Continue = False
                                                                     Return Nothing
                                                                 End Function), frame)
            Windows.Threading.Dispatcher.PushFrame(frame)
        Catch
        End Try
    End Sub

    ''' <summary>Checks that the workbook's SQL Server connections point at server and db.</summary>
    Public Function ValidatePPConnection2SQL(xlWb As Excel.Workbook, server As String, db As String) As Integer
        Return CheckConnections(xlWb, AddressOf IsSqlConnection, Function(b) SameText(b, "Data Source", server) AndAlso SameText(b, "Initial Catalog", db))
    End Function

    ''' <summary>
    ''' Points the workbook's SQL Server connections at server and db (empty: the registered ones), then
    ''' refreshes them when isRefresh is set and gives the model waitMs to take the change.
    ''' </summary>
    Public Function FixPPConnection2SQL(xlWb As Excel.Workbook, isRefresh As Boolean, waitMs As Integer, server As String, db As String) As Integer
        If String.IsNullOrEmpty(server) Then server = IXRERIA.Melvotix.Registration.SQLServerName
        If String.IsNullOrEmpty(db) Then db = IXRERIA.Melvotix.Registration.SQLDBName
        Return FixConnections(xlWb, AddressOf IsSqlConnection, Sub(b)
                                                                   b("Data Source") = server
                                                                   b("Initial Catalog") = db
                                                               End Sub, isRefresh, waitMs)
    End Function

    ''' <summary>Checks that the workbook's connections to a dates workbook read datePath.</summary>
    Public Function ValidatePPDateConnection(xlWb As Excel.Workbook, datePath As String) As Integer
        Return CheckConnections(xlWb, AddressOf IsExcelConnection, Function(b) SameText(b, "Data Source", datePath))
    End Function

    ''' <summary>Points the workbook's connections to a dates workbook at datePath.</summary>
    Public Function FixPPDateConnection(xlWb As Excel.Workbook, datePath As String, isRefresh As Boolean, waitMs As Integer) As Integer
        Return FixConnections(xlWb, AddressOf IsExcelConnection, Sub(b) b("Data Source") = datePath, isRefresh, waitMs)
    End Function

    ' Step numbers returned: 1 no workbook, 2 no such connection, 3 a connection differs, 4 an error.
    Private Function CheckConnections(xlWb As Excel.Workbook, isKind As Func(Of DbConnectionStringBuilder, Boolean),
                                      isRight As Func(Of DbConnectionStringBuilder, Boolean)) As Integer
        LastStatus = ""
        Try
            If IsNothing(xlWb) Then Return 1
            Dim found As Integer = 0
            For Each con As Excel.WorkbookConnection In xlWb.Connections
                Dim b = Builder(con)
                If IsNothing(b) OrElse Not isKind(b) Then Continue For
                found += 1
                If Not isRight(b) Then
                    LastStatus = con.Name & ": " & CStr(b("Data Source"))
                    Return 3
                End If
            Next
            If found = 0 Then Return 2
            LastStatus = CStr(found) & " connection(s)"
            Return 0
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
            Return 4
        End Try
    End Function

    ' Step numbers returned: 1 no workbook, 2 no such connection, 4 an error.
    Private Function FixConnections(xlWb As Excel.Workbook, isKind As Func(Of DbConnectionStringBuilder, Boolean),
                                    change As Action(Of DbConnectionStringBuilder), isRefresh As Boolean, waitMs As Integer) As Integer
        Try
            If IsNothing(xlWb) Then Return 1
            Dim found As Integer = 0
            For Each con As Excel.WorkbookConnection In xlWb.Connections
                Dim b = Builder(con)
                If IsNothing(b) OrElse Not isKind(b) Then Continue For
                found += 1
                change(b)
                con.OLEDBConnection.Connection = "OLEDB;" & b.ConnectionString
                If isRefresh Then
                    con.Refresh()
                    Threading.Thread.Sleep(waitMs)
                End If
            Next
            If found = 0 Then Return 2
            Return 0
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.LogWrite(ex)
            Return 4
        End Try
    End Function

    ''' <summary>The OLE DB connection string of an OLE DB connection, without its "OLEDB;" prefix.</summary>
    Private Function Builder(con As Excel.WorkbookConnection) As DbConnectionStringBuilder
        If con.Type <> Excel.XlConnectionType.xlConnectionTypeOLEDB Then Return Nothing
        Dim s As String = CStr(con.OLEDBConnection.Connection)
        If s.StartsWith("OLEDB;", StringComparison.OrdinalIgnoreCase) Then s = s.Substring(6)
        Return New DbConnectionStringBuilder With {.ConnectionString = s}
    End Function

    Private Function Provider(b As DbConnectionStringBuilder) As String
        Dim v As Object = Nothing
        If b.TryGetValue("Provider", v) Then Return CStr(v).ToUpperInvariant()
        Return ""
    End Function

    Private Function IsSqlConnection(b As DbConnectionStringBuilder) As Boolean
        Dim p = Provider(b)
        Return p.StartsWith("SQLOLEDB") OrElse p.StartsWith("SQLNCLI") OrElse p.StartsWith("MSOLEDBSQL")
    End Function

    Private Function IsExcelConnection(b As DbConnectionStringBuilder) As Boolean
        Return Provider(b).StartsWith("MICROSOFT.ACE.OLEDB")
    End Function

    Private Function SameText(b As DbConnectionStringBuilder, key As String, value As String) As Boolean
        Dim v As Object = Nothing
        Return b.TryGetValue(key, v) AndAlso String.Equals(CStr(v), value, StringComparison.OrdinalIgnoreCase)
    End Function

End Module
