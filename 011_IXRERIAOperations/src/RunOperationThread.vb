' Runs a list of scheduled operation tasks one after another and reports its progress through
' shared events. RunTasks walks the main schedule rows. When RunTimed is set it waits until each
' row's start time, then passes each detail row to RunTask, which picks a handler by TaskTypeID:
' data import, cube build, index export or sync, backup, Excel automation, mail, batch commands
' and others. Handlers attach RaiseInfoEvent or ProgressPercentProgress to their helper object's
' events and detach them in Finally, so all messages reach subscribers of Info and
' ProgressPercent. The shared flags _Stop and _Pause mark whether a run is active and ask it to
' stop. NextType and the unassigned-item counters decide whether the rest of a row's tasks still
' run, and a local flag triggers an index sync after tasks that change data. Operations must be
' assigned before a run starts.
Imports System.Data.SqlClient
Imports System.IO
Imports IXRERIA.TIK17.Addin.ExcelTools
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports IXRERIA.Melvotix.Data
Imports System.Xml
Imports ComToolsFlatExtension
Imports System.Runtime.InteropServices
Imports IXRERIA.MakeCube
Imports System.Data.OleDb
Imports IXRERIA.Data
Imports System.Text
Imports IXRERIA.Operations.My
Imports DateDefinitionControls.clsDate
Imports DateDefinitionControls
Imports IXRERIA.MelvoTix.ModUtility
Imports IXRERIA.Melvotix.ETL.Parameters
Imports DateDefinitionControls.clsDatesArrays
Imports System.Security.Principal
Imports System.Net
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' Every member is Shared, so the whole process has one run state, one set of events and one
''' Operations object, whichever form starts the run.
''' </summary>
Public Class RunOperationThread
    ''' <summary>
    ''' The values are stored as OperationType in the detail rows and compared directly against this
    ''' enum. RunTask chooses a separator character and a handler from them, and RunTasks uses None
    ''' as NextType when no later task exists in the row.
    ''' </summary>
    Public Enum TaskTypeID
        Import = 0
        CreateCube = 1
        EmptyDb = 2
        EmptyIndexes = 3
        ImportIDX = 4
        ExportIDX = 5
        ImportC3 = 6
        DeleteData = 7
        NewAcc = 8
        NewAct = 9
        BackUp = 10
        ShrinkDB = 11
        SyncDatawithIDX = 12
        RefreshXls = 13
        RunBatch = 14
        FlatPlan = 15
        SendMail = 16
        ZipXls = 17
        PDFToXls = 18
        TikReports = 19
        KillExcel = 20
        ExcelHeaders = 21
        ReportFailed = 22
        ReportProblematicDates = 23
        RestoreAddins = 24
        Silent = 25
        AlarmOn = 26
        RecommendedAlarmSettings = 27
        ' Group nodes of the task tree (frmOperations.SaveNode): kept out of the task numbers.
        Header = 252
        HeaderRed = 253
        HeaderBlue = 254
        None = 255
    End Enum
    ''' <summary>
    ''' These events are raised on whatever thread runs RunTasks, so a subscriber that updates UI
    ''' controls has to marshal the call itself.
    ''' </summary>
    Public Shared Event Info(ByVal Info As String)
    Public Shared Event ProgressPercent(ByVal Percent As Byte)
    Public Shared Event StartTask()
    Public Shared Event EndTask()
    Public Shared Event StartOperations()
    Public Shared Event EndOperations()
    ''' <summary>
    ''' True for both flags means idle. RunTasks clears both at the start of a run and sets them
    ''' again in its Finally, while Stop and a failing RunBatch task set them early so the loops end
    ''' at their next check.
    ''' </summary>
    Private Shared _Pause As Boolean = True
    Private Shared _Stop As Boolean = True
    ''' <summary>
    ''' With the default True, each main row waits for its StartDateTime. With False, rows run at
    ''' once in table order.
    ''' </summary>
    Private Shared _RunTimed As Boolean = True
    Private Shared RunTasksThread As System.Threading.Thread

    ''' <summary>
    ''' Public so that helper objects' one-string events can be forwarded with AddHandler, because a
    ''' shared event can only be raised from inside this class.
    ''' </summary>
    Public Shared Sub RaiseInfoEvent(ByVal strInfo As String)
        RaiseEvent Info(strInfo)
    End Sub

    ''' <summary>
    ''' ImportText's progress-start notice is forwarded as an ordinary Info line, so no separate
    ''' progress-bar event exists.
    ''' </summary>
    Private Shared Sub StartProcessBarEvent(ByVal Info As String)
        RaiseEvent Info(Info)
    End Sub

    ''' <summary>
    ''' The progress-finished notice is also forwarded as a plain Info line, the same as the start
    ''' notice.
    ''' </summary>
    Private Shared Sub EndProcessBarEvent(ByVal Info As String)
        RaiseEvent Info(Info)
    End Sub

    ''' <summary>
    ''' Used as the handler for byte-percent events from BackUp and the import helpers.
    ''' </summary>
    Private Shared Sub ProgressPercentProgress(ByVal Percent As Byte)
        RaiseEvent ProgressPercent(Percent)
    End Sub

    Private Shared _Operations As IXRERIA.Operations.comOperations
    ''' <summary>
    ''' The value must not be Nothing, because the setter at once calls FillAccXActXObsNamesData on
    ''' it. That call loads the name tables that CheckNewAccounts and CheckNewActivities look up
    ''' when they build their messages.
    ''' </summary>
    Public Shared Property Operations() As IXRERIA.Operations.comOperations
        Get
            Return _Operations

        End Get
        Set(value As IXRERIA.Operations.comOperations)
            _Operations = value
            _Operations.FillAccXActXObsNamesData()
        End Set
    End Property
    ''' <summary>
    ''' Only sets the flags. The running task is not interrupted: RunTasks sees _Stop between detail
    ''' tasks and once per second while waiting for a start time.
    ''' </summary>
    Protected Friend Overloads Shared Sub [Stop]()
        RaiseEvent Info("Stop Recieved")
        _Pause = True
        _Stop = True
    End Sub
    Public Shared Property RunTimed As Boolean
        Get
            Return _RunTimed
        End Get
        Set(value As Boolean)
            _RunTimed = value
        End Set
    End Property
    ''' <summary>
    ''' Runs the full schedule table. Because of the _Stop check, a call made while a run is active
    ''' does nothing. A thread abort is caught here and ends quietly without a message box.
    ''' </summary>
    Protected Friend Shared Sub StartRunTasks()
        Try

            If _Stop Then
                RunTasks(Operations.DsOperationSchedules1.tblOperationsMain)
            End If
        Catch exTh As System.Threading.ThreadAbortException

        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the pending-schedules table in the same way. With no ThreadAbortException clause, an
    ''' abort reaches the general Exception handler and is reported through a message box.
    ''' </summary>
    Protected Friend Shared Sub StartScheduledTasks()
        Try
            If _Stop Then
                RunTasks(Operations.DsPendingOperationSchedules2.tblOperationsMain)
            End If
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Holds the OperationType of the detail row after the current one. After unassigned accounts
    ''' or activities have been found, it decides whether the next task still runs.
    ''' </summary>
    Private Shared NextType As TaskTypeID
    Private Shared DelayedSync As Boolean
    ''' <summary>
    ''' Both paths are set by clCube_NameCube while RunCube works: the temporary file the cube is
    ''' written to and the destination it is renamed to afterwards.
    ''' </summary>
    Private Shared tmpCubePathName As String
    Private Shared CubePathName As String
    ''' <summary>
    ''' Messages and totals gathered by CheckNewAccounts and CheckNewActivities. RunTasks resets
    ''' them at the start of each run and shows them together at the end.
    ''' </summary>
    Private Shared _NewActsInfo As String
    Private Shared _NewAccsInfo As String
    Private Shared _NewActsCount As Long
    Private Shared _NewAccsCount As Long
    ''' <summary>
    ''' Processes each main row in table order. It waits for the row's start time, runs its detail
    ''' tasks, syncs the indexes if data changed, and restores the SQL settings. Afterwards it marks
    ''' the run finished, shrinks the database if that is configured, and reports unassigned items.
    ''' The Finally always resets priority, flags and SyncroniseDB and raises EndOperations, even
    ''' when the method leaves early.
    ''' </summary>
    Protected Friend Shared Sub RunTasks(ByVal tblOperationsMainDataTable As dsOperationSchedules.tblOperationsMainDataTable)
        ' _Stop False means a run is already active, so this call returns here before changing
        ' any state.
        If _Stop = False Then Exit Sub

        ' Raises the process priority and caps the working set at 70% of the free physical memory
        ' for the length of the run. For example, 8 GB free gives a cap of 5.6 GB. A failure here
        ' is only logged, so the tasks still run.
        Try
            'https://stackoverflow.com/questions/8958606/visual-basic-disable-cpu-throttling
            System.Diagnostics.Process.GetCurrentProcess().PriorityClass = ProcessPriorityClass.High
            System.Diagnostics.Process.GetCurrentProcess().PriorityBoostEnabled = True
            Dim computerInfo As New Microsoft.VisualBasic.Devices.ComputerInfo
            Dim availableRAM As Long = CType(Math.Round(computerInfo.AvailablePhysicalMemory * 0.7), Long)
            System.Diagnostics.Process.GetCurrentProcess().MaxWorkingSet = New IntPtr(availableRAM)
        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)
        End Try
        Try
            ' Per-run state is reset before _Stop becomes False. From that point on, a second call
            ' to RunTasks returns at once.
            FailedRefreshList.Clear()
            Melvotix.Registration.SyncroniseDB = False
            DelayedSync = False
            NextType = TaskTypeID.None
            Logs.Msg.MsgLogBox.ErrorFound = False
            _Stop = False
            _Pause = False
            _NewAccsCount = 0
            _NewActsCount = 0
            _NewAccsInfo = ""
            _NewActsInfo = ""
            RaiseEvent Info("RunOperationThread.RunTasks() using Melvotix: " & Melvotix.Registration.InstallVersion)
            RaiseEvent StartOperations()
            ' Returning here still runs the Finally, so EndOperations is raised and the flags go
            ' back to idle.
            If Operations Is Nothing Then
                RaiseEvent Info(LANG.Language.ModLang.TXT("No Running Tasks defined"))
                RaiseEvent Info(LANG.Language.ModLang.TXT("Exit RunOperationThread.StartRunTasks()"))
                Exit Sub
            End If
            RaiseEvent Info(LANG.Language.ModLang.TXT("Start Running Tasks"))
            Dim GlobalNamecol As String = Operations.DsOperationSchedules1.tblOperationsMain.GlobalNameColumn.ColumnName
            '===>>>
            Dim SqlServerCol As String = "Server"
            Dim SqlSDBCol As String = "Database"
            Dim oldSqlServer, oldSqlDB As String
            Dim SqlServer, SqlDB As String
            ' The current server and database are remembered so they can be put back after each
            ' main row.
            SqlServer = Melvotix.Registration.SQLServerName
            SqlDB = Melvotix.Registration.SQLDBName
            oldSqlServer = SqlServer
            oldSqlDB = SqlDB

            'New Operations able to change SQL DB on runtime
            Dim MustEmptyIndexes As Boolean = False
            ' LastOperationFinished is set back to True only after all rows have been handled. A
            ' run that ended early or crashed leaves it False, so the next run syncs the indexes
            ' before its first task that depends on them.
            If Not Melvotix.Registration.LastOperationFinished Then
                MustEmptyIndexes = True
            End If
            Melvotix.Registration.LastOperationFinished = False
            'was last operation finished
            Dim timeForBackup As DateTime = Now
            ' Each main row is one schedule group. Its detail rows come from
            ' GettblOperationDetailsRows and run in that order.
            For Each mainrec As dsOperationSchedules.tblOperationsMainRow In tblOperationsMainDataTable
                Dim L As New List(Of Threading.Tasks.Task)
                RaiseEvent Info(New String("="c, 20))
                RaiseEvent Info(LANG.Language.ModLang.TXT("Next Task named '") _
                                & mainrec.GlobalName _
                                & LANG.Language.ModLang.TXT("' is scheduled at ") _
                                & mainrec.StartDateTime.ToString)
                ' Polls once per second. When DateDiff counts at least one day boundary since
                ' timeForBackup, it runs the update or genuine check. Only a successful check
                ' moves timeForBackup forward, so a failing check is tried again on the next poll.
                If _RunTimed Then
                    Do While mainrec.StartDateTime > Now
                        ' DateInterval.Day counts calendar-day boundaries, not 24-hour spans. A
                        ' timeForBackup of 23:59 and a Now of 00:01 the next day already gives 1.
                        If DateDiff(DateInterval.Day, timeForBackup, Now) > 0 Then
                            Try
                                If Melvotix.Registration.CheckForUpdatesAtStartup Then
                                    Try
                                        Dim updates As New Net.Updates()
                                        updates.CheckForUpdates(False, False)
                                        timeForBackup = Now
                                    Catch ex As Exception
                                        Beep()
                                        Logs.Msg.MsgLogBox.LogWrite(ex)
                                    End Try
                                Else
                                    Try
                                        Dim updates As New Net.Updates()
                                        updates.CheckGenuine()
                                        timeForBackup = Now
                                    Catch ex As Exception
                                        Beep()
                                        Logs.Msg.MsgLogBox.LogWrite(ex)
                                    End Try
                                End If
                            Catch ex As Exception
                                Logs.Msg.MsgLogBox.LogWrite(ex)
                            End Try
                        End If
                        System.Threading.Thread.Sleep(1000)
                        ' Exit For leaves the loop over main rows, so stopping during a wait skips
                        ' this row and all rows after it.
                        If _Stop Then Exit For
                    Loop
                End If
                '===>> Changing SQL
                Dim GlobalName As String = mainrec.GlobalName
                ' Both values start equal to the current settings. The block below only writes new
                ' connection settings to Registration when at least one of them differs.
                Dim newSqlServer As String = SqlServer
                Dim newSqlDB As String = SqlDB

                If Not SqlServer.Equals(newSqlServer) OrElse
            Not SqlDB.Equals(newSqlDB) Then
                    Try
                        Dim Cn As SqlConnection = Nothing
                        Try
                            RaiseEvent Info(LANG.Language.ModLang.TXT("Succesfully changed Connection to database ") _
                     & newSqlDB _
                     & LANG.Language.ModLang.TXT(" on Server ") _
                     & newSqlServer
                    )
                            Melvotix.Registration.SQLServerName = newSqlServer
                            Melvotix.Registration.SQLDBName = newSqlDB
                            Melvotix.Registration.WriteSqlConnection()
                            Cn = New SqlConnection(Melvotix.Registration.SqlConstr(Melvotix.Registration.TimeOut.Normal))
                            SqlServer = newSqlServer
                            SqlDB = newSqlDB
                        Catch exth As Threading.ThreadAbortException
                            Throw exth
                        Catch ex As Exception
                            Logs.Msg.MsgLogBox.MsgBox(ex, False)
                            ' If the switch fails, the remaining main rows are abandoned and
                            ' control goes to the end-of-run steps.
                            Exit For
                        Finally
                            Cn.Dispose()
                        End Try
                    Catch exth As Threading.ThreadAbortException
                        Throw exth
                    Catch ex As Exception
                    End Try
                End If
                '===<<
                For Each task As dsOperationSchedules.tblOperationDetailsRow In mainrec.GettblOperationDetailsRows()
                    If _Stop Then Exit For
                    Try
                        ' The next row is found by position, using OperationOrder + 1, so this
                        ' relies on OperationOrder matching the 0-based position. With three rows,
                        ' order 1 gives index 2. Order 2 fails the length test (3 > 3), which
                        ' gives None. An exception leaves NextType as it was for the previous
                        ' task.
                        If mainrec.GettblOperationDetailsRows().Length > task.OperationOrder + 1 Then
                            'Get next task in order
                            NextType = mainrec.GettblOperationDetailsRows()(task.OperationOrder + 1).OperationType
                        Else
                            NextType = TaskTypeID.None
                        End If
                    Catch ex As Exception
                    End Try
                    Debug.WriteLine("===>>TaskType: " & task.OperationType.ToString & "-" & task.OperationName)
                    ' Only the first index-dependent task after stale data triggers the sync.
                    ' SyncroniseDB is forced True for the call and set back to False, and clearing
                    ' MustEmptyIndexes keeps later tasks from syncing again.
                    If MustEmptyIndexes Then
                        Select Case task.OperationType
                            Case TaskTypeID.CreateCube, TaskTypeID.EmptyIndexes, TaskTypeID.ExportIDX,
                                 TaskTypeID.NewAcc, TaskTypeID.NewAct, TaskTypeID.BackUp
                                Melvotix.Registration.SyncroniseDB = True
                                SyncronizeIDXwithDataTables()
                                Melvotix.Registration.SyncroniseDB = False
                                MustEmptyIndexes = False
                        End Select
                    End If
                    RunTask(task)
                    ' These task types change data or indexes, so a sync becomes due before the
                    ' next dependent task or at the end of the row. The CreateCube and ExportIDX
                    ' cases leave the flag as it is.
                    Select Case task.OperationType
                        Case TaskTypeID.RunBatch, TaskTypeID.EmptyDb, TaskTypeID.EmptyIndexes,
                             TaskTypeID.DeleteData, TaskTypeID.ImportC3, TaskTypeID.Import, TaskTypeID.ImportIDX
                            MustEmptyIndexes = True
                        Case TaskTypeID.CreateCube
                        Case TaskTypeID.ExportIDX
                    End Select
                    ' Once any unassigned account or activity has been found, the row goes on only
                    ' while the next task is another NewAcc or NewAct check. All adjacent checks
                    ' therefore report together. The counters are not reset per row, so later rows
                    ' also stop after their first task unless a check follows it.
                    If _NewAccsCount > 0 OrElse
                           _NewActsCount > 0 Then
                        Select Case NextType
                            Case TaskTypeID.NewAcc, TaskTypeID.NewAct
                                Continue For
                            Case Else
                                Exit For 'Exit Next task
                        End Select
                    End If
                Next
                ' Catches a sync that was still due because no index-dependent task came after the
                ' last data change in this row.
                If MustEmptyIndexes Then
                    Melvotix.Registration.SyncroniseDB = True
                    SyncronizeIDXwithDataTables()
                    Melvotix.Registration.SyncroniseDB = False
                    MustEmptyIndexes = False
                End If
                '===>> Changing SQL back to original
                If Not oldSqlServer.Equals(newSqlServer) OrElse
            Not oldSqlDB.Equals(newSqlDB) Then
                    Try
                        Dim Cn As SqlConnection = Nothing
                        Try
                            Dim ConnectionString As String = Melvotix.Registration.ConnectionString(Melvotix.Registration.TimeOut.Normal)
                            Cn = New SqlConnection(ConnectionString)
                            RaiseEvent Info(LANG.Language.ModLang.TXT("Succesfully changed Connection to database ") _
                     & oldSqlDB _
                     & LANG.Language.ModLang.TXT(" on Server ") _
                     & oldSqlServer
                                    )
                            Melvotix.Registration.SQLServerName = oldSqlServer
                            Melvotix.Registration.SQLDBName = oldSqlDB
                            Melvotix.Registration.WriteSqlConnection()
                        Catch exth As Threading.ThreadAbortException
                            Throw exth
                        Catch ex As Exception
                            Logs.Msg.MsgLogBox.MsgBox(ex, False)
                        Finally
                            Cn.Dispose()
                        End Try
                    Catch exth As Threading.ThreadAbortException
                        Throw exth
                    Catch ex As Exception
                    End Try
                End If
                '===<<
            Next
            ' Reached after the loop ends normally or through Exit For, but not after an
            ' exception.
            Melvotix.Registration.LastOperationFinished = True
            If Melvotix.Registration.ShrinkAlwaysWhenOperationFinished Then
                RaiseEvent Info(LANG.Language.ModLang.TXT("shrink DB"))
                ModUtility.ShrinkDb()
            End If
            ' The account messages come first, then the activity messages. Each line ends with
            ' vbCrLf, so they concatenate without separators.
            Dim sMsg As String = ""
            If _NewAccsCount > 0 Then
                sMsg += _NewAccsInfo
            End If
            If _NewActsCount > 0 Then
                sMsg += _NewActsInfo
            End If
            If sMsg <> "" Then
                sMsg &= vbCrLf & LANG.Language.ModLang.TXT("Operations canceled by user selected unassigned 'Index Data Condition Check'")
                RaiseEvent Info(sMsg)
                ' LogSilent is switched off only around this call, so the summary is shown even
                ' when a Silent task muted messages, and the earlier setting is then restored.
                Dim oldLogSilent As Boolean = Logs.Msg.MsgLogBox.LogSilent
                Logs.Msg.MsgLogBox.LogSilent = False
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(sMsg)
                Logs.Msg.MsgLogBox.LogSilent = oldLogSilent
            End If
            RaiseEvent Info(LANG.Language.ModLang.TXT("Finished Running Tasks"))
        Catch exth As Threading.ThreadAbortException
            Throw exth
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            Try
                System.Diagnostics.Process.GetCurrentProcess().PriorityClass = ProcessPriorityClass.Normal
                System.Diagnostics.Process.GetCurrentProcess().PriorityBoostEnabled = False
            Catch ex As Exception
                Logs.Msg.MsgLogBox.LogWrite(ex)
            End Try
            ' SyncroniseDB ends up True after every run, whatever RunTasks or the tasks set it to
            ' while running.
            Melvotix.Registration.SyncroniseDB = True
            RaiseEvent Info("Finished RunOperationThread.RunTasks()")
            RaiseEvent EndOperations()
            _Stop = True
            _Pause = True
        End Try
    End Sub
    ''' <summary>
    ''' Runs one detail row. It builds a header with the task's context, raises StartTask, calls the
    ''' handler for the type, forces a garbage collection and raises EndTask. For a type with no
    ''' handler it shows a message and returns before the footer and EndTask.
    ''' </summary>
    Private Shared Sub RunTask(ByVal drTask As dsOperationSchedules.tblOperationDetailsRow)
        ' Limits logging to the Info event and debug output while the task runs.
        Logs.Msg.MsgLogBox.LogTo = Logs.Msg.LogFile.LogDestiny.InfoEventOnly Or Logs.Msg.LogFile.LogDestiny.OutputDebug 'No log file selection
        Dim TaskName As TaskTypeID = CType(drTask.OperationType, TaskTypeID)
        Dim cr As String = ""
        ' Picks the character that is repeated 60 times above the task header and again in the
        ' footer, so tasks of different kinds can be told apart in the log.
        Select Case TaskName
            Case TaskTypeID.Import
                cr = "-" '60 times 
            Case TaskTypeID.CreateCube
                cr = "@" '60 times 
            Case TaskTypeID.EmptyDb
                cr = "#" '60 times 
            Case TaskTypeID.EmptyIndexes
                cr = "%" '60 times 
            Case TaskTypeID.ImportIDX
                cr = "*" '60 times 
            Case TaskTypeID.ExportIDX
                cr = "|" '60 times 
            Case TaskTypeID.ImportC3
                cr = "+" '60 times 
            Case TaskTypeID.DeleteData
                cr = "*" '60 times
            Case TaskTypeID.NewAcc
                cr = "~" '60 times 
            Case TaskTypeID.NewAct
                cr = "~" '60 times 
            Case TaskTypeID.BackUp
                cr = "~" '60 times 
            Case TaskTypeID.ShrinkDB
                cr = "~" '60 times 
            Case TaskTypeID.SyncDatawithIDX
                cr = ">" '60 times 
            Case TaskTypeID.RefreshXls
                cr = "!" '60 times 
            Case TaskTypeID.RunBatch
                cr = "<" '60 times 
            Case TaskTypeID.FlatPlan
                cr = "~" '60 times 
            Case TaskTypeID.SendMail
                cr = "~" '60 times 
            Case TaskTypeID.ZipXls
                cr = "~" '60 times 
            Case TaskTypeID.KillExcel
                cr = "~" '60 times 
            Case TaskTypeID.PDFToXls
                cr = "<" '60 times 
            Case TaskTypeID.ExcelHeaders
                cr = "~" '60 times 
            Case TaskTypeID.TikReports
                cr = ">" '60 times 
            Case TaskTypeID.ReportProblematicDates
                cr = "~" '60 times 
            Case TaskTypeID.RestoreAddins
                cr = "~" '60 times 
            Case TaskTypeID.Silent
                cr = "~" '60 times
            Case TaskTypeID.AlarmOn
                cr = "~" '60 times
            Case TaskTypeID.RecommendedAlarmSettings
                cr = "~" '60 times
            Case Else
        End Select
        RaiseEvent StartTask()
        Dim sb As New System.Text.StringBuilder
        sb.Append(vbCrLf)
        sb.Append(cr, 60)
        Logs.Msg.MsgLogBox.LogTo = IXRERIA.Logs.Msg.LogFile.LogDestiny.InfoEventOnly Or Logs.Msg.LogFile.LogDestiny.OutputDebug
        sb.Append(vbCrLf)
        sb.Append(LANG.Language.ModLang.TXT("Starting Task ") & drTask.GlobalName)
        sb.Append(vbCrLf)
        ' Reading the user or computer name may fail. The try keeps the header going without those
        ' lines.
        Try
            sb.Append("User: " & My.User.Name)
            sb.Append(vbCrLf)
            sb.Append("Computer: " & My.Computer.Name)
            sb.Append(vbCrLf)
        Catch ex As Exception
        End Try
        sb.Append(LANG.Language.ModLang.TXT(" on Server ") & Melvotix.Registration.SQLServerName)
        sb.Append(LANG.Language.ModLang.TXT(" and Database ") & Melvotix.Registration.SQLDBName)

        sb.Append(vbCrLf)
        sb.Append(LANG.Language.ModLang.TXT(" OperationType = ") & CType(drTask.OperationType, TaskTypeID).ToString)
        sb.Append(vbCrLf)
        sb.Append(LANG.Language.ModLang.TXT(" OperationName = ") & drTask.OperationName)
        sb.Append(vbCrLf)
        sb.Append(LANG.Language.ModLang.TXT(" OperationOrder = ") & CStr(drTask.OperationOrder))
        sb.Append(vbCrLf)
        sb.Append(LANG.Language.ModLang.TXT(" RunId = ") & drTask.RunID.ToString)
        ' The optional details are listed only when they are neither DBNull nor empty, which also
        ' avoids the typed row's exception when a null column is read.
        If Not drTask.IsOperationDetail1Null Then
            If drTask.OperationDetail1.Length > 0 Then
                sb.Append(vbCrLf)
                sb.Append(LANG.Language.ModLang.TXT(" OperationDetail1 = ") & drTask.OperationDetail1)
            End If
        End If
        If Not drTask.IsOperationDetail2Null Then
            If drTask.OperationDetail2.Length > 0 Then
                sb.Append(vbCrLf)
                sb.Append(LANG.Language.ModLang.TXT(" OperationDetail2 = ") & drTask.OperationDetail2)
            End If
        End If
        If Not drTask.IsOperationDetail3Null Then
            If drTask.OperationDetail3.Length > 0 Then
                sb.Append(vbCrLf)
                sb.Append(LANG.Language.ModLang.TXT(" OperationDetail3 = ") & drTask.OperationDetail3)
            End If
        End If
        RaiseEvent Info(sb.ToString)
        Select Case TaskName
            Case TaskTypeID.Import
                ' OperationName is the import's global name and OperationDetail1 the subset name.
                ImportData(drTask.OperationName, drTask.OperationDetail1)
            Case TaskTypeID.CreateCube
                ' LastCube is public and keeps the name of the most recent cube task after the
                ' run.
                LastCube = drTask.OperationName
                CreateCube(LastCube)
            Case TaskTypeID.EmptyDb
                EmptyDB()
            Case TaskTypeID.EmptyIndexes
                EmptyIndexes()
            Case TaskTypeID.ImportIDX
                ImportIDX(drTask.OperationName)
            Case TaskTypeID.ExportIDX
                ExportIDX(drTask.OperationName)
            ' No handler runs here, but StartTask and EndTask are still raised, and RunTasks still
            ' marks the indexes for a sync.
            Case TaskTypeID.ImportC3
            Case TaskTypeID.DeleteData
                DeleteData(drTask.OperationName)
            Case TaskTypeID.NewAcc
                CheckNewAccounts(drTask)
            Case TaskTypeID.NewAct
                CheckNewActivities(drTask)
            Case TaskTypeID.BackUp
                BackupTask(drTask.OperationName, Melvotix.Registration.SQLServerName, Melvotix.Registration.SQLDBName)
            Case TaskTypeID.ShrinkDB
                ShrinkDB(Melvotix.Registration.SQLServerName, Melvotix.Registration.SQLDBName)
            ' The flag is forced True for the sync and then set back to whatever the run had set.
            Case TaskTypeID.SyncDatawithIDX
                'Overwrite Melvotix.Registration.SyncroniseDB = True
                Dim tmpSyncroniseDB As Boolean = Melvotix.Registration.SyncroniseDB
                Melvotix.Registration.SyncroniseDB = True
                SyncronizeIDXwithDataTables()
                Melvotix.Registration.SyncroniseDB = tmpSyncroniseDB
            Case TaskTypeID.RefreshXls
                RefreshXls(drTask.OperationName)
            Case TaskTypeID.ReportFailed
                ReportFailedRefreshes()
            Case TaskTypeID.ReportProblematicDates
                ReportDateExceptionsInData(drTask.GlobalName, False)
            Case TaskTypeID.RestoreAddins
                RegisterAddIn.Helper.RestoreAddIns()
            ' runCommand returns "OK" or exception text. On any other result with
            ' StopCmdBatchOnErr set, both flags are raised, so RunTasks skips the remaining tasks
            ' and rows.
            Case TaskTypeID.RunBatch
                Dim success As String = runCommand(drTask.OperationName).ToString
                If success <> "OK" And
                    CType(IXRERIA.RunBatch.clDConnection.StopCmdBatchOnErr, Boolean) Then
                    _Stop = True
                    _Pause = True
                End If
            ' Excel is left running when the next row of the whole details table, not only this
            ' group, is also FlatPlan. The first attempt runs with logging silenced. If it throws,
            ' Excel is killed and the thread pauses 500 ms, and any result other than "OK" gets
            ' one more attempt with normal logging.
            Case TaskTypeID.FlatPlan
                Dim isKillExcelWhenFinished As Boolean = True
                Dim idx As Integer = drTask.Table.Rows.IndexOf(drTask)
                Dim nextRow As dsOperationSchedules.tblOperationDetailsRow = Nothing
                If idx < drTask.Table.Rows.Count - 1 Then
                    nextRow = CType(drTask.Table.Rows.Item(idx + 1), dsOperationSchedules.tblOperationDetailsRow)
                    If nextRow.OperationType = TaskTypeID.FlatPlan Then
                        isKillExcelWhenFinished = False
                    End If
                End If
                ' Sets the batch stop-on-error option globally, so it also holds for later
                ' RunBatch tasks in the same process.
                IXRERIA.RunBatch.clDConnection.StopCmdBatchOnErr = True
                Dim oldLogSilent As Boolean = IXRERIA.Logs.Msg.MsgLogBox.LogSilent
                Dim success As String = ""
                Try
                    IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
                    success = runFlatPlan(drTask.OperationName, isKillExcelWhenFinished)
                Catch ex As Exception
                    success = ""
                    MSExcel.Helper.KillExcel()
                    System.Threading.Thread.Sleep(500)
                End Try
                IXRERIA.Logs.Msg.MsgLogBox.LogSilent = oldLogSilent
                If success <> "OK" Then
                    Try
                        success = runFlatPlan(drTask.OperationName, isKillExcelWhenFinished)
                    Catch ex As Exception
                        success = ""
                        Logs.Msg.MsgLogBox.MsgBox("Failed proceed " & drTask.OperationName, vbCritical)
                    End Try
                End If
            ' Mutes message boxes and turns off recommended-alarm mode for the tasks that follow.
            Case TaskTypeID.Silent
                IXRERIA.Logs.Msg.MsgLogBox.LogSilent = True
                IXRERIA.Logs.Msg.MsgLogBox.IsRecommendedAlarm = False
                RaiseInfoEvent(vbCrLf)
                RaiseInfoEvent(vbCrLf)
                RaiseInfoEvent("Alarm Off Done!")
            ' Turns message boxes back on and also turns off recommended-alarm mode.
            Case TaskTypeID.AlarmOn
                IXRERIA.Logs.Msg.MsgLogBox.LogSilent = False
                IXRERIA.Logs.Msg.MsgLogBox.IsRecommendedAlarm = False
                RaiseInfoEvent(vbCrLf)
                RaiseInfoEvent(vbCrLf)
                RaiseInfoEvent("Alarm On Done!")
            ' Turns on recommended-alarm mode without changing LogSilent. CreateCube, for example,
            ' then unmutes before showing its error.
            Case TaskTypeID.RecommendedAlarmSettings
                IXRERIA.Logs.Msg.MsgLogBox.IsRecommendedAlarm = True
                RaiseInfoEvent(vbCrLf)
                RaiseInfoEvent(vbCrLf)
                RaiseInfoEvent("Recommended Alarm Settings set - Done!")
            ' The status strings returned by these helpers are not checked, so a failure never
            ' stops the run.
            Case TaskTypeID.SendMail
                Dim success As String = runSendMail(drTask.OperationName)
            Case TaskTypeID.ZipXls
                Dim success As String = runZipxls(drTask.OperationName)
            Case TaskTypeID.PDFToXls
                Dim success As String = runPDFToXls(drTask.OperationName)
            Case TaskTypeID.TikReports
                Dim success As String = runTikReports(drTask.OperationName)
            Case TaskTypeID.KillExcel
                Dim success As String = runExcelKill(drTask.OperationName)
            Case TaskTypeID.ExcelHeaders
                Dim success As String = runExcelHeaders(drTask.OperationName)

            ' Header nodes, None and unknown numbers end here. Returning skips the footer and
            ' EndTask, so a listener does not get the end notice for these.
            Case Else
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox("TaskTypeID '" & TaskName.ToString & "' Not supported (yet)!")
                Exit Sub
        End Select
        ' Collects and waits for finalizers after each task, which lets released objects,
        ' including COM wrappers from Excel tasks, be finalized before the next task.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        ' The header builder is cleared and reused for the footer.
        sb.Remove(0, sb.Length)
        sb.Append(cr, 60)
        sb.Append(vbCrLf)
        sb.Append("Finished current Task")
        sb.Append(vbCrLf)
        RaiseEvent Info(sb.ToString)
        RaiseEvent EndTask()
    End Sub

    ''' <summary>
    ''' Shrinks the given database through ClDbUtilities and forwards its messages. The Finally
    ''' detaches the handler and always reports that shrinking finished.
    ''' </summary>
    Private Shared Sub ShrinkDB(ByVal ServerName As String, ByVal DBName As String)
        Try
            Dim clDbSh As ClDbUtilities = Nothing
            Try
                RaiseEvent Info(LANG.Language.ModLang.TXT("Preparing Shrinking Data"))
                clDbSh = New ClDbUtilities(ServerName, DBName)
                AddHandler clDbSh.Info, AddressOf RaiseInfoEvent
                clDbSh.ShrinkDB(DBName)
            Catch exth As Threading.ThreadAbortException
            Catch ex As Exception
                Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                RemoveHandler clDbSh.Info, AddressOf RaiseInfoEvent
                clDbSh = Nothing
                RaiseEvent Info(LANG.Language.ModLang.TXT("Finished Shrinking Data"))
            End Try
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' FailedRefreshList is filled by RefreshXls, shown and cleared by ReportFailedRefreshes, and
    ''' also cleared at the start of each run.
    ''' </summary>
    Public Shared Property LastCube As String = ""
    Public Shared Property FailedRefreshList As New List(Of String)

    ''' <summary>
    ''' Counts unassigned accounts for the AccX id in OperationName. The scope narrows by the ActX
    ''' id in OperationDetail1 and then by OperationDetail2, and OperationDetail2 is checked first.
    ''' A non-zero count adds a line to _NewAccsInfo and goes into _NewAccsCount, which can stop the
    ''' rest of the row in RunTasks.
    ''' </summary>
    Private Shared Sub CheckNewAccounts(ByVal drTask As dsOperationSchedules.tblOperationDetailsRow)
        Dim count As Long
        Try
            RaiseEvent Info(LANG.Language.ModLang.TXT("Start Checking for new Accounts"))
            Dim clAfterCalcs As IXRERIA.MelvoTix.Data.UnassignedData = Nothing
            Try
                clAfterCalcs = New IXRERIA.MelvoTix.Data.UnassignedData
                AddHandler clAfterCalcs.Info, AddressOf RaiseInfoEvent
                If Not drTask.IsOperationDetail2Null AndAlso drTask.OperationDetail2 <> "" Then
                    count += clAfterCalcs.UnassignedAccountsCount(CType(drTask.OperationName, Short), CType(drTask.OperationDetail1, Short), drTask.OperationDetail2)
                    If count > 0 Then
                        _NewAccsInfo &= count.ToString & " " _
& LANG.Language.ModLang.TXT("Unassigned Account(s) found in General Ledger Dimension") _
& " " _
& _Operations.DsAccXActXObsNames1.tblIDXAccX.FindByID_AccX(CType(drTask.OperationName, Short)).AccXName _
& " " & LANG.Language.ModLang.TXT("Dimension") _
& " " _
& _Operations.DsAccXActXObsNames1.tblIDXActX.FindByID_ActX(drTask.OperationDetail1).ActXName _
& " " & LANG.Language.ModLang.TXT("Obs") _
& " " _
& drTask.OperationDetail2 _
& vbCrLf
                    End If
                ElseIf Not drTask.IsOperationDetail1Null AndAlso drTask.OperationDetail1 <> "" Then
                    count += clAfterCalcs.UnassignedAccountsCount(CType(drTask.OperationName, Short), CType(drTask.OperationDetail1, Short))
                    If count > 0 Then
                        _NewAccsInfo &= count.ToString & " " _
& LANG.Language.ModLang.TXT("Unassigned Account(s) found in General Ledger Dimension") _
& " " _
& _Operations.DsAccXActXObsNames1.tblIDXAccX.FindByID_AccX(CType(drTask.OperationName, Short)).AccXName _
& " " & LANG.Language.ModLang.TXT("Dimension") _
& " " _
& _Operations.DsAccXActXObsNames1.tblIDXActX.FindByID_ActX(drTask.OperationDetail1).ActXName _
& vbCrLf
                    End If
                Else
                    ' Without any narrowing detail, the total is divided by the number of rows in
                    ' tblIDXObsName, and the result is rounded back into a Long. For example, 12
                    ' over 3 rows gives 4, and 10 over 4 gives 2.5, which banker's rounding turns
                    ' into 2.
                    count += clAfterCalcs.UnassignedAccountsCount(CType(drTask.OperationName, Short))
                    If count > 0 Then
                        Try
                            Operations.FillAccXActXObsNamesData()
                            Dim i As Integer = Operations.DsAccXActXObsNames1.tblIDXObsName.Count
                            If i > 0 Then count = count / i
                            _NewAccsInfo &= count.ToString & " " _
    & LANG.Language.ModLang.TXT("Unassigned Account(s) found in General Ledger Dimension") _
    & " " _
    & _Operations.DsAccXActXObsNames1.tblIDXAccX.FindByID_AccX(CType(drTask.OperationName, Short)).AccXName _
    & vbCrLf
                        Catch exth As Threading.ThreadAbortException
                        Catch ex As Exception
                            Logs.Msg.MsgLogBox.MsgBox(ex, False)
                        End Try
                    End If
                End If
                ' Exceptions in the branches above skip this addition, so a failed check adds
                ' nothing to the total.
                _NewAccsCount += count
            Catch exth As Threading.ThreadAbortException
            Catch ex As Exception
                Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                RemoveHandler clAfterCalcs.Info, AddressOf RaiseInfoEvent
                clAfterCalcs = Nothing
                RaiseEvent Info(LANG.Language.ModLang.TXT("Finished Checking for new Accounts"))
            End Try
        Catch exth As Threading.ThreadAbortException
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Counts unassigned activities for the ActX id in OperationName, narrowed by OperationDetail1
    ''' when it is set. The same message and counter pattern is used as for accounts, with the
    ''' results going into _NewActsInfo and _NewActsCount.
    ''' </summary>
    Private Shared Sub CheckNewActivities(ByVal drTask As dsOperationSchedules.tblOperationDetailsRow)
        Dim count As Long
        Try
            RaiseEvent Info(LANG.Language.ModLang.TXT("Start Checking for new Dimensions"))
            Dim clAfterCalcs As IXRERIA.MelvoTix.Data.UnassignedData = Nothing
            Try
                clAfterCalcs = New IXRERIA.MelvoTix.Data.UnassignedData
                AddHandler clAfterCalcs.Info, AddressOf RaiseInfoEvent
                If Not drTask.IsOperationDetail1Null AndAlso _
        drTask.OperationDetail1 <> "" Then
                    count += clAfterCalcs.UnassignedActivitiesCount(CType(drTask.OperationName, Short), drTask.OperationDetail1)
                    If count > 0 Then
                        _NewActsInfo &= count.ToString & " " _
& LANG.Language.ModLang.TXT("unassigned Activities found in Dimension") _
& " " _
& _Operations.DsAccXActXObsNames1.tblIDXActX.FindByID_ActX(CType(drTask.OperationName, Short)).ActXName _
& " " & LANG.Language.ModLang.TXT("OBS") _
& " " _
& drTask.OperationDetail1 _
& vbCrLf
                    End If
                Else
                    count += clAfterCalcs.UnassignedActivitiesCount(CType(drTask.OperationName, Short))
                    If count > 0 Then
                        _NewActsInfo &= count.ToString & " " _
& LANG.Language.ModLang.TXT("unassigned Activities found in Dimension") _
& " " _
& _Operations.DsAccXActXObsNames1.tblIDXActX.FindByID_ActX(CType(drTask.OperationName, Short)).ActXName _
& vbCrLf
                    End If
                End If
                _NewActsCount += count
            Catch exth As Threading.ThreadAbortException
            Catch ex As Exception
                Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                RemoveHandler clAfterCalcs.Info, AddressOf RaiseInfoEvent
                clAfterCalcs = Nothing
                RaiseEvent Info(LANG.Language.ModLang.TXT("Finished Checking for new Dimensions"))
            End Try
        Catch exth As Threading.ThreadAbortException
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Backs up the given database. BackUp returns 0 for success, and any other value is only
    ''' reported as an Info line, so the run continues.
    ''' </summary>
    Private Shared Sub BackupTask(ByVal TaskName As String, ByVal ServerName As String, ByVal DBName As String)
        Try
            Dim clDbBp As ClDbUtilities = Nothing
            Try
                RaiseEvent Info(LANG.Language.ModLang.TXT("Preparing Backup Data ") & " " & TaskName)
                clDbBp = New ClDbUtilities(ServerName, DBName)
                AddHandler clDbBp.Info, AddressOf RaiseInfoEvent
                AddHandler clDbBp.ProgressPercent, AddressOf ProgressPercentProgress
                Dim success As Int64 = clDbBp.BackUp()
                If success <> 0 Then RaiseEvent Info(LANG.Language.ModLang.TXT("Backup error in") & " " & TaskName)
            Catch exth As Threading.ThreadAbortException
            Catch ex As Exception
                Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                RemoveHandler clDbBp.Info, AddressOf RaiseInfoEvent
                RemoveHandler clDbBp.ProgressPercent, AddressOf ProgressPercentProgress
                clDbBp = Nothing
                RaiseEvent Info(LANG.Language.ModLang.TXT("Finished Backup Data ") & " " & TaskName)
            End Try
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' DeleteSetts.DeleteData returns 0 for success. The helper is disposed in Finally whatever the
    ''' outcome.
    ''' </summary>
    Private Shared Sub DeleteData(ByVal TaskName As String)
        Try
            Dim clDbDlt As DeleteSetts = Nothing
            Try
                RaiseEvent Info(LANG.Language.ModLang.TXT("Preparing Delete Data ") & " " & TaskName)
                clDbDlt = New DeleteSetts
                AddHandler clDbDlt.MsgToForm, AddressOf RaiseInfoEvent
                Dim success As Int64 = clDbDlt.DeleteData(TaskName)
                If success <> 0 Then RaiseEvent Info(LANG.Language.ModLang.TXT("Delete Data Error in") & " " & TaskName)
            Catch exth As Threading.ThreadAbortException
            Catch ex As Exception
                Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                RemoveHandler clDbDlt.MsgToForm, AddressOf RaiseInfoEvent
                clDbDlt.Dispose()
                RaiseEvent Info(LANG.Language.ModLang.TXT("Finished Delete Data ") & " " & TaskName)
            End Try
        Catch exth As Threading.ThreadAbortException
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Any running Excel is killed before and after the export. ScriptExportToTik returns 0 for
    ''' success.
    ''' </summary>
    Private Shared Sub ExportIDX(ByVal TaskName As String)
        Try
            RaiseEvent Info(LANG.Language.ModLang.TXT("Preparing to Export Indexes") & " " & TaskName)
            If MSExcel.Helper.DetectExcel() Then MSExcel.Helper.KillExcel()

            Dim ExpInd As IXRERIA.IDX.ExportIDX = Nothing
            Try
                ExpInd = New IXRERIA.IDX.ExportIDX()
                AddHandler ExpInd.Status, AddressOf RaiseInfoEvent
                If ExpInd.ScriptExportToTik(TaskName) = 0 Then
                    RaiseEvent Info(LANG.Language.ModLang.TXT("Succesfully Finished Export Indexes") & " " & TaskName)
                Else
                    RaiseEvent Info(LANG.Language.ModLang.TXT("Export Indexes") & " " & TaskName & " UNSUCCESFULL")
                End If
            Catch exth As Threading.ThreadAbortException
            Catch ex As Exception
                Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                If MSExcel.Helper.DetectExcel() Then MSExcel.Helper.KillExcel()
                RaiseEvent Info(LANG.Language.ModLang.TXT("Exit Export Indexes") & " " & TaskName)
                RemoveHandler ExpInd.Status, AddressOf RaiseInfoEvent
                ExpInd = Nothing
            End Try
        Catch exth As Threading.ThreadAbortException
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Any running Excel is killed before and after the import. The outer Finally syncs the indexes
    ''' even when the import failed.
    ''' </summary>
    Private Shared Sub ImportIDX(ByVal TaskName As String)
        Try
            RaiseEvent Info(LANG.Language.ModLang.TXT("Preparing to Import Indexes") & " " & TaskName)
            If MSExcel.Helper.DetectExcel() Then MSExcel.Helper.KillExcel()
            Dim ImpIdx As IXRERIA.Melvotix.Data.ImportIDX = Nothing
            Try
                ImpIdx = New IXRERIA.Melvotix.Data.ImportIDX()
                AddHandler ImpIdx.StatusBar, AddressOf ProgressPercentProgress
                AddHandler ImpIdx.WriteToStatus, AddressOf RaiseInfoEvent
                AddHandler ImpIdx.Msg, AddressOf RaiseInfoEvent
                With ImpIdx
                    If .RunImport(TaskName) = 0 Then
                        RaiseEvent Info(LANG.Language.ModLang.TXT("Succesfully Finished Import Indexes") & " " & TaskName)
                    End If
                End With
            Catch exth As Threading.ThreadAbortException
            Catch ex As Exception
                Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                If MSExcel.Helper.DetectExcel() Then MSExcel.Helper.KillExcel()
                RemoveHandler ImpIdx.StatusBar, AddressOf ProgressPercentProgress
                RemoveHandler ImpIdx.WriteToStatus, AddressOf RaiseInfoEvent
                RemoveHandler ImpIdx.Msg, AddressOf RaiseInfoEvent
                ImpIdx = Nothing
            End Try
        Catch exth As Threading.ThreadAbortException
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            SyncronizeIDXwithDataTables()
        End Try
    End Sub
    ''' <summary>
    ''' Builds a cube through RunCube. Its NameCube event supplies a temporary path and a final
    ''' path. If the temporary file exists, it is renamed to the final path, and its size and write
    ''' time are reported. The SQL and MDX scripts from the log folder are then copied beside the
    ''' cube.
    ''' </summary>
    Private Shared Sub CreateCube(ByVal TaskName As String)
        Dim cube As String = ""
        Try
            Dim clCube As RunCube = Nothing
            Try
                RaiseEvent Info(LANG.Language.ModLang.TXT("Preparing to Create cube") & " " & TaskName)
                clCube = New RunCube(TaskName, True)
                AddHandler clCube.NameCube, AddressOf clCube_NameCube
                AddHandler clCube.CubeReport, AddressOf RaiseInfoEvent
                AddHandler clCube.WriteCubeName, AddressOf RaiseInfoEvent
                AddHandler clCube.WriteStatus, AddressOf RaiseInfoEvent
                AddHandler clCube.WriteToForm, AddressOf RaiseInfoEvent
                clCube.CreateCube()
                If Not clCube Is Nothing Then
                    If File.Exists(tmpCubePathName) Then
                        RaiseEvent Info(LANG.Language.ModLang.TXT("Rename File") & " " & tmpCubePathName & " " _
                         & LANG.Language.ModLang.TXT("to") & " " & CubePathName)
                        ' When RenameFile returns 1, a save dialog asks for another target. If it
                        ' is cancelled, FileName is empty and no second rename takes place.
                        If ModUtility.RenameFile(tmpCubePathName, CubePathName) = 1 Then
                            Dim s As New SaveFileDialog
                            With s
                                .Filter = "Cube Files|*.cub"
                                .CheckFileExists = False
                                .Title = "Select File"
                                .ShowDialog()
                                CubePathName = .FileName
                                If CubePathName.Length > 0 Then ModUtility.RenameFile(tmpCubePathName, CubePathName)
                            End With
                            s.Dispose()
                        End If
                        Try
                            Dim cubeFile As New FileInfo(CubePathName)
                            Dim iLen As Long = cubeFile.Length
                            Dim cubeFileMsg As String = LANG.Language.ModLang.TXT("FileSize") & " " & CubePathName & " = " & iLen.ToString("#,###,##0")
                            cubeFileMsg = cubeFileMsg & vbCrLf & LANG.Language.ModLang.TXT("LastWriteTime") & " = " & CStr(cubeFile.LastWriteTime)
                            RaiseEvent Info(cubeFileMsg)
                        Catch ex As Exception
                            Debug.Print(ex.Message)
                        End Try
                    End If

                    'Create extra backup sql files
                    Try
                        Dim cubeNameLogFile As String = CubePathName
                        Dim cubeBackupPath As String = Path.GetDirectoryName(cubeNameLogFile)
                        Dim LogPath As String = Melvotix.Registration.WorkPath & "\Log\"
                        If Not String.IsNullOrEmpty(cubeNameLogFile) Then
                            Try
                                ' Builds the script base name from the cube path. For
                                ' D:\Cubes\Sales.cub this gives D:\Cubes\Sales\Sales-cub, the
                                ' folder D:\Cubes\Sales is created, and the copies become
                                ' Sales-cub.sql and Sales-cub.mdx.
                                cube = cubeBackupPath & "\" & Path.GetFileName(cubeNameLogFile).Replace(Path.GetExtension(cubeNameLogFile), "") & "\" & Path.GetFileName(cubeNameLogFile).Replace(".", "-")
                                Directory.CreateDirectory(Directory.GetParent(cube).ToString)
                                Dim rightName As String = Right(System.IO.Path.GetFileName(cubeNameLogFile), 7)
                                ' Cube files whose names end in TIK.cub or Fnc.cub get the Tik
                                ' script pair, and all others get the plain pair. In both cases
                                ' the copy runs only when the MDX script exists.
                                If rightName = "TIK.cub" OrElse
rightName = "Fnc.cub" Then
                                    If File.Exists(LogPath & "CreateLastCubeMDXTik.sql") Then
                                        File.Copy(LogPath & "CreateLastCubeSelectTik.sql", cube & ".sql", True)
                                        File.Copy(LogPath & "CreateLastCubeMDXTik.sql", cube & ".mdx", True)
                                    End If
                                Else
                                    If File.Exists(LogPath & "CreateLastCubeMDX.sql") Then
                                        File.Copy(LogPath & "CreateLastCubeSelect.sql", cube & ".sql", True)
                                        File.Copy(LogPath & "CreateLastCubeMDX.sql", cube & ".mdx", True)
                                    End If
                                End If
                            Catch ex As Exception
                                Debug.Print(ex.Message)
                            End Try
                        End If
                        Try
                            Dim ovNameSql As String = ""
                            If Not String.IsNullOrEmpty(CubePathName) Then
                                ' For D:\Cubes\Sales.cub the prefix becomes Sales-, so every
                                ' top-level log file that matches Sales-*union*.sql is copied into
                                ' the cube's script folder.
                                ovNameSql = Path.GetFileName(CubePathName.Replace(".cub", "-"))
                            End If
                            For Each foundFile As String In My.Computer.FileSystem.GetFiles(LogPath, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, ovNameSql & "*union*.sql")
                                System.IO.File.Copy(foundFile, Path.Combine(Path.GetDirectoryName(cube), Path.GetFileName(foundFile)), True)
                            Next foundFile
                        Catch ex As Exception
                            Logs.Msg.MsgLogBox.LogWrite(ex)
                        End Try
                    Catch ex As Exception
                        RaiseEvent Info(ex.ToString)
                    End Try
                End If

            Catch exth As Threading.ThreadAbortException
            Catch ex As Exception
                ' In recommended-alarm mode, messages are unmuted before the cube error is shown,
                ' so the failure is seen even after a Silent task.
                If Logs.Msg.MsgLogBox.IsRecommendedAlarm Then Logs.Msg.MsgLogBox.LogSilent = False
                Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                RemoveHandler clCube.NameCube, AddressOf clCube_NameCube
                RemoveHandler clCube.CubeReport, AddressOf RaiseInfoEvent
                RemoveHandler clCube.WriteCubeName, AddressOf RaiseInfoEvent
                RemoveHandler clCube.WriteStatus, AddressOf RaiseInfoEvent
                RemoveHandler clCube.WriteToForm, AddressOf RaiseInfoEvent
                clCube = Nothing
            End Try
        Catch exth As Threading.ThreadAbortException
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Handler for RunCube.NameCube. It stores both paths in shared fields for CreateCube to use
    ''' after CreateCube returns.
    ''' </summary>
    Private Shared Sub clCube_NameCube(ByVal strTmpPath As String, ByVal strDestPath As String)
        tmpCubePathName = strTmpPath
        CubePathName = strDestPath
    End Sub

    ''' <summary>
    ''' Empties the data tables through ImportText.DeleteDataTbls. Errors outside the inner block
    ''' are dropped without a message.
    ''' </summary>
    Private Shared Sub EmptyDB()
        Try
            Dim clIDB As Melvotix.Data.ImportText = Nothing
            Try
                RaiseEvent Info(LANG.Language.ModLang.TXT("Preparing to Empty DB"))
                clIDB = New Melvotix.Data.ImportText
                AddHandler clIDB.ProgresInfo, AddressOf RaiseInfoEvent
                AddHandler clIDB.DeleteDataTable, AddressOf RaiseInfoEvent
                clIDB.DeleteDataTbls()
                RaiseEvent Info(LANG.Language.ModLang.TXT("Finished to Empty DB"))
            Catch exth As Threading.ThreadAbortException
            Catch ex As Exception
                Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                RemoveHandler clIDB.ProgresInfo, AddressOf RaiseInfoEvent
                RemoveHandler clIDB.DeleteDataTable, AddressOf RaiseInfoEvent
                clIDB = Nothing
            End Try
        Catch exth As Threading.ThreadAbortException
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs SET ARITHABORT ON and then the DeleteIDXs stored procedure on one connection with
    ''' pooling turned off. The SET is a session option, so it applies to the procedure call on the
    ''' same session, and after the first block the connection is already open. Afterwards the
    ''' indexes are synced to the data tables.
    ''' </summary>
    Private Shared Sub EmptyIndexes()
        Try
            Dim CDbC As SqlConnection = Nothing
            Dim CmdS As SqlCommand = Nothing
            Try
                CDbC = New SqlConnection(Melvotix.Registration.SqlConstr(Melvotix.Registration.TimeOut.Normal) & _
                    ";Pooling='false'")
                CmdS = New SqlCommand
                RaiseEvent Info("SET ARITHABORT ON")
                With CmdS
                    .CommandTimeout = Melvotix.Registration.TimeOutShort
                    .CommandType = CommandType.Text
                    .Connection = CDbC
                    .CommandText = "SET ARITHABORT ON"
                    If .Connection.State = ConnectionState.Closed _
                Then
                        .Connection.Open()
                        .ExecuteNonQuery()
                    End If
                    .ExecuteNonQuery()
                    GC.Collect()
                End With
                RaiseEvent Info(LANG.Language.ModLang.TXT("Preparing Deleting Indexes..."))
                With CmdS
                    .Connection = CDbC
                    .CommandText = "DeleteIDXs"
                    .CommandType = CommandType.StoredProcedure
                    .CommandTimeout = Melvotix.Registration.TimeOutLong
                    If .Connection.State = ConnectionState.Closed _
                Then
                        .Connection.Open()
                        .ExecuteNonQuery()
                        .Connection.Close()
                    Else
                        .ExecuteNonQuery()
                    End If
                End With
                SyncronizeIDXwithDataTables()
                RaiseEvent Info(LANG.Language.ModLang.TXT("Finished Deleting Indexes..."))
            Catch exth As Threading.ThreadAbortException
            Catch ex As Exception
                Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                CmdS.Dispose()
                CDbC.Dispose()
            End Try
        Catch exth As Threading.ThreadAbortException
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Calls NewIDXdata.SinchronizeMetadata on a new connection. RunTasks and the SyncDatawithIDX
    ''' task set Registration.SyncroniseDB True around this call. ImportIDX and EmptyIndexes call it
    ''' without touching that flag.
    ''' </summary>
    Private Shared Sub SyncronizeIDXwithDataTables()
        Logs.Msg.MsgLogBox.LogTo = Logs.Msg.LogFile.LogDestiny.InfoEventOnly Or Logs.Msg.LogFile.LogDestiny.OutputDebug
        Try
            Dim clIDX As NewIDXdata = Nothing
            Try
                clIDX = New NewIDXdata(New SqlConnection(Melvotix.Registration.SqlConstr(Melvotix.Registration.TimeOut.Normal)))
                AddHandler clIDX.Info, AddressOf RaiseInfoEvent
                clIDX.SinchronizeMetadata("1111")
            Catch exth As Threading.ThreadAbortException
            Catch ex As Exception
                Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                RemoveHandler clIDX.Info, AddressOf RaiseInfoEvent
                clIDX = Nothing
            End Try
        Catch exth As Threading.ThreadAbortException
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Finds the source type for GlobalName by matching the first column of tblDI_SourceName, with
    ''' constraints switched off during the fill and then restored. When no row matches, the type
    ''' stays 0. A TAPI source is downloaded through GetWebAPIData. Any other source is converted
    ''' from spreadsheet to text files, imported with ImportText and followed by a metadata sync.
    ''' </summary>
    Private Shared Sub ImportData(ByVal GlobalName As String, ByVal SubSetName As String)
        Dim ID_SourceType As Int16 = 0
        Try
            Operations.DsRunSettings1.tblDI_SourceName.Clear()
            Dim enforce As Boolean = Operations.DsRunSettings1.EnforceConstraints
            Operations.DsRunSettings1.EnforceConstraints = False
            Operations.daDI_DL.Fill(Operations.DsRunSettings1.tblDI_SourceName)
            Dim sourceRow As dsRunSettings.tblDI_SourceNameRow = (From r As dsRunSettings.tblDI_SourceNameRow In Operations.DsRunSettings1.tblDI_SourceName Where r(0) = GlobalName).FirstOrDefault
            If sourceRow IsNot Nothing Then ID_SourceType = sourceRow.ID_SourceType
            ' Any running Excel is killed before spreadsheet-sorted and TAPI sources.
            If (ID_SourceType = ImportDataLinks.SourceType.ExcelFileSort OrElse
                ID_SourceType = ImportDataLinks.SourceType.TAPI) AndAlso
    MSExcel.Helper.DetectExcel() Then
                MSExcel.Helper.KillExcel()
            ElseIf ID_SourceType = ImportDataLinks.SourceType.OLEDB_ Then

            End If
            Operations.DsRunSettings1.tblDI_SourceName.Clear()
            Operations.DsRunSettings1.EnforceConstraints = enforce
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try

        If ID_SourceType = ImportDataLinks.SourceType.TAPI Then
            RaiseEvent Info(LANG.Language.ModLang.TXT("Starting download Web API Data."))
            GetWebAPIData(GlobalName, SubSetName)
            MSExcel.Helper.KillExcel()
            RaiseEvent Info(LANG.Language.ModLang.TXT("Finished Web API task."))
        Else
            Try
                Logs.Msg.MsgLogBox.LogTo = Logs.Msg.LogFile.LogDestiny.InfoEventOnly Or Logs.Msg.LogFile.LogDestiny.OutputDebug
                Dim clIDT As IXRERIA.Melvotix.Data.ImportText = Nothing
                Dim clIDT_s As IXRERIA.Melvotix.Data.dcDI_settings = Nothing
                Dim ReimportIdx As IXRERIA.MelvoTix.Data.NewIDXdata = Nothing
                Dim dtConvert As System.Array = Nothing
                Try
                    RaiseEvent Info(LANG.Language.ModLang.TXT("Preparing to Import Data"))
                    Try
                        clIDT_s = New IXRERIA.Melvotix.Data.dcDI_settings
                        AddHandler clIDT_s.Info, AddressOf RaiseInfoEvent
                        dtConvert = clIDT_s.ConvertXlsToTxt(GlobalName, GlobalName)
                    Catch exth As Threading.ThreadAbortException
                    Catch ex As Exception
                        Logs.Msg.MsgLogBox.MsgBox(ex, False)
                        ' Exit Sub still runs the enclosing Finally, which clears handlers and
                        ' deletes any converted files.
                        Exit Sub
                    Finally
                        RemoveHandler clIDT_s.Info, AddressOf RaiseInfoEvent
                        clIDT_s.Dispose()
                        clIDT_s = Nothing
                    End Try
                    clIDT = New IXRERIA.Melvotix.Data.ImportText
                    AddHandler clIDT.ProgresInfo, AddressOf RaiseInfoEvent
                    AddHandler clIDT.ProgressStarted, AddressOf StartProcessBarEvent
                    AddHandler clIDT.ProgressFinished, AddressOf EndProcessBarEvent
                    AddHandler clIDT.BulkInsertDataTable, AddressOf RaiseInfoEvent
                    AddHandler clIDT.DeleteDataTable, AddressOf RaiseInfoEvent
                    AddHandler clIDT.ProgressPercent, AddressOf ProgressPercentProgress
                    Try
                        Dim success As Int64 = clIDT.ImportText(GlobalName, SubSetName, False)
                        ' A non-zero result from ImportText ends the import without the metadata
                        ' sync, but the Finally still deletes the temporary text files.
                        If success <> 0 Then Exit Sub
                    Catch exth As Threading.ThreadAbortException
                    Catch ex As Exception
                        Logs.Msg.MsgLogBox.MsgBox(ex, False)
                    End Try
                    Try
                        ReimportIdx = New IXRERIA.MelvoTix.Data.NewIDXdata(New SqlConnection(Melvotix.Registration.SqlConstr(Melvotix.Registration.TimeOut.Short)))
                        AddHandler ReimportIdx.Info, AddressOf RaiseInfoEvent
                        ReimportIdx.SinchronizeMetadata("1111")
                    Catch exth As Threading.ThreadAbortException
                    Catch ex As Exception
                        Logs.Msg.MsgLogBox.MsgBox(ex, False)
                    End Try
                Catch exth As Threading.ThreadAbortException
                Catch ex As Exception
                    Logs.Msg.MsgLogBox.MsgBox(ex, False)
                Finally
                    RemoveHandler clIDT.ProgresInfo, AddressOf RaiseInfoEvent
                    RemoveHandler clIDT.ProgressStarted, AddressOf StartProcessBarEvent
                    RemoveHandler clIDT.ProgressFinished, AddressOf EndProcessBarEvent
                    RemoveHandler clIDT.BulkInsertDataTable, AddressOf RaiseInfoEvent
                    RemoveHandler clIDT.DeleteDataTable, AddressOf RaiseInfoEvent
                    RemoveHandler clIDT.ProgressPercent, AddressOf ProgressPercentProgress
                    clIDT = Nothing
                    If ReimportIdx IsNot Nothing Then
                        RemoveHandler ReimportIdx.Info, AddressOf RaiseInfoEvent
                    End If
                    ReimportIdx = Nothing
                    Try
                        ' ConvertXlsToTxt returns the temporary file paths, and they are deleted
                        ' whether the import worked or not.
                        If IsArray(dtConvert) Then
                            For i As Int32 = 0 To UBound(dtConvert)
                                If File.Exists(dtConvert(i)) Then
                                    File.Delete(dtConvert(i))
                                End If
                            Next
                        End If
                        dtConvert = Nothing
                    Catch exth As Threading.ThreadAbortException
                    Catch ex As Exception
                    End Try
                End Try
            Catch exth As Threading.ThreadAbortException
                Throw exth
            Catch ex As Exception
            End Try
            ' Any remaining Excel is also killed after an import of source type 1 or 5.
            If (ID_SourceType = 1 OrElse
                ID_SourceType = 5) AndAlso
        MSExcel.Helper.DetectExcel() Then
                MSExcel.Helper.KillExcel()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads the WebAPI settings row for the global name and source name, plus the smallest
    ''' TableSheet name. It downloads each URL as a JSON array of objects and merges the results.
    ''' The data is flattened, wrapped as XML, and imported into Excel, which saves it as an xlsx
    ''' workbook at Path2Json. If no settings row exists, Rows(0) throws and the catch reports the
    ''' error.
    ''' </summary>
    Private Shared Sub GetWebAPIData(ByVal globalName As String, ByVal subSetName As String)
        Dim sqlStr As String = "select * from tblDI_WebAPI where GlobalName = @GlobalName and SourceName = @SourceName"
        Dim sqlStrHeader As String = "SELECT MIN(TableSheet) as TableSheet  " _
                & " FROM [tblDI_FileProps]" _
                & " where GlobalName=@GlobalName" _
                & " and SourceName=@SourceName"
        Dim App As Excel.Application = Nothing
        Dim objBook As Excel.Workbook = Nothing
        Dim objSheet As Excel.Worksheet = Nothing
        Dim DsDI_WebAPI As New DataSet
        Dim daDI_WebAPI As New SqlClient.SqlDataAdapter
        Dim DsDI_FileProps As New DataSet
        Dim daDI_FileProps As New SqlClient.SqlDataAdapter
        Dim Json As String = ""
        Dim Sheet As String = ""
        Dim ListOflink As Collections.Generic.IEnumerable(Of Newtonsoft.Json.Linq.JObject) = Nothing
        Dim links As Collections.Generic.IEnumerable(Of Newtonsoft.Json.Linq.JObject) = Nothing
        Try
            Using connection As New SqlClient.SqlConnection(Melvotix.Registration.SqlConstr(Melvotix.Registration.TimeOut.Long))
                connection.Open()
                daDI_WebAPI.SelectCommand = New SqlClient.SqlCommand(sqlStr, connection)
                daDI_WebAPI.SelectCommand.Parameters.AddWithValue("@GlobalName", If(globalName, ""))
                daDI_WebAPI.SelectCommand.Parameters.AddWithValue("@SourceName", If(subSetName, ""))
                daDI_WebAPI.Fill(DsDI_WebAPI)
                daDI_FileProps.SelectCommand = New SqlClient.SqlCommand(sqlStrHeader, connection)
                daDI_FileProps.SelectCommand.Parameters.AddWithValue("@GlobalName", If(globalName, ""))
                daDI_FileProps.SelectCommand.Parameters.AddWithValue("@SourceName", If(subSetName, ""))
                daDI_FileProps.Fill(DsDI_FileProps)
                If Not IsDBNull(DsDI_FileProps.Tables(0).Rows(0)("TableSheet")) Then
                    Sheet = DsDI_FileProps.Tables(0).Rows(0)("TableSheet")
                End If
                connection.Close()
            End Using

            Dim ws As DataRow = DsDI_WebAPI.Tables(0).Rows(0)


            Dim w1 As New WebClient With {.Proxy = Nothing}
            ' Headers are stored as name=value pairs separated by semicolons. A pair without an
            ' equals sign fails on h(1) and is skipped.
            If Not String.IsNullOrEmpty(ws("Headers")) Then
                For Each header As String In ws("Headers").Split(";")
                    Try
                        Dim h() = header.Split("=")
                        w1.Headers.Add(h(0).Trim, h(1).Trim)
                    Catch ex As Exception
                        Debug.Print(ex.Message)
                    End Try
                Next
            End If
            w1.Encoding = System.Text.Encoding.UTF8
            ' The old output is deleted first, so SaveAs later writes a new file at the same path.
            If IO.File.Exists(ws("Path2Json")) Then
                IO.File.Delete(ws("Path2Json"))
            End If
            Dim PathXml As String = IO.Path.ChangeExtension(ws("Path2Json"), "xml")
            ' URLs are separated by semicolons, with at most 1000 parts and empty entries dropped.
            ' A link that fails to download or parse is only written to debug output, and the
            ' remaining links still run.
            For Each link In ws("URL").Split(";", 1000, StringSplitOptions.RemoveEmptyEntries)
                Try
                    Dim jsonReturn = ""
                    If String.IsNullOrEmpty(link) Then Continue For
                    jsonReturn = w1.DownloadString(New Uri(link))
                    If String.IsNullOrEmpty(jsonReturn) Then Continue For
                    links = JsonConvert.DeserializeObject(Of Collections.Generic.IEnumerable(Of JObject))(jsonReturn)
                    If IsNothing(ListOflink) Then
                        ListOflink = links
                    Else
                        ' Concat is lazy, so the merged sequence refers to the JObjects already
                        ' parsed, and the removals below change those same objects.
                        ListOflink = ListOflink.Concat(links)
                    End If
                Catch ex As Exception
                    Debug.Print(ex.Message)
                End Try
            Next
            ' Property tokens whose HasValues is False are collected into a list first and removed
            ' afterwards, because removing them while Descendants is still enumerating would
            ' change the tree mid-walk.
            Dim ValueList As List(Of JToken) = ListOflink.Descendants _
    .Where(Function(attr) (attr.Type = JTokenType.Property AndAlso
               Not CType(attr, JProperty).HasValues)).ToList()
            ValueList.ForEach(Sub(attr)
                                  Try
                                      attr.Remove()
                                  Catch ex As Exception

                                  End Try
                              End Sub)
            ' Each property whose path contains a dot and whose value has no child tokens is
            ' copied onto its parent object. The new key is the property's path with dots turned
            ' into underscores. The original properties are removed in a second pass.
            Dim FieldsList As List(Of JToken) = ListOflink.DescendantsAndSelf _
      .Where(Function(attr) (attr.Type = JTokenType.Property AndAlso
             attr.Path.Contains(".") AndAlso
             Not IsNothing(attr.Parent) AndAlso
             Not CType(attr, JProperty).Value.HasValues)).Cast(Of JToken).ToList()
            FieldsList.ForEach(Sub(d As JToken)
                                   Dim prop As JProperty = CType(d, JProperty)
                                   d.Parent(prop.Path.Replace(".", "_")) = prop.Value
                               End Sub)
            FieldsList.ForEach(Sub(d As JToken)
                                   Try
                                       d.Remove()
                                   Catch ex As Exception

                                   End Try
                               End Sub)
            Json = JsonConvert.SerializeObject(ListOflink)
            ' Wrapping the array as records.record makes the XML document have one root element
            ' named records and one record element per JSON object, which Excel's XML list import
            ' can read.
            Dim p1 As XmlDocument = JsonConvert.DeserializeXmlNode("{records:{record:" & Json & "}}")
            Dim p As XmlDocument = New XmlDocument
            p.LoadXml(p1.InnerXml)
            p.Save(PathXml)
            App = New Microsoft.Office.Interop.Excel.Application
            App.Visible = True
            App.DisplayAlerts = False
            ' xlXmlLoadImportToList loads the XML as a table. The workbook is then saved in xlsx
            ' format under the Path2Json name, with the sheet renamed when a TableSheet name was
            ' found.
            objBook = App.Workbooks.OpenXML(
        Filename:=PathXml,
        LoadOption:=Microsoft.Office.Interop.Excel.XlXmlLoadOption.xlXmlLoadImportToList
        )
            If Not String.IsNullOrEmpty(Sheet) Then CType(objBook.ActiveSheet, Excel.Worksheet).Name = Sheet
            objBook.CheckCompatibility = False
            objBook.Windows.Item(1).WindowState = Excel.XlWindowState.xlNormal
            objBook.SaveAs(Filename:=ws("Path2Json"), FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook)
            objBook.Close()
            App.Quit()

        Catch ex As Exception
            Debug.Print(ex.Message)
            Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
            ' The Finally releases the COM objects in the order sheet, book, application. objSheet
            ' is never assigned in this method, so it is skipped.
            If Not IsNothing(objSheet) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(objSheet)
                objSheet = Nothing
            End If
            If Not IsNothing(objBook) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(objBook)
                objBook = Nothing
            End If
            If Not IsNothing(App) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(App)
                App = Nothing
            End If
            GC.Collect()
        End Try
    End Sub
    ''' <summary>
    ''' Copies a DataTable into a worksheet with column names in row 1 and values from row 2, using
    ''' a single Range assignment. VB array bounds are upper bounds, so objData has one spare row
    ''' and column. For 3 rows and 2 columns the array is 4 by 3, while the range A2:B4 takes only
    ''' its top-left 3 by 2 part.
    ''' </summary>
    Private Shared Sub DataTableToExcel(ByVal dt As DataTable, ByVal ws As Microsoft.Office.Interop.Excel.Worksheet, _
    Optional ByVal TabName As String = "")
        Try
            If Not IsNothing(dt) AndAlso dt.Rows.Count Then
                If Not IsNothing(ws) Then
                    Dim objData(dt.Rows.Count, dt.Columns.Count) As Object
                    Dim i As Integer
                    Dim j As Integer
                    For i = 0 To dt.Rows.Count - 1
                        For j = 0 To dt.Columns.Count - 1
                            objData(i, j) = dt.Rows(i).Item(j)
                        Next
                    Next
                    If Not String.IsNullOrEmpty(TabName) Then ws.Name = TabName
                    j = 0
                    For Each dc As DataColumn In dt.Columns
                        ws.Cells(1, j + 1) = dc.ColumnName
                        j += 1
                    Next
                    ws.Range(ws.Cells(2, 1), ws.Cells(dt.Rows.Count + 1, dt.Columns.Count)).Value = objData

                End If
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the refresh failures gathered by RefreshXls in one message. The Finally clears the
    ''' list even when nothing was shown or the display failed.
    ''' </summary>
    Private Shared Sub ReportFailedRefreshes()
        Try
            Dim failedList = String.Join(vbCrLf, FailedRefreshList)
            If FailedRefreshList.Count > 0 Then
                RaiseEvent Info("Exceptions in refresh summary:" & vbCrLf & failedList)
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(failedList, MsgBoxStyle.Exclamation, "Failed to refresh:")

            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
        Finally
            FailedRefreshList.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Delegates the check to DataUtilities and forwards its status messages. isLinked is not
    ''' passed on, and False is always given instead.
    ''' </summary>
    Public Shared Sub ReportDateExceptionsInData(ByVal GlobalName As String, Optional ByVal isLinked As Boolean = False)
        RaiseEvent Info(vbCrLf)
        RaiseEvent Info(vbCrLf)
        RaiseEvent Info("Checking wrong dates in OLAP data")

        Dim dateUtilities = New DateDefinitionControls.DataUtilities()
        RemoveHandler dateUtilities.WriteStatus, AddressOf RaiseInfoEvent
        AddHandler dateUtilities.WriteStatus, AddressOf RaiseInfoEvent

        dateUtilities.ReportDateExceptionsInData(GlobalName, False)

    End Sub

    ''' <summary>
    ''' Reads ZZZ_LastOlapData, finds the columns whose type name contains Date, and builds one
    ''' query per column, joined with UNION. Each query returns Firma, AccName and all date columns
    ''' for dates that are missing from tblDates. The result is written tab-separated to
    ''' DateExceptions.csv and shown. When GlobalName is RunNow and that file already exists, the
    ''' stored report is shown without querying.
    ''' </summary>
    Public Shared Sub ReportDateExceptionsInDataDepricated(ByVal GlobalName As String, Optional ByVal isLinked As Boolean = False)
        Dim connection As SqlClient.SqlConnection = Nothing
        Dim ds As New DataSet
        Dim dataAdapter As New SqlClient.SqlDataAdapter
        Dim stB As New StringBuilder
        Dim lstColumns As New List(Of String)
        Dim sPath As String = Melvotix.Registration.WorkPath & "\Log\"
        Dim sFileName As String = sPath & "DateExceptions.csv"
        Dim report As String = ""
        Dim sqlStr As String = "SELECT  * FROM  tblDataDates where dates not in (select date from  OPENDATASOURCE ('Microsoft.ACE.OLEDB.12.0', 'Data Source=C:\Melvotix17\Hdemo\MetaData\Date.xlsx;Extended Properties=Excel 12.0' )...[Date$])"
        Dim sqlBase As String = "select distinct Firma,AccName,{0} from tblDataDates dd inner join tblOlapAccounts oa on oa.Id_Data =dd.ID_Data and oa.ID_File = dd.ID_File inner join ZZZ_LastOlapData z on dates = {1}
                                        where   dates not in (select date from tblDates)"
        sqlStr = "select  * from ZZZ_LastOlapData"
        Try

            If Not Directory.Exists(sPath) Then Directory.CreateDirectory(sPath)
            If Not ((GlobalName = "RunNow") AndAlso File.Exists(sFileName)) Then
                connection = New SqlClient.SqlConnection()
                connection.ConnectionString = Melvotix.Registration.SqlConstr(Melvotix.Registration.TimeOut.Long)
                connection.Open()
                dataAdapter = New SqlClient.SqlDataAdapter
                dataAdapter.SelectCommand = New SqlClient.SqlCommand(sqlStr, connection)
                dataAdapter.Fill(ds)


                lstColumns = ds.Tables(0).Columns.Cast(Of DataColumn).Where(Function(dc) (dc.DataType.Name.Contains("Date"))).Select(Function(dc1) "[" & dc1.Caption & "]").ToList
                sqlStr = ""
                For Each column As String In lstColumns
                    ' With date columns D1 and D2, each part selects Firma, AccName, [D1], [D2].
                    ' The first part joins on dates = [D1] and the second on dates = [D2].
                    Dim sqlRun As String = String.Format(sqlBase, String.Join(",", lstColumns), column)
                    If Not String.IsNullOrEmpty(sqlStr) Then
                        sqlStr += vbCrLf & " UNION "
                    End If
                    sqlStr += sqlRun
                Next
                dataAdapter.SelectCommand.CommandText = sqlStr
                RaiseEvent Info("SQL to find date exceptions: " & sqlStr)
                ds.Tables.Clear()
                dataAdapter.Fill(ds)
                ' An empty result deletes any earlier report, so a later RunNow query runs again.
                If ds.Tables(0).Rows.Count = 0 Then
                    RaiseEvent Info(LANG.Language.ModLang.TXT("No exceptions in dates found."))
                    File.Delete(sFileName)
                Else
                    stB.AppendLine(String.Join(vbTab, ds.Tables(0).Columns.OfType(Of DataColumn).Select(Function(c) c.ColumnName())))
                    For Each dr As DataRow In ds.Tables(0).Rows
                        stB.AppendLine(String.Join(vbTab, dr.ItemArray))
                    Next
                    report = stB.ToString()
                    File.WriteAllText(sFileName, report)
                End If
            Else
                report = File.ReadAllText(sFileName)
            End If
            If Not String.IsNullOrEmpty(report) Then
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(report, MsgBoxStyle.Exclamation)
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
        Finally
            If Not IsNothing(connection) AndAlso
                connection.State = ConnectionState.Open Then
                connection.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Gets the schema from the first 10 rows of ZZZ_LastOlapData. For each date-typed column it
    ''' builds a select of rows whose value is missing from tblDates. These are joined with UNION
    ''' ALL, and the outer select distinct then removes rows that failed on more than one column.
    ''' Rows found are shown tab-separated.
    ''' </summary>
    Public Shared Sub ReportDateExceptionsInDataFull(ByVal GlobalName As String, Optional ByVal isLinked As Boolean = False)
        Dim connection As SqlClient.SqlConnection = Nothing
        Dim ds As New DataSet
        Dim dataAdapter As New SqlClient.SqlDataAdapter
        Dim stB As New StringBuilder
        Dim lstColumns As New List(Of String)
        Dim sqlStr As String = "select top 10 * from ZZZ_LastOlapData"
        Dim sqlBase As String = "select * from  ZZZ_LastOlapData where  {0} not in (select date from tblDates)"
        Try

            connection = New SqlClient.SqlConnection()
            connection.ConnectionString = Melvotix.Registration.SqlConstr(Melvotix.Registration.TimeOut.Long)
            connection.Open()
            dataAdapter = New SqlClient.SqlDataAdapter
            dataAdapter.SelectCommand = New SqlClient.SqlCommand(sqlStr, connection)
            dataAdapter.Fill(ds)
            sqlStr = ""
            For Each column As DataColumn In ds.Tables(0).Columns
                If column.DataType.Name.Contains("Date") Then
                    Dim sqlRun As String = String.Format(sqlBase, "[" & column.ColumnName & "]")
                    If Not String.IsNullOrEmpty(sqlStr) Then
                        sqlStr += vbCrLf & " UNION ALL "
                    End If
                    sqlStr += sqlRun
                End If
            Next
            ds.Tables.Clear()
            dataAdapter.SelectCommand.CommandText = "select distinct * from (" & sqlStr & ") t"
            dataAdapter.Fill(ds)
            If ds.Tables(0).Rows.Count = 0 Then
                RaiseEvent Info(LANG.Language.ModLang.TXT("No exceptions found in dates."))
            Else
                stB.AppendLine(String.Join(vbTab, ds.Tables(0).Columns.OfType(Of DataColumn).Select(Function(c) c.ColumnName())))
                For Each dr As DataRow In ds.Tables(0).Rows
                    stB.AppendLine(String.Join(vbTab, dr.ItemArray))
                Next
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(stB.ToString(), MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
        Finally
            If Not IsNothing(connection) AndAlso
                connection.State = ConnectionState.Open Then
                connection.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' RefreshData adds the names of failed refreshes to the shared FailedRefreshList, which a
    ''' later ReportFailed task shows. A False result is only written to debug output. A thread
    ''' abort is rethrown from the outer handler.
    ''' </summary>
    Private Shared Sub RefreshXls(ByVal gName As String)
        Try
            Dim clRef As MSExcel.RefreshXls = Nothing
            Try
                clRef = New MSExcel.RefreshXls()
                AddHandler clRef.RefreshInfo, AddressOf RaiseInfoEvent
                If Not clRef.RefreshData(gName, FailedRefreshList) Then
                    Debug.Print(gName & " failed.")
                End If
            Catch ex As Threading.ThreadAbortException
            Catch ex As Exception
                Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                RemoveHandler clRef.RefreshInfo, AddressOf RaiseInfoEvent
                clRef = Nothing
                GC.Collect()
                GC.WaitForPendingFinalizers()
            End Try
        Catch ex As Threading.ThreadAbortException
            Throw ex
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Kills any running Excel and starts a new visible, non-interactive Excel in ViewModel.XLApp.
    ''' It gets a new ViewModel, retrying once if that throws, and runs the flat transform for
    ''' GlobalName in script mode. The result is "OK" or "". Any exception comes back as a new
    ''' exception with only the global name in its message.
    ''' </summary>
    Private Shared Function runFlatPlan(ByVal GlobalName As String, Optional ByVal isKillExcelWhenFinished As Boolean = True) As String
        Dim success As String = ""
        ' A Static local in a Shared method is one variable for every call. The handler is removed
        ' before it is added so that a ViewModel reused from an earlier call never gets two
        ' subscriptions.
        Static flatVM As ComToolsFlatExtension.ViewModel = Nothing
        Try
            If MSExcel.Helper.DetectExcel() Then MSExcel.Helper.KillExcel()
            ComToolsFlatExtension.ViewModel.XLApp = New Microsoft.Office.Interop.Excel.Application
            ComToolsFlatExtension.ViewModel.XLApp.Visible = True
            ComToolsFlatExtension.ViewModel.XLApp.Interactive = False
            Try
                flatVM = ComToolsFlatExtension.ViewModel.GetInstanceNonSingleton(Nothing)
                flatVM.ConsolodatedPage = GlobalName.Trim
            Catch ex As Exception
                flatVM = ComToolsFlatExtension.ViewModel.GetInstanceNonSingleton(Nothing)
                flatVM.ConsolodatedPage = GlobalName.Trim
            End Try
            RemoveHandler flatVM.WriteStatus, AddressOf RaiseInfoEvent
            AddHandler flatVM.WriteStatus, AddressOf RaiseInfoEvent
            flatVM.IsScriptMode = True
            flatVM.RunSoonTransformToFlat(False)
            If Not flatVM.IsRunSucceed Then
                ' The Finally reads this parameter, so a failed transform leaves Excel open even
                ' when the caller asked for it to be killed.
                isKillExcelWhenFinished = False
                success = ""
                Return success
            Else
                success = "OK"
                Return success
            End If
        Catch ex As Exception
            Throw New Exception("Failed proceed " & GlobalName)
        Finally
            Try
                RemoveHandler flatVM.WriteStatus, AddressOf RaiseInfoEvent
                ' When Excel is to be killed, each workbook is closed without saving, the COM
                ' object is released and Excel is killed. Otherwise Excel is left running, with
                ' interaction and the normal cursor restored.
                If isKillExcelWhenFinished AndAlso
        MSExcel.Helper.DetectExcel() Then
                    If Not IsNothing(ComToolsFlatExtension.ViewModel.XLApp) Then
                        For Each wb In ComToolsFlatExtension.ViewModel.XLApp.Workbooks
                            wb.Close(False)
                        Next
                        System.Runtime.InteropServices.Marshal.ReleaseComObject(ComToolsFlatExtension.ViewModel.XLApp)
                        ComToolsFlatExtension.ViewModel.XLApp = Nothing
                    End If
                    flatVM = Nothing
                    MSExcel.Helper.KillExcel()
                Else
                    ComToolsFlatExtension.ViewModel.XLApp.Interactive = True
                    ComToolsFlatExtension.ViewModel.XLApp.Cursor = Excel.XlMousePointer.xlDefault
                End If
            Catch ex As Exception
                Debug.Print("bad final cleaning for flat")
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Runs the - task
    ''' </summary>
    ''' <param name="GlobalName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function runCommand(ByVal GlobalName As String) As String
        Try
            Dim rn As IXRERIA.RunBatch.ExecuteCmd = Nothing
            Try
                RaiseEvent Info("Start")
                rn = New IXRERIA.RunBatch.ExecuteCmd
                Return rn.readDataAndExecute(GlobalName)
            Catch ex As ApplicationException
                RaiseEvent Info(ex.ToString)
                If CType(IXRERIA.RunBatch.clDConnection.StopCmdBatchOnErr, Boolean) Then
                End If
                Return ex.ToString
            Finally
                rn = Nothing
            End Try
        Catch ex As Exception
            Return ex.ToString
        End Try
    End Function
    ''' <summary>
    ''' Runs the - task
    ''' </summary>
    ''' <param name="GlobalName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function runSendMail(ByVal GlobalName As String) As String
        Dim returnStatus As String = ""
        Try
            Dim rn As New IXRERIA.SendMailList.SendMail
            returnStatus = rn.sendmail(GlobalName).ToString
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex.ToString())
        Finally
        End Try
        Return returnStatus
    End Function

    ''' <summary>
    ''' Runs the - task
    ''' </summary>
    ''' <param name="GlobalName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function runZipxls(ByVal GlobalName As String) As String
        Dim returnStatus As String = ""
        Try
            If MSExcel.Helper.DetectExcel() Then MSExcel.Helper.KillExcel()
            Dim rn As New IXRERIA.XlsPivot.ZipActions
            returnStatus = rn.runZip(GlobalName).ToString
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex.ToString())
        Finally
            If MSExcel.Helper.DetectExcel() Then MSExcel.Helper.KillExcel()
        End Try
        Return returnStatus
    End Function

    ''' <summary>
    ''' Runs the - task
    ''' </summary>
    ''' <param name="GlobalName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function runPDFToXls(ByVal GlobalName As String) As String
        Dim returnStatus As String = "OK"
        returnStatus = ""
        Try
            If MSExcel.Helper.DetectExcel() Then MSExcel.Helper.KillExcel()
            Dim rn As New IXRERIA.XlsPivot.ZipActions
            returnStatus = rn.runPDfToXLs(GlobalName).ToString
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex.ToString())
        Finally
            If MSExcel.Helper.DetectExcel() Then MSExcel.Helper.KillExcel()
        End Try
        Return returnStatus
    End Function

    ''' <summary>
    ''' Runs the - task
    ''' </summary>
    ''' <param name="GlobalName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function runExcelKill(ByVal GlobalName As String) As String
        Dim returnStatus As String = "OK"
        Try
            Try
                Dim lst As List(Of Process) = Process.GetProcesses.Where(Function(p) p.ProcessName.ToLower.StartsWith("microsoft excel") OrElse p.ProcessName.ToLower.EndsWith("excel")).ToList

                ' Returning on an empty list also keeps lst.Count - 1 from going below zero for
                ' the unsigned loop counter.
                If IsNothing(lst) OrElse lst.Count = 0 Then Return returnStatus
                Dim current As String = New WindowsPrincipal(WindowsIdentity.GetCurrent()).Identity.Name
                For i As UInteger = 0 To lst.Count - 1
                    Try
                        ' Reading the owner of another user's process can throw. That process is
                        ' only logged and the loop goes on with the next one.
                        Dim user As String = GetProcessUser(lst(i))
                        Logs.Msg.MsgLogBox.LogWrite("process user: " & user)
                        Logs.Msg.MsgLogBox.LogWrite("current user: " & current)
                        Logs.Msg.MsgLogBox.LogWrite("domain: " & Environment.UserDomainName)
                        Dim cmd As String = "taskkill /f /pid " & lst(i).Id
                        Logs.Msg.MsgLogBox.LogWrite(cmd)
                        If current.EndsWith(user) OrElse
        user.EndsWith(current) Then
                            Logs.Msg.MsgLogBox.LogWrite("inside if")
                            lst(i).Kill()
                            Shell(cmd, AppWinStyle.Hide, True, -1)
                        End If
                    Catch ex As Exception
                        Logs.Msg.MsgLogBox.LogWrite(ex)
                        Debug.Write(ex.Message)
                    End Try
                Next i
            Catch ex As Exception
                Debug.Print(ex.Message)
                Logs.Msg.MsgLogBox.LogWrite(ex)
            End Try
        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)
            returnStatus = ""
        End Try
        Return returnStatus
    End Function

    ''' <summary>
    ''' Win32 call that opens a process access token, used by GetProcessUser.
    ''' </summary>
    <DllImport("advapi32.dll", SetLastError:=True)>
    Private Shared Function OpenProcessToken(ByVal ProcessHandle As IntPtr, ByVal DesiredAccess As Integer, ByRef TokenHandle As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Closes the token handle that OpenProcessToken returned.
    ''' </summary>
    <DllImport("kernel32.dll", SetLastError:=True)>
    Private Shared Function CloseHandle(ByVal hObject As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Opens the process token with query access and returns the owner as a DOMAIN\name string from
    ''' WindowsIdentity. A failed open throws Win32Exception built from the last Win32 error. The
    ''' token handle is closed in Finally whenever one was obtained.
    ''' </summary>
    Friend Shared Function GetProcessUser(ByVal proc As Process) As String
        Const TOKEN_QUERY As Integer = 8
        Dim token As IntPtr = IntPtr.Zero
        Try
            If Not OpenProcessToken(proc.Handle, TOKEN_QUERY, token) Then
                Throw New System.ComponentModel.Win32Exception()
            End If
            Using wi As New WindowsIdentity(token)
                Return wi.Name
            End Using
        Finally
            If token <> IntPtr.Zero Then CloseHandle(token)
        End Try
    End Function

    ''' <summary>
    ''' Runs the - task
    ''' </summary>
    ''' <param name="GlobalName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function runExcelHeaders(ByVal GlobalName As String) As String
        Dim returnStatus As String = "OK"
        Dim xlHeader As XLHeaderFreezer.ViewModel = Nothing
        Try
            xlHeader = New XLHeaderFreezer.ViewModel()
            If Not xlHeader.FreezeExcelHeaders(GlobalName) Then
                returnStatus = ""
            End If
            If MSExcel.Helper.DetectExcel() Then MSExcel.Helper.KillExcel()
        Catch ex As Exception
            Logs.Msg.MsgLogBox.LogWrite(ex)
            returnStatus = ""
        Finally
            xlHeader = Nothing
        End Try
        Return returnStatus
    End Function
    ''' <summary>
    ''' Runs the - task
    ''' </summary>
    ''' <param name="GlobalName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function runTikReports(ByVal GlobalName As String) As String
        Dim returnStatus As String = "OK"
        returnStatus = ""
        Dim tikRun As IXRERIA.xlTIKaddin12.ClRunTik
        Try
            If MSExcel.Helper.DetectExcel() Then MSExcel.Helper.KillExcel()
            tikRun = New IXRERIA.xlTIKaddin12.ClRunTik
            tikRun.runTikAsMacro(GlobalName)
        Catch ex As Exception
            Logs.Msg.MsgLogBox.MsgBox(ex.ToString())
        Finally
            tikRun = Nothing
            If MSExcel.Helper.DetectExcel() Then MSExcel.Helper.KillExcel()
        End Try
        Return returnStatus
    End Function
End Class
