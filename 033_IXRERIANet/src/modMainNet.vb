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
        ' The service's answer to the check's ...Async call comes back to this thread and runs on its
        ' message loop, which ends when no call is pending or when the program exits (CheckAbort);
        ' without it the process, whose last thread this is, ends before the answer. Mono's controls
        ' swap any context but WinForms' own for one of theirs unless AutoInstall is off.
        WindowsFormsSynchronizationContext.AutoInstall = False
        Dim answers As New CheckContext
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
        answers.Run()
    End Sub

    ''' <summary>
    ''' Runs the answers that the ...Async calls post, one at a time, on the thread's message loop
    ''' (not inside the windows that an answer opens), and counts the calls still pending.
    ''' </summary>
    Private Class CheckContext
        Inherits SynchronizationContext
        Private ReadOnly posted As New Concurrent.ConcurrentQueue(Of Action)
        Private ReadOnly messages As New Control
        Private pending As Integer, running As Boolean

        Public Sub New()
            messages.CreateControl()
        End Sub

        Public Overrides Sub Post(d As SendOrPostCallback, state As Object)
            posted.Enqueue(Sub() d(state))
            messages.BeginInvoke(New MethodInvoker(AddressOf RunNext))
        End Sub

        Public Overrides Sub OperationStarted()
            Interlocked.Increment(pending)
        End Sub

        Public Overrides Sub OperationCompleted()
            Interlocked.Decrement(pending)
            messages.BeginInvoke(New MethodInvoker(AddressOf RunNext))
        End Sub

        Private Sub RunNext()
            If running Then Return
            Dim answer As Action = Nothing
            If posted.TryDequeue(answer) Then
                running = True
                Try
                    answer()
                Finally
                    running = False
                End Try
                messages.BeginInvoke(New MethodInvoker(AddressOf RunNext))
            ElseIf Volatile.Read(pending) = 0 Then
                Application.ExitThread()
            End If
        End Sub

        Public Sub Run()
            If Volatile.Read(pending) > 0 OrElse Not posted.IsEmpty Then Application.Run()
        End Sub
    End Class
End Module
