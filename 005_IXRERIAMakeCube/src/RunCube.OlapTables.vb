' Fills the OLAP tables for one cube set by queueing stored procedures on two
' ExecuteNonQueryAsyncronic runners and then running them, while writing a timed text report into
' strReport. The first runner gets the fill procedures, chosen by the Strongs rows of
' tblCrCActivities for the set and by UseGl2Mode. The second runner gets the UpdateEmpty name
' procedures, and both its queueing and its run are skipped when ReadFromData is set. Progress
' reaches the caller through updateStatusBar, which raises WriteStatus or WriteToForm depending on
' bScriptMode. Two smaller helpers count the distinct money groups of the set and empty a named
' table unless KeepTemporaryTables is set.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Data.SqlTypes
Imports IXRERIA.DefineCube.DsSettings
Imports IXRERIA.Melvotix
Imports IXRERIA.Logs


Partial Public Class RunCube

#Region "Olap Tables"

    ''' <summary>
    ''' Returns 0 when the queued procedures ran, and 1 when one of them or the inner block failed
    ''' and the error was logged. An exception reaching the outer catch leaves the default 0.
    ''' </summary>
    Function CreateOlapTables() As Long

        Dim Str As New System.Text.StringBuilder
        ' Append(" "c, 5) gives five spaces, which indent every line of the report.
        Dim spc = Str.Append(" "c, 5).ToString
        Dim cmd As SqlCommand = Nothing
        Try
            ' Runner 1 collects the fill procedures and runner 2 the name-update procedures.
            ' Nothing is executed until ExecuteNonQueries is called near the end, so the Add calls
            ' below only fix what each runner receives and in which order.
            Dim ExecuteNonQueryAsyncronic1 As New ExecuteNonQueryAsyncronic
            Dim ExecuteNonQueryAsyncronic2 As New ExecuteNonQueryAsyncronic
            ' Both runners report their progress through updateStatusBar, so their messages go to
            ' the script or the form in the same way as this method's own messages.
            AddHandler ExecuteNonQueryAsyncronic1.Info, AddressOf updateStatusBar
            AddHandler ExecuteNonQueryAsyncronic2.Info, AddressOf updateStatusBar

            Dim cnn As SqlConnection = New SqlConnection(Registration.SqlConstr(Registration.TimeOut.LongRunning))
            Try


                If cnn.State = ConnectionState.Closed Then
                    cnn.Open()
                End If

                ' strReport is reset here, so it holds only the report of this call.
                strReport = ""
                Dim t1 As DateTime
                Dim t2 As DateTime
                Dim cmd2 As SqlCommand
                Dim diffResult As Long
                Dim elapsedTime As TimeSpan

                strReport &= vbCrLf & spc & "Run Procedure :" & "FilltblOlapAccounts"
                t1 = Now
                strReport &= vbCrLf & spc & "Starting: " & t1
                cmd2 = Nothing
                Try
                    ' The SqlCommand only gets a name, timeout and type and is disposed in
                    ' Finally. The runner is given a CommandInfo holding the procedure name, its
                    ' caption from LANG and an optional parameter.
                    cmd2 = New SqlCommand("FilltblOlapAccounts", cnn)
                    cmd2.CommandTimeout = Registration.TimeOutLong
                    cmd2.CommandType = CommandType.StoredProcedure

                    ExecuteNonQueryAsyncronic1.CommandDetails.Add(New CommandInfo("FilltblOlapAccounts", LANG.Language.ModLang.TXT("FilltblOlapAccounts", Nothing), Nothing))
                Catch ex As ThreadAbortException
                    ' An abort is passed up so the general handler below does not show it as an
                    ' ordinary error.
                    Throw ex
                Catch ex As Exception
                    ' Other errors while queueing are only shown, and the method goes on without
                    ' this procedure.
                    Msg.MsgLogBox.MsgBox(ex, False)
                Finally
                    cmd2.Dispose()
                    cmd2 = Nothing
                End Try
                t2 = Now
                ' DateDiff counts whole seconds and TimeSpan splits them: 3725 s gives 1 h 2 min 5
                ' s, which TimeSerial shows as 01:02:05. Hours leaves out days, so 90000 s (1 day
                ' 1 h) shows as 01:00:00. These timings cover only the queueing step. The
                ' procedures run later and are timed in the FilltblOlapNumeric section.
                diffResult = DateDiff(DateInterval.Second, t1, t2)

                elapsedTime = New TimeSpan(0, 0, diffResult)

                strReport &= vbCrLf & spc & "Finished: " & t2
                strReport &= vbCrLf & spc & "Elapsed Time: " & TimeSerial(elapsedTime.Hours, elapsedTime.Minutes, elapsedTime.Seconds)
                Dim CmdText As New System.Text.StringBuilder

                ' With ReadFromData set, runner 2 stays empty here and is also not run further
                ' down.
                If Not ReadFromData Then
                    t1 = Now

                    strReport &= vbCrLf & spc & "--------------------------------"
                    strReport &= vbCrLf & spc & "Run Procedure :" & "UpdateEmptyAccountName"

                    strReport &= vbCrLf & spc & "Starting: " & t1
                    cmd = New SqlCommand("UpdateEmptyAccountName", cnn)
                    cmd.CommandTimeout = Registration.TimeOutLong
                    cmd.CommandType = CommandType.StoredProcedure

                    ExecuteNonQueryAsyncronic2.CommandDetails.Add(New CommandInfo("UpdateEmptyAccountName", LANG.Language.ModLang.TXT("UpdateEmptyAccountName", Nothing), Nothing))

                    cmd.Dispose()
                    t2 = Now
                    diffResult = DateDiff(DateInterval.Second, t1, t2)

                    elapsedTime = New TimeSpan(0, 0, diffResult)

                    strReport &= vbCrLf & spc & "Finished: " & t2
                    strReport &= vbCrLf & spc & "Elapsed Time: " & TimeSerial(elapsedTime.Hours, elapsedTime.Minutes, elapsedTime.Seconds)
                End If

                With ClSetCube.DsSetts.tblCrCActivities
                    ' Doubling single quotes keeps the set name a literal inside the DataView
                    ' filter, so a set name A'B becomes 'A''B'. Rows with Strongs = 0 for the set
                    ' cause the account stronger fill to be queued.
                    .DefaultView.RowFilter = " Strongs = 0 AND SetName ='" & Replace(Setname, "'", "''") & "'"
                    If .DefaultView.Count > 0 Then
                        t1 = Now

                        strReport &= vbCrLf & spc & "--------------------------------"
                        strReport &= vbCrLf & spc & "Run Procedure :" & "FilltblOlapAccStronger2"

                        strReport &= vbCrLf & spc & "Starting: " & t1
                        cmd = New SqlCommand("FilltblOlapAccStronger2", cnn)
                        cmd.CommandTimeout = Registration.TimeOutLong
                        cmd.CommandType = CommandType.StoredProcedure

                        ExecuteNonQueryAsyncronic1.CommandDetails.Add(New CommandInfo("FilltblOlapAccStronger2", LANG.Language.ModLang.TXT("FilltblOlapAccStronger2", Nothing), Nothing))

                        cmd.Dispose()
                        t2 = Now
                        diffResult = DateDiff(DateInterval.Second, t1, t2)

                        elapsedTime = New TimeSpan(0, 0, diffResult)

                        strReport &= vbCrLf & spc & "Finished: " & t2
                        strReport &= vbCrLf & spc & "Elapsed Time: " & TimeSerial(elapsedTime.Hours, elapsedTime.Minutes, elapsedTime.Seconds)

                        t1 = Now
                        If Not ReadFromData Then
                            strReport &= vbCrLf & spc & "--------------------------------"
                            strReport &= vbCrLf & spc & "Running : " & "UpdateEmptyAccStrongerName"

                            strReport &= vbCrLf & spc & "Starting: " & t1
                            cmd = New SqlCommand("UpdateEmptyAccStrongerName", cnn)
                            cmd.CommandTimeout = Registration.TimeOutLong
                            cmd.CommandType = CommandType.StoredProcedure
                            ExecuteNonQueryAsyncronic2.CommandDetails.Add(New CommandInfo("UpdateEmptyAccStrongerName", LANG.Language.ModLang.TXT("UpdateEmptyAccStrongerName", Nothing), Nothing))

                            cmd.Dispose()
                            t2 = Now
                            strReport &= vbCrLf & spc & LANG.Language.ModLang.TXT("Finished", Nothing) & " : " & t2

                            diffResult = DateDiff(DateInterval.Second, t1, t2)

                            elapsedTime = New TimeSpan(0, 0, diffResult)

                            strReport &= vbCrLf & spc & LANG.Language.ModLang.TXT("Elapsed Time", Nothing) & " : " & TimeSerial(elapsedTime.Hours, elapsedTime.Minutes, elapsedTime.Seconds)
                        End If
                    End If

                    'FilltblOlapActStronger2GL2
                    .DefaultView.RowFilter = " Strongs = 1 AND SetName ='" & Replace(Setname, "'", "''") & "'"
                    ' The filter on the shared tblCrCActivities view is replaced with Strongs = 1,
                    ' and the view keeps this filter after the method returns.
                    If .DefaultView.Count > 0 Then
                        ' UseGl2Mode chooses the GL2 variant of the activity fill. Both variants
                        ' take the unassigned activity code from settings.
                        If UseGl2Mode Then
                            ' FirstAccX stays 0 when the set has no rows in tblCrcAccount.
                            Dim FirstAccX As Object = 0

                            strReport &= vbCrLf & spc & "--------------------------------"
                            ' Item(0).Item(0) is the first column of the first row in the
                            ' tblCrcGlobalSettings view. With no rows the indexer throws, and the
                            ' outer handler then returns 1.
                            strReport += vbCrLf & spc & "Run Procedure :" & "FilltblOlapActStronger2GL2(" & ClSetCube.DsSetts.tblCrcGlobalSettings.DefaultView.Item(0).Item(0) & ")"

                            t1 = Now
                            strReport &= vbCrLf & spc & "Starting: " & t1
                            cmd = New SqlCommand("FilltblOlapActStronger2GL2", cnn)
                            Dim parm As New SqlParameter("@UnAsignedActCode", SqlDbType.NVarChar)
                            parm.Value = ClSetCube.DsSetts.tblCrcGlobalSettings.DefaultView.Item(0).Item(0)
                            cmd.Parameters.Add(New SqlParameter("@UnAsignedActCode", SqlDbType.NVarChar)).Value = ClSetCube.DsSetts.tblCrcGlobalSettings.DefaultView.Item(0).Item(0)

                            With ClSetCube.DsSetts.tblCrcAccount.DefaultView
                                .RowFilter = "SetName = '" & Replace(Setname, "'", "''") & "'"
                                If .Count > 0 Then
                                    ' Sorting ascending puts the smallest Filter_AccX first: for
                                    ' values 7, 3 and 12, FirstAccX becomes 3. The tblCrcAccount
                                    ' view keeps this filter and sort afterwards.
                                    .Sort = "Filter_AccX ASC"
                                    FirstAccX = .Item(0)("Filter_AccX")
                                End If
                            End With
                            cmd.Parameters.Add(New SqlParameter("@firstAccx", SqlDbType.Int)).Value = FirstAccX


                            cmd.CommandTimeout = Registration.TimeOutLong
                            cmd.CommandType = CommandType.StoredProcedure
                            ' parm carries @UnAsignedActCode to the runner together with the
                            ' CommandInfo.
                            ExecuteNonQueryAsyncronic1.CommandDetails.Add(New CommandInfo("FilltblOlapActStronger2GL2", LANG.Language.ModLang.TXT("FilltblOlapActStronger2GL2", Nothing), parm))

                        Else
                            strReport &= vbCrLf & spc & "--------------------------------"
                            strReport += vbCrLf & spc & "Run Procedure :" & "FilltblOlapActStronger2(" & ClSetCube.DsSetts.tblCrcGlobalSettings.DefaultView.Item(0).Item(0) & ")"

                            t1 = Now
                            strReport &= vbCrLf & spc & "Starting: " & t1
                            cmd = New SqlCommand("FilltblOlapActStronger2", cnn)
                            Dim parm As New SqlParameter("@UnAsignedActCode", SqlDbType.NVarChar)
                            parm.Value = ClSetCube.DsSetts.tblCrcGlobalSettings.DefaultView.Item(0).Item(0)
                            cmd.Parameters.Add(New SqlParameter("@UnAsignedActCode", SqlDbType.NVarChar)).Value = ClSetCube.DsSetts.tblCrcGlobalSettings.DefaultView.Item(0).Item(0)
                            cmd.CommandTimeout = Registration.TimeOutLong
                            cmd.CommandType = CommandType.StoredProcedure

                            ExecuteNonQueryAsyncronic1.CommandDetails.Add(New CommandInfo("FilltblOlapActStronger2", LANG.Language.ModLang.TXT("FilltblOlapActStronger2", Nothing), parm))
                        End If

                        ' One Dispose covers the command built in whichever branch ran.
                        cmd.Dispose()
                        t2 = Now
                        diffResult = DateDiff(DateInterval.Second, t1, t2)

                        elapsedTime = New TimeSpan(0, 0, diffResult)

                        strReport &= vbCrLf & spc & "Finished: " & t2
                        strReport &= vbCrLf & spc & "Elapsed Time: " & TimeSerial(elapsedTime.Hours, elapsedTime.Minutes, elapsedTime.Seconds)

                        If Not ReadFromData Then
                            strReport &= vbCrLf & spc & "--------------------------------"
                            strReport &= vbCrLf & spc & "Running : " & "UpdateEmptyActStrongerName"
                            t1 = Now
                            strReport &= vbCrLf & spc & "Starting: " & t1
                            cmd = New SqlCommand("UpdateEmptyActStrongerName", cnn)
                            cmd.CommandTimeout = Registration.TimeOutLong
                            cmd.CommandType = CommandType.StoredProcedure
                            ExecuteNonQueryAsyncronic2.CommandDetails.Add(New CommandInfo("UpdateEmptyActStrongerName", LANG.Language.ModLang.TXT("UpdateEmptyActStrongerName", Nothing), Nothing))

                            cmd.Dispose()
                            t2 = Now
                            diffResult = DateDiff(DateInterval.Second, t1, t2)

                            elapsedTime = New TimeSpan(0, 0, diffResult)

                            strReport &= vbCrLf & spc & "Finished: " & t2
                            strReport &= vbCrLf & spc & "Elapsed Time: " & TimeSerial(elapsedTime.Hours, elapsedTime.Minutes, elapsedTime.Seconds)
                        End If
                    End If
                End With
                ' FilltblOlapNumeric
                strReport &= vbCrLf & spc & "--------------------------------"
                strReport &= vbCrLf & spc & "Running : " & "FilltblOlapNumeric"
                t1 = Now
                strReport &= vbCrLf & spc & "Starting: " & t1
                ' The run of both runners sits inside this timed block, so the time reported for
                ' FilltblOlapNumeric spans every queued procedure.
                Try
                    cmd = New SqlCommand("FilltblOlapNumeric", cnn)
                    cmd.CommandTimeout = Registration.TimeOutLong
                    cmd.CommandType = CommandType.StoredProcedure

                    ExecuteNonQueryAsyncronic1.CommandDetails.Add(New CommandInfo("FilltblOlapNumeric", LANG.Language.ModLang.TXT("FilltblOlapNumeric", Nothing), Nothing))

                    ' Runner 1 finishes its fill procedures before runner 2 starts, so the name
                    ' updates always follow the fills.
                    ExecuteNonQueryAsyncronic1.ExecuteNonQueries()
                    If Not ReadFromData Then
                        ExecuteNonQueryAsyncronic2.ExecuteNonQueries()
                    End If
                    t2 = Now

                    diffResult = DateDiff(DateInterval.Second, t1, t2)

                    elapsedTime = New TimeSpan(0, 0, diffResult)

                    strReport &= vbCrLf & spc & "Finished: " & t2
                    strReport &= vbCrLf & spc & "Elapsed Time: " & TimeSerial(elapsedTime.Hours, elapsedTime.Minutes, elapsedTime.Seconds)
                    strReport &= vbCrLf & spc & "--------------------------------"
                Catch ex As ThreadAbortException
                    Throw ex
                Catch ex As Exception
                    ' The error goes to the outer handler, which logs it, shows it and returns 1.
                    Throw
                Finally
                    ' cmd here is the FilltblOlapNumeric command.
                    cmd.Dispose()
                    cmd = Nothing
                End Try
                cnn.Close()
                updateStatusBar("Finishing : " & "FilltblOlapxxxx")
                ' The result is 1 when either runner reports Failed after its run, otherwise 0.
                CreateOlapTables = If(ExecuteNonQueryAsyncronic1.Failed OrElse ExecuteNonQueryAsyncronic2.Failed, 1, 0)
            Catch ex As ThreadAbortException
                Throw ex
            Catch ex As Exception
                ' The full exception text goes to the log before the message box is shown.
                WriteToLog(ex.ToString)
                Msg.MsgLogBox.MsgBox(ex, False)
                CreateOlapTables = 1
            Finally
                Try
                    ' A failure while disposing is only logged with a beep, so it does not replace
                    ' the result already set.
                    cnn.Dispose()
                Catch ex1 As Exception
                    Beep()
                    Msg.MsgLogBox.LogWrite(ex1)
                End Try

                cnn = Nothing
                cmd = Nothing
            End Try
        Catch ex As ThreadAbortException
            Throw ex
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
        ' A full collection and finalizer pass run after the long database work, even when the
        ' outer catch handled an error.
        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()
    End Function
    ''' <summary>
    ''' Routes a status text to the script or the form. It is also the handler for both runners'
    ''' Info events.
    ''' </summary>
    Public Sub updateStatusBar(ByVal strStatus As String)
        If bScriptMode Then
            RaiseEvent WriteStatus(strStatus)
        Else
            RaiseEvent WriteToForm(strStatus)
        End If
    End Sub
    ''' <summary>
    ''' Returns the number of distinct MoneyGroup values in tblCrCMeasures for the current set. It
    ''' also returns 0 after showing an error, so a caller cannot tell a failure from a set with no
    ''' groups.
    ''' </summary>
    Function CompareGroupInMeasures() As Integer
        Try
            Using cn As New SqlClient.SqlConnection(Registration.SqlConstr(Registration.TimeOut.Normal))
                If cn.State = ConnectionState.Closed Then cn.Open()
                Using comm As New SqlClient.SqlCommand
                    comm.CommandType = CommandType.Text
                    comm.Connection = cn
                    comm.CommandText = "SELECT  COUNT( DISTINCT MoneyGroup) AS Expr1  FROM tblCrCMeasures  WHERE   (SetName = @SetName)"
                    ' A Nothing set name is sent as an empty string, which matches only rows whose
                    ' SetName is empty.
                    comm.Parameters.AddWithValue("@SetName", If(Setname, String.Empty))
                    ' COUNT always returns one row, and Option Strict Off lets the Object from
                    ' ExecuteScalar convert to Integer implicitly.
                    Dim ReturnCode As Integer = comm.ExecuteScalar
                    cn.Close()
                    Return ReturnCode
                End Using
            End Using
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Empties a table in the registered database when it exists as a user table. Nothing happens
    ''' when KeepTemporaryTables is set or when no such table exists.
    ''' </summary>
    Private Sub TruncateTable(ByVal TblName As String)
        If KeepTemporaryTables Then Exit Sub
        Dim cn As New SqlConnection(Registration.SqlConstr(Registration.TimeOut.Normal))
        Try
            ' Inside the brackets "]" is doubled, and inside the N'...' literal single quotes are
            ' doubled as well. For a name a]b, the batch checks object_id(N'[dbo].[a]]b]') and
            ' truncates [dbo].[a]]b].
            Dim sqlcom As String = " USE [" + Registration.SQLDBName + "]  if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[" & Replace(Replace(TblName, "]", "]]"), "'", "''") & "]') and OBJECTPROPERTY(id, N'IsUserTable') = 1)  Truncate table [dbo].[" & Replace(TblName, "]", "]]") & "]"
            Dim comm As New SqlCommand(sqlcom, cn)
            comm.CommandTimeout = Registration.TimeOutLong
            cn.Open()
            Dim I As Integer = comm.ExecuteNonQuery
        Catch ex As Exception
            ' Errors are shown in a message box and not rethrown, so the caller goes on as if the
            ' table had been emptied.
            System.Windows.Forms.MessageBox.Show(ex.ToString)
        Finally
            ' The connection is closed and disposed whether or not the truncate succeeded.
            If cn.State = ConnectionState.Open Then cn.Close()
            cn.Dispose()
            cn = Nothing
        End Try
    End Sub

#End Region

End Class
