' Loads a set of index tables from SQL Server into the shared typed dataset DsIndexes1 and writes
' its pending edits back inside one transaction. The fill methods open SqlConnection1 and run a
' fixed list of table adapters against it. UpdateDsIndexes takes the dataset's changes and sends
' them in a fixed order: adds, then edits, then deletes in reverse. On a SQL error it logs the
' failing rows, rolls back and rethrows. Progress is reported through the Info event, and
' IndexesLoaded fires after a full reload. A small module checks strings against a set of allowed
' characters.
Imports System.Text
Imports System.Data.SqlClient

Imports IXRERIA.Logs.Msg
Imports IXRERIA.LANG

Imports IXRERIA.Melvotix

Partial Public Class Indexes
    Inherits System.ComponentModel.Component

    ''' <summary>
    ''' Shared state for every method here: the fill methods load it, callers edit it, and
    ''' UpdateDsIndexes saves its pending changes.
    ''' </summary>
    Public WithEvents DsIndexes1 As dsIndexes
    ''' <summary>
    ''' Opened once per fill or update so that all adapter calls reuse one connection;
    ''' UpdateDsIndexes opens it without setting the connection string, so it uses whatever string
    ''' is already assigned, such as the one a fill method set.
    ''' </summary>
    Friend WithEvents SqlConnection1 As System.Data.SqlClient.SqlConnection

#Region "EventDeclarations"
    Public Delegate Sub IndexesLoadedEventHandler()
    ''' <summary>
    ''' Receives progress and error text; the update path passes both localized messages and full
    ''' SQL exception text.
    ''' </summary>
    Public Delegate Sub InfoEventHandler(ByVal InfoText As String)

    ''' <summary>
    ''' Raised before and after each stage so callers can show progress; nothing depends on a
    ''' handler being attached.
    ''' </summary>
    Public Event Info As InfoEventHandler
    Public Event IndexesLoaded As IndexesLoadedEventHandler
#End Region


#Region "Methods"
    ''' <summary>
    ''' Fills a new dataset first and only then clears and merges DsIndexes1, so a failed database
    ''' read leaves the current data untouched; IndexesLoaded fires only when both steps succeed.
    ''' </summary>
    Public Sub LoadDataSetIDX()
        RaiseEvent Info("Loading Indexes...")
        Dim dataSet As New dsIndexes
        Try
            FillDataSetIDX(dataSet)
        Catch ex As Exception
            Throw ex
        End Try
        Try
            DsIndexes1.Clear()
            DsIndexes1.Merge(dataSet)
        Catch ex As Exception
            RaiseEvent Info("Error Loading Indexes...")
            Throw ex
        End Try
        RaiseEvent Info("Finished Loading Indexes...")
        RaiseEvent IndexesLoaded()
    End Sub

    Private Sub FillDataSetIDX(ByVal dataSet As dsIndexes)
        ' Constraints are off during the fill so tables can be loaded in any order without key
        ' checks failing midway.
        dataSet.EnforceConstraints = False
        Try
            ' The Medium timeout is used for every command run during this fill.
            Dim sConx As String = Registration.SqlConstr(Registration.TimeOut.Medium)
            SqlConnection1.ConnectionString = sConx
            SqlConnection1.Open()

            ' Every adapter fills the caller's dataset over the already open connection.
            datblFirma.Fill(dataSet)
            datblActX.Fill(dataSet)
            datblObs.Fill(dataSet)
            datblObsName.Fill(dataSet)
            datblActivities.Fill(dataSet)
            datblAccX.Fill(dataSet)
            datblSumGroup1.Fill(dataSet)
            datblSumGroup2.Fill(dataSet)
            datblSumGroup3.Fill(dataSet)
            datblAccounts.Fill(dataSet)


        Catch ex As Exception
            Throw ex
        Finally
            Try
                ' Turning constraints back on checks every loaded row; a failure here is only
                ' shown, the method does not throw it, and the connection is still closed.
                dataSet.EnforceConstraints = True
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            End Try
            SqlConnection1.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Writes pending edits of DsIndexes1 to the database in one transaction, then clears the
    ''' change flags. Nothing runs when there are no changes.
    ''' </summary>
    Public Sub UpdateDsIndexes()

        Dim tx As SqlClient.SqlTransaction = Nothing
        Dim mDsIxs As New dsIndexes
        Dim datasetMerge As DataSet = New dsIndexes
        ' GetChanges returns Nothing when no row is added, modified or deleted, which skips the
        ' whole update.
        mDsIxs = CType(DsIndexes1.GetChanges(), dsIndexes)


        Dim changes As DataRow() = Nothing
        If Not (mDsIxs Is Nothing) Then
            Try

                RaiseEvent Info(Language.ModLang.TXT("Start Update Indexes..."))
                SqlConnection1.Open()
                ' Every insert, update and delete command must be enlisted in this transaction; a
                ' command on a connection with an open transaction fails if its Transaction is not
                ' set.
                tx = SqlConnection1.BeginTransaction()
                datblFirma.InsertCommand.Transaction = tx
                datblFirma.UpdateCommand.Transaction = tx
                datblFirma.DeleteCommand.Transaction = tx
                datblActX.InsertCommand.Transaction = tx
                datblActX.UpdateCommand.Transaction = tx
                datblActX.DeleteCommand.Transaction = tx
                datblObsName.InsertCommand.Transaction = tx
                datblObsName.UpdateCommand.Transaction = tx
                datblObsName.DeleteCommand.Transaction = tx
                datblObs.InsertCommand.Transaction = tx
                datblObs.UpdateCommand.Transaction = tx
                datblObs.DeleteCommand.Transaction = tx
                datblActivities.InsertCommand.Transaction = tx
                datblActivities.UpdateCommand.Transaction = tx
                datblActivities.DeleteCommand.Transaction = tx
                datblAccX.InsertCommand.Transaction = tx
                datblAccX.UpdateCommand.Transaction = tx
                datblAccX.DeleteCommand.Transaction = tx
                datblSumGroup1.InsertCommand.Transaction = tx
                datblSumGroup1.UpdateCommand.Transaction = tx
                datblSumGroup1.DeleteCommand.Transaction = tx
                datblSumGroup2.InsertCommand.Transaction = tx
                datblSumGroup2.UpdateCommand.Transaction = tx
                datblSumGroup2.DeleteCommand.Transaction = tx
                datblSumGroup3.InsertCommand.Transaction = tx
                datblSumGroup3.UpdateCommand.Transaction = tx
                datblSumGroup3.DeleteCommand.Transaction = tx
                datblAccounts.InsertCommand.Transaction = tx
                datblAccounts.UpdateCommand.Transaction = tx
                datblAccounts.DeleteCommand.Transaction = tx


                ' Select with a row-state filter returns only rows in that state, so each Update
                ' call sends one kind of change for one table. The variable keeps the last batch
                ' sent, which the error handler inspects.
                changes = mDsIxs.tblIDXFirma.Select("", "", DataViewRowState.Added)
                datblFirma.Update(changes)

                changes = mDsIxs.tblIDXFirma.Select("", "", DataViewRowState.ModifiedCurrent)
                datblFirma.Update(changes)


                changes = mDsIxs.tblIDXActX.Select("", "", DataViewRowState.Added)
                datblActX.Update(changes)

                changes = mDsIxs.tblIDXObsName.Select("", "", DataViewRowState.Added)
                datblObsName.Update(changes)

                changes = mDsIxs.tblIDXObs.Select("", "", DataViewRowState.Added)
                datblObs.Update(changes)

                changes = mDsIxs.tblIDXActivities.Select("", "", DataViewRowState.Added)
                datblActivities.Update(changes)

                changes = mDsIxs.tblIDXActX.Select("", "", DataViewRowState.ModifiedCurrent)
                datblActX.Update(changes)

                changes = mDsIxs.tblIDXObsName.Select("", "", DataViewRowState.ModifiedCurrent)
                datblObsName.Update(changes)

                changes = mDsIxs.tblIDXObs.Select("", "", DataViewRowState.ModifiedCurrent)
                datblObs.Update(changes)

                changes = mDsIxs.tblIDXActivities.Select("", "", DataViewRowState.ModifiedCurrent)
                datblActivities.Update(changes)

                ' Deletes run in the reverse of the insert order. Keep this mirrored order when
                ' adding tables, since rows in one table may depend on rows in another.
                changes = mDsIxs.tblIDXActivities.Select("", "", DataViewRowState.Deleted)
                datblActivities.Update(changes)


                changes = mDsIxs.tblIDXObs.Select("", "", DataViewRowState.Deleted)
                datblObs.Update(changes)


                changes = mDsIxs.tblIDXObsName.Select("", "", DataViewRowState.Deleted)
                datblObsName.Update(changes)


                changes = mDsIxs.tblIDXActX.Select("", "", DataViewRowState.Deleted)
                datblActX.Update(changes)

                ' Second group of tables, handled the same way: adds, edits, then deletes in
                ' reverse table order.
                changes = mDsIxs.tblIDXAccX.Select("", "", DataViewRowState.Added)
                datblAccX.Update(changes)

                changes = mDsIxs.tblIDXSumGroup1.Select("", "", DataViewRowState.Added)
                datblSumGroup1.Update(changes)

                changes = mDsIxs.tblIDXSumGroup2.Select("", "", DataViewRowState.Added)
                datblSumGroup2.Update(changes)

                changes = mDsIxs.tblIDXSumGroup3.Select("", "", DataViewRowState.Added)
                datblSumGroup3.Update(changes)

                changes = mDsIxs.tblIDXAccounts.Select("", "", DataViewRowState.Added)
                datblAccounts.Update(changes)

                changes = mDsIxs.tblIDXAccX.Select("", "", DataViewRowState.ModifiedCurrent)
                datblAccX.Update(changes)

                changes = mDsIxs.tblIDXSumGroup1.Select("", "", DataViewRowState.ModifiedCurrent)
                datblSumGroup1.Update(changes)

                changes = mDsIxs.tblIDXSumGroup2.Select("", "", DataViewRowState.ModifiedCurrent)
                datblSumGroup2.Update(changes)

                changes = mDsIxs.tblIDXSumGroup3.Select("", "", DataViewRowState.ModifiedCurrent)
                datblSumGroup3.Update(changes)

                changes = mDsIxs.tblIDXAccounts.Select("", "", DataViewRowState.ModifiedCurrent)
                datblAccounts.Update(changes)

                changes = mDsIxs.tblIDXAccounts.Select("", "", DataViewRowState.Deleted)
                datblAccounts.Update(changes)


                changes = mDsIxs.tblIDXSumGroup3.Select("", "", DataViewRowState.Deleted)
                datblSumGroup3.Update(changes)


                changes = mDsIxs.tblIDXSumGroup2.Select("", "", DataViewRowState.Deleted)
                datblSumGroup2.Update(changes)


                changes = mDsIxs.tblIDXSumGroup1.Select("", "", DataViewRowState.Deleted)
                datblSumGroup1.Update(changes)


                changes = mDsIxs.tblIDXAccX.Select("", "", DataViewRowState.Deleted)
                datblAccX.Update(changes)

                changes = mDsIxs.tblIDXFirma.Select("", "", DataViewRowState.Deleted)
                datblFirma.Update(changes)
                ' Clone copies only the schema, so the later Merge adds no rows; the local changes
                ' are settled by AcceptChanges.
                datasetMerge = DsIndexes1.Clone()

                RaiseEvent Info(Language.ModLang.TXT("Updated Indexes..."))
            Catch sqlx As SqlException
                Try
                    Dim count As Integer

                    ' Walks only the batch that failed. If the error came before any Select,
                    ' changes is Nothing, the loop throws, and the inner Catch shows that error.
                    For Each dr As DataRow In changes
                        If dr.HasErrors Then
                            ' Logs up to 11 rows: count goes 0 to 11 over the first 11 error rows;
                            ' at the twelfth it is 11, above 10, so a summary is logged and the
                            ' loop stops.
                            If count > 10 Then
                                MsgLogBox.LogWrite(Language.ModLang.TXT("More then ") & count.ToString() & Language.ModLang.TXT(" errors found"))
                                Exit For
                            Else
                                count = count + 1
                            End If
                            Dim row As New Text.StringBuilder
                            Dim value As Object
                            For Each value In dr.ItemArray
                                row.Append(value.ToString())
                                row.Append("|")
                            Next value
                            ' The exception and the first bad row go to Info only once; every
                            ' logged row is also written to the log file.
                            If count = 1 Then
                                RaiseEvent Info(sqlx.ToString())
                                RaiseEvent Info(Language.ModLang.TXT(vbNewLine & "The row containing  error is written to the log file"))
                                RaiseEvent Info(Language.ModLang.TXT(vbNewLine & Language.ModLang.TXT("Starting with : |") & row.ToString()))
                                MsgLogBox.LogWrite(dr.RowError.ToString())
                            End If
                            MsgLogBox.LogWrite(row.ToString())
                        End If
                    Next dr
                    ' A duplicate-key error adds a hint about hidden unicode formatting characters
                    ' in imported data.
                    If sqlx.Message.IndexOf("Cannot insert duplicate key in object") > -1 Then
                        MsgLogBox.MsgBox(Language.ModLang.TXT("Check for need of function 'CleanUcFormats' at Data Import.") & vbNewLine _
                       & Language.ModLang.TXT("The rows in error might contain invisible unicode formatting characters causing the doubles.") & vbNewLine _
                       & Language.ModLang.TXT("Check the datasource for 'invisible unicode formatting characters'") & vbNewLine _
                       & Language.ModLang.TXT("If found clean the data source manualy or with function 'CleanUcFormats'"), MsgBoxStyle.Exclamation)
                    End If
                Catch except As Exception
                    MsgLogBox.MsgBox(except, False)
                Finally
                    RaiseEvent Info(Language.ModLang.TXT("Check logfile for details"))
                End Try
                ' Setting tx to Nothing after rollback stops the Finally block from committing.
                If Not tx Is Nothing Then
                    RaiseEvent Info(Language.ModLang.TXT("RollBack executing"))
                    tx.Rollback()
                    tx = Nothing
                End If
                ' A timeout error is wrapped with the current Medium timeout value, so the user
                ' can see which setting to raise.
                If sqlx.Message.IndexOf("Timeout expired") > -1 Then
                    Dim message As String = Language.ModLang.TXT("Error updating Metadata") & vbNewLine _
                        & Language.ModLang.TXT("Medium TimeOut set too short (currently set to ") & Registration.TimeOut.Medium & ")" & vbNewLine _
                        & Language.ModLang.TXT("If the MetaData is huge then adjust the 'Medium Timeout' Value to a value above ") & Registration.TimeOut.Medium & "."
                    Throw New Exception(message, sqlx)
                Else

                    Throw New Exception(Language.ModLang.TXT("Error updating Metadata"), sqlx)
                End If
            Catch DBCEx As DBConcurrencyException
                ' Concurrency errors are rolled back and rethrown unchanged so callers can still
                ' catch the specific type.
                If Not tx Is Nothing Then
                    tx.Rollback()
                    tx = Nothing
                End If
                Throw DBCEx
            Catch Ex As Exception
                If Not tx Is Nothing Then
                    tx.Rollback()
                    tx = Nothing
                End If
                Throw Ex
            Finally
                RaiseEvent Info(Language.ModLang.TXT("Commit Indexes..."))
                ' Commit only happens when no Catch ran, because each error path sets tx to
                ' Nothing after rollback. The commit message is raised on failure too.
                If Not tx Is Nothing Then
                    tx.Commit()
                    tx = Nothing
                End If
                SqlConnection1.Close()
            End Try
            RaiseEvent Info(Language.ModLang.TXT("Merge Indexes..."))

            Try
                ' A merge error is only shown; AcceptChanges still runs. After any database
                ' failure the exception leaves before this point, so changes stay pending and a
                ' retry sends them again.
                DsIndexes1.Merge(datasetMerge)
            Catch ex As Exception
                MsgLogBox.MsgBox(ex.ToString())
            End Try
            ' Marks every row unchanged so the next GetChanges returns only new edits.
            DsIndexes1.AcceptChanges()
            RaiseEvent Info(Language.ModLang.TXT("Exit Update Indexes..."))


        End If

    End Sub

    Public Sub ExportToExcelTik()

    End Sub

    ''' <summary>
    ''' Saves the whole dataset as Idx.xml in an Idx folder under the work path, creating the folder
    ''' first. Errors are shown, not thrown.
    ''' </summary>
    Public Sub WriteXml()
        Try
            Dim stDir As String = Registration.WorkPath + "\Idx\"
            If IO.Directory.Exists(stDir) = False Then
                IO.Directory.CreateDirectory(stDir)
            End If
            DsIndexes1.WriteXml(stDir & "Idx.xml")
            MsgLogBox.MsgBox("Indexes saved as XML at '" + stDir & "Idx.xml'")
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub


#End Region

#Region "Grids"
    ''' <summary>
    ''' Loads only five of the index tables directly into DsIndexes1, creating it if it is Nothing.
    ''' The dataset is not cleared first, so rows already there stay, and Fill refreshes existing
    ''' ones where the tables have keys.
    ''' </summary>
    Public Function FillDataSetIDXImp_Exp_Settings() As dsIndexes
        If DsIndexes1 Is Nothing Then DsIndexes1 = New dsIndexes()
        DsIndexes1.EnforceConstraints = False
        Try
            Dim sConx As String = Registration.SqlConstr(Registration.TimeOut.Medium)
            SqlConnection1.ConnectionString = sConx
            SqlConnection1.Open()
            datblFirma.Fill(DsIndexes1)
            datblActX.Fill(DsIndexes1)
            datblObs.Fill(DsIndexes1)
            datblObsName.Fill(DsIndexes1)
            datblAccX.Fill(DsIndexes1)


        Catch ex As Exception
            Throw ex
        Finally
            Try
                DsIndexes1.EnforceConstraints = True
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            End Try
            SqlConnection1.Close()
        End Try
        Return DsIndexes1
    End Function

#End Region

End Class

Module modString
    ''' <summary>
    ''' Returns True when every character of S appears in Validchrs, and True for an empty S.
    ''' Example: S = "ab1", Validchrs = "abc" gives False at '1'.
    ''' </summary>
    Friend Function ValidChars(ByVal S As String, ByVal Validchrs As String) As Boolean
        For Each ch As Char In S
            If Validchrs.IndexOf(ch) = -1 Then
                Return False
            End If
        Next
        Return True
    End Function
End Module
