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
        ' The service's answer to the check's ...Async call is posted to this thread and handled here
        ' (CheckAbort on a refusal) before the thread, the process's last, ends. Mono's controls swap
        ' any context other than WinForms' own for one of theirs unless AutoInstall is off.
        Dim answers As New CheckContext
        WindowsFormsSynchronizationContext.AutoInstall = False
        SynchronizationContext.SetSynchronizationContext(answers)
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
        answers.RunPosted()
    End Sub

    ''' <summary>Keeps what the ...Async calls post and counts their pending operations.</summary>
    Private Class CheckContext
        Inherits SynchronizationContext
        Private ReadOnly posted As New Concurrent.BlockingCollection(Of Action)
        Private pending As Integer

        Public Overrides Sub Post(d As SendOrPostCallback, state As Object)
            posted.Add(Sub() d(state))
        End Sub

        Public Overrides Sub OperationStarted()
            Interlocked.Increment(pending)
        End Sub

        ''' <summary>Comes after the operation's answer was posted; the empty action wakes RunPosted.</summary>
        Public Overrides Sub OperationCompleted()
            Interlocked.Decrement(pending)
            posted.Add(Sub() Return)
        End Sub

        ''' <summary>Runs what is posted, on this thread, until no operation is pending.</summary>
        Public Sub RunPosted()
            Do While Volatile.Read(pending) > 0 OrElse posted.Count > 0
                posted.Take()()
            Loop
        End Sub
    End Class
End Module
