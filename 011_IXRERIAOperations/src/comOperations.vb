' Loads, edits and saves scheduled operations in a SQL Server database, and turns each schedule
' into a list of dated upcoming runs. The constructor tests the connection, has three helper
' components create their auxiliary tables, and sets every adapter command's timeout.
' DsOperationSchedules1 is the shared working copy: the Fill methods load it, AddSet and DeleteSet
' change it in memory, AddPendingRows reads it to rebuild DsPendingOperationSchedules2, and
' SaveChanges writes its changes back in one transaction. A fill must run before pending rows are
' computed or changes are saved, since each later step reads what the last fill loaded.
Imports IXRERIA.Melvotix.Registration
Imports IXRERIA.Logs.Msg

''' <summary>
''' Designer-based component whose adapters, commands, connection and datasets are fields created by
''' InitializeComponent; every method below works on those shared fields.
''' </summary>
Public Class comOperations
    Inherits System.ComponentModel.Component
#Region " */ New "
    ''' <summary>
    ''' Registering with the container lets the container dispose this component along with its
    ''' other members.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()
        Container.Add(Me)
    End Sub
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' make sure connection is ok
        Dim strConn As String
        ' The first attempt uses the standard-timeout connection string; the one-minute string is
        ' used only if this attempt fails.
        strConn = IXRERIA.Melvotix.Registration.SqlConstr(IXRERIA.Melvotix.Registration.TimeOut.Standard)

        Dim cRefreshPlan As RefreshPlan = Nothing
        Dim sqlConnection1 As SqlClient.SqlConnection = Nothing
        Dim cRunBatch As IXRERIA.RunBatch.ComandBatch = Nothing
        Dim cSendMailList As IXRERIA.SendMailList.SendMail = Nothing
        Try
            sqlConnection1 = New SqlClient.SqlConnection(strConn)
            sqlConnection1.Open()
            ' check aux tables exists
            cRunBatch = New IXRERIA.RunBatch.ComandBatch
            ' All three helpers get the same open connection, and a failure in any of them sends
            ' control to the retry below, where no table creation is attempted.
            cRunBatch.createTables(sqlConnection1)
            cRefreshPlan = New RefreshPlan
            cRefreshPlan.createTables(sqlConnection1)
            cSendMailList = New IXRERIA.SendMailList.SendMail
            cSendMailList.createTables(sqlConnection1)
            sqlConnection1.Close()
        Catch ex As System.Exception
            If Not sqlConnection1 Is Nothing Then sqlConnection1.Dispose()
            ' The retry only opens and closes a connection. If it succeeds, construction goes on
            ' with the one-minute string, even if the table creation above did not finish.
            strConn = IXRERIA.Melvotix.Registration.SqlConstr(IXRERIA.Melvotix.Registration.TimeOut.OneMinute)
            Try
                sqlConnection1 = New SqlClient.SqlConnection(strConn)
                sqlConnection1.Open()
                sqlConnection1.Close()
            Catch ex1 As Exception
                MsgLogBox.MsgBox(New Exception(IXRERIA.LANG.Language.ModLang.TXT("Unable to connect to database", Nothing) & ControlChars.NewLine & strConn), False)
                ' With no database reachable, the constructor returns early. conMelvotixDB keeps
                ' its designer string and no command timeouts are set.
                Return
            End Try
        Finally
            ' Runs on success and on the retried path. The helper components exist only for table
            ' creation, so they are released here.
            sqlConnection1.Dispose()
            If Not cRefreshPlan Is Nothing Then cRefreshPlan.Dispose()
            If Not cRunBatch Is Nothing Then cRunBatch.Dispose()
            cSendMailList = Nothing
        End Try
        ' strConn holds whichever string last opened successfully, so the shared connection and
        ' every adapter use that timeout variant.
        conMelvotixDB.ConnectionString = strConn
        ' Command timeouts are set separately from the connection string's timeout, which only
        ' governs opening the connection.
        SqlSelectCommand1.CommandTimeout = TimeOutShort
        SqlSelectCommand2.CommandTimeout = TimeOutShort
        SqlSelectCommand3.CommandTimeout = TimeOutShort
        SqlSelectCommand4.CommandTimeout = TimeOutShort
        SqlSelectCommand5.CommandTimeout = TimeOutShort
        SqlSelectCommand6.CommandTimeout = TimeOutShort
        SqlSelectCommand7.CommandTimeout = TimeOutShort
        SqlSelectCommand8.CommandTimeout = TimeOutShort
        SqlSelectCommand9.CommandTimeout = TimeOutShort

        SqlInsertCommand1.CommandTimeout = TimeOutShort
        SqlInsertCommand2.CommandTimeout = TimeOutShort
        SqlInsertCommand3.CommandTimeout = TimeOutShort
        SqlInsertCommand4.CommandTimeout = TimeOutShort
        SqlInsertCommand5.CommandTimeout = TimeOutShort
        SqlInsertCommand6.CommandTimeout = TimeOutShort
        SqlInsertCommand7.CommandTimeout = TimeOutShort
        SqlInsertCommand8.CommandTimeout = TimeOutShort
        SqlInsertCommand9.CommandTimeout = TimeOutShort

        SqlUpdateCommand1.CommandTimeout = TimeOutShort
        SqlUpdateCommand2.CommandTimeout = TimeOutShort
        SqlUpdateCommand3.CommandTimeout = TimeOutShort
        SqlUpdateCommand4.CommandTimeout = TimeOutShort
        SqlUpdateCommand5.CommandTimeout = TimeOutShort
        SqlUpdateCommand6.CommandTimeout = TimeOutShort
        SqlUpdateCommand7.CommandTimeout = TimeOutShort
        SqlUpdateCommand8.CommandTimeout = TimeOutShort

        SqlDeleteCommand1.CommandTimeout = TimeOutShort
        SqlDeleteCommand2.CommandTimeout = TimeOutShort
        SqlDeleteCommand3.CommandTimeout = TimeOutShort
        SqlDeleteCommand4.CommandTimeout = TimeOutShort
        SqlDeleteCommand5.CommandTimeout = TimeOutShort
        SqlDeleteCommand6.CommandTimeout = TimeOutShort
        SqlDeleteCommand7.CommandTimeout = TimeOutShort
        SqlDeleteCommand8.CommandTimeout = TimeOutShort
        SqlDeleteCommand9.CommandTimeout = TimeOutShort

    End Sub

#End Region

#Region " Methods "
    ''' <summary>
    ''' Clears the settings dataset and refills each lookup table in turn. A database error in any
    ''' of these Fill calls is not caught here and reaches the caller.
    ''' </summary>
    Public Sub FillRunSettings()
        DsRunSettings1.Clear()
        daCubes.Fill(DsRunSettings1.tblCrCCreateCube)
        daDI_Global.Fill(DsRunSettings1.tblDI_Global)
        daDI_DL.Fill(DsRunSettings1.tblDI_SourceName)
        daDelete.Fill(DsRunSettings1.tblDeleteData)
        DaRefreshXls.Fill(DsRunSettings1.VwRefreshxlsNameList)
        DaRunBatch.Fill(DsRunSettings1.tblRunBatchHeader)
        daFlatPlan.Fill(DsRunSettings1.tblRefreshPlan)
        daSendMail.Fill(DsRunSettings1.tblMailGroup)
        DaZipFile.Fill(DsRunSettings1.tblZipXlsHeader)
        DaPDFToExcel.Fill(DsRunSettings1.tblConvertToPDFHeader)
        DaTikReports.Fill(DsRunSettings1.tbltikReports)

        Dim xml As IXRERIA.IDX.ExportIDX
        Try
            xml = New IXRERIA.IDX.ExportIDX
            ' The IDX dataset field is replaced with whatever XmlData returns for the current
            ' database name. On an error the message is shown and the field keeps its previous
            ' value.
            dsImpExpIDX1 = xml.XmlData(SQLDBName)
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            xml = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Order matters: AddPendingRows expands whatever schedules FilldaOperations has just loaded.
    ''' </summary>
    Public Sub FillScheduledData()
        FilldaOperations()
        AddPendingRows()
    End Sub
    ''' <summary>
    ''' Loads every schedule header and every detail row, unfiltered, into the shared dataset.
    ''' </summary>
    Public Sub FilldaOperations()
        DsOperationSchedules1.Clear()
        daOperationsGlobal.Fill(DsOperationSchedules1.tblOperationsMain)
        daOperationsDetails.Fill(DsOperationSchedules1.tblOperationDetails)
    End Sub
    ''' <summary>
    ''' Loads only the schedule whose GlobalName matches. It runs filtered copies of the two select
    ''' commands and puts the originals back afterwards.
    ''' </summary>
    Public Sub FilldaOperations(ByVal GlobalName As String)
        Dim d1 As SqlClient.SqlCommand
        Dim d2 As SqlClient.SqlCommand
        Dim d1Old As SqlClient.SqlCommand = Nothing
        Dim d2Old As SqlClient.SqlCommand = Nothing

        Try
            DsOperationSchedules1.Clear()
            ' Clones are edited so the designer's command text is never changed; only the
            ' adapter's SelectCommand reference is swapped for the duration of the fill.
            d1 = daOperationsGlobal.SelectCommand.Clone
            d1Old = daOperationsGlobal.SelectCommand
            d2 = daOperationsDetails.SelectCommand.Clone
            d2Old = daOperationsDetails.SelectCommand

            Dim strSQL1 As New System.Text.StringBuilder(d1.CommandText)
            ' The WHERE clause goes just before " ORDER BY". If the command text lacks that
            ' phrase, IndexOf returns -1, Insert throws, and the error is shown with nothing
            ' filled after the Clear.
            strSQL1.Insert(strSQL1.ToString.IndexOf(" ORDER BY"), " WHERE " & DsOperationSchedules1.tblOperationsMain.GlobalNameColumn.ColumnName & " = @GlobalName")
            Dim strSQL2 As New System.Text.StringBuilder(d2.CommandText)
            ' The details query is filtered by the column name taken from the main table, so this
            ' works only while both tables name that column the same.
            strSQL2.Insert(strSQL2.ToString.IndexOf(" ORDER BY"), " WHERE " & DsOperationSchedules1.tblOperationsMain.GlobalNameColumn.ColumnName & " = @GlobalName")

            d1.CommandText = strSQL1.ToString
            d2.CommandText = strSQL2.ToString
            ' Each clone needs its own parameter because it carries a separate parameter
            ' collection.
            d1.Parameters.AddWithValue("@GlobalName", GlobalName)
            d2.Parameters.AddWithValue("@GlobalName", GlobalName)

            daOperationsGlobal.SelectCommand = d1
            daOperationsDetails.SelectCommand = d2
            daOperationsGlobal.Fill(DsOperationSchedules1.tblOperationsMain)
            daOperationsDetails.Fill(DsOperationSchedules1.tblOperationDetails)
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            ' Restoring the originals in Finally keeps later unfiltered fills and SaveChanges
            ' working on the designer commands, whether or not the fill succeeded.
            daOperationsGlobal.SelectCommand = d1Old
            daOperationsDetails.SelectCommand = d2Old
        End Try
    End Sub

    ''' <summary>
    ''' Each read rebuilds the pending table from the current contents of DsOperationSchedules1, so
    ''' repeated reads repeat the full expansion.
    ''' </summary>
    Public ReadOnly Property GettblPendingData() As dsOperationSchedules.tblOperationsMainDataTable
        Get
            AddPendingRows()
            Return DsPendingOperationSchedules2.tblOperationsMain
        End Get
    End Property

    Public Sub FillPending()
        AddPendingRows()
    End Sub
    ''' <summary>
    ''' Expands each loaded schedule into one header row per upcoming run, with copies of its detail
    ''' rows. The result is written to DsPendingOperationSchedules2, sorted by start time. RunIDs
    ''' are numbered 0, 1, 2, … across all schedules, so each generated run gets its own key.
    ''' </summary>
    Private Sub AddPendingRows()
        Try
            Dim dspen As dsOperationSchedules = Nothing
            Try
                dspen = New dsOperationSchedules
                Dim Rows As dsOperationSchedules.tblOperationsMainRow
                Dim Rows1 As dsOperationSchedules.tblOperationDetailsRow

                Dim mRunID As Integer
                For Each row As dsOperationSchedules.tblOperationsMainRow In DsOperationSchedules1.tblOperationsMain.Rows
                    Dim ts As TimeSpan = TimeSpan.Zero
                    ' The repeat unit picks the step size, and an empty RepeatType counts as days.
                    ' An unknown type leaves the step at zero, so every generated run gets the
                    ' same start time.
                    Select Case Trim(row.RepeatType).ToUpper
                        Case "D", ""
                            ts = New TimeSpan(row.RepeatTypeUnits, 0, 0, 0)
                        Case "H"
                            ts = New TimeSpan(0, row.RepeatTypeUnits, 0, 0)
                        Case "M"
                            ts = New TimeSpan(0, 0, row.RepeatTypeUnits, 0)
                        Case "S"
                            ts = New TimeSpan(0, 0, 0, row.RepeatTypeUnits)
                        Case Else
                    End Select
                    ' RepeatTimes 0 means the schedule produces no runs.
                    If row.RepeatTimes = 0 Then Continue For

                    Dim sd As DateTime = row.StartDateTime
                    Dim rt As Int16 = row.RepeatTimes
                    ' RepeatTimes -1 means repeat without limit. The start moves forward by whole
                    ' steps until it is no longer in the past, then a fixed 400 runs are
                    ' generated. Example: start 08:00, hourly, now 09:30 gives runs at 10:00,
                    ' 11:00, and so on.
                    If row.RepeatTimes = -1 Then
                        If ts.Ticks > 0 Then
                            Do While sd < Now
                                sd = sd.Add(ts)
                            Loop
                        End If
                        rt = 400
                    End If

                    ' For a positive count, past occurrences still use up iterations. For example,
                    ' RepeatTimes 3 every 2 hours from 08:00 with now at 09:00 skips 08:00 and
                    ' yields 10:00 and 12:00. A negative count other than -1 runs this loop zero
                    ' times.
                    For i As Int16 = 1 To rt
                        If sd > Now OrElse row.RepeatTimes = -1 Then
                            Rows = dspen.tblOperationsMain.NewtblOperationsMainRow
                            With Rows
                                .BeginEdit()
                                .RunID = mRunID
                                .GlobalName = row.GlobalName
                                .StartDateTime = sd
                                ' The copy stores how many repetitions remain after this run; in
                                ' the example above, 10:00 gets 1 and 12:00 gets 0.
                                If row.RepeatTimes > 0 Then
                                    .RepeatTimes = row.RepeatTimes - i
                                Else
                                    .RepeatTimes = row.RepeatTimes
                                End If
                                .RepeatType = row.RepeatType
                                .RepeatTypeUnits = row.RepeatTypeUnits
                                .EndEdit()
                                dspen.tblOperationsMain.AddtblOperationsMainRow(Rows)
                            End With
                            ' Each detail row is copied with the run's RunID, so the relation
                            ' links it to the matching generated header.
                            For Each row1 As dsOperationSchedules.tblOperationDetailsRow In row.GettblOperationDetailsRows
                                Rows1 = dspen.tblOperationDetails.NewtblOperationDetailsRow

                                With Rows1
                                    .BeginEdit()
                                    .RunID = mRunID
                                    .GlobalName = row1.GlobalName
                                    .OperationType = row1.OperationType
                                    .OperationOrder = row1.OperationOrder
                                    .OperationName = row1.OperationName
                                    .OperationDetail1 = row1.OperationDetail1
                                    .OperationDetail2 = row1.OperationDetail2
                                    .OperationDetail3 = row1.OperationDetail3
                                    .EndEdit()
                                    dspen.tblOperationDetails.AddtblOperationDetailsRow(Rows1)
                                End With
                            Next
                            ' Advances only when a run was actually added, so skipped past
                            ' occurrences use no RunID.
                            mRunID += 1

                        End If
                        ' The step is added even when the occurrence was skipped, so the next
                        ' iteration tests the next scheduled time.
                        sd = sd.Add(ts)
                    Next
                Next
                ' The working set is marked unchanged before copying, so the copies below start
                ' from a clean state.
                dspen.tblOperationsMain.AcceptChanges()
                dspen.tblOperationDetails.AcceptChanges()
                DsPendingOperationSchedules2.Clear()
                ' Select with an empty filter and StartDateTime as the sort copies every header in
                ' chronological order. Details are copied right after their header, which keeps
                ' the parent row present before its children.
                For Each r As dsOperationSchedules.tblOperationsMainRow In dspen.tblOperationsMain.Select("", dspen.tblOperationsMain.StartDateTimeColumn.ColumnName)
                    Dim r1 As dsOperationSchedules.tblOperationsMainRow = Me.DsPendingOperationSchedules2.tblOperationsMain.NewtblOperationsMainRow
                    ' Copying ItemArray copies values, so the pending dataset shares no rows with
                    ' the disposed working set.
                    r1.ItemArray = r.ItemArray
                    Me.DsPendingOperationSchedules2.tblOperationsMain.AddtblOperationsMainRow(r1)
                    For Each r2 As dsOperationSchedules.tblOperationDetailsRow In r.GettblOperationDetailsRows
                        Dim r22 As dsOperationSchedules.tblOperationDetailsRow = Me.DsPendingOperationSchedules2.tblOperationDetails.NewtblOperationDetailsRow
                        r22.ItemArray = r2.ItemArray
                        Me.DsPendingOperationSchedules2.tblOperationDetails.AddtblOperationDetailsRow(r22)
                    Next
                Next
                Me.DsPendingOperationSchedules2.tblOperationsMain.AcceptChanges()
                Me.DsPendingOperationSchedules2.tblOperationDetails.AcceptChanges()
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            Finally
                dspen.Dispose()
            End Try
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Public Sub FillAccXActXObsNamesData()
        Try
            DsAccXActXObsNames1.Clear()
            daAccX.Fill(DsAccXActXObsNames1.tblIDXAccX)
            daActX.Fill(DsAccXActXObsNames1.tblIDXActX)
            daObsNames.Fill(DsAccXActXObsNames1.tblIDXObsName)
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the changed rows of DsOperationSchedules1 to the database in one transaction. When
    ''' there are no changes, GetChanges returns Nothing and the method does nothing.
    ''' </summary>
    Public Sub SaveChanges()
        Dim trns As SqlClient.SqlTransaction = Nothing
        Dim DsResults As dsOperationSchedules = New dsOperationSchedules
        Dim DsErrors As dsOperationSchedules = New dsOperationSchedules

        ' The adapters update this change copy. The shared dataset is marked accepted only after
        ' every update succeeds, so after a failure it keeps its changes for a later retry.
        DsResults = DsOperationSchedules1.GetChanges
        If Not DsResults Is Nothing Then
            Try
                conMelvotixDB.Open()
                trns = conMelvotixDB.BeginTransaction

                ' SqlClient requires every command run on a connection with an open transaction to
                ' be enlisted in it, so all six commands get trns.
                daOperationsGlobal.InsertCommand.Transaction = trns
                daOperationsGlobal.UpdateCommand.Transaction = trns
                daOperationsGlobal.DeleteCommand.Transaction = trns
                daOperationsDetails.InsertCommand.Transaction = trns
                daOperationsDetails.UpdateCommand.Transaction = trns
                daOperationsDetails.DeleteCommand.Transaction = trns

                ' Order of steps: details are deleted before their headers, headers are inserted
                ' before their details, and then updates run. This keeps child rows from outliving
                ' or preceding their parent while a parent-child constraint is in force.
                daOperationsDetails.Update(DsResults.tblOperationDetails.Select("", "", DataViewRowState.Deleted))
                daOperationsGlobal.Update(DsResults.tblOperationsMain.Select("", "", DataViewRowState.Deleted))
                daOperationsGlobal.Update(DsResults.tblOperationsMain.Select("", "", DataViewRowState.Added))
                daOperationsDetails.Update(DsResults.tblOperationDetails.Select("", "", DataViewRowState.Added))
                daOperationsGlobal.Update(DsResults.tblOperationsMain.Select("", "", DataViewRowState.ModifiedCurrent))
                daOperationsDetails.Update(DsResults.tblOperationDetails.Select("", "", DataViewRowState.ModifiedCurrent))
                DsOperationSchedules1.AcceptChanges()
            Catch ex1 As DBConcurrencyException
                If Not trns Is Nothing Then
                    trns.Rollback()
                    trns = Nothing
                End If
                MsgLogBox.MsgBox(ex1.ToString)
            Catch ex As Exception
                If Not trns Is Nothing Then
                    trns.Rollback()
                    trns = Nothing
                End If
                MsgLogBox.LogWrite(ex)
                MsgLogBox.LogWrite(conMelvotixDB.DataSource & ";" & conMelvotixDB.Database)
                MsgLogBox.LogWrite(daOperationsGlobal.InsertCommand.Connection.DataSource & " daOperationsGlobal.InsertCommand TimeOut: " & daOperationsGlobal.InsertCommand.CommandTimeout)
                MsgLogBox.LogWrite(daOperationsGlobal.UpdateCommand.Connection.DataSource & " daOperationsGlobal.UpdateCommand TimeOut: " & daOperationsGlobal.UpdateCommand.CommandTimeout)
                MsgLogBox.LogWrite(daOperationsGlobal.DeleteCommand.Connection.DataSource & " daOperationsGlobal.DeleteCommand TimeOut: " & daOperationsGlobal.DeleteCommand.CommandTimeout)

                MsgLogBox.LogWrite(daOperationsDetails.InsertCommand.Connection.DataSource & " daOperationsDetails.InsertCommand TimeOut: " & daOperationsDetails.InsertCommand.CommandTimeout)
                MsgLogBox.LogWrite(daOperationsDetails.UpdateCommand.Connection.DataSource & " daOperationsDetails.UpdateCommand TimeOut: " & daOperationsDetails.UpdateCommand.CommandTimeout)
                MsgLogBox.LogWrite(daOperationsDetails.DeleteCommand.Connection.DataSource & " daOperationsDetails.DeleteCommand TimeOut: " & daOperationsDetails.DeleteCommand.CommandTimeout)
                Throw ex
            Finally
                ' Commit happens here, not in the Try. It runs only after a full success. Both
                ' Catch blocks roll back and clear trns first, so nothing is committed on those
                ' paths.
                If Not trns Is Nothing Then
                    trns.Commit()
                    trns = Nothing
                End If
                conMelvotixDB.Close()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Deletes by the row's GlobalName, so only that name is used from the passed row.
    ''' </summary>
    Public Sub DeleteSet(ByVal OperationsMainRow As dsOperationSchedules.tblOperationsMainRow)
        DeleteSet(OperationsMainRow.GlobalName)
    End Sub

    ''' <summary>
    ''' Deletes the schedule header with RunID -1 and the given name, then saves at once. If no such
    ''' row exists, SaveChanges still runs and writes whatever other changes are pending.
    ''' </summary>
    Public Sub DeleteSet(ByVal TaskName As String)
        Try
            With DsOperationSchedules1
                .tblOperationDetails.BeginInit()
                .tblOperationsMain.BeginInit()
                Dim OperationsMainRow As dsOperationSchedules.tblOperationsMainRow = DsOperationSchedules1.tblOperationsMain.FindByRunIDGlobalName(-1, TaskName)
                If Not OperationsMainRow Is Nothing Then
                    OperationsMainRow.Delete()
                End If
                .tblOperationsMain.EndInit()
                .tblOperationDetails.EndInit()

            End With
            ' Unlike AddSet, this saves right away, so the deletion and any earlier unsaved edits
            ' are committed together.
            SaveChanges()
        Catch ex As Exception
            MsgLogBox.MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Merges one header and one detail row into the shared dataset, updating a match by key or
    ''' adding the row. Nothing is written to the database until SaveChanges.
    ''' </summary>
    Public Sub AddSet(ByVal OperationsMainRow As dsOperationSchedules.tblOperationsMainRow, ByVal OperationDetailsRow As dsOperationSchedules.tblOperationDetailsRow)
        Try

            ' Matches on RunID and GlobalName. When a match is found, only the four schedule
            ' fields are copied.
            Dim dr As dsOperationSchedules.tblOperationsMainRow = Me.DsOperationSchedules1.tblOperationsMain.FindByRunIDGlobalName(OperationsMainRow.RunID, OperationsMainRow.GlobalName)
            With DsOperationSchedules1.tblOperationsMain
                .BeginInit()
                If Not dr Is Nothing Then
                    ' Each field is assigned only when it differs, so a row with no real change is
                    ' not marked modified and is left out of GetChanges.
                    If Not OperationsMainRow.StartDateTime.Equals(dr.StartDateTime) Then dr.StartDateTime = OperationsMainRow.StartDateTime
                    If Not OperationsMainRow.RepeatTimes.Equals(dr.RepeatTimes) Then dr.RepeatTimes = OperationsMainRow.RepeatTimes
                    If Not OperationsMainRow.RepeatType.Equals(dr.RepeatType) Then dr.RepeatType = OperationsMainRow.RepeatType
                    If Not OperationsMainRow.RepeatTypeUnits.Equals(dr.RepeatTypeUnits) Then dr.RepeatTypeUnits = OperationsMainRow.RepeatTypeUnits
                Else
                    ' The passed row itself is added, so it must be a new, detached row of this
                    ' table; a row that already belongs to a table makes the add throw, and that
                    ' error is shown.
                    .AddtblOperationsMainRow(OperationsMainRow)
                End If
                .EndInit()
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            ' If the header step fails, the detail row is not merged, so no detail is added
            ' without its header.
            Exit Sub
        End Try

        Try
            ' Detail rows are matched on a five-part key. When a match is found, only the three
            ' detail fields can change.
            Dim dr As dsOperationSchedules.tblOperationDetailsRow = Me.DsOperationSchedules1.tblOperationDetails.FindByRunIDGlobalNameOperationOrderOperationTypeOperationName(OperationDetailsRow.RunID, OperationDetailsRow.GlobalName, OperationDetailsRow.OperationOrder, OperationDetailsRow.OperationType, OperationDetailsRow.OperationName)

            With DsOperationSchedules1.tblOperationDetails
                .BeginInit()
                If Not dr Is Nothing Then
                    If Not OperationDetailsRow.OperationDetail1.Equals(dr.OperationDetail1) Then dr.OperationDetail1 = OperationDetailsRow.OperationDetail1
                    If Not OperationDetailsRow.OperationDetail2.Equals(dr.OperationDetail2) Then dr.OperationDetail2 = OperationDetailsRow.OperationDetail2
                    If Not OperationDetailsRow.OperationDetail3.Equals(dr.OperationDetail3) Then dr.OperationDetail3 = OperationDetailsRow.OperationDetail3
                Else
                    ' Adding requires the header with the same RunID and GlobalName to exist
                    ' already, which the step above ensures on the success path.
                    .AddtblOperationDetailsRow(OperationDetailsRow)
                End If
                .EndInit()
            End With
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub
#End Region

End Class
