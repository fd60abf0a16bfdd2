' Stand-in for the ADODB COM library: what the stand-in classes share. The log records what the
' code sent to the providers that can't be had here (MSOLAP, ACE/Jet, ODBC); it goes to standard
' error, to Trace, and to the file named by the environment variable ADODB_STANDIN_LOG (default:
' adodb-standin.log in the temp folder). Password values are masked.
Imports System.Runtime.CompilerServices
<Assembly: InternalsVisibleTo("ADOX")>
<Assembly: InternalsVisibleTo("CDO")>

Friend Module StandIn
    Private ReadOnly LogLock As New Object

    Friend Sub Log(source As String, text As String)
        Dim line As String = Date.Now.ToString("s") & " " & source & " " &
            System.Text.RegularExpressions.Regex.Replace(text.TrimEnd(), "(?i)\b(pwd|password)(\s*=\s*)[^;""]*", "$1$2***")
        Console.Error.WriteLine(line)
        Diagnostics.Trace.WriteLine(line)
        Dim path As String = Environment.GetEnvironmentVariable("ADODB_STANDIN_LOG")
        If String.IsNullOrEmpty(path) Then path = IO.Path.Combine(IO.Path.GetTempPath(), "adodb-standin.log")
        SyncLock LogLock
            IO.File.AppendAllText(path, line & Environment.NewLine)
        End SyncLock
    End Sub

    ''' <summary>An ADO run-time error: the number is ADO's (3021, 3265...).</summary>
    Friend Function AdoError(number As Integer, message As String) As COMException
        Return New COMException(message, &H800A0000 Or number)
    End Function

    ''' <summary>Splits an OLE DB connection string into key/value pairs at ';' outside quotes.</summary>
    Friend Function Pairs(connectionString As String) As List(Of KeyValuePair(Of String, String))
        Dim result As New List(Of KeyValuePair(Of String, String))
        Dim part As New System.Text.StringBuilder
        Dim quote As Char = Nothing
        For Each c As Char In connectionString & ";"
            If quote <> Nothing Then
                If c = quote Then quote = Nothing
                part.Append(c)
            ElseIf c = """"c OrElse c = "'"c Then
                quote = c
                part.Append(c)
            ElseIf c = ";"c Then
                Dim s As String = part.ToString()
                Dim eq As Integer = s.IndexOf("="c)
                If eq > 0 Then result.Add(New KeyValuePair(Of String, String)(s.Substring(0, eq).Trim(), s.Substring(eq + 1).Trim().Trim(""""c, "'"c)))
                part.Clear()
            Else
                part.Append(c)
            End If
        Next
        Return result
    End Function
End Module
