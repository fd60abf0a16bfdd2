Imports IXRERIA.Logs.Msg
Imports System.Threading
Module modMainNet
    
<STAThread>
Public Sub Main()
    Try
        ' Lets Thread.CurrentPrincipal reflect the Windows user; a failure is ignored so startup
        ' continues.
        AppDomain.CurrentDomain.SetPrincipalPolicy(Security.Principal.PrincipalPolicy.WindowsPrincipal)
    Catch
    End Try

    Dim ArgS = Environment.GetCommandLineArgs

    ' Index 0 holds the executable path, so a bound above 0 means a switch was given; only the
    ' first is examined.
    If ArgS.GetUpperBound(0) > 0 Then
        Select Case LCase(ArgS(1))
            Case "/s", "s", "-s", "silent"
                ' New threads are foreground, so the process outlives Main until the check ends.
                Dim thrd = New Thread(AddressOf TaskUpdateThread)
                thrd.Start()
            Case Else
                Try
                    Dim f = New frmUpdateSettings
                    f.ShowDialog()
                Catch ex As Exception
                    Beep()
                    LogWrite(ex)
                End Try
        End Select
    Else
        Try
            Dim f = New frmUpdateSettings
            f.ShowDialog()
        Catch ex As Exception
            Beep()
            LogWrite(ex)
        End Try
    End If
End Sub

    Private Sub TaskUpdateThread()
        Try
            Dim LastUpdateCheck As String = Melvotix.Registration.LastUpdateCheckDate
            If Melvotix.Registration.CheckForUpdatesAtStartup = True Then
                Try
                    Dim Up = New Updates()
                    Up.CheckForUpdates(False, True)
                Catch ex As Exception
                    Beep()
                    LogWrite(ex)
                End Try
            Else
                Try
                    Dim Up = New Updates()
                    Up.CheckGenuine()
                Catch ex As Exception
                    Beep()
                    LogWrite(ex)
                End Try
            End If
        Catch ex As Exception
            MsgBox(ex, False)
        End Try
    End Sub
End Module
