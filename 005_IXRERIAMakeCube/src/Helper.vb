' Finds running Excel processes and force-terminates those in the current session by shelling out
' to taskkill. An error for one process is written to debug output, and the loop goes on to the
' next process.
Imports System.Security.Principal

Public Module Helper

    Public Sub killExcell()
        Try

            Dim processes As Process() = Process.GetProcesses()
            ' Matching ignores case: a name that starts with "microsoft excel" or ends with
            ' "excel" qualifies, so a process named "EXCEL" matches.
            Dim excelProcesses As Object = (From p In processes Where p.ProcessName.ToLower.StartsWith("microsoft excel") OrElse
                        p.ProcessName.ToLower.EndsWith("excel")).ToList
            For i As UInteger = 0 To excelProcesses.Count - 1
                Try
                    Dim prSession As Integer = excelProcesses(i).SessionId

                    ' Only processes running in the current user's own session are matched.
                    If prSession = Process.GetCurrentProcess().SessionId Then
                        ' Waits for taskkill to finish, with its window hidden, before the next
                        ' process is checked.
                        Shell("taskkill /f /pid " & excelProcesses(i).Id, AppWinStyle.Hide, True)
                    End If
                Catch ex As Exception
                    Debug.Write(ex.Message)
                End Try
            Next
        Catch ex As Exception

            Debug.Print(ex.Message)
        End Try
    End Sub

End Module
