' Edits index accounts and filters them, working on the shared typed dataset
' Globals.dsIDXs.DsIndexes1 through DataView fields that IniDataviews creates and Filtr narrows.
' The filter combos store their choices in the form fields selAccX, selActX, selObs and selStatus.
' Filtr turns those fields into RowFilter strings, but only once ViewsInitiated is set, so the
' views must exist before any filtering. Task handlers select rows, save and resynchronise
' metadata, copy rows to tab-separated text and parse such text back, and switch row-state views.
' LoadDataSetIDX replaces the global dataset contents with freshly filled data.
Imports IXRERIA.LANG.Language
Imports Xceed.Grid
Imports Xceed.Grid.Reporting
Imports Xceed.Grid.Editors
Imports Xceed.Grid.DataCard
Imports System.Windows.Forms.ToolTip
Imports System.Drawing.Drawing2D
Imports System.Drawing.Design
Imports Xceed.SmartUI
Imports Xceed.SmartUI.Controls.ButtonItem
Imports Xceed.SmartUI.StyleBase
Imports Xceed.SmartUI.Controls.StatusBar
Imports Xceed.SmartUI.Controls.Menu
Imports Xceed.SmartUI.Controls.TaskBar
Imports System.Data.SqlClient
Imports IXRERIA.UI.Forms.frmAddinFunctions
Imports IXRERIA.UI.Forms.frmDataSelect
Imports IXRERIA.UI.Grids.GridUtils
Imports IXRERIA.Melvotix
Imports IXRERIA.MelvoTix.Utils
Imports IXRERIA.MainWin.Forms.FormUtils
Imports IXRERIA.IDX.Grids
Imports IXRERIA.MelvoTix.Data
Imports IXRERIA.Logs.Msg


Partial Public Class frmIndexes
    Inherits System.Windows.Forms.Form


#Region "Grouping Lookups dgCC_Collapsing...Expanding "

    ''' <summary>
    ''' Writes RetVal into column UpdatedColName of each tblIDXAccounts row that matches a selected
    ''' GridControlAcc row on ID_AccX, Firma, AccCode and AccName, then colours the SumCode3 cell of
    ''' those grid rows blue. The keys of the selected rows are copied into arrDelAccts before any
    ''' edit begins, so later changes to the grid cannot alter which accounts are processed.
    ''' </summary>
    Private Sub UpdatetblIDXAccountsfromDefCCgrid(ByVal RetVal As Object, ByVal UpdatedColName As String)
        Dim MasterDataLinq As String
        MasterDataLinq = dvAccounts.RowFilter
        ' A separate DataView over the whole table, so its filter and sort can change without
        ' touching dvAccounts, and rows hidden by the grid's filter can still be found.
        Dim tblIDXAccount As New DataView(Globals.dsIDXs.DsIndexes1.tblIDXAccounts)
        Dim arrDelAccts As New ArrayList
        Dim crLoop As CellRow
        Dim intLoop As Integer

        Me.Cursor = Cursors.WaitCursor
        '_________________________________________________________________________

        For intLoop = 0 To GridControlAcc.SelectedRows.Count - 1
            crLoop = GridControlAcc.SelectedRows(intLoop)
            arrDelAccts.Add(New StructDelAcc(crLoop.Cells("ID_AccX").Value, crLoop.Cells("Firma").Value, crLoop.Cells("AccCode").Value, crLoop.Cells("AccName").Value))
        Next

        tblIDXAccount.RowFilter = ""
        Try
            With tblIDXAccount
                Dim tblIDXAccountRv As DataRowView
                Dim tblIDXAccountRw As System.Data.DataRowView
                Dim RefreshVals(3) As Object
                ' Sorting on the same four key columns that the per-account RowFilter tests.
                .Sort = "ID_AccX,Firma,AccCode,AccName"

                For intLoop = 0 To arrDelAccts.Count - 1
                    If intLoop < arrDelAccts.Count Then
                        ' Firma, AccCode and AccName have their quotes doubled, so a name such as
                        ' Joe's is matched as 'Joe''s'. ID_AccX goes in unquoted as a number.
                        .RowFilter = "ID_AccX =" & arrDelAccts(intLoop).getID_AccX & " AND Firma ='" & arrDelAccts(intLoop).getFirma.Replace("'", "''") & "'" & " AND AccCode ='" & arrDelAccts(intLoop).getAccNum.Replace("'", "''") & "'" & " AND AccName ='" & arrDelAccts(intLoop).getAccName.Replace("'", "''") & "'"

                        For Each tblIDXAccountRv In tblIDXAccount
                            tblIDXAccountRw = tblIDXAccountRv
                            '_______________________________________________________________________________

                            Try
                                With tblIDXAccountRw
                                    .BeginEdit()
                                    ' Assigns only when the cell is null or differs, so rows that
                                    ' already hold RetVal keep their row state and raise no change
                                    ' event. The comparison is late-bound on Object values.
                                    If IsDBNull(.Item(UpdatedColName)) OrElse .Item(UpdatedColName) <> RetVal Then .Item(UpdatedColName) = RetVal   'Event cascades

                                    .EndEdit()
                                End With

                            Catch exConstr As InvalidConstraintException
                                ' An InvalidConstraintException is taken to mean the grouping is
                                ' missing. On OK, AddSG3 adds it, and the edit is retried only
                                ' when AddSG3 returns 0. On Cancel, Exit For leaves only the rows
                                ' of the current account, and the outer loop goes on to the next
                                ' account.
                                If MsgLogBox.MsgBox(TXT("Summary Grouping does not exist") & vbNewLine & vbNewLine & TXT("Add and Insert this new Summary Grouping"), MsgBoxStyle.OkCancel) = DialogResult.OK Then
                                    If AddSG3(RetVal) = 0 Then
                                        With tblIDXAccountRw
                                            .BeginEdit()
                                            If .Item(UpdatedColName) <> RetVal Then .Item(UpdatedColName) = RetVal   'Event cascades. 
                                            .EndEdit()
                                        End With
                                    End If
                                Else
                                    Exit For
                                End If
                            Catch ex As Exception
                                ' Any other error is reported for that row only, and the loop
                                ' continues with the next row.
                                MsgLogBox.MsgBox(ex, False)
                            End Try
                        Next
                    End If
                Next
                ' Second pass: every grid data row is compared with every stored key using
                ' non-short-circuit And. SumCode3 is coloured whatever column UpdatedColName
                ' named.
                For intLoop = 0 To arrDelAccts.Count - 1
                    For Each crLoop In GridControlAcc.DataRows
                        If crLoop.Cells("ID_AccX").Value = arrDelAccts(intLoop).getID_AccX And _
                           crLoop.Cells("Firma").Value = arrDelAccts(intLoop).getFirma And _
                           crLoop.Cells("AccCode").Value = arrDelAccts(intLoop).getAccNum And _
                           crLoop.Cells("AccName").Value = arrDelAccts(intLoop).getAccName Then
                            CType(crLoop.Cells("SumCode3"), Xceed.Grid.GridElement).ForeColor = Color.Blue
                        End If
                    Next
                Next
            End With
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgLogBox.MsgBox(UpdatedColName & " " & vbNewLine & ex.ToString)
        End Try
        ' The cursor is reset here as well as in both branches of the Try, so it returns to normal
        ' on every path.
        Me.Cursor = Cursors.Default

        tblIDXAccount = Nothing
    End Sub

#End Region


#Region "<Tasks>"

    ''' <summary>
    ''' Selects every data row of CurrentGrid. Any exception is swallowed, and its text is kept only
    ''' in a local variable.
    ''' </summary>
    Private Sub LeftCorner_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LeftCorner.Click
        'https://msdn2.microsoft.com/en-us/library/xwtd2ta7(VS.80,d=hv.2).aspx
        Dim row As Row

        Try
            For Each row In CurrentGrid.DataRows
                row.IsSelected = True
            Next row
        Catch ex As Exception
            Dim strEx As String
            strEx = ex.ToString
        End Try
    End Sub

    Private Sub TaskUpdate_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskUpdate.Click
        Dim ObsTemp As String
        ' selObs is saved here and restored in the Finally block, because saving and synchronising
        ' can change the observation combo.
        ObsTemp = selObs
        Try
            If CurrentGrid.DataRows.Count = 1 Then CurrentGrid.CurrentCell = CurrentGrid.DataRows(0).Cells(CurrentGrid.CurrentCell.FieldName)
            For intLoop As Integer = 0 To CurrentGrid.DataRows.Count - 1
                If CurrentGrid.DataRows(intLoop).IsCurrent = True Then
                    If intLoop = 0 Then
                        CurrentGrid.CurrentCell = CurrentGrid.DataRows(intLoop + 1).Cells(CurrentGrid.CurrentCell.FieldName)
                        intLoop += 1 'must
                        Exit For
                    Else
                        CurrentGrid.CurrentCell = CurrentGrid.DataRows(intLoop - 1).Cells(CurrentGrid.CurrentCell.FieldName)
                        intLoop += 1 'must
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
        Me.Cursor = Cursors.WaitCursor
        Dim strTmp As String = Panel1.Text
        ' Refresh paints the status text immediately, since the save and sync below block the UI
        ' thread.
        Panel1.Text = "Saving Changes..."
        Panel1.Refresh()
        UpdateDataSetIDX()
        Try
            Dim metadataSync As IXRERIA.MelvoTix.Data.NewIDXdata = Nothing
            Try
                ' Uses its own SqlConnection. Info events are routed to RaiseInfoEvent for
                ' progress text, and the handler is detached in the Finally block.
                metadataSync = New IXRERIA.MelvoTix.Data.NewIDXdata(New SqlConnection(SqlConstr()))
                AddHandler metadataSync.Info, AddressOf RaiseInfoEvent
                metadataSync.SinchronizeMetadata("1111")
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False) 'noverbose
            Finally
                RemoveHandler metadataSync.Info, AddressOf RaiseInfoEvent
                metadataSync = Nothing
            End Try

        Catch ex As Exception
        Finally
            selObs = ObsTemp
            ' Reselects the combo item whose second column equals the saved name. Setting
            ' SelectedIndex raises SelectedIndexChanged, which re-runs Filtr and the status
            ' colouring.
            For intLoop As Integer = 0 To ComboBoxObs.Items.Count - 1
                If ComboBoxObs.Items(intLoop).row.itemarray(1) = selObs Then
                    ComboBoxObs.SelectedIndex = intLoop
                    Exit For
                End If
            Next
        End Try
        Me.Cursor = Cursors.Default
        Panel1.Text = strTmp
    End Sub

    ''' <summary>
    ''' Handler for the sync object's Info event: shows each progress message in Panel1.
    ''' </summary>
    Private Sub RaiseInfoEvent(ByVal Info As String)
        Panel1.Text = Info
    End Sub

    Private Sub MenuItemView_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles MenuItemView.Click
        TogleView()
    End Sub

#End Region

#Region "Filters"

    ''' <summary>
    ''' Both Invalidated and SelectedIndexChanged route to the same method, so the filter is also
    ''' re-applied whenever the combo is invalidated.
    ''' </summary>
    Private Sub ComboBoxAccX_Invalidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles ComboBoxAccX.Invalidated
        ComboBoxAccX_Changed()
    End Sub

    Private Sub ComboBoxAccX_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxAccX.SelectedIndexChanged
        ComboBoxAccX_Changed()
    End Sub

    ''' <summary>
    ''' Ignores SelectedIndex -1, meaning no item is selected. Otherwise it stores SelectedValue in
    ''' selAccX and filters only after ViewsInitiated is set, so the DataViews exist first.
    ''' </summary>
    Private Sub ComboBoxAccX_Changed()
        If ComboBoxAccX.SelectedIndex >= 0 Then
            selAccX = ComboBoxAccX.SelectedValue
            If ViewsInitiated Then
                Filtr()
            End If
        End If
    End Sub

    Private Sub ComboBoxActX_Invalidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles ComboBoxActX.Invalidated
        ComboBoxActX_Changed()
    End Sub

    Private Sub ComboBoxActX_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBoxActX.SelectedIndexChanged
        ' Rebinds ComboBoxObs to the child rows of the chosen ActX through the named relation
        ' before selActX is updated and Filtr runs.
        BindChildRows(ComboBoxActX, ComboBoxObs, "tblIDXActXtblIDXOBSName", "ObsName")
        ComboBoxActX_Changed()
    End Sub

    Private Sub ComboBoxActX_Changed()
        If ComboBoxActX.SelectedIndex >= 0 Then
            selActX = ComboBoxActX.SelectedValue
            If ViewsInitiated Then
                Filtr()
            End If
        End If
    End Sub

    Private Sub ComboBoxObs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxObs.SelectedIndexChanged
        ComboBoxObs_Changed()
    End Sub

    Private Sub ComboBoxObs_Invalidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles ComboBoxObs.Invalidated
        ComboBoxObs_Changed()
    End Sub

    ''' <summary>
    ''' Uses the combo's Text, with no index check, so empty text yields the filter ObsName = ''.
    ''' After filtering, SetStatusColor(30) colours row status. Going by the warning text, 30 is a
    ''' per-table timeout in seconds, and ColorGridInterupted reports whether it was reached.
    ''' </summary>
    Private Sub ComboBoxObs_Changed()
        selObs = ComboBoxObs.Text
        If ViewsInitiated Then
            Filtr()
            Dim tmpText As String = Panel1.Text
            Panel1.Text = "Coloring Status..."
            Panel1.Refresh()
            SetStatusColor(30)
            Panel1.Text = tmpText

            If ColorGridInterupted Then
                Dim msg As String
                msg = TXT("Long running proces of marking status on tables was interupted automaticly (TimeOut 30 seconds per table).")
                msg &= vbNewLine & TXT("")
                msg &= vbNewLine & TXT("To finish marking status when needed run:> Menu > Settings> Color Status")
                MsgLogBox.MsgBox(msg, MsgBoxStyle.Exclamation)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Maps item index k to selStatus k - 1, so the first item gives -1. Filtr adds a Status
    ''' condition only when selStatus is above 0, that is, from index 2. For example, index 3 gives
    ''' "Status = 2". With fewer than two items, selStatus is 0.
    ''' </summary>
    Private Sub CelStatus_Changed()
        If ComboBoxEditCell1.Items.Count > 1 Then
            '"All || New || Changed || Deleted || UnChanged"
            selStatus = ComboBoxEditCell1.SelectedIndex - 1
        Else
            selStatus = 0
        End If

        If ViewsInitiated Then
            Filtr()
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds every RowFilter from the selection fields. Numeric IDs are inserted unquoted and
    ''' selObs has its quotes doubled. For example, selAccX 5, selActX 2 and selObs Q'1 with
    ''' selStatus 0 give "ID_AccX = 5 AND ID_ActX = 2 AND ObsName = 'Q''1'".
    ''' </summary>
    Private Sub Filtr()
        Try
            Dim RowFilter As String
            With Globals.dsIDXs.DsIndexes1.tblIDXAccX
                RowFilter = .ID_AccXColumn.ColumnName & " = " & selAccX
            End With
            ' All three summary-group views share the same AccX condition.
            dvSG1s.RowFilter = RowFilter
            dvSG2s.RowFilter = RowFilter
            dvSG3s.RowFilter = RowFilter
            If selStatus <= 0 Then
                With Globals.dsIDXs.DsIndexes1.tblIDXAccounts
                    ' Uses tblIDXAccX's ID_AccX column name against tblIDXAccounts, so both tables
                    ' must name that column the same.
                    RowFilter = Globals.dsIDXs.DsIndexes1.tblIDXAccX.ID_AccXColumn.ColumnName & " = " & selAccX & " AND " & .ID_ActXColumn.ColumnName & " = " & selActX & " AND " & .ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "'"
                End With
            Else
                With Globals.dsIDXs.DsIndexes1.tblIDXAccounts
                    RowFilter = Globals.dsIDXs.DsIndexes1.tblIDXAccX.ID_AccXColumn.ColumnName & " = " & selAccX & " AND " & .ID_ActXColumn.ColumnName & " = " & selActX & " AND " & .ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "' AND " & .StatusColumn.ColumnName & " = " & selStatus
                End With
            End If
            dvAccounts.RowFilter = RowFilter
            With Globals.dsIDXs.DsIndexes1.tblIDXObsName
                ' The observation-name list is narrowed by activity only, not by name or status.
                dvObsNames.RowFilter = .ID_ActXColumn.ColumnName & " = " & selActX
            End With

            'Obs
            With Globals.dsIDXs.DsIndexes1.tblIDXObsName
                ' Built from tblIDXObsName column names but applied to dvObs over tblIDXObs, which
                ' relies on matching column names.
                RowFilter = .ID_ActXColumn.ColumnName & " = " & selActX & " AND " & .ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "'"
            End With
            dvObs.RowFilter = RowFilter

            If selStatus <= 0 Then
                With Globals.dsIDXs.DsIndexes1.tblIDXObsName
                    RowFilter = .ID_ActXColumn.ColumnName & " = " & selActX & " AND " & .ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "'"
                End With
            Else
                With Globals.dsIDXs.DsIndexes1
                    ' Combines observation-name columns with the Status column of
                    ' tblIDXActivities, and the result is applied to dvActivities.
                    RowFilter = .tblIDXObsName.ID_ActXColumn.ColumnName & " = " & selActX & " AND " & .tblIDXObsName.ObsNameColumn.ColumnName & " = '" & selObs.Replace("'", "''") & "' AND " & .tblIDXActivities.StatusColumn.ColumnName & " = " & selStatus
                End With
            End If
            dvActivities.RowFilter = RowFilter

            Try
                ' Shows the visible row count. Errors here, such as there being no current grid,
                ' are ignored.
                Panel1.Text = CurrentGrid.DataRows.Count & " rows"
            Catch ex As Exception
            End Try
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub

#End Region

#Region "Cut Paste"

    ''' <summary>
    ''' Opens the summary-group editor modally for the current AccX, then sorts the SG3 grid's
    ''' second column ascending. The form is disposed because a form shown with ShowDialog is not
    ''' disposed on close.
    ''' </summary>
    Private Sub TaskAddSSG3_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskAddSSG3.Click
        Dim frm As New frmCCedit(selAccX)
        frm.ShowDialog()
        GridControlSG3s.Columns(1).SortDirection = Xceed.Grid.SortDirection.Ascending
        frm.Dispose()
        frm = Nothing
    End Sub

    ''' <summary>
    ''' Builds tab-separated text with one line per selected CellRow, writing every cell followed by
    ''' a tab. Two cells A and B give "A", tab, "B", tab, newline. Rows that are not cell rows are
    ''' skipped.
    ''' </summary>
    Private Function CreateDataObject() As DataObject
        Dim DataObj As New System.Windows.Forms.DataObject()
        Dim stBuff As String = String.Empty
        Dim c As Xceed.Grid.Cell
        For Each row As Xceed.Grid.Row In Me.CurrentGrid.SelectedRows
            If TypeOf row Is Xceed.Grid.CellRow Then
                For Each c In DirectCast(row, Xceed.Grid.CellRow).Cells
                    stBuff += c.Value.ToString + vbTab
                Next

                stBuff += Environment.NewLine
            End If
        Next
        DataObj.SetData(DataFormats.Text, stBuff)

        Return DataObj
    End Function

    ''' <summary>
    ''' Parses that text back into new GridControlAcc rows, filling cells in column order. Empty
    ''' lines, such as the one after the final newline, are skipped. With two columns, "A", tab,
    ''' "B", tab splits into A, B and an empty string, and the count check exits after B, so the
    ''' trailing field is ignored.
    ''' </summary>
    Private Sub InsertNewRows(ByVal data As String)
        Dim rowStr As String = Nothing
        ' Split by new line
        For Each rowStr In data.Split(New String() {Environment.NewLine}, StringSplitOptions.None)
            ' Split by Tab
            If rowStr <> String.Empty Then
                Dim cellStr As String = Nothing
                Dim cells As String() = rowStr.Split(New Char() {vbTab})
                Dim c As Integer = 0
                Dim r As DataRow = Me.GridControlAcc.DataRows.AddNew
                For Each cellStr In cells
                    ' Columns of type String or Object take the raw text. Other types are
                    ' converted with the column's FormatProvider, and a failed conversion throws
                    ' out of the method.
                    If Not r.Cells(c).ParentColumn.DataType.IsAssignableFrom(GetType(String)) Then
                        r.Cells(c).Value = Convert.ChangeType(cellStr, r.Cells(c).ParentColumn.DataType, r.Cells(c).ParentColumn.FormatProvider)
                    Else
                        r.Cells(c).Value = cellStr
                    End If

                    c += 1
                    If c >= r.Cells.Count Then
                        Exit For
                    End If
                Next cellStr
                ' Commits each new row once its cells are filled.
                DirectCast(r, CellRow).EndEdit()
            End If
        Next rowStr
    End Sub

    Private Sub TaskDeleteRows_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TaskDeleteRows.Click
        DeleteRows()
    End Sub

#End Region

#Region "Show DefCC showDefAccounts DataRowState"
    ''' <summary>
    ''' These handlers pass a DataViewRowState to RowStateFilterChanged. Added shows new rows,
    ''' ModifiedCurrent shows edited values, OriginalRows shows pre-edit values, and so on.
    ''' </summary>
    Private Sub ComboBoxShowAdded_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles ComboBoxShowAdded.Click
        RowStateFilterChanged(DataViewRowState.Added)
    End Sub

    Private Sub ComboBoxShowUpdated_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles ComboBoxShowUpdated.Click
        RowStateFilterChanged(DataViewRowState.ModifiedCurrent)
    End Sub

    Private Sub ComboBoxShowDeleted_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles ComboBoxShowDeleted.Click
        Try
            ' dvDefCC may not have been created yet, so it is checked for Nothing before its
            ' RowStateFilter is set directly.
            If dvDefCC IsNot Nothing Then
                dvDefCC.RowStateFilter = DataViewRowState.Deleted
            End If
            RowStateFilterChanged(DataViewRowState.Deleted)
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub ComboBoxShowAll_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles ComboBoxShowAll.Click
        RowStateFilterChanged(DataViewRowState.CurrentRows)
    End Sub

    Private Sub ComboBoxModifiedOriginal_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles ComboBoxModifiedOriginal.Click
        RowStateFilterChanged(DataViewRowState.ModifiedOriginal)
    End Sub

    Private Sub ComboBoxItemOriginal_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles ComboBoxItemOriginal.Click
        RowStateFilterChanged(DataViewRowState.OriginalRows)
    End Sub

    Private Sub ComboBoxItemUnchanged_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles ComboBoxItemUnchanged.Click
        RowStateFilterChanged(DataViewRowState.Unchanged)
    End Sub

#End Region

#Region "Combo Edit"

    ''' <summary>
    ''' Runs SQLstatement on a new connection. Fill opens and closes the connection itself. On error
    ''' a message is shown and the function returns Nothing, so callers must allow for that.
    ''' </summary>
    Private Function dtSQL(ByVal SQLstatement As String) As DataTable
        Dim tblFirma As DataTable = Nothing
        Try
            tblFirma = New DataTable

            Dim dadITEMS As New SqlDataAdapter
            Dim cmdITEMS As New SqlCommand

            dadITEMS.SelectCommand = cmdITEMS
            dadITEMS.TableMappings.AddRange(New System.Data.Common.DataTableMapping() _
               {New System.Data.Common.DataTableMapping("Table", "tblIDXAccounts", _
                  New System.Data.Common.DataColumnMapping() _
                     {New System.Data.Common.DataColumnMapping("Firma", "Firma")})})
            cmdITEMS.CommandText = SQLstatement
            cmdITEMS.Connection = New SqlConnection(SqlConstr())
            dadITEMS.Fill(tblFirma)
            cmdITEMS.Dispose()
            Return tblFirma
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Function

    ''' <summary>
    ''' Clears DisplayMember and DataSource before rebinding, so the new FieldName is never paired
    ''' with the previous DataSource. The combo is then shown and focused.
    ''' </summary>
    Public Sub UpdateComboBoxEditCell1(ByVal FieldName As String, ByVal dt As DataTable)
        With ComboBoxEditCell1
            .BeginUpdate()
            .DisplayMember = ""
            .DataSource = Nothing
            .DisplayMember = FieldName
            .DataSource = dt
            .EndUpdate()
            .Visible = True
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' On Enter, copies the combo text into GridControlAcc's current cell unless its column is
    ''' read-only. The grid is made writable only for that assignment, and the Finally block makes
    ''' it read-only again even if the assignment throws.
    ''' </summary>
    Private Sub ComboBoxEditCell1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBoxEditCell1.KeyUp
        Try
            Select Case e.KeyCode
                Case Windows.Forms.Keys.Return
                    With GridControlAcc
                        .ReadOnly = False
                        Try
                            If CType(.CurrentColumn, Xceed.Grid.GridElement).ReadOnly = False Then
                                .CurrentCell.Value = ComboBoxEditCell1.Text
                            End If
                        Finally
                            .ReadOnly = True
                        End Try
                    End With

                Case Else
            End Select

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub ToolLoadAccounts_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles ToolLoadAccounts.Click
        LoaddsIDX()
    End Sub

#End Region

#Region "Load IDX data"

    ''' <summary>
    ''' Reports load failures in a message box.
    ''' </summary>
    Private Sub LoaddsIDX()
        Try
            LoadDataSetIDX()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    'Accounts, Firmas and ActX data Views
    Private Sub IniDataviews()
        Try
            ' Creates the views over the global tables. These are the views that Filtr narrows,
            ' and recreating them drops any filters set earlier.
            dvAccXs = New DataView(Globals.dsIDXs.DsIndexes1.tblIDXAccX)
            dvSG1s = New DataView(Globals.dsIDXs.DsIndexes1.tblIDXSumGroup1)
            dvSG2s = New DataView(Globals.dsIDXs.DsIndexes1.tblIDXSumGroup2)
            dvSG3s = New DataView(Globals.dsIDXs.DsIndexes1.tblIDXSumGroup3)

            dvAccounts = New DataView(Globals.dsIDXs.DsIndexes1.tblIDXAccounts)
            dvActXs = New DataView(Globals.dsIDXs.DsIndexes1.tblIDXActX)
            dvObsNames = New DataView(Globals.dsIDXs.DsIndexes1.tblIDXObsName)
            dvObs = New DataView(Globals.dsIDXs.DsIndexes1.tblIDXObs)
            dvActivities = New DataView(Globals.dsIDXs.DsIndexes1.tblIDXActivities)
            dvFirmas = New DataView(Globals.dsIDXs.DsIndexes1.tblIDXFirma)

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills a temporary dataset first, so a failed fill leaves the global data untouched. Clear,
    ''' Merge and AcceptChanges then leave every loaded row Unchanged, so the Added and Modified
    ''' row-state views are empty right after a load. Exceptions are rethrown to the caller.
    ''' </summary>
    Sub LoadDataSetIDX()
        Dim MyTmpDs As New dsIndexes
        Try
            FillDataSetIDX(MyTmpDs)
        Catch ex As Exception
            Throw ex
        End Try

        Try
            Globals.dsIDXs.DsIndexes1.Clear()
            Globals.dsIDXs.DsIndexes1.Merge(MyTmpDs)
            Globals.dsIDXs.DsIndexes1.AcceptChanges()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

End Class
