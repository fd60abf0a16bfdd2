Imports IXRERIA.Melvotix
Imports IXRERIA.LANG.Language
Imports System.ComponentModel
Imports System.Threading
Imports System.Text

'''<summary>
''' Form use to set and run pending operations
'''</summary>
'''<remarks>
'''  based on two components (comOperations - for data access and RunOperationThread for private data structures)
''' it also use two treeds for the proccess itself and also for GUI relation of the Operation
'''</remarks>
Public Class frmRunOperations

    ''' <summary>
    ''' These delegate signatures match the worker events so BeginInvoke gets a typed target.
    ''' Percent is a Byte, which limits it to 0 to 255.
    ''' </summary>
    Private Delegate Sub delegateUpdateProgresbarHandler(ByVal Percent As Byte)
    Private Delegate Sub delegateTaskInfoHandler(ByVal Info As String)
    Private Delegate Sub delegateTaskStartHandler()
    Private Delegate Sub delegateOperationsStartHandler()
    Private Delegate Sub delegateTaskFinishedHandler()
    Private Delegate Sub delegateOperationsFinishedHandler()

#Region "Form Events"
    ' Used to set the mood and show progress
    Private WithEvents sp As Media.SoundPlayer
    ''' <summary>
    ''' A System.Timers.Timer raises Elapsed on a thread-pool thread, not on the form's thread.
    ''' ProcesInformation2 therefore has to marshal.
    ''' </summary>
    Private WithEvents Timer As Timers.Timer
    ' Hold the task on run
    Private RunTasksThread As Thread
    ' used to dump and show info  in form
    Private InfoBuffer As String
    ' operations data used by the worker and the grids, released when the form handle goes
    Private RunOperations As comOperations

    Public Sub New()

        ' The grid license is set before InitializeComponent, which creates the Xceed grid
        ' controls.
        Xceed.Grid.Licenser.LicenseKey = ("XXXXX-XXXXX-XXXXX-XXXX")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ' output message
        Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.All

        ' The timer starts here, in the constructor, so the log flush runs for the whole life
        ' of the form, before any run begins.
        frmIni()
    End Sub

    ' Init form 
    Private Sub frmIni()
        Try
            ' Setup for progress bar
            Timer = New Timers.Timer()
            With Timer
                ' The log box is refreshed at most once per 1000 ms. Text from
                ' ProcesInformation can take up to about a second to show.
                .Interval = 1000
                .Enabled = True
            End With
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
#End Region
#Region "Progress Bar"
    ' Start the progress on task run
    Private Sub Timer_Elapsed(ByVal sender As Object, ByVal e As Timers.ElapsedEventArgs) Handles Timer.Elapsed
        Try
            ProcesInformation2()
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
#End Region
#Region "Run Operations"
    Private Sub ButtonRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRun.Click

    End Sub
    'call from Melvotix to start a group operations
    Public Sub RunTasks(ByVal GlobalName As String, ByVal ServerName As String, ByVal DBname As String, Optional ByVal isNoGUI As Boolean = False)
        Try
            ' Reading Handle forces the window handle to exist before the worker starts,
            ' because the handlers below call BeginInvoke, which needs a created handle.
            Dim Hndle As IntPtr = Handle

            Dim TasksOperation As comOperations
            ' Prepare infrastructure
            ' get the operation details from DB
            Try
                TasksOperation = New comOperations
                TasksOperation.FilldaOperations(GlobalName)
                ' set the connection to tables MAIN and DETAILS for UI relations
                ' and the visual representation in the form
                GridControl1.DataMember = "tblOperationsMain"
                GridControl1.DataSource = TasksOperation.DsOperationSchedules1
                detailGridTemplate2.DataMember = "tblOperationsMain.tblOperationsMaintblOperationDetails"
                detailGridTemplate2.DataSource = TasksOperation.DsOperationSchedules1
                ' Comminication Thread (Progress Bar etc...)
                AddHandler RunOperationThread.Info, AddressOf OperationsInfoHandler
                ' A fatal error reported through the log stops the run via FatalErrorHandler.
                AddHandler Logs.Msg.MsgLogBox.FatalErrorEvent, AddressOf FatalErrorHandler

                AddHandler RunOperationThread.StartOperations, AddressOf OperationsStartHandler
                ' The isNoGUI branch picks the end handler. NoGUI_OperationsFinished closes
                ' the form without asking, while RunTasks_OperationsFinished asks first.
                If isNoGUI = False Then
                    AddHandler RunOperationThread.EndOperations, AddressOf OperationsFinishedHandler
                Else
                    AddHandler RunOperationThread.EndOperations, AddressOf NoGUIOperationsFinishedHandler
                End If

                AddHandler RunOperationThread.StartTask, AddressOf TaskStartHandler
                AddHandler RunOperationThread.EndTask, AddressOf TaskFinishedHandler
                AddHandler RunOperationThread.ProgressPercent, AddressOf ProgressBarHandler

                ProcesInformation(modLang.TXT("Start Task ", Nothing) & GlobalName & modLang.TXT(" on ", Nothing) & DBname & modLang.TXT(" at ", Nothing) & ServerName)

                ' Operations and RunTimed must be set before the thread starts, since the
                ' worker reads them. RunTimed is also read in Load to decide the StartDateTime
                ' column.
                RunOperationThread.Operations = TasksOperation
                RunOperationThread.RunTimed = False

                ' Create the thread object via a ThreadStart delegate.
                ' This does not start the thread.
                RunTasksThread = New Thread(AddressOf RunOperationThread.StartRunTasks)
                ' The thread name tells the group run apart from the scheduled run,
                ' "RunSchedules", in the debugger.
                RunTasksThread.Name = "RunTasks"
                ' Start the thread.
                RunTasksThread.Start()

                ' The genuine check runs after the worker has started. A failure only beeps
                ' and is logged, and never stops the run.
                Try
                    Try
                        Dim Update As Net.Updates
                        Update = New Net.Updates
                        Update.CheckGenuine("Task; " & GlobalName, False)
                    Catch ex As Exception
                        Beep()
                        Logs.Msg.MsgLogBox.LogWrite(ex)
                    End Try
                Catch ex As Exception
                End Try

            Catch ex As Exception
                Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                ' The Finally runs on success and on failure alike. TasksOperation is kept
                ' for the worker and the grids and disposed when the form handle is destroyed.
                Thread.Sleep(500)
                RunOperations = TasksOperation
            End Try
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
        End Try
    End Sub

    Protected Friend Sub RunSchedules(ByVal ServerName As String, ByVal DBname As String)
        Try
            ' Reading Handle forces the window handle to exist before the worker starts,
            ' because the handlers below call BeginInvoke, which needs a created handle.
            Dim Hndle As IntPtr = Handle
            Dim TasksOperation As comOperations

            Try
                TasksOperation = New comOperations

                ' Fills the pending scheduled operations rather than a named group. The grids
                ' bind to DsPendingOperationSchedules2 instead of DsOperationSchedules1.
                TasksOperation.FillScheduledData()
                ' set the connection to tables MAIN and DETAILS for UI relations
                ' and the visual representation in the form
                GridControl1.DataMember = "tblOperationsMain"
                GridControl1.DataSource = TasksOperation.DsPendingOperationSchedules2
                detailGridTemplate2.DataMember = "tblOperationsMain.tblOperationsMaintblOperationDetails"
                detailGridTemplate2.DataSource = TasksOperation.DsPendingOperationSchedules2
                ' Comminication Thread (Progress Bar etc...)
                AddHandler RunOperationThread.Info, AddressOf OperationsInfoHandler
                AddHandler RunOperationThread.StartOperations, AddressOf OperationsStartHandler
                AddHandler RunOperationThread.EndOperations, AddressOf OperationsFinishedHandler
                AddHandler RunOperationThread.StartTask, AddressOf TaskStartHandler
                AddHandler RunOperationThread.EndTask, AddressOf TaskFinishedHandler
                AddHandler RunOperationThread.ProgressPercent, AddressOf ProgressBarHandler

                ProcesInformation(modLang.TXT("Start RunSchedules", Nothing))

                RunOperationThread.Operations = TasksOperation
                ' RunTimed True marks a scheduled run. Load keeps the StartDateTime column
                ' visible only in this case.
                RunOperationThread.RunTimed = True

                ' Create the thread object via a ThreadStart delegate.
                ' This does not start the thread.
                RunTasksThread = New Thread(New ThreadStart(AddressOf RunOperationThread.StartScheduledTasks))
                RunTasksThread.Name = "RunSchedules"
                ' Start the thread.
                RunTasksThread.Start()

            Catch ex As Exception
                Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                RunOperations = TasksOperation
            End Try
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
        End Try
    End Sub
#End Region
#Region "Update Progress"
    ''' <summary>
    ''' Only appends to InfoBuffer and touches no control, so callers never need to marshal. A
    ''' Nothing Info is ignored, and each call adds one CRLF-ended line.
    ''' </summary>
    Private Sub ProcesInformation(ByVal Info As String)
        Try
            If Not Info Is Nothing Then
                ' dump the inforamtion for next cycle show
                InfoBuffer &= Info & vbCrLf
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Delegate Sub ProcesInformation2Delegate()
    ''' <summary>
    ''' Flushes InfoBuffer into RichTextBox1. It is reached from Timer_Elapsed on a thread-pool
    ''' thread, so it re-invokes itself on the GUI thread. Invoke waits for the GUI thread,
    ''' unlike the BeginInvoke calls in the event handlers.
    ''' </summary>
    Private Sub ProcesInformation2()
        ' Used to prevent two thread acess to control in the same time
        Static RichTextBox1Used As Boolean
        Try
            If InvokeRequired Then
                Dim d As New ProcesInformation2Delegate(AddressOf ProcesInformation2)
                Try
                    ' An ObjectDisposedException means the form went away between ticks, so it
                    ' is dropped without a message.
                    Invoke(d)
                Catch ex2 As ObjectDisposedException
                Catch ex As Exception
                    Logs.Msg.MsgLogBox.MsgBox(ex, False)
                End Try
            Else
                If InfoBuffer <> "" Then
                    ' A tick that finds the box busy skips its turn rather than waiting. The
                    ' text stays in InfoBuffer and is shown on the next tick.
                    If RichTextBox1Used = False Then
                        SyncLock Me
                            Try
                                RichTextBox1Used = True
                                Logs.Msg.MsgLogBox.LogWrite(InfoBuffer)
                                With RichTextBox1
                                    Dim sb As New StringBuilder()
                                    ' A line of 60 dots, then the current time, separates each
                                    ' flushed batch.
                                    sb.Append("."c, 60)
                                    sb.Append(vbCrLf)
                                    sb.Append(Now.ToString())
                                    sb.Append(vbCrLf)
                                    ' Color and alignment are set before each AppendText so
                                    ' the appended text takes them. The 60-dot line and time
                                    ' stamp come out gray and right-aligned, and the body
                                    ' left-aligned.
                                    .Select()

                                    .SelectionColor = Color.Gray
                                    .SelectionAlignment = HorizontalAlignment.Right

                                    .AppendText(sb.ToString)

                                    .SelectionAlignment = HorizontalAlignment.Left
                                    ' The whole batch turns red if any line in it contains
                                    ' "Exception". The match is case-sensitive.
                                    If InfoBuffer.IndexOf("Exception") >= 0 Then
                                        .SelectionColor = Color.Red
                                    Else
                                        .SelectionColor = Color.Black
                                    End If

                                    ' Insert the text and a carriage return.
                                    .AppendText(InfoBuffer)
                                    .AppendText(vbCrLf)

                                    .ScrollToCaret()
                                End With
                                ' The buffer is cleared only after a full append. If the
                                ' append throws, the same text is tried again on the next
                                ' tick.
                                InfoBuffer = ""
                            Catch ex As Exception
                                Logs.Msg.MsgLogBox.MsgBox(ex, False)
                            Finally
                                RichTextBox1Used = False
                            End Try
                        End SyncLock
                    End If
                End If
            End If
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Private Sub StartProgresBar()
        Try
            With ProgressBar1
                ' Maximum is set again on every start so Value 0 stays within range.
                .Maximum = 100
                .Value = 0
                .Visible = True
            End With
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Private Sub EndProgresBar()
        Try
            With ProgressBar1
                ' A finished task always shows a full bar, whatever the last reported percent
                ' was.
                .Maximum = 100
                .Value = 100
                .Visible = True
            End With
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Private Sub UpdateProgresbar(ByVal Percent As Byte)
        Try
            ' Percent is a Byte, so the lower bound always holds. Only 101 to 255 are
            ' rejected: 150 beeps, is logged, and leaves the bar unchanged.
            If Percent >= 0 AndAlso Percent <= 100 Then
                With ProgressBar1
                    .Value = Percent
                End With
            Else
                Beep()
                Logs.Msg.MsgLogBox.LogWrite("'" & Percent & "' is not a valid value for 'value'. 'value' should be between 'minimum' and 'maximum' (Private Sub UpdateProgresbar(ByVal Percent As Byte)).")
            End If
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Private Sub FatalErrorHandler()
        Try
            ' Asks the run to stop. Errors are only logged, never shown, since this comes from
            ' the log itself.
            RunOperationThread.Stop()
        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try
    End Sub
#End Region
#Region "Task Info"
    ' Handler for Task Information thrower
    Private Sub OperationsInfoHandler(ByVal Info As String)
        Try
            ' Event handler is invoked on a non - GUI thread.
            ' Must marshall this event to the GUI thread.
            BeginInvoke(New delegateTaskInfoHandler(AddressOf RunTasks_Info), Info)
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ' called indirectly by the Operations Thread for updating user on its progress
    ' Set the contrl text buffer for use by event handler
    ' take it from here to CPU time
    Private Sub RunTasks_Info(ByVal Info As String)
        Try
            ' The title always shows only the latest Info line. The full history goes to the
            ' log box.
            Text = Info

            ProcesInformation(Info)
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
#End Region
#Region "Progress Percent"
    ' Handler for % done indicator update thrower
    Private Sub ProgressBarHandler(ByVal Percent As Byte)
        Try
            ' Event handler is invoked on a non - GUI thread.
            ' Must marshall this event to the GUI thread.
            BeginInvoke(New delegateUpdateProgresbarHandler(AddressOf ProgressBarHandler_Percent), Percent)
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    'Do it in GUI thread
    Private Sub ProgressBarHandler_Percent(ByVal Percent As Byte)
        Try
            UpdateProgresbar(Percent)
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
#End Region
#Region "Task start"
    ' Handler for Task start thrower
    Private Sub TaskStartHandler()
        Try
            ' Event handler is invoked on a non - GUI thread.
            ' Must marshall this event to the GUI thread.
            BeginInvoke(New delegateTaskStartHandler(AddressOf RunTasks_TaskStart))
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Private Sub RunTasks_TaskStart()
        Try
            StartProgresBar()
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ' Handler for Operations start thrower
    Private Sub OperationsStartHandler()
        Try
            ' Event handler is invoked on a non - GUI thread.
            ' Must marshall this event to the GUI thread.
            BeginInvoke(New delegateOperationsStartHandler(AddressOf RunTasks_OperationsStart))
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Private Sub RunTasks_OperationsStart()
        Try
            ' Both the start of the whole run and the start of each task reset the bar to 0.
            StartProgresBar()
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
#End Region
#Region "Task end"
    ' Handler for Task end thrower
    Private Sub TaskFinishedHandler()
        Try
            ' Event handler is invoked on a non - GUI thread.
            ' Must marshall this event to the GUI thread.
            BeginInvoke(New delegateTaskFinishedHandler(AddressOf RunTasks_TaskFinished))
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Private Sub RunTasks_TaskFinished()
        Try
            EndProgresBar()
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

#End Region
#Region "Operations end"
    ' Handler for Operations end thrower
    Private Sub OperationsFinishedHandler()
        Try
            ' Event handler is invoked on a non - GUI thread.
            ' Must marshall this event to the GUI thread.
            BeginInvoke(New delegateOperationsFinishedHandler(AddressOf RunTasks_OperationsFinished))
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Private Sub NoGUIOperationsFinishedHandler()
        Try
            ' Event handler is invoked on a non - GUI thread.
            ' Must marshall this event to the GUI thread.
            BeginInvoke(New delegateOperationsFinishedHandler(AddressOf NoGUI_OperationsFinished))
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ' on callt from RunOperationThread to prevent the thread interupt on GUI 
    ' take from here to cpu time
    Private Sub RunTasks_OperationsFinished()
        Try
            ' call from RunOperationThread end thread (thus ther are some GUI communication available

            ' disconnect comnunicator connection from data source before stopping
            RemoveHandler RunOperationThread.Info, AddressOf OperationsInfoHandler
            RemoveHandler RunOperationThread.StartOperations, AddressOf OperationsStartHandler
            RemoveHandler RunOperationThread.EndOperations, AddressOf OperationsFinishedHandler
            RemoveHandler RunOperationThread.StartTask, AddressOf TaskStartHandler
            RemoveHandler RunOperationThread.EndTask, AddressOf TaskFinishedHandler
            RemoveHandler RunOperationThread.ProgressPercent, AddressOf ProgressBarHandler

            Logs.Msg.MsgLogBox.LogSilent = False
            Logs.Msg.MsgLogBox.IsRecommendedAlarm = True
            Try
                Dim fl As String = Registration.GetInstallPath & "Sounds\ring1.wav"
                If IO.File.Exists(fl) Then
                    sp = New Media.SoundPlayer(fl)
                    ' PlaySync blocks the GUI thread until the sound ends. A missing file
                    ' plays nothing, and other errors only beep.
                    sp.PlaySync()
                End If
            Catch ex As Exception
                Beep()
            End Try
            TopMost = False

            ' Yes closes the form, and No keeps it open to read the log. OnClosing still
            ' refuses the close while RunTasksThread is alive.
            If Logs.Msg.MsgLogBox.MsgBox(modLang.TXT("Finished" & vbCrLf & modLang.TXT("Return to Operations?", Nothing), Nothing), MsgBoxStyle.Information Or MsgBoxStyle.YesNo) = DialogResult.Yes Then
                Close()
            End If
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Private Sub NoGUI_OperationsFinished()
        Try
            ' call from RunOperationThread end thread (thus ther are some GUI communication available

            ' disconnect comnunicator connection from data source before stopping
            RemoveHandler RunOperationThread.Info, AddressOf OperationsInfoHandler
            RemoveHandler RunOperationThread.StartOperations, AddressOf OperationsStartHandler
            RemoveHandler RunOperationThread.EndOperations, AddressOf NoGUIOperationsFinishedHandler
            RemoveHandler Logs.Msg.MsgLogBox.FatalErrorEvent, AddressOf FatalErrorHandler
            RemoveHandler RunOperationThread.StartTask, AddressOf TaskStartHandler
            RemoveHandler RunOperationThread.EndTask, AddressOf TaskFinishedHandler
            RemoveHandler RunOperationThread.ProgressPercent, AddressOf ProgressBarHandler

            Try
                Dim fl As String = Registration.GetInstallPath & "Sounds\ring1.wav"
                If IO.File.Exists(fl) Then
                    sp = New Media.SoundPlayer(fl)
                    sp.PlaySync()
                End If
            Catch ex As Exception
                Beep()
            End Try
            ' Subject to the same OnClosing check: the close is cancelled if the worker thread
            ' is still alive. A modal window ends through its DialogResult, as .NET's Close ends it: Mono drops the
            ' Close while another modal window (033's genuine-check warning) is open.
            If Modal Then DialogResult = DialogResult.Cancel Else Close()
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
#End Region
#Region "Operaitions Control"
    ' in GUI Thread
    Private Sub ButtonStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStop.Click
        ' stopping the thread
        RunOperationThread.Stop()
    End Sub
    Private Sub ButtonPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPause.Click
        Pause()
    End Sub
    ''' <summary>
    ''' The Static flag keeps the pause state between clicks. It flips before the Try, so the
    ''' button caption follows the toggle even when the thread is not alive or Suspend throws.
    ''' </summary>
    Private Sub Pause()
        Static isBreathquired As Boolean
        isBreathquired = Not isBreathquired
        Try
            If isBreathquired Then
                If RunTasksThread.IsAlive Then
                    ' Handlers are detached while the worker is suspended and attached again
                    ' before Resume. Events raised right after resuming then still reach the
                    ' form.
                    RunTasksThread.Suspend()
                    RemoveHandler RunOperationThread.Info, AddressOf OperationsInfoHandler
                    RemoveHandler RunOperationThread.StartOperations, AddressOf OperationsStartHandler
                    RemoveHandler RunOperationThread.EndOperations, AddressOf OperationsFinishedHandler
                    RemoveHandler RunOperationThread.StartTask, AddressOf TaskStartHandler
                    RemoveHandler RunOperationThread.EndTask, AddressOf TaskFinishedHandler
                    RemoveHandler RunOperationThread.ProgressPercent, AddressOf ProgressBarHandler

                    ProcesInformation("RunTasksThread.Suspend()")
                    RichTextBox1.Select()
                    RichTextBox1.ScrollToCaret()
                End If

            Else
                If RunTasksThread.IsAlive Then
                    AddHandler RunOperationThread.Info, AddressOf OperationsInfoHandler
                    AddHandler RunOperationThread.StartOperations, AddressOf OperationsStartHandler
                    AddHandler RunOperationThread.EndOperations, AddressOf OperationsFinishedHandler
                    AddHandler RunOperationThread.StartTask, AddressOf TaskStartHandler
                    AddHandler RunOperationThread.EndTask, AddressOf TaskFinishedHandler
                    AddHandler RunOperationThread.ProgressPercent, AddressOf ProgressBarHandler
                    ' Handlers are attached first so nothing raised immediately on resume is
                    ' missed.
                    RunTasksThread.Resume()
                    ProcesInformation("RunTasksThread.Resume()")
                    RichTextBox1.Select()
                    RichTextBox1.ScrollToCaret()
                End If

            End If
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try

        If isBreathquired Then
            ButtonPause.Text = modLang.TXT("Resume Task", Nothing)
        Else
            ButtonPause.Text = modLang.TXT("Pause Task", Nothing)
        End If
    End Sub
    Private Sub ButtonAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAbort.Click
        If RunTasksThread.IsAlive Then
            Logs.Msg.MsgLogBox.LogSilent = False
            Logs.Msg.MsgLogBox.IsRecommendedAlarm = True
            ' DefaultButton2 makes Cancel the default, so pressing Enter does not abort.
            If Logs.Msg.MsgLogBox.MsgBox(modLang.TXT("Abort\Terminate Operations (Melvotix and Excel)?", Nothing) & vbCrLf & vbCrLf _
            & modLang.TXT("Aborting can cause several errors caused by unaccomplished and terminated processes", Nothing) & vbCrLf & vbCrLf _
            & modLang.TXT("It is recommended to use Stop instead of Abort to complete the Current Task without continuing  any pending Tasks", Nothing), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.DefaultButton2) = Windows.Forms.DialogResult.OK Then
                Try
                    ProcesInformation("User Abort Initiated")
                    ProcesInformation("Closing All Excel processes")
                    Try
                        Dim allexcels As List(Of Process)
                        ' Names are lower-cased before matching. A process named "EXCEL"
                        ' matches through EndsWith("excel").
                        allexcels = Process.GetProcesses.Where(Function(p) p.ProcessName.ToLower.StartsWith("microsoft excel") OrElse p.ProcessName.ToLower.EndsWith("excel")).ToList
                        Dim claimedUser As String = New System.Security.Principal.WindowsPrincipal(System.Security.Principal.WindowsIdentity.GetCurrent).Identity.Name
                        ' With no Excel process found, Count - 1 is -1, which cannot convert
                        ' to UInteger. The resulting OverflowException goes to the outer Catch
                        ' and the abort moves straight on to closing this process.
                        For i As UInteger = 0 To allexcels.Count - 1
                            ' Each process has its own Try, so one failure does not stop the
                            ' rest of the loop.
                            Try
                                Dim processUser As String
                                processUser = RunOperationThread.GetProcessUser(allexcels(i))
                                If claimedUser.EndsWith(processUser) OrElse processUser.EndsWith(claimedUser) Then
                                    ' taskkill /f ends the process by PID without a window.
                                    ' The True argument makes Shell wait for taskkill to
                                    ' finish before the next process.
                                    Shell("taskkill /f /pid " & allexcels(i).Id, AppWinStyle.Hide, True)
                                End If
                            Catch ex As Exception
                                Debug.Write(ex.Message)
                            End Try
                        Next i
                    Catch ex As Exception
                        Debug.Print(ex.Message)
                    End Try
                    ProcesInformation("Closing " & Process.GetCurrentProcess.ProcessName)
                    ' Kill ends the process at once. OnClosing and the finish handlers do not
                    ' run after this.
                    Process.GetCurrentProcess.Kill()
                Catch ex As Exception
                    Logs.Msg.MsgLogBox.MsgBox(ex, False)
                End Try
            Else
                If (RunTasksThread.ThreadState And System.Threading.ThreadState.Suspended) <> 0 Then
                    RunTasksThread.Resume()
                    ProcesInformation("RunTasksThread.Resume()")
                End If
            End If
        End If
    End Sub

#End Region
#Region "Handle Close"
    ' handle when user try to terminate the task progress
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            ' With no run ever started, RunTasksThread is Nothing. The Catch then swallows the
            ' error and the close goes ahead.
            If RunTasksThread.IsAlive Then
                Logs.Msg.MsgLogBox.MsgBox("RunTasksThread.IsAlive" & vbCrLf & "Close Canceled", MsgBoxStyle.Exclamation)
                e.Cancel = True
            End If
        Catch ex As Exception
            ' dead thread
        End Try
        MyBase.OnClosing(e)
    End Sub

    ' Clean up any resources being used.
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        RemoveHandler Logs.Msg.MsgLogBox.FatalErrorEvent, AddressOf FatalErrorHandler
        If Timer IsNot Nothing Then
            Timer.Stop()
            Timer.Dispose()
        End If
        GC.Collect()
        MyBase.OnClosed(e)
    End Sub

    Protected Overrides Sub OnHandleDestroyed(ByVal e As System.EventArgs)
        ' Handlers are detached before the abort so the dying worker cannot reach BeginInvoke
        ' on a form without a handle.
        RemoveHandler RunOperationThread.Info, AddressOf OperationsInfoHandler
        RemoveHandler RunOperationThread.StartOperations, AddressOf OperationsStartHandler
        RemoveHandler RunOperationThread.EndOperations, AddressOf OperationsFinishedHandler
        RemoveHandler RunOperationThread.EndOperations, AddressOf NoGUIOperationsFinishedHandler
        RemoveHandler Logs.Msg.MsgLogBox.FatalErrorEvent, AddressOf FatalErrorHandler
        RemoveHandler RunOperationThread.StartTask, AddressOf TaskStartHandler
        RemoveHandler RunOperationThread.EndTask, AddressOf TaskFinishedHandler
        RemoveHandler RunOperationThread.ProgressPercent, AddressOf ProgressBarHandler
        Try
            If RunTasksThread.IsAlive Then
                Try
                    RunTasksThread.Abort("Run Operation Form OnHandleDestroyed")
                    ' Join blocks the GUI thread until the worker has really ended.
                    RunTasksThread.Join()
                Catch ex As Exception
                    Logs.Msg.MsgLogBox.MsgBox(ex, False)
                End Try
            End If
        Catch ex As Exception
        End Try
        If RunOperations IsNot Nothing Then
            RunOperations.Dispose()
            RunOperations = Nothing
        End If
        MyBase.OnHandleDestroyed(e)
    End Sub
#End Region
#Region "Handle Form Load"

    Private Sub frmRunOperations_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' give cursor to the information field
        Try
            RichTextBox1.Select()
            ' The start time column stays visible only when RunTimed is True, which
            ' RunSchedules sets.
            If Not RunOperationThread.RunTimed Then
                colStartDateTime.Visible = False
            End If
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
#End Region
#Region "Cancel"
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Try
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
#End Region
    Private Sub sp_LoadCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles sp.LoadCompleted
        Try
            ' Play the sound.
            CType(sender, Media.SoundPlayer).Play()
        Catch ex As Exception
            Beep()
        End Try
    End Sub
End Class
