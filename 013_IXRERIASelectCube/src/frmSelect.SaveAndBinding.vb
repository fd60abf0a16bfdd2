' Saves the cube-definition dataset to SQL Server and handles removing dimensions, task-pane
' visibility, the set list and the first binding of the views. SaveSettings takes the pending
' changes of DsDefineCube1 and pushes them through a group of data adapters inside one
' transaction. It does this in three passes: inserts, then updates, then deletes. It then either
' commits and accepts the bound dataset or rolls back and rejects its changes. RemoveDimension
' deletes rows through the bound data views and calls SaveSettings straight away, so a removal
' reaches the database at once. RefreshControl and ControlBinding prepare the UI around the
' SetName and DimensionType values that all these routines share.
Imports IXRERIA.CreateMeasure.CreateMeasureForm
Imports IXRERIA.Logs

#Region " Class Extension"
Partial Public Class frmSelect
    Inherits System.Windows.Forms.Form

#Region " Save Cube Setting"
    ''' <summary>
    ''' Returns 0 when the save completes or there is nothing to save, because success never assigns
    ''' the result and a Long defaults to zero. Returns 1 when a step fails. After a failure the
    ''' bound dataset has already had its pending changes rejected.
    ''' </summary>
    Public Function SaveSettings() As Long
        Try
            Dim MyTran As SqlClient.SqlTransaction = Nothing
            ' Commits the current edit of every table through the form's BindingContext, so a
            ' value still sitting in an editing control is in its row before GetChanges copies it.
            ' A table that throws here only gets a debug print, and the loop goes on.
            For Each tbl As DataTable In DsDefineCube1.Tables
                Try
                    BindingContext(DsDefineCube1, tbl.TableName).EndCurrentEdit()
                Catch ex As Exception
                    Debug.Print(tbl.TableName)
                End Try
            Next
            Dim ds As New IXRERIA.DefineCube.DsSettings
            Try
                ' GetChanges gives a copy holding only added, modified and deleted rows, or
                ' Nothing when there are none; Nothing skips the whole database block and the
                ' method returns 0. If the call throws, ds keeps the empty DsSettings made above,
                ' so the block still runs and commits with no rows.
                ds = DsDefineCube1.GetChanges
            Catch ex As Exception
                Msg.MsgLogBox.MsgBox(ex, False)
            End Try
            Dim dsDest As New DefineCube.DsSettings

            If Not ds Is Nothing Then
                ' The change copy can hold child rows whose unchanged parent rows were not copied,
                ' so constraint checks are off while the adapters work on it.
                ds.EnforceConstraints = False
                Try
                    ' One connection and one transaction cover every adapter, so a thrown error in
                    ' any table undoes the writes of all of them.
                    SqlConnection1.Open()
                    MyTran = SqlConnection1.BeginTransaction()

                    ' Each adapter command is given the transaction before it runs, since
                    ' SqlClient refuses to execute a command on a connection with a pending
                    ' transaction unless the command's Transaction property is set.
                    DaCrcCreateCube.InsertCommand.Transaction = MyTran
                    DaCrcCreateCube.UpdateCommand.Transaction = MyTran
                    DaCrcCreateCube.DeleteCommand.Transaction = MyTran

                    DaCrcDimensions.InsertCommand.Transaction = MyTran
                    DaCrcDimensions.UpdateCommand.Transaction = MyTran
                    DaCrcDimensions.DeleteCommand.Transaction = MyTran

                    DaCrCActivities.InsertCommand.Transaction = MyTran
                    DaCrCActivities.UpdateCommand.Transaction = MyTran
                    DaCrCActivities.DeleteCommand.Transaction = MyTran

                    DaCrCActivityFields.InsertCommand.Transaction = MyTran
                    DaCrCActivityFields.UpdateCommand.Transaction = MyTran
                    DaCrCActivityFields.DeleteCommand.Transaction = MyTran

                    DaCrcAccount.InsertCommand.Transaction = MyTran
                    DaCrcAccount.UpdateCommand.Transaction = MyTran
                    DaCrcAccount.DeleteCommand.Transaction = MyTran

                    DaCrcAccountFields.InsertCommand.Transaction = MyTran
                    DaCrcAccountFields.UpdateCommand.Transaction = MyTran
                    DaCrcAccountFields.DeleteCommand.Transaction = MyTran

                    DaCrcDestination.InsertCommand.Transaction = MyTran
                    DaCrcDestination.UpdateCommand.Transaction = MyTran
                    DaCrcDestination.DeleteCommand.Transaction = MyTran

                    DaCrCDateFields.InsertCommand.Transaction = MyTran
                    DaCrCDateFields.UpdateCommand.Transaction = MyTran
                    DaCrCDateFields.DeleteCommand.Transaction = MyTran

                    DaCrCDateType.InsertCommand.Transaction = MyTran
                    DaCrCDateType.UpdateCommand.Transaction = MyTran
                    DaCrCDateType.DeleteCommand.Transaction = MyTran

                    DaCrCMeasures.InsertCommand.Transaction = MyTran
                    DaCrCMeasures.UpdateCommand.Transaction = MyTran
                    DaCrCMeasures.DeleteCommand.Transaction = MyTran

                    DaCalcMeasures.InsertCommand.Transaction = MyTran
                    DaCalcMeasures.UpdateCommand.Transaction = MyTran
                    DaCalcMeasures.DeleteCommand.Transaction = MyTran

                    DaCrcBalance.InsertCommand.Transaction = MyTran
                    DaCrcBalance.UpdateCommand.Transaction = MyTran
                    DaCrcBalance.DeleteCommand.Transaction = MyTran


                    DaCrCGEneralDimensions.InsertCommand.Transaction = MyTran
                    DaCrCGEneralDimensions.UpdateCommand.Transaction = MyTran
                    DaCrCGEneralDimensions.DeleteCommand.Transaction = MyTran

                    DaGeneralFilter.InsertCommand.Transaction = MyTran
                    DaGeneralFilter.UpdateCommand.Transaction = MyTran
                    DaGeneralFilter.DeleteCommand.Transaction = MyTran

                    ' Only insert and update commands are enlisted for the global settings
                    ' adapter, which matches the lack of a delete pass for that table below.
                    DaCrcGlobalSettings.InsertCommand.Transaction = MyTran
                    DaCrcGlobalSettings.UpdateCommand.Transaction = MyTran

                    ' The first pass writes added rows, table by table, starting with the cube
                    ' rows. Select with an empty filter and sort and a row-state argument returns
                    ' just the rows in that state. An empty array makes Update do nothing for that
                    ' table.
                    DaCrcCreateCube.Update(ds.tblCrCCreateCube.Select("", "", DataViewRowState.Added))
                    DaCrcDimensions.Update(ds.TblCrCDimensions.Select("", "", DataViewRowState.Added))
                    DaCrCActivities.Update(ds.tblCrCActivities.Select("", "", DataViewRowState.Added))
                    DaCrCActivityFields.Update(ds.tblCrCActivityFields.Select("", "", DataViewRowState.Added))
                    DaCrcAccount.Update(ds.tblCrcAccount.Select("", "", DataViewRowState.Added))
                    DaCrcAccountFields.Update(ds.tblCrCAccountFields.Select("", "", DataViewRowState.Added))
                    DaCrcDestination.Update(ds.tblCrCDestination.Select("", "", DataViewRowState.Added))
                    DaCrCDateType.Update(ds.tblCrCDateType.Select("", "", DataViewRowState.Added))
                    DaCrCDateFields.Update(ds.tblCrCDatesFields.Select("", "", DataViewRowState.Added))
                    DaCrCMeasures.Update(ds.tblCrCMeasures.Select("", "", DataViewRowState.Added))
                    DaCrCGEneralDimensions.Update(ds.tblCrCGeneralDimensionsCaptions.Select("", "", DataViewRowState.Added))
                    DaGeneralFilter.Update(ds.tblCrCGeneralDimFilter.Select("", "", DataViewRowState.Added))
                    DaCrcBalance.Update(ds.tblCrCBalances.Select("", "", DataViewRowState.Added))
                    DaCrcGlobalSettings.Update(ds.tblCrcGlobalSettings.Select("", "", DataViewRowState.Added))
                    DaCalcMeasures.Update(ds.tblCrcCalcMeasures.Select("", "", DataViewRowState.Added))

                    ' The second pass writes modified rows, using the same table order as the
                    ' inserts, so all new rows are already in the database when any update runs.
                    DaCrcCreateCube.Update(ds.tblCrCCreateCube.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaCrcDimensions.Update(ds.TblCrCDimensions.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaCrCActivities.Update(ds.tblCrCActivities.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaCrCActivityFields.Update(ds.tblCrCActivityFields.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaCrcAccount.Update(ds.tblCrcAccount.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaCrcAccountFields.Update(ds.tblCrCAccountFields.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaCrcDestination.Update(ds.tblCrCDestination.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaCrCDateType.Update(ds.tblCrCDateType.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaCrCDateFields.Update(ds.tblCrCDatesFields.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaCrCMeasures.Update(ds.tblCrCMeasures.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaCrCGEneralDimensions.Update(ds.tblCrCGeneralDimensionsCaptions.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaGeneralFilter.Update(ds.tblCrCGeneralDimFilter.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaCrcBalance.Update(ds.tblCrCBalances.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaCrcGlobalSettings.Update(ds.tblCrcGlobalSettings.Select("", "", DataViewRowState.ModifiedCurrent))
                    DaCalcMeasures.Update(ds.tblCrcCalcMeasures.Select("", "", DataViewRowState.ModifiedCurrent))

                    ' The third pass writes deletions in roughly the reverse table order and ends
                    ' with the cube rows, so rows of later tables are removed before the
                    ' earlier-table rows they may refer to. The global settings table has no
                    ' delete pass.
                    DaCalcMeasures.Update(ds.tblCrcCalcMeasures.Select("", "", DataViewRowState.Deleted))
                    DaGeneralFilter.Update(ds.tblCrCGeneralDimFilter.Select("", "", DataViewRowState.Deleted))
                    DaCrCGEneralDimensions.Update(ds.tblCrCGeneralDimensionsCaptions.Select("", "", DataViewRowState.Deleted))
                    DaCrcBalance.Update(ds.tblCrCBalances.Select("", "", DataViewRowState.Deleted))
                    DaCrCMeasures.Update(ds.tblCrCMeasures.Select("", "", DataViewRowState.Deleted))
                    DaCrCDateType.Update(ds.tblCrCDateType.Select("", "", DataViewRowState.Deleted))
                    DaCrCDateFields.Update(ds.tblCrCDatesFields.Select("", "", DataViewRowState.Deleted))
                    DaCrcDestination.Update(ds.tblCrCDestination.Select("", "", DataViewRowState.Deleted))
                    DaCrcAccountFields.Update(ds.tblCrCAccountFields.Select("", "", DataViewRowState.Deleted))
                    DaCrcAccount.Update(ds.tblCrcAccount.Select("", "", DataViewRowState.Deleted))
                    DaCrCActivityFields.Update(ds.tblCrCActivityFields.Select("", "", DataViewRowState.Deleted))
                    DaCrCActivities.Update(ds.tblCrCActivities.Select("", "", DataViewRowState.Deleted))
                    DaCrcDimensions.Update(ds.TblCrCDimensions.Select("", "", DataViewRowState.Deleted))
                    DaCrcCreateCube.Update(ds.tblCrCCreateCube.Select("", "", DataViewRowState.Deleted))

                    ' Turning constraints back on checks every row of the copy. A violation throws
                    ' ConstraintException, which the first handler catches and rolls back.
                    ' AcceptChanges here only resets the copy; the bound dataset is accepted after
                    ' the commit.
                    ds.EnforceConstraints = True
                    ds.AcceptChanges()
                Catch cEx As ConstraintException
                    ' Setting MyTran to Nothing after the rollback is what keeps the Finally block
                    ' from committing. RejectChanges then discards every pending edit in the bound
                    ' dataset, not just the ones that failed.
                    If Not MyTran Is Nothing Then
                        MyTran.Rollback()
                        MyTran.Dispose()
                        MyTran = Nothing
                    End If
                    Msg.MsgLogBox.MsgBox(cEx, False)
                    DsDefineCube1.RejectChanges()
                    SaveSettings = 1
                Catch ex As Exception
                    ' Any other failure, such as a SQL error from one of the adapters, takes the
                    ' same rollback, report and reject path.
                    If Not MyTran Is Nothing Then
                        MyTran.Rollback()
                        MyTran.Dispose()
                        MyTran = Nothing
                    End If
                    Msg.MsgLogBox.MsgBox(ex, False)
                    DsDefineCube1.RejectChanges()
                    SaveSettings = 1
                Finally
                    ' MyTran is still set only when neither handler ran, which means all three
                    ' passes succeeded. The commit is followed by accepting the bound dataset, so
                    ' its rows return to Unchanged and the next GetChanges sees only new edits.
                    If Not MyTran Is Nothing Then
                        MyTran.Commit()
                        DsDefineCube1.AcceptChanges()
                        MyTran.Dispose()
                        MyTran = Nothing
                        ds.Dispose()
                    End If

                    ' The banner of 60 slashes with the set name is logged after every attempt,
                    ' successful or not. The connection is then closed on both paths.
                    Msg.MsgLogBox.LogTo = Msg.LogFile.LogDestiny.File_And_ConsoleIde
                    Dim sb1 As New System.Text.StringBuilder
                    sb1.Append("/"c, 60)
                    sb1.Append(vbCrLf)
                    sb1.Append("Save Cube Settings")
                    sb1.Append(vbCrLf)
                    sb1.Append("Set Name = " & SetName)
                    sb1.Append(vbCrLf)
                    sb1.Append("/"c, 60)
                    sb1.Append(vbCrLf)
                    Msg.MsgLogBox.LogWrite(sb1.ToString)
                    Msg.MsgLogBox.LogTo = Msg.LogFile.LogDestiny.File_And_ConsoleIde
                    SqlConnection1.Close()
                End Try
            End If
            ds = Nothing
        Catch ex As System.Exception
            ' This handler catches errors that escape the inner handlers, for example from the
            ' Finally block. The connection is closed only if it is still open.
            Msg.MsgLogBox.MsgBox(ex, False)
            If SqlConnection1.State <> ConnectionState.Closed Then SqlConnection1.Close()
            SaveSettings = 1
        End Try
    End Function
#End Region

#Region " Dimension Actions"
    ''' <summary>
    ''' Removes the selected tree item, picking the list and data view by the current DimensionType,
    ''' and saves at once through SaveSettings.
    ''' </summary>
    Public Sub RemoveDimension()

        ' Items without a parent are ignored, so only child entries of the tree can be removed.
        If SmTrViewCube.SelectedItem.ParentItem Is Nothing Then
            Exit Sub
        End If
        Try
            If Msg.MsgLogBox.MsgBox(LANG.Language.ModLang.TXT("Are You sure to delete This dimension?", Nothing), MsgBoxStyle.YesNo, "Delete Dimension") = MsgBoxResult.Yes Then
            Else
                Exit Sub
            End If
            ' The item text is the key. It is matched case-insensitively against the list entries,
            ' then used as Dim_Name, Name or CalcMeasName in the row filters.
            Dim DimToDelete As String = SmTrViewCube.SelectedItem.Text
            Dim rt As Integer
            Dim sqlrow As DataRowView
            Dim MeasToDelete As String
            MeasToDelete = "SetName= '" & SetName & "' AND DIM_NAME = '" & DimToDelete & "'"
            Select Case DimensionType
                Case dDate
                    Me.TeldenoDate1.Refresh()
                    With NodeDimDates
                        ' Exit For after RemoveAt matters: the loop's upper bound was fixed when
                        ' it started, so going on after a removal would index past the shortened
                        ' collection.
                        For rt = 0 To .Items.Count - 1
                            If (StrComp(DimToDelete, .Items(rt).Text, CompareMethod.Text) = 0) Then
                                .Items.RemoveAt(rt)
                                ' The filter narrows the shared dimensions view to this set and
                                ' name. Delete on the first match marks a saved row Deleted, so
                                ' SaveSettings sends it in its delete pass; a row that was never
                                ' saved is dropped from the table.
                                dvDimensions.RowFilter = " SetName = '" & SetName & "' AND Dim_Name = '" & DimToDelete & "'"
                                sqlrow = dvDimensions.Item(0)
                                sqlrow.BeginEdit()
                                sqlrow.Delete()
                                sqlrow.EndEdit()
                                SaveSettings()
                                Exit For
                            End If
                        Next
                        .Refresh()
                        ' After the save, the date view goes back to showing every row of the set.
                        ' With no entries left, ctlview1 is brought to the front; otherwise the
                        ' first entry is selected and clicked, so its details are shown.
                        dvDate.RowFilter = " SetName = '" & SetName & "'"
                        If .Items.Count = 0 Then
                            ctlview1.BringToFront()
                            .Refresh()
                        Else
                            .Items(0).Select()
                            .Items(0).DoClick()
                        End If
                    End With

                Case dAcc
                    ' Follows the same steps as the date branch, but on the accounts list and the
                    ' accounts view.
                    Me.TeldenoAccounts1.Refresh()
                    With NodeDimAcc
                        For rt = 0 To .Items.Count - 1
                            If (StrComp(DimToDelete, .Items(rt).Text, CompareMethod.Text) = 0) Then
                                .Items.RemoveAt(rt)
                                dvDimensions.RowFilter = " SetName = '" & SetName & "' AND Dim_Name = '" & DimToDelete & "'"
                                sqlrow = dvDimensions.Item(0)
                                sqlrow.BeginEdit()
                                sqlrow.Delete()
                                sqlrow.EndEdit()
                                SaveSettings()
                                Exit For
                            End If
                        Next
                        .Refresh()
                        dvAccounts.RowFilter = " SetName = '" & SetName & "'"
                        If .Items.Count = 0 Then
                            ctlview1.BringToFront()
                            .Refresh()
                        Else
                            .Items(0).Select()
                            .Items(0).DoClick()
                        End If
                    End With
                Case dAct
                    ' Follows the same steps as the date branch, but on the activities list and
                    ' the activities view.
                    Me.TeldenoActivities1.Refresh()
                    With NodeDimAct
                        For rt = 0 To .Items.Count - 1
                            If (StrComp(DimToDelete, .Items(rt).Text, CompareMethod.Text) = 0) Then
                                .Items.RemoveAt(rt)
                                dvDimensions.RowFilter = " SetName = '" & SetName & "' AND Dim_Name = '" & DimToDelete & "'"
                                sqlrow = dvDimensions.Item(0)
                                sqlrow.BeginEdit()
                                sqlrow.Delete()
                                sqlrow.EndEdit()
                                SaveSettings()
                                Exit For
                            End If
                        Next
                        .Refresh()
                        dvActivites.RowFilter = " SetName = '" & SetName & "'"
                        If .Items.Count = 0 Then
                            ctlview1.BringToFront()
                            .Refresh()
                        Else
                            .Items(0).Select()
                            .Items(0).DoClick()
                        End If
                    End With
                Case dMeas
                    Me.TeldenoMeasures1.Refresh()
                    With NodeMeasures
                        For rt = 0 To .Items.Count - 1
                            If (StrComp(DimToDelete, .Items(rt).Text, CompareMethod.Text) = 0) Then
                                .Items.RemoveAt(rt)
                                dvMeasures.RowFilter = " SetName = '" & SetName & "'"
                                dvMeasures.RowFilter = " SetName = '" & SetName & "' AND Name = '" & DimToDelete & "'"
                                ' Measures are found in dvMeasures by Name. Unlike the dimension
                                ' branches, the delete is skipped when no row matches, but the
                                ' save still runs.
                                If dvMeasures.Count > 0 Then
                                    sqlrow = dvMeasures.Item(0)
                                    sqlrow.BeginEdit()
                                    sqlrow.Delete()
                                    sqlrow.EndEdit()
                                End If
                                SaveSettings()
                                Exit For
                            End If
                        Next
                        .Refresh()
                        dvMeasures.RowFilter = " SetName = '" & SetName & "'"
                        If .Items.Count = 0 Then
                            ctlview1.BringToFront()
                            .Refresh()
                        Else
                            .Items(0).Select()
                            .Items(0).DoClick()
                        End If
                    End With
                Case dCalcMeas
                    ' Calculated measures use their own view, keyed by CalcMeasName. The list is
                    ' rebuilt from that view sorted by Order_ID rather than changed in place, and
                    ' it is disabled when empty instead of switching panels.
                    With NodeCalcMeasures
                        For rt = 0 To .Items.Count - 1
                            If (StrComp(DimToDelete, .Items(rt).Text, CompareMethod.Text) = 0) Then
                                .Items.RemoveAt(rt)
                                dvCalcMeasures.RowFilter = " SetName = '" & SetName & "'"
                                dvCalcMeasures.RowFilter = " SetName = '" & SetName & "' AND CalcMeasName = '" & DimToDelete & "'"
                                If dvCalcMeasures.Count > 0 Then
                                    sqlrow = dvCalcMeasures.Item(0)
                                    sqlrow.BeginEdit()
                                    sqlrow.Delete()
                                    sqlrow.EndEdit()
                                End If
                                SaveSettings()
                                Exit For
                            End If
                        Next
                        .Refresh()
                        dvCalcMeasures.RowFilter = " SetName = '" & SetName & "'"
                        dvCalcMeasures.Sort = "Order_ID"
                        .Items.Clear()
                        For rt = 0 To dvCalcMeasures.Count - 1
                            .Items.Add(dvCalcMeasures.Item(rt).Item("CalcMeasName"))
                        Next
                        If .Items.Count = 0 Then
                            .Enabled = False
                        Else
                            .Enabled = True
                        End If
                    End With
            End Select
        Catch ex As Exception
            ' Any error is shown as the full exception text, and the tree and lists keep whatever
            ' state they reached before it.
            Msg.MsgLogBox.MsgBox(ex.ToString, MsgBoxStyle.Critical, "Remove Dimension")
        End Try
    End Sub
#End Region

#Region " Refresh Control"
    ''' <summary>
    ''' Val sets whether the definitions group is expanded. The visible tasks depend on
    ''' DimensionType: measures show all five tasks, calculated measures hide add, copy and rename,
    ''' and every other type hides the calculated-measure and clear-measures tasks.
    ''' </summary>
    Public Sub RefreshControl(ByVal Val As Boolean, Optional ByVal dimMode As Boolean = False)
        If dimMode = True Then
            GroupDefinitions.Text = IXRERIA.LANG.Language.ModLang.TXT(dAct, Nothing)
        Else
            GroupDefinitions.Text = IXRERIA.LANG.Language.ModLang.TXT(dMeas, Nothing)
        End If
        GroupDefinitions.Enabled = True
        GroupDefinitions.Expanded = Val
        GroupDefinitions.Visible = True
        Select Case DimensionType
            Case dMeas
                GroupDefinitions.Text = IXRERIA.LANG.Language.ModLang.TXT("Dimension", Nothing)
                TskCalcMeasure.Visible = True
                TskClearMeasures.Visible = True
                TskAdd.Visible = True
                tskCopy.Visible = True
                TskRename.Visible = True
            Case dCalcMeas
                GroupDefinitions.Text = IXRERIA.LANG.Language.ModLang.TXT("Dimension", Nothing)
                TskCalcMeasure.Visible = True
                TskClearMeasures.Visible = True
                TskAdd.Visible = False
                tskCopy.Visible = False
                TskRename.Visible = False
            Case Else
                GroupDefinitions.Text = IXRERIA.LANG.Language.ModLang.TXT("Dimension", Nothing)
                TskCalcMeasure.Visible = False
                TskClearMeasures.Visible = False
                TskAdd.Visible = True
                tskCopy.Visible = True
                TskRename.Visible = True
        End Select

        tskSave.Refresh()
    End Sub
#End Region

#Region " Populate Set List"
    ''' <summary>
    ''' Rebuilds the combo list from the first column of each cube row. The list is cleared first,
    ''' so repeated calls do not add the same entries twice.
    ''' </summary>
    Public Sub PopulateSetList()
        With CmbListCubeSetings
            .Items.Clear()
            If DsDefineCube1.tblCrCCreateCube.Rows.Count > 0 Then
                Dim i As Integer
                For i = 0 To DsDefineCube1.tblCrCCreateCube.Rows.Count - 1
                    CmbListCubeSetings.Items.Add(DsDefineCube1.tblCrCCreateCube.Rows(i).Item(0))
                Next
            End If
        End With
    End Sub
#End Region

#Region " Get Cube"

    Public Sub ControlBinding()
        Try
            Dim strData As New ArrayList
            strData.Add(New StructMerge(IXRERIA.LANG.Language.ModLang.TXT("Number", Nothing), Cb.Number))
            strData.Add(New StructMerge(IXRERIA.LANG.Language.ModLang.TXT("Name", Nothing), Cb.Name))
            strData.Add(New StructMerge(IXRERIA.LANG.Language.ModLang.TXT("Name Number", Nothing), Cb.NameNumber))
            strData.Add(New StructMerge(IXRERIA.LANG.Language.ModLang.TXT("Number Name", Nothing), Cb.NumberName))
            Dim strOrder As New ArrayList()
            strOrder.Add(New StructOrder("Number", 0))
            strOrder.Add(New StructOrder("Name", 1))

            ' ArrType entries are appended, not replaced, so each call to ControlBinding adds the
            ' two translated types again.
            With Me.ArrType
                .Add(IXRERIA.LANG.Language.ModLang.TXT("Cube File", Nothing))
                .Add(IXRERIA.LANG.Language.ModLang.TXT("Server", Nothing))
            End With
            ' The view update routines run in a fixed order. An exception in any one of them stops
            ' the rest and is shown with the form's caption.
            UpdateTeldenoDestination()
            UpdateTeldenoDate()
            UpdateTeldenoAct()
            UpdateTeldenoAcc()
            UpdateTeldenoBalance()
            UpdateTeldenoGeneral()
            UpdateTeldenoMeasures()

        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex.ToString, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region

#Region " EventSmTrViewCube_ItemClick "

    Private Sub SmTrViewCube_ItemClick(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles SmTrViewCube.ItemClick
    End Sub

#End Region

End Class
#End Region
