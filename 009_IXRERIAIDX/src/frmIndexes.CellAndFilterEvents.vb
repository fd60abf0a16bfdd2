' Event handlers for a form that edits index tables held in dsIDXs. The active view is tracked by
' FormActive, and the grid that receives input is CurrentGrid. Cell edits are trimmed and checked,
' then passed to the dataset's rename routines or converted to DBNull. The filter buttons and the
' filter text box build DataView RowFilter expressions from the shared selection fields selAccX,
' selActX, selObs and selStatus, plus the current grid column. A tab handler such as
' TabFirma_Click must set FormActive and CurrentGrid before the filter handlers run, because they
' read CurrentGrid.CurrentColumn and CurrentCell and choose their branch from FormActive.
Imports IXRERIA.MelvoTixXl.ModMelvoTixXl
Imports IXRERIA.ConDataLib
Imports IXRERIA.LANG.Language
Imports IXRERIA.Logs

Partial Public Class frmIndexes
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Runs before a grid cell takes its new value, so setting e.Cancel keeps the old value. What
    ''' happens depends on FormActive; any view not listed below only gets the trimmed value.
    ''' </summary>
    Private Sub cell_ValueChanging(ByVal sender As Object, ByVal e As Xceed.Grid.ValueChangingEventArgs)
        Try
            Dim j As Integer
            Dim R As Xceed.Grid.CellRow
            ' Trimming comes first so every later check sees the cleaned text. For example, "  "
            ' becomes "" and, in the SSG1/SSG2 branch, is then stored as DBNull.
            e.NewValue = Trim(e.NewValue)
            Select Case FormActive
                Case ActiveFrm.ActX
                    With CurrentGrid
                        ' The loop walks the selected rows from last to first. With no rows
                        ' selected, the body never runs, so neither the numeric check nor any
                        ' rename happens.
                        For j = .SelectedRows.Count - 1 To 0 Step -1
                            R = .SelectedRows(j)
                            ' A numeric new name cancels the edit and stops the loop. Rows already
                            ' passed to RenameAct are not rolled back here.
                            If IsNumeric(e.NewValue) Then
                                Msg.MsgBox("this field name Cann't be numeric")
                                e.Cancel = True
                                Exit Sub
                            End If
                            ' A True result from RenameAct ends the handler at once, so the
                            ' remaining selected rows are not renamed. A False result moves on to
                            ' the next selected row.
                            If dsIDXs.RenameAct(R.Cells("ID_ActX").Value, R.Cells("ActXName").Value, e.NewValue) Then
                                Exit Sub
                            End If
                        Next
                    End With
                Case ActiveFrm.ObsNames
                    With CurrentGrid
                        ' The ObsNames view has no numeric-name check, unlike the ActX and AccX
                        ' views.
                        For j = .SelectedRows.Count - 1 To 0 Step -1
                            R = .SelectedRows(j)
                            ' BeginEdit is paired with EndEdit in the Finally block. The row's
                            ' edit is therefore closed even when RenameObs throws or the Exit Sub
                            ' inside the Try leaves the handler.
                            R.BeginEdit()
                            Try
                                ' The first two arguments come from the selected ComboBoxActX
                                ' item's underlying row (columns 0 and 1), read late-bound. Every
                                ' row in the loop gets the same pair; only the ObsName cell
                                ' differs.
                                If dsIDXs.RenameObs(ComboBoxActX.SelectedItem.row.itemarray(0), ComboBoxActX.SelectedItem.row.itemarray(1), R.Cells("ObsName").Value, e.NewValue) Then
                                    Exit Sub
                                End If
                            Finally
                                R.EndEdit()
                            End Try
                        Next
                    End With
                Case ActiveFrm.AccX
                    With CurrentGrid
                        For j = .SelectedRows.Count - 1 To 0 Step -1
                            R = .SelectedRows(j)
                            If IsNumeric(e.NewValue) Then
                                Msg.MsgBox("this field name Cann't be numeric")
                                e.Cancel = True
                                Exit Sub
                            End If
                            If dsIDXs.RenameAcc(R.Cells("ID_AccX").Value, R.Cells("AccXName").Value, e.NewValue) Then
                                Exit Sub
                            End If
                        Next
                    End With
                Case ActiveFrm.SSG1, ActiveFrm.SSG2
                    ' SSG1 and SSG2 edits are not renamed. Only the value is normalised here
                    ' before the grid stores it.
                    If IsNumeric(e.NewValue) Then
                        'case 0-normale, 1-rettificativo, 2-extracontabile
                        If e.NewValue = 1 Then
                            e.NewValue = DBNull.Value
                        End If
                    Else
                        ' Non-numeric input is handled in two ways. An empty string becomes
                        ' DBNull; other text is rejected only in the three name fields below.
                        If e.NewValue = "" Then
                            e.NewValue = DBNull.Value
                        Else
                            ' The field name comes from the cell that raised the event, read
                            ' late-bound through sender. Text in fields other than the three
                            ' listed passes through unchanged.
                            Select Case sender.fieldname.ToString
                                Case "BalanceName", "SumName1", "SumName2" 'else formulas allowed
                                    Msg.MsgBox(TXT("Only numeric values allowed!!!"), MsgBoxStyle.Exclamation)
                                    e.Cancel = True
                            End Select
                        End If
                    End If
            End Select
        Catch ex As Exception
            ' Any exception is shown and the edit is cancelled, so the grid keeps its previous
            ' value.
            e.Cancel = True
            Msg.MsgBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Any change of selection in this combo box is forwarded to CelStatus_Changed.
    ''' </summary>
    Private Sub ComboBoxEditCell1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxEditCell1.SelectedIndexChanged
        CelStatus_Changed()
    End Sub

    ''' <summary>
    ''' Switches the form to the Firma view: it hides the add tasks and the Excel export/import, and
    ''' disables the selection combo boxes so no AccX/ActX/Obs choice can be changed there.
    ''' </summary>
    Private Sub TabFirma_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) _
        Handles TabFirma.Click
        ShowExportImportXL(False)
        Me.TaskAddAccount.Visible = False
        Me.TaskAddSSG3.Visible = False
        Me.ComboBoxAccX.Enabled = False
        Me.ComboBoxActX.Enabled = False
        Me.ComboBoxObs.Enabled = False
        Me.ComboBoxEditCell1.Enabled = False
        ' FormActive is set before CurrentGrid is replaced, so every handler that branches on
        ' FormActive sees the Firma state together with the Firma grid.
        FormActive = ActiveFrm.Firma
        Me.HelpProv.SetHelpKeyword(Me, "Main12219.htm")

        ' CurrentGrid is the field whose events the CurrentGrid_* handlers below handle. Assigning
        ' it moves those event hookups to GridControlFirma.
        CurrentGrid = GridControlFirma
        CurrentGrid.BringToFront()
        Panel1.Text = CurrentGrid.DataRows.Count & " rows"
    End Sub

    ''' <summary>
    ''' After a Yes confirmation, writes a zero-based CCrank into the rows of CurrentGrid in their
    ''' current sort order. For example, three sorted rows receive 0, 1 and 2.
    ''' </summary>
    Private Sub TaskReorderRank_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) _
        Handles TaskReorderRank.Click
        If Msg.MsgBox("Reorder Rank?", MsgBoxStyle.YesNo) <> DialogResult.Yes Then Exit Sub
        Dim i As Integer
        Try
            ' The number of iterations comes from GridControlObs.DataRows.Count, while the rows
            ' written to are the sorted rows of CurrentGrid.
            With CurrentGrid.GetSortedDataRows(False)
                For i = 0 To GridControlObs.DataRows.Count - 1
                    ' If an exception stops the loop partway, the ranks already written stay in
                    ' place and the exception is shown.
                    .Item(i).Cells("CCrank").Value = i
                Next
            End With
        Catch ex As Exception
            Msg.MsgBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Re-filters the active view on every keystroke, keeping rows whose current column starts with
    ''' the typed text.
    ''' </summary>
    Private Sub txtFilter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtFilter.TextChanged
        Try
            ' The base filter limits a view to the selected AccX. The SG1, SG2 and SG3 views are
            ' reset to it first, which drops any earlier text filter on them before the active
            ' case applies its own.
            Dim cf As String = dsIDXs.DsIndexes1.tblIDXAccX.ID_AccXColumn.ColumnName & " = " & selAccX
            ' cc is the field name of the grid's current column and is inserted into the
            ' expression unquoted.
            Dim cc As String = CurrentGrid.CurrentColumn.FieldName
            dvSG1s.RowFilter = cf
            dvSG2s.RowFilter = cf
            dvSG3s.RowFilter = cf
            Select Case FormActive
                Case ActiveFrm.Accounts
                    ' A selStatus of zero or below leaves out the status clause, so rows of every
                    ' status are shown.
                    If selStatus <= 0 Then
                        cf = dsIDXs.DsIndexes1.tblIDXAccX.ID_AccXColumn.ColumnName & " = " & selAccX & " AND " & _
                             dsIDXs.DsIndexes1.tblIDXAccounts.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                             dsIDXs.DsIndexes1.tblIDXAccounts.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "' AND " & _
                             cc & " LIKE '" & Replace(txtFilter.Text, "'", "''") & "*'"
                    Else
                        cf = dsIDXs.DsIndexes1.tblIDXAccX.ID_AccXColumn.ColumnName & " = " & selAccX & " AND " & _
                             dsIDXs.DsIndexes1.tblIDXAccounts.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                             dsIDXs.DsIndexes1.tblIDXAccounts.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "' AND " & _
                             dsIDXs.DsIndexes1.tblIDXAccounts.StatusColumn.ColumnName & " = " & selStatus & " AND " & _
                             cc & " LIKE '" & Replace(txtFilter.Text, "'", "''") & "*'"
                    End If
                    ' Example with column Name and typed text O'B: the column clause becomes Name
                    ' LIKE 'O''B*'. Doubling the quote keeps the expression valid, and the
                    ' trailing * makes it a prefix match.
                    dvAccounts.RowFilter = cf
                Case ActiveFrm.Activities
                    Dim cfObsName As String = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                                              dsIDXs.DsIndexes1.tblIDXObsName.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "'"
                    ' The Activities filter uses the ObsName table's ActX and ObsName column
                    ' names, plus the Activities table's Status column name, and is applied to
                    ' dvActivities.
                    If selStatus <= 0 Then
                        cfObsName = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                                    dsIDXs.DsIndexes1.tblIDXObsName.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "' AND " & _
                                    cc & " LIKE '" & Replace(txtFilter.Text, "'", "''") & "*'"
                    Else
                        cfObsName = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                                    dsIDXs.DsIndexes1.tblIDXObsName.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "' AND " & _
                                    dsIDXs.DsIndexes1.tblIDXActivities.StatusColumn.ColumnName & " = " & selStatus & " AND " & _
                                    cc & " LIKE '" & Replace(txtFilter.Text, "'", "''") & "*'"
                    End If
                    dvActivities.RowFilter = cfObsName
                Case ActiveFrm.Obs
                    ' In the Obs view, dvObsNames is narrowed to the selected ActX only, with no
                    ' text clause.
                    dvObsNames.RowFilter = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX
                    Dim cfObsName As String = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                                              dsIDXs.DsIndexes1.tblIDXObsName.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "'"
                    dvObs.RowFilter = cfObsName
                    ' With empty filter text the clause becomes LIKE '*'. That keeps every row
                    ' whose value in the column is not null; rows with a null in that column stay
                    ' hidden.
                    If selStatus <= 0 Then
                        cfObsName = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                                    dsIDXs.DsIndexes1.tblIDXObsName.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "' AND " & _
                                    cc & " LIKE '" & Replace(txtFilter.Text, "'", "''") & "*'"
                    Else
                        cfObsName = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                                    dsIDXs.DsIndexes1.tblIDXObsName.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "' AND " & _
                                    dsIDXs.DsIndexes1.tblIDXActivities.StatusColumn.ColumnName & " = " & selStatus & " AND " & _
                                    cc & " LIKE '" & Replace(txtFilter.Text, "'", "''") & "*'"
                    End If
                    dvObs.RowFilter = cfObsName
                ' The SSG views combine only the AccX clause with the text clause. Each case
                ' filters just its own view, on top of the reset done above.
                Case ActiveFrm.SSG3
                    cf = dsIDXs.DsIndexes1.tblIDXAccX.ID_AccXColumn.ColumnName & " = " & selAccX & " AND " & _
                     cc & " LIKE '" & Replace(txtFilter.Text, "'", "''") & "*'"
                    dvSG3s.RowFilter = cf
                Case ActiveFrm.SSG2
                    cf = dsIDXs.DsIndexes1.tblIDXAccX.ID_AccXColumn.ColumnName & " = " & selAccX & " AND " & _
                     cc & " LIKE '" & Replace(txtFilter.Text, "'", "''") & "*'"
                    dvSG2s.RowFilter = cf
                Case ActiveFrm.SSG1
                    cf = dsIDXs.DsIndexes1.tblIDXAccX.ID_AccXColumn.ColumnName & " = " & selAccX & " AND " & _
                     cc & " LIKE '" & Replace(txtFilter.Text, "'", "''") & "*'"
                    dvSG1s.RowFilter = cf
            End Select
            ' The row count shown reflects CurrentGrid after the new filter.
            Panel1.Text = CurrentGrid.DataRows.Count & " " & TXT("rows")
        Catch ex As Exception
            Msg.MsgBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Filters the active view to rows whose current column equals the current cell's value, using
    ''' the same selection clauses as the text filter.
    ''' </summary>
    Private Sub BtnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFilter.Click
        Try
            Dim cf As String = dsIDXs.DsIndexes1.tblIDXAccX.ID_AccXColumn.ColumnName & " = " & selAccX
            Dim cc As String = CurrentGrid.CurrentColumn.FieldName
            ' CStr throws on a DBNull cell. That exception reaches the Catch before any RowFilter
            ' has been changed, so all filters stay as they were. Quotes in the value are doubled
            ' for the expression.
            Dim cv As String = Replace(CStr(CurrentGrid.CurrentCell.Value), "'", "''")
            ' Any earlier column filter on the SG1, SG2 and SG3 views is cleared here, as in the
            ' text filter.
            dvSG1s.RowFilter = cf
            dvSG2s.RowFilter = cf
            dvSG3s.RowFilter = cf
            Select Case FormActive
                Case ActiveFrm.Accounts
                    ' As in the text filter, a selStatus of zero or below omits the status clause.
                    If selStatus <= 0 Then
                        cf = dsIDXs.DsIndexes1.tblIDXAccX.ID_AccXColumn.ColumnName & " = " & selAccX & " AND " & _
                             dsIDXs.DsIndexes1.tblIDXAccounts.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                             dsIDXs.DsIndexes1.tblIDXAccounts.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "' AND " & _
                             cc & " = '" & cv & "'"
                    Else
                        cf = dsIDXs.DsIndexes1.tblIDXAccX.ID_AccXColumn.ColumnName & " = " & selAccX & " AND " & _
                             dsIDXs.DsIndexes1.tblIDXAccounts.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                             dsIDXs.DsIndexes1.tblIDXAccounts.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "' AND " & _
                             dsIDXs.DsIndexes1.tblIDXAccounts.StatusColumn.ColumnName & " = " & selStatus & " AND " & _
                             cc & " = '" & cv & "'"
                    End If
                    ' Example with column Code and cell value A1: the clause is Code = 'A1', so
                    ' the value is always compared as a quoted literal.
                    dvAccounts.RowFilter = cf
                Case ActiveFrm.Activities
                    Dim cfObsName As String = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                                              dsIDXs.DsIndexes1.tblIDXObsName.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "'"
                    If selStatus <= 0 Then
                        cfObsName = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                                    dsIDXs.DsIndexes1.tblIDXObsName.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "' AND " & _
                                    cc & " = '" & cv & "'"
                    Else
                        cfObsName = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                                    dsIDXs.DsIndexes1.tblIDXObsName.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "' AND " & _
                                    dsIDXs.DsIndexes1.tblIDXActivities.StatusColumn.ColumnName & " = " & selStatus & " AND " & _
                                    cc & " = '" & cv & "'"
                    End If
                    dvActivities.RowFilter = cfObsName
                Case ActiveFrm.Obs
                    ' dvObsNames is limited to the selected ActX, and dvObs gets the full
                    ' expression below.
                    dvObsNames.RowFilter = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX
                    Dim cfObsName As String = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                                              dsIDXs.DsIndexes1.tblIDXObsName.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "'"
                    dvObs.RowFilter = cfObsName
                    If selStatus <= 0 Then
                        cfObsName = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                                    dsIDXs.DsIndexes1.tblIDXObsName.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "' AND " & _
                                    cc & " = '" & cv & "'"
                    Else
                        cfObsName = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                                    dsIDXs.DsIndexes1.tblIDXObsName.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "' AND " & _
                                    dsIDXs.DsIndexes1.tblIDXActivities.StatusColumn.ColumnName & " = " & selStatus & " AND " & _
                                    cc & " = '" & cv & "'"
                    End If
                    dvObs.RowFilter = cfObsName
                ' The SSG cases each filter their own view by AccX plus the exact cell value.
                Case ActiveFrm.SSG3
                    cf = dsIDXs.DsIndexes1.tblIDXAccX.ID_AccXColumn.ColumnName & " = " & selAccX & " AND " & _
                         cc & " = '" & cv & "'"
                    dvSG3s.RowFilter = cf
                Case ActiveFrm.SSG2
                    cf = dsIDXs.DsIndexes1.tblIDXAccX.ID_AccXColumn.ColumnName & " = " & selAccX & " AND " & _
                         cc & " = '" & cv & "'"
                    dvSG2s.RowFilter = cf
                Case ActiveFrm.SSG1
                    cf = dsIDXs.DsIndexes1.tblIDXAccX.ID_AccXColumn.ColumnName & " = " & selAccX & " AND " & _
                         cc & " = '" & cv & "'"
                    dvSG1s.RowFilter = cf
            End Select
            ' Refreshes the row-count label after the equality filter.
            Panel1.Text = CurrentGrid.DataRows.Count & " rows"
        Catch ex As Exception
            Msg.MsgBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the column clause from the active view and keeps only the selection clauses: AccX,
    ''' ActX, ObsName and, when selStatus is above zero, Status.
    ''' </summary>
    Private Sub BtnDesApplyFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnDesApplyFilter.Click
        Try
            Dim cf As String = dsIDXs.DsIndexes1.tblIDXAccX.ID_AccXColumn.ColumnName & " = " & selAccX
            Dim cc As String = CurrentGrid.CurrentColumn.FieldName
            ' The cell value is read as text; an empty (DBNull) cell gives an empty string.
            Dim cv As String = Convert.ToString(CurrentGrid.CurrentCell.Value)
            dvSG1s.RowFilter = cf
            dvSG2s.RowFilter = cf
            dvSG3s.RowFilter = cf
            ' Views not listed, such as Firma, ActX, AccX and ObsNames, only get the SG view reset
            ' done above.
            Select Case FormActive
                Case ActiveFrm.Accounts
                    If selStatus <= 0 Then
                        ' Same expression as the filter handlers but without any column clause, so
                        ' all rows of the current selection reappear.
                        cf = dsIDXs.DsIndexes1.tblIDXAccX.ID_AccXColumn.ColumnName & " = " & selAccX & " AND " & _
                             dsIDXs.DsIndexes1.tblIDXAccounts.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                             dsIDXs.DsIndexes1.tblIDXAccounts.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "'"
                    Else
                        cf = dsIDXs.DsIndexes1.tblIDXAccX.ID_AccXColumn.ColumnName & " = " & selAccX & " AND " & _
                             dsIDXs.DsIndexes1.tblIDXAccounts.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                             dsIDXs.DsIndexes1.tblIDXAccounts.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "' AND " & _
                             dsIDXs.DsIndexes1.tblIDXAccounts.StatusColumn.ColumnName & " = " & selStatus
                    End If
                    dvAccounts.RowFilter = cf
                Case ActiveFrm.Activities
                    Dim cfObsName As String = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                                              dsIDXs.DsIndexes1.tblIDXObsName.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "'"
                    If selStatus <= 0 Then
                        cfObsName = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                                    dsIDXs.DsIndexes1.tblIDXObsName.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "'"
                    Else
                        cfObsName = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                                    dsIDXs.DsIndexes1.tblIDXObsName.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "' AND " & _
                                    dsIDXs.DsIndexes1.tblIDXActivities.StatusColumn.ColumnName & " = " & selStatus
                    End If
                    dvActivities.RowFilter = cfObsName
                Case ActiveFrm.Obs
                    dvObsNames.RowFilter = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX
                    Dim cfObsName As String = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                                              dsIDXs.DsIndexes1.tblIDXObsName.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "'"
                    dvObs.RowFilter = cfObsName
                    If selStatus <= 0 Then
                        cfObsName = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                                    dsIDXs.DsIndexes1.tblIDXObsName.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "'"
                    Else
                        cfObsName = dsIDXs.DsIndexes1.tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & _
                                    dsIDXs.DsIndexes1.tblIDXObsName.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "' AND " & _
                                    dsIDXs.DsIndexes1.tblIDXActivities.StatusColumn.ColumnName & " = " & selStatus
                    End If
                    dvObs.RowFilter = cfObsName
                ' All three SSG views get the plain AccX filter, whichever of the three is active.
                Case ActiveFrm.SSG1, ActiveFrm.SSG2, ActiveFrm.SSG3
                    cf = dsIDXs.DsIndexes1.tblIDXAccX.ID_AccXColumn.ColumnName & " = " & selAccX
                    dvSG1s.RowFilter = cf
                    dvSG2s.RowFilter = cf
                    dvSG3s.RowFilter = cf
            End Select
            Panel1.Text = CurrentGrid.DataRows.Count & " rows"
        Catch ex As Exception
            Msg.MsgBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The row-count label is refreshed when the grid's data rows change. Like the handlers below,
    ''' it follows whatever grid CurrentGrid currently refers to.
    ''' </summary>
    Private Sub CurrentGrid_DataRowsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CurrentGrid.DataRowsChanged
        Panel1.Text = CurrentGrid.DataRows.Count & " " & TXT("rows")
    End Sub
    ''' <summary>
    ''' A new data source can change the row count, so the label is refreshed here too.
    ''' </summary>
    Private Sub CurrentGrid_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CurrentGrid.DataSourceChanged
        Panel1.Text = CurrentGrid.DataRows.Count & " " & TXT("rows")
    End Sub

    ''' <summary>
    ''' The label shows the total data row count, not the number of selected rows, so a selection
    ''' change only re-renders the same value.
    ''' </summary>
    Private Sub CurrentGrid_SelectedRowsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CurrentGrid.SelectedRowsChanged
        Panel1.Text = CurrentGrid.DataRows.Count & " " & TXT("rows")
    End Sub

    ''' <summary>
    ''' Moving to another row leaves the count unchanged; the label is simply written again with the
    ''' translated word.
    ''' </summary>
    Private Sub CurrentGrid_CurrentRowChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CurrentGrid.CurrentRowChanged
        Panel1.Text = CurrentGrid.DataRows.Count & " " & TXT("rows")
    End Sub
    ''' <summary>
    ''' Changing the current column also rewrites the row-count label.
    ''' </summary>
    Private Sub CurrentGrid_CurrentColumnChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CurrentGrid.CurrentColumnChanged
        Panel1.Text = CurrentGrid.DataRows.Count & " " & TXT("rows")
    End Sub

    ''' <summary>
    ''' Changing the current cell rewrites the label as well, so it stays set after any navigation
    ''' in the grid.
    ''' </summary>
    Private Sub CurrentGrid_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CurrentGrid.CurrentCellChanged
        Panel1.Text = CurrentGrid.DataRows.Count & " " & TXT("rows")
    End Sub

#End Region

End Class
