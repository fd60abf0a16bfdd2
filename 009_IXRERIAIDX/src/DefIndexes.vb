' Loads and saves a set of index tables through SQL data adapters, and keeps the UI-fields table
' in step with account, activity and observation edits. loadDataIDX fills a typed dsIndexes
' dataset from many adapters with constraint checks relaxed. UpdateDataSetIDX writes the pending
' changes of the shared Globals.dsIDXs.DsIndexes1 back inside one transaction, in a fixed order of
' inserts, modifications and deletes. The Add, Rename and Delete methods only edit tblDI_UIFields
' of this instance's DsIndexes1 and issue no database commands themselves. Their rows are named by
' joining account, activity and observation names with spaces, and the delete methods refuse while
' UiFieldsDataFields or the cube settings tables still use the rows.
Imports IXRERIA.LANG.Language.ModLang
Imports IXRERIA.Logs.Msg.MsgLogBox

Partial Public Class DefIndexes
    Inherits Indexes

#Region " Component Designer generated code "
    ''' <summary>
    ''' Designer constructor: registers the component in the given container, so the container
    ''' disposes it along with its other components.
    ''' </summary>
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()
        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub
    Public Sub New()
        MyBase.New()
        'This call is required by the Component Designer.
        InitializeComponent()
    End Sub

    'Component remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are disposed only when called from Dispose(), not from a finalizer; the
        ' base class is disposed in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur de composants
    Private components As System.ComponentModel.IContainer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        CType(Me.DsIndexes1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsIndexes1, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
#End Region

    ''' <summary>
    ''' Fills the given dataset from every adapter of Globals.dsIDXs. Constraint checking is off
    ''' during the fills, so tables can load in any order. Turning it back on at the end validates
    ''' all keys at once, and a violation surfaces as an exception that is logged and rethrown.
    ''' </summary>
    Public Sub loadDataIDX(ByVal dataset As dsIndexes)
        dataset.EnforceConstraints = False
        Try
            With Globals.dsIDXs
                ' The connection string is set on this instance's SqlConnection1, while the fills
                ' below go through the connection of Globals.dsIDXs; the Finally block closes this
                ' instance's connection.
                SqlConnection1.ConnectionString = Melvotix.Registration.SqlConstr()

                ' An already open connection is reused, because calling Open on an open
                ' SqlConnection throws.
                If .SqlConnection1.State <> ConnectionState.Open Then .SqlConnection1.Open()

                'imports
                .datblFirma.Fill(dataset)
                .datblActX.Fill(dataset)
                .datblObsName.Fill(dataset)
                .datblObs.Fill(dataset)
                .datblActivities.Fill(dataset)
                'import
                .datblAccX.Fill(dataset)
                .datblSumGroup1.Fill(dataset)
                .datblSumGroup2.Fill(dataset)
                .datblSumGroup3.Fill(dataset)
                .datblAccounts.Fill(dataset)

                .daDistinctAccount.Fill(dataset)
                .DaVwAccount.Fill(dataset)
                'TOCube
                .DaUIFields.Fill(dataset)
                .DaAccXinCubeSetts.Fill(dataset)
                .DaActXInCubeSetts.Fill(dataset)
                .DaCrcActivities.Fill(dataset)
                .UI_DataFields.Fill(dataset)
            End With
            ' Re-enabling checks here validates every filled table against the dataset's keys and
            ' relations.
            dataset.EnforceConstraints = True
        Catch ex As Exception
            LogWrite(ex)
            Throw ex
        Finally
            Try
                ' Checks are switched on again so the dataset is not left with them off after a
                ' failure; an exception here is swallowed so it cannot replace the one already
                ' thrown.
                dataset.EnforceConstraints = True
            Catch
            End Try
            SqlConnection1.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Writes the pending changes of Globals.dsIDXs.DsIndexes1 to the database through this
    ''' instance's adapters, after the user confirms. It returns without doing anything if there are
    ''' no changes or the answer is not Yes; No is the default button. The changes are copied with
    ''' GetChanges and written inside one transaction. On success the source dataset's changes are
    ''' accepted; any failure rolls back and rethrows.
    ''' </summary>
    Public Sub UpdateDataSetIDX()
        If Not Globals.dsIDXs.DsIndexes1.HasChanges Then Exit Sub
        If MsgBox(TXT("Commit Changes?"), MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) <> DialogResult.Yes Then Exit Sub
        Dim theTrans As SqlClient.SqlTransaction = Nothing
        Dim dsIn As New dsIndexes
        Dim dscl As DataSet = New dsIndexes
        ' GetChanges returns Nothing when no row is added, modified or deleted, which the check
        ' below guards against.
        dsIn = CType(Globals.dsIDXs.DsIndexes1.GetChanges, dsIndexes)
        If Not dsIn Is Nothing Then
            Try
                If SqlConnection1.State <> ConnectionState.Open Then SqlConnection1.Open()
                ' Every insert, update and delete command below is enlisted in this transaction,
                ' since SqlClient rejects a command on a connection with a pending transaction
                ' unless its Transaction property is set.
                theTrans = SqlConnection1.BeginTransaction()

                With Me
                    datblAccX.InsertCommand.Transaction = theTrans
                    datblAccX.UpdateCommand.Transaction = theTrans
                    datblAccX.DeleteCommand.Transaction = theTrans

                    datblSumGroup1.InsertCommand.Transaction = theTrans
                    datblSumGroup1.UpdateCommand.Transaction = theTrans
                    datblSumGroup1.DeleteCommand.Transaction = theTrans

                    datblSumGroup2.InsertCommand.Transaction = theTrans
                    datblSumGroup2.UpdateCommand.Transaction = theTrans
                    datblSumGroup2.DeleteCommand.Transaction = theTrans

                    datblSumGroup3.InsertCommand.Transaction = theTrans
                    datblSumGroup3.UpdateCommand.Transaction = theTrans
                    datblSumGroup3.DeleteCommand.Transaction = theTrans

                    datblFirma.InsertCommand.Transaction = theTrans
                    datblFirma.UpdateCommand.Transaction = theTrans
                    datblFirma.DeleteCommand.Transaction = theTrans

                    datblAccounts.InsertCommand.Transaction = theTrans
                    datblAccounts.UpdateCommand.Transaction = theTrans
                    datblAccounts.DeleteCommand.Transaction = theTrans

                    datblActX.InsertCommand.Transaction = theTrans
                    datblActX.UpdateCommand.Transaction = theTrans
                    datblActX.DeleteCommand.Transaction = theTrans
                    datblObsName.InsertCommand.Transaction = theTrans
                    datblObsName.UpdateCommand.Transaction = theTrans
                    datblObsName.DeleteCommand.Transaction = theTrans

                    datblObs.InsertCommand.Transaction = theTrans
                    datblObs.UpdateCommand.Transaction = theTrans
                    datblObs.DeleteCommand.Transaction = theTrans
                    datblActivities.InsertCommand.Transaction = theTrans
                    datblActivities.UpdateCommand.Transaction = theTrans
                    datblActivities.DeleteCommand.Transaction = theTrans

                    DaUIFields.InsertCommand.Transaction = theTrans
                    DaUIFields.UpdateCommand.Transaction = theTrans
                    DaUIFields.DeleteCommand.Transaction = theTrans

                    DaCrcActivities.InsertCommand.Transaction = theTrans
                    DaCrcActivities.UpdateCommand.Transaction = theTrans
                    DaCrcActivities.DeleteCommand.Transaction = theTrans

                    ' Each table is written by row state: inserts first, then modifications, then
                    ' deletes. Deletes run in reverse of insert order and end with tblIDXFirma, so
                    ' the tables inserted earliest lose their rows last; changing this order can
                    ' break any key relations between these tables. Selecting by DataViewRowState
                    ' passes only rows of that state to each Update call.
                    datblFirma.Update(dsIn.tblIDXFirma.Select("", "", DataViewRowState.Added))
                    datblAccX.Update(dsIn.tblIDXAccX.Select("", "", DataViewRowState.Added))
                    datblSumGroup1.Update(dsIn.tblIDXSumGroup1.Select("", "", DataViewRowState.Added))
                    datblSumGroup2.Update(dsIn.tblIDXSumGroup2.Select("", "", DataViewRowState.Added))
                    datblSumGroup3.Update(dsIn.tblIDXSumGroup3.Select("", "", DataViewRowState.Added))
                    datblAccounts.Update(dsIn.tblIDXAccounts.Select("", "", DataViewRowState.Added))

                    DaUIFields.Update(dsIn.tblDI_UIFields.Select("", "", DataViewRowState.Added))

                    datblFirma.Update(dsIn.tblIDXFirma.Select("", "", DataViewRowState.ModifiedCurrent))
                    datblAccX.Update(dsIn.tblIDXAccX.Select("", "", DataViewRowState.ModifiedCurrent))
                    datblSumGroup1.Update(dsIn.tblIDXSumGroup1.Select("", "", DataViewRowState.ModifiedCurrent))
                    datblSumGroup2.Update(dsIn.tblIDXSumGroup2.Select("", "", DataViewRowState.ModifiedCurrent))
                    datblSumGroup3.Update(dsIn.tblIDXSumGroup3.Select("", "", DataViewRowState.ModifiedCurrent))
                    datblAccounts.Update(dsIn.tblIDXAccounts.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaUIFields.Update(dsIn.tblDI_UIFields.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaCrcActivities.Update(dsIn.tblCrCActivities.Select("", "", DataViewRowState.ModifiedCurrent))

                    DaUIFields.Update(dsIn.tblDI_UIFields.Select("", "", DataViewRowState.Deleted))
                    datblAccounts.Update(dsIn.tblIDXAccounts.Select("", "", DataViewRowState.Deleted))
                    datblSumGroup3.Update(dsIn.tblIDXSumGroup3.Select("", "", DataViewRowState.Deleted))
                    datblSumGroup2.Update(dsIn.tblIDXSumGroup2.Select("", "", DataViewRowState.Deleted))
                    datblSumGroup1.Update(dsIn.tblIDXSumGroup1.Select("", "", DataViewRowState.Deleted))
                    datblAccX.Update(dsIn.tblIDXAccX.Select("", "", DataViewRowState.Deleted))

                    ' The activity group (ActX, ObsName, Obs, Activities) is written after the
                    ' account group's deletes, again as inserts, then modifications, then deletes
                    ' in reverse order.
                    datblActX.Update(dsIn.tblIDXActX.Select("", "", DataViewRowState.Added))
                    datblObsName.Update(dsIn.tblIDXObsName.Select("", "", DataViewRowState.Added))
                    datblObs.Update(dsIn.tblIDXObs.Select("", "", DataViewRowState.Added))
                    datblActivities.Update(dsIn.tblIDXActivities.Select("", "", DataViewRowState.Added))

                    datblActX.Update(dsIn.tblIDXActX.Select("", "", DataViewRowState.ModifiedCurrent))
                    datblObsName.Update(dsIn.tblIDXObsName.Select("", "", DataViewRowState.ModifiedCurrent))
                    datblObs.Update(dsIn.tblIDXObs.Select("", "", DataViewRowState.ModifiedCurrent))
                    datblActivities.Update(dsIn.tblIDXActivities.Select("", "", DataViewRowState.ModifiedCurrent))

                    datblActivities.Update(dsIn.tblIDXActivities.Select("", "", DataViewRowState.Deleted))
                    datblObs.Update(dsIn.tblIDXObs.Select("", "", DataViewRowState.Deleted))
                    datblObsName.Update(dsIn.tblIDXObsName.Select("", "", DataViewRowState.Deleted))
                    datblActX.Update(dsIn.tblIDXActX.Select("", "", DataViewRowState.Deleted))
                    datblFirma.Update(dsIn.tblIDXFirma.Select("", "", DataViewRowState.Deleted))

                    ' Clone copies the dataset's structure only, not its rows; the copy is merged
                    ' back after the transaction ends.
                    dscl = Globals.dsIDXs.DsIndexes1.Clone
                End With

            Catch Ex As SqlClient.SqlException
                ' Rolling back and clearing theTrans keeps the Finally block from committing a
                ' failed transaction.
                If Not theTrans Is Nothing Then
                    theTrans.Rollback()
                    theTrans = Nothing
                End If
                ' A timeout is detected by the text of the message; the hint is shown before the
                ' exception is rethrown.
                If Ex.Message.IndexOf("Timeout expired") > -1 Then
                    MsgBox(TXT("Medium Time set to short") & vbCrLf & TXT("If indexes are huge then adjust the 'Medium Timeout' Value to a higher Value (above 1200)."), MsgBoxStyle.Information)
                End If
                Throw Ex
            Catch Ex As Exception
                If Not theTrans Is Nothing Then
                    theTrans.Rollback()
                    theTrans = Nothing
                End If
                MsgBox(Ex, False)
                Throw Ex
            Finally
                ' theTrans is still set only when no exception occurred, so this is where a
                ' successful transaction gets committed.
                If Not theTrans Is Nothing Then theTrans.Commit()
                SqlConnection1.Close()
            End Try
            Try
                ' A merge failure is only shown to the user and does not stop AcceptChanges below.
                Globals.dsIDXs.DsIndexes1.Merge(dscl)
            Catch Ex As Exception
                MsgBox(Ex, False)
            End Try

            ' The rows that were written live in the separate copy dsIn, so the shared dataset is
            ' marked unchanged here; without this the same changes would be sent again on the next
            ' call.
            Globals.dsIDXs.DsIndexes1.AcceptChanges()
        End If

    End Sub
    ''' <summary>
    ''' Deletes the UI-field rows of one activity, or of one of its observations when Obs is given.
    ''' It does so only if no row in UiFieldsDataFields or ActXInCubeSetts matches the same filter;
    ''' otherwise it lists the blocking rows in a message and deletes nothing. Example: ActX 5 and
    ''' Obs "Qty" filter on ID_ActX = 5 AND ObsName ='Qty'.
    ''' </summary>
    Public Function DeleteActObs(ByVal ActX As Integer, Optional ByVal Obs As String = "") As Long
        'returns 
        '0 Ok
        '1 Not Deleted
        '2 Error
        Try
            Dim dvImport As New DataView(DsIndexes1.UiFieldsDataFields)
            Dim dvCube As New DataView(DsIndexes1.ActXInCubeSetts)
            Dim sMsg As String
            Dim i As Integer
            If Obs.Length = 0 Then
                dvImport.RowFilter = "ID_ActX = " & ActX
                dvCube.RowFilter = "Filter_Actx = " & ActX
                ' A match in either view blocks the delete.
                If dvImport.Count = 0 And dvCube.Count = 0 Then
                    With New DataView(DsIndexes1.tblDI_UIFields)
                        .RowFilter = "ID_ActX = " & ActX
                        .BeginInit()
                        ' Deleted rows drop out of the filtered view, so the loop runs from the
                        ' last index down to keep the remaining indexes valid.
                        For i = .Count - 1 To 0 Step -1
                            .Delete(i)
                        Next
                        .EndInit()
                    End With
                    Return 0
                Else
                    sMsg = MsgDelete(dvImport, dvCube, "ID_UI_Fields", "Filter_Actx")
                    MsgBox(sMsg)
                    Return 1
                End If
            Else
                ' Obs is placed inside quotes in the filter, its single quotes doubled.
                dvImport.RowFilter = "ID_ActX = " & ActX & " AND ObsName ='" & Replace(Obs, "'", "''") & "'"
                dvCube.RowFilter = "Filter_Actx = " & ActX & " AND Filter_Obs ='" & Replace(Obs, "'", "''") & "'"
                If dvImport.Count = 0 And dvCube.Count = 0 Then
                    With New DataView(DsIndexes1.tblDI_UIFields)
                        .RowFilter = "ID_ActX = " & ActX & " AND ObsName ='" & Replace(Obs, "'", "''") & "'"
                        .BeginInit()
                        For i = .Count - 1 To 0 Step -1
                            .Delete(i)
                        Next
                        .EndInit()
                    End With
                    Return 0
                Else
                    sMsg = MsgDelete(dvImport, dvCube, "ID_UI_Fields", "Filter_Actx")
                    MsgBox(sMsg)
                    Return 1
                End If
            End If
        Catch ex As Exception
            MsgBox(ex, False)
            Return 2
        End Try
    End Function
    ''' <summary>
    ''' Builds the text that explains why a delete is refused. One section lists the SFieldImport
    ''' value of each import row, and another lists SetName and Dim_Name of each cube row. Returns
    ''' an empty string when both views are empty. Example: one import row "Cash Sales Qty" gives
    ''' the import heading, the cannot-delete line, a blank line, then "Cash Sales Qty".
    ''' </summary>
    Private Function MsgDelete(ByVal DvImport As DataView, ByVal DvCube As DataView, ByVal SFieldImport As String, ByVal sFieldCube As String) As String
        Dim sMsg As String
        Dim i As Integer
        sMsg = ""
        If DvImport.Count > 0 Then
            sMsg = TXT("Data Selected In Import") & vbCrLf
            sMsg = sMsg & TXT("Cann't delete the followings rows :") & " " & vbCrLf & vbCrLf
            For i = 0 To DvImport.Count - 1
                sMsg += DvImport(i)(SFieldImport) & vbCrLf
            Next
            sMsg += vbCrLf & vbCrLf
        End If
        If DvCube.Count > 0 Then
            sMsg = sMsg & TXT("Data Selected In Create Cube") & vbCrLf
            sMsg = sMsg & TXT("Cann't delete the followings rows :") & " " & vbCrLf & vbCrLf
            For i = 0 To DvCube.Count - 1
                ' The cube and dimension parts are joined with no separator, and each cube row
                ' ends with a line break.
                sMsg += "Cube :" & DvCube(i)("SetName")
                sMsg += "Dimension :" & DvCube(i)("Dim_Name") & vbCrLf
            Next
        End If
        Return sMsg
    End Function
    ''' <summary>
    ''' Renames every UI-field row of one activity. Rows without an observation hold the activity's
    ''' own name and get NewValue whole. Other rows have every occurrence of OldValue in their name
    ''' replaced. Example: "Cash Sales Qty" with OldValue "Sales" and NewValue "Revenue" becomes
    ''' "Cash Revenue Qty".
    ''' </summary>
    Public Function RenameAct(ByVal ActX As Integer, ByVal OldValue As String, ByVal NewValue As String) As Long
        'Returns
        '0 Renamed
        '1 error
        Dim sTemp As String
        Try
            With New DataView(DsIndexes1.tblDI_UIFields)
                .RowFilter = "ID_ActX = " & ActX
                If .Count > 0 Then
                    ' Editing ID_UI_Fields leaves the row inside the ID_ActX filter, so a forward
                    ' loop visits each row once.
                    For i As Integer = 0 To .Count - 1
                        If IsDBNull(.Item(i)("ObsName")) Then
                            With .Item(i)
                                .BeginEdit()
                                .Item("ID_UI_Fields") = NewValue
                                .EndEdit()
                            End With
                        Else
                            With .Item(i)
                                .BeginEdit()
                                sTemp = CStr(.Item("ID_UI_Fields"))
                                sTemp = sTemp.Replace(OldValue, NewValue)
                                .Item("ID_UI_Fields") = sTemp
                                .EndEdit()
                            End With
                        End If
                    Next
                End If
            End With
            Return 0
        Catch ex As Exception
            MsgBox(ex, False)
            Return 1
        End Try
    End Function
    ''' <summary>
    ''' For each account in tblIDXAccX, sets the rows of the given activity and observation to
    ''' NewValue and rebuilds their name as "AccXName ActName NewValue". Where an account has no
    ''' such row, one is added under that name. More than one match for an account is reported as
    ''' duplicate settings, but the rows are still renamed. Example: account "Cash", ActName "Sales"
    ''' and NewValue "Volume" give "Cash Sales Volume".
    ''' </summary>
    Public Function RenameObs(ByVal ActX As Integer, ByVal ActName As String, ByVal Obs As String, ByVal NewValue As String) As Long
        '0 Ok
        '1 error
        Try
            With New DataView(DsIndexes1.tblDI_UIFields)
                Dim dvAccX As New DataView(DsIndexes1.tblIDXAccX)
                Dim i As Integer
                Dim j As Integer
                For j = 0 To dvAccX.Count - 1
                    'Select account/Activity/Observation from UI_Fields
                    .RowFilter = "ID_ActX = " & ActX & " AND ObsName ='" & Replace(Obs, "'", "''") & "' AND ID_AccX =" & dvAccX(j)("ID_AccX")
                    If .Count > 1 Then
                        MsgBox(TXT("Duplicates Settings.") & vbCrLf & vbCrLf & TXT("Please check your UI_Fields Settings"))
                    End If
                    If .Count > 0 Then
                        ' Setting ObsName to NewValue moves the row out of this filter, so the
                        ' loop runs backward and each edit removes only the highest index still to
                        ' be visited.
                        For i = .Count - 1 To 0 Step -1
                            Dim dr As DataRowView
                            If i = 0 Then
                                If IsDBNull(.Item(i)("ID_AccX")) Then
                                    dr = .Item(i)
                                    dr.BeginEdit()
                                    dr.Item("ObsName") = NewValue
                                    dr.Item("ID_UI_Fields") = .Item(i)("ID_AccX") & " " & ActName & " " & NewValue
                                    dr.EndEdit()
                                Else
                                    dr = .Item(i)
                                    dr.BeginEdit()
                                    dr.Item("ObsName") = NewValue
                                    dr.Item("ID_UI_Fields") = dvAccX(j)("AccXName") & " " & ActName & " " & NewValue
                                    dr.EndEdit()
                                End If
                            Else
                                If IsDBNull(.Item(i)("ID_AccX")) Then
                                    dr = .Item(i)
                                    dr.BeginEdit()
                                    dr.Item("ObsName") = NewValue
                                    dr.Item("ID_UI_Fields") = .Item(i)("ID_AccX") & " " & ActName & " " & NewValue & " " & i
                                    dr.EndEdit()
                                Else
                                    dr = .Item(i)
                                    dr.BeginEdit()
                                    dr.Item("ObsName") = NewValue
                                    dr.Item("ID_UI_Fields") = dvAccX(j)("AccXName") & " " & ActName & " " & NewValue
                                    dr.EndEdit()
                                End If
                            End If
                        Next
                    Else
                        With .AddNew()
                            .Item("ID_UI_Fields") = dvAccX(j)("AccXName") & " " & ActName & " " & NewValue
                            .Item("ObsName") = NewValue
                            .Item("ID_ActX") = ActX
                            .Item("ID_AccX") = dvAccX(j)("ID_AccX")
                            .EndEdit()
                        End With
                    End If
                    ' The result also stays 0 when tblIDXAccX is empty, because a Long function
                    ' returns 0 by default.
                    RenameObs = 0
                Next
            End With
        Catch ex As Exception
            MsgBox(ex, False)
            Return 1
        End Try
    End Function
    ''' <summary>
    ''' Makes sure tblDI_UIFields holds an activity row for Act, meaning a row with ID_ActX = Act
    ''' and no ObsName, named ActName. It works on the table's DefaultView, so the last RowFilter
    ''' set here stays on that shared view after return. When the table is empty, a "&lt;None&gt;"
    ''' row with no keys is seeded first.
    ''' </summary>
    Public Function AddActX(ByVal Act As Integer, ByVal ActName As String) As Long
        Dim dr As DataRowView
        Try
            With DsIndexes1.tblDI_UIFields.DefaultView
                .RowFilter = ""
                If .Count = 0 Then
                    dr = .AddNew
                    dr.Item("ID_UI_Fields") = "<None>"
                    dr.EndEdit()
                End If
                ' If the activity has no rows at all its row is added here; if it has only
                ' observation rows, the next check still adds the missing activity row.
                .RowFilter = "ID_ActX = " & Act
                If .Count = 0 Then
                    dr = .AddNew
                    dr.Item("ID_UI_Fields") = ActName
                    dr.Item("ID_ActX") = Act
                    dr.EndEdit()
                Else
                    .RowFilter = "ID_ActX = " & Act & " AND ObsName IS NULL"
                    If .Count = 0 Then
                        dr = .AddNew
                        dr.Item("ID_UI_Fields") = ActName
                        dr.Item("ID_ActX") = Act
                        dr.EndEdit()
                    End If
                End If
            End With
            Return 0
        Catch Ex As Exception
            MsgBox(Ex, False)
            Return 1
        End Try
    End Function
    ''' <summary>
    ''' Adds one UI-field row per account in tblIDXAccX for a new observation of Act, named
    ''' "AccXName ActName OBS", unless a row for that activity and observation already exists.
    ''' Example: accounts "Cash" and "Bank", ActName "Sales" and OBS "Qty" add "Cash Sales Qty" and
    ''' "Bank Sales Qty".
    ''' </summary>
    Public Function AddObs(ByVal Act As Integer, ByVal ActName As String, ByVal OBS As String) As Long
        Try
            With New DataView(DsIndexes1.tblDI_UIFields)
                Dim dvAccX As New DataView(DsIndexes1.tblIDXAccX)
                ' The view has no filter yet, so this tests whether the whole table is empty
                ' before the "<None>" row is seeded.
                If .Count = 0 Then
                    If .Count = 0 Then
                        With .AddNew
                            .Item("ID_UI_Fields") = "<None>"
                            .EndEdit()
                        End With
                    End If
                End If
                .RowFilter = "ID_ActX = " & Act & " AND ObsName ='" & Replace(OBS, "'", "''") & "'"
                ' An existing row for this observation, even for only some accounts, stops the
                ' whole add.
                If .Count = 0 Then
                    Dim j As Integer, dr As DataRowView
                    For j = 0 To dvAccX.Count - 1
                        dr = .AddNew
                        dr.Item("ID_UI_Fields") = dvAccX(j)("AccXName") & " " & ActName & " " & OBS
                        dr.Item("ID_AccX") = dvAccX(j)("ID_AccX")
                        dr.Item("ID_ActX") = Act
                        dr.Item("ObsName") = OBS
                        dr.EndEdit()
                    Next
                End If
                Return 0
            End With
        Catch ex As Exception
            MsgBox(ex, False)
            Return 1
        End Try
    End Function
    ''' <summary>
    ''' Adds the UI-field rows of a new account unless a row with ID_AccX = Acc already exists. It
    ''' adds one account row named AccName, then one row per activity for each of that activity's
    ''' observation names. Example: two activities with three and one observation names add 1 + 3 +
    ''' 1 = 5 rows.
    ''' </summary>
    Public Function AddAccX(ByVal Acc As Integer, ByVal AccName As String) As Long
        '0 OK
        '1 Error
        Try
            Dim dvActX As New DataView(DsIndexes1.tblIDXActX)
            Dim dvObsName As New DataView(DsIndexes1.tblIDXObsName)
            With New DataView(DsIndexes1.tblDI_UIFields)
                Dim dr As DataRowView
                If .Count = 0 Then
                    dr = .AddNew
                    dr.Item("ID_UI_Fields") = "<None>"
                    dr.EndEdit()
                End If
                .RowFilter = "ID_AccX = " & Acc
                If .Count = 0 Then
                    dr = .AddNew
                    dr.Item("ID_UI_Fields") = AccName
                    dr.Item("ID_AccX") = Acc
                    dr.EndEdit()
                    Dim Act As Integer, ObsDef As Integer
                    For Act = 0 To dvActX.Count - 1
                        ' Observation names are tied to activities through ID_ActX, so the inner
                        ' loop only sees the current activity's names.
                        dvObsName.RowFilter = "ID_ActX = " & dvActX(Act)("ID_ActX")
                        For ObsDef = 0 To dvObsName.Count - 1
                            dr = .AddNew
                            dr.Item("ID_UI_Fields") = AccName & " " & dvActX(Act)("ActXName") & " " & dvObsName(ObsDef)("ObsName")
                            dr.Item("ID_AccX") = Acc
                            dr.Item("ID_ActX") = dvActX(Act)("ID_ActX")
                            dr.Item("ObsName") = dvObsName(ObsDef)("ObsName")
                            dr.EndEdit()
                        Next
                    Next
                End If
                Return 0
            End With
        Catch ex As Exception
            MsgBox(ex, False)
            Return 1
        End Try
    End Function
    ''' <summary>
    ''' Rebuilds the names of account AccX's rows as "NewValue ActXName ObsName" for every pair of
    ''' activity and observation name, and adds a row for any pair that has none. Does nothing when
    ''' the account has no rows. When a pair has several rows, they are all renamed, and rows after
    ''' the first get their index appended, e.g. "Bank Sales Qty 1".
    ''' </summary>
    Public Function RenameAcc(ByVal AccX As Integer, ByVal OldValue As String, ByVal NewValue As String) As Long
        '0 Ok
        '1 Error
        Try
            With New DataView(DsIndexes1.tblDI_UIFields)
                Dim dvActX As New DataView(DsIndexes1.tblIDXActX)
                Dim dvObsName As New DataView(DsIndexes1.tblIDXObsName)
                .RowFilter = "ID_AccX = " & AccX
                If .Count > 0 Then
                    'First case a new Acc were added
                    .RowFilter = "ID_AccX = " & AccX
                    If .Count = 0 Then
                        Dim dr As DataRowView
                        dr = .AddNew
                        dr.Item("ID_UI_Fields") = NewValue
                        dr.Item("ID_AccX") = AccX
                        dr.EndEdit()
                        Dim i As Integer, j As Integer
                        For i = 0 To dvActX.Count - 1
                            dvObsName.RowFilter = "ID_ActX = " & dvActX(i)("ID_ActX")
                            For j = 0 To dvObsName.Count - 1
                                dr = .AddNew
                                dr.Item("ID_UI_Fields") = NewValue & " " & dvActX(i)("ActXName") & " " & dvObsName(j)("ObsName")
                                dr.Item("ID_AccX") = AccX
                                dr.Item("ID_ActX") = dvActX(i)("ID_ActX")
                                dr.Item("ObsName") = dvObsName(j)("ObsName")
                                dr.EndEdit()
                            Next
                        Next
                    Else
                        Dim i As Integer, j As Integer, k As Integer
                        For i = 0 To dvActX.Count - 1
                            dvObsName.RowFilter = "ID_ActX = " & dvActX(i)("ID_ActX")
                            For j = 0 To dvObsName.Count - 1
                                ' Appending "" turns a DBNull ObsName into an empty string before
                                ' its quotes are doubled; the filter selects this account's rows
                                ' for one activity and observation.
                                .RowFilter = "ID_ActX = " & dvActX(i)("ID_ActX") & " AND ObsName ='" & Replace(dvObsName(j)("ObsName") & "", "'", "''") & "'" & " AND ID_AccX =" & AccX
                                Dim dr As DataRowView
                                If .Count = 0 Then
                                    dr = .AddNew
                                    dr.Item("ID_UI_Fields") = NewValue & " " & dvActX(i).Item("ActXName") & " " & dvObsName(j).Item("ObsName")
                                    dr.Item("ID_AccX") = AccX
                                    dr.Item("ID_ActX") = dvActX(i)("ID_ActX")
                                    dr.Item("ObsName") = dvObsName(j)("ObsName")
                                    dr.EndEdit()
                                Else
                                    If .Count > 1 Then
                                        MsgBox(TXT("Duplicate Settings"), MsgBoxStyle.Critical)
                                        ' Only ID_UI_Fields really changes, and the filter columns
                                        ' are set to the values they already hold, so every row
                                        ' stays in the view and a forward loop is correct.
                                        For k = 0 To .Count - 1
                                            dr = .Item(k)
                                            dr.BeginEdit()
                                            If k > 0 Then
                                                dr.Item("ID_UI_Fields") = NewValue & " " & dvActX(i)("ActXName") & " " & dvObsName(j)("ObsName") & " " & k
                                            Else
                                                dr.Item("ID_UI_Fields") = NewValue & " " & dvActX(i)("ActXName") & " " & dvObsName(j)("ObsName")
                                            End If
                                            dr.Item("ID_AccX") = AccX
                                            dr.Item("ID_ActX") = dvActX(i)("ID_ActX")
                                            dr.Item("ObsName") = dvObsName(j)("ObsName")
                                            dr.EndEdit()
                                        Next
                                    Else
                                        dr = .Item(0)
                                        dr.BeginEdit()
                                        dr.Item("ID_UI_Fields") = NewValue & " " & dvActX(i)("ActXName") & " " & dvObsName(j)("ObsName")
                                        dr.Item("ID_AccX") = AccX
                                        dr.Item("ID_ActX") = dvActX(i)("ID_ActX")
                                        dr.Item("ObsName") = dvObsName(j)("ObsName")
                                        dr.EndEdit()
                                    End If
                                End If
                            Next
                        Next
                    End If
                End If
            End With
            Return 0
        Catch ex As Exception
            MsgBox(ex, False)
            Return 1
        End Try
    End Function
    ''' <summary>
    ''' Deletes all UI-field rows of account AccX, its own row and its observation rows alike, if no
    ''' import field or cube setting uses the account. Otherwise it reports the blocking rows
    ''' through MsgDelete and keeps them.
    ''' </summary>
    Public Function DeleteAcc(ByVal AccX As Integer) As Long
        Dim i As Integer
        Try
            Dim dvImport As New DataView(DsIndexes1.UiFieldsDataFields)
            Dim dvCube As New DataView(DsIndexes1.AccXInCubeSetts)
            dvImport.RowFilter = "ID_AccX = " & AccX
            dvCube.RowFilter = "Filter_AccX = " & AccX
            If dvImport.Count = 0 And dvCube.Count = 0 Then
                With New DataView(DsIndexes1.tblDI_UIFields)
                    .RowFilter = "ID_AccX = " & AccX
                    .BeginInit()
                    ' Deleted rows leave the filtered view, hence the backward loop.
                    For i = .Count - 1 To 0 Step -1
                        .Delete(i)
                    Next
                    .EndInit()
                End With
                Return 0
            Else
                Dim sMsg As String = MsgDelete(dvImport, dvCube, "ID_UI_Fields", "Filter_AccX")
                MsgBox(sMsg)
                Return 1
            End If
        Catch ex As Exception
            MsgBox(ex, False)
            Return 2
        End Try
    End Function
End Class
