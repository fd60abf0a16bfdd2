Imports System.Security.Principal

Public Module Helper

    Public Sub killExcell()
        Try

            Dim prs As Process() = Process.GetProcesses()
            Dim xx As Object = (From p In prs Where p.ProcessName.ToLower.StartsWith("microsoft excel") OrElse
                        p.ProcessName.ToLower.EndsWith("excel")).ToList
            Dim crUser As Object = New WindowsPrincipal(WindowsIdentity.GetCurrent).Identity.Name
            For i As UInteger = 0 To xx.Count - 1
                ' A failure on one process is only written to debug output, so the remaining
                ' processes are still checked.
                Try
                    Dim prUser As Object = xx(i).StartInfo.EnvironmentVariables("USERNAME")

                    ' Matching by suffix in either direction lets a domain-qualified name such
                    ' as DOMAIN\bob match a bare bob.
                    If crUser.EndsWith(prUser) OrElse prUser.EndsWith(crUser) Then
                        Shell("taskkill /f /pid " & xx(i).Id, AppWinStyle.Hide, True)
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
