' Adds and deletes rows in the index tables the form edits, choosing the tables and keys by the
' FormActive mode, and saves the data when the form closes. AddRow and DeleteRows both ask the
' user to confirm first. For ActX, ObsNames and AccX they then call Globals.dsIDXs before touching
' the local DataViews, so a nonzero result stops the local change. The add branches that compute a
' key first show all rows and reset the row-state filter, because new keys come from the rows
' those views hold. Closing saves through UpdateDataSetIDX and then writes every ActX row to
' Plan.ini in the work path.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.DateAndTime
Imports Xceed.Grid
Imports Xceed.SmartUI
Imports System.Runtime.InteropServices
Imports IXRERIA.Logs.Msg
Imports IXRERIA.LANG.Language

Partial Public Class frmIndexes
    Inherits System.Windows.Forms.Form

#Region "Param"

#End Region

    ''' <summary>
    ''' Adds one new row set for the mode in FormActive after a yes/no prompt, and answering No
    ''' changes nothing. An exception inside a branch is reported through MsgLogBox, and any rows
    ''' added before it stay in place.
    ''' </summary>
    Public Sub AddRow()
        Try
            If MsgLogBox.MsgBox("Are you sure?", MsgBoxStyle.YesNo) = Windows.Forms.DialogResult.No Then Exit Sub
            Dim MaxID As Integer
            Dim NewRow As DataRowView


            Select Case FormActive
                Case ActiveFrm.AccX
                    ' Showing all rows and filtering to CurrentRows first makes the view hold
                    ' every live row, so the highest ID read below is not hidden by an earlier
                    ' filter.
                    ComboBoxShowAll.DoClick()
                    RowStateFilterChanged(DataViewRowState.CurrentRows)
                    dvAccXs.Sort = "ID_AccX"
                    ' With the view sorted by ID_AccX the last row holds the highest ID, so IDs 0,
                    ' 1 and 4 give 5, and an empty view starts at 0.
                    If dvAccXs.Count = 0 Then MaxID = 0 Else MaxID = dvAccXs(dvAccXs.Count - 1)("ID_AccX") + 1
                    With dvAccXs
                        ' AddAccX must return 0 before any local row is added, so a nonzero result
                        ' exits with nothing added locally.
                        If Globals.dsIDXs.AddAccX(MaxID, "New Acc") <> 0 Then Exit Sub
                        NewRow = .AddNew
                        NewRow("ID_AccX") = MaxID
                        NewRow("AccXName") = "New Acc"
                        NewRow.EndEdit()
                    End With
                    ' Each new account group gets one SG1, one SG2 and one SG3 row under the same
                    ' ID_AccX, with placeholder codes "0", "00" and "000".
                    With dvSG1s
                        NewRow = .AddNew
                        NewRow("ID_AccX") = MaxID
                        NewRow("SumCode1") = "0"
                        NewRow("SumName1") = "0"
                        NewRow.EndEdit()
                    End With
                    With dvSG2s
                        NewRow = .AddNew
                        NewRow("ID_AccX") = MaxID
                        NewRow("SumCode2") = "00"
                        NewRow("SumName2") = "00"
                        NewRow.EndEdit()
                    End With
                    With dvSG3s
                        NewRow = .AddNew
                        NewRow("ID_AccX") = MaxID
                        NewRow("SumCode3") = "000"
                        NewRow("SumName3") = "000"
                        ' The SG3 row repeats the SG2 and SG1 placeholder codes, which ties it to
                        ' the two rows added just above.
                        NewRow("SumCode2") = "00"
                        NewRow("SumCode1") = "0"
                        NewRow.EndEdit()
                    End With
                Case ActiveFrm.ActX
                    ComboBoxShowAll.DoClick()
                    RowStateFilterChanged(DataViewRowState.CurrentRows)
                    dvActXs.Sort = "ID_ActX"
                    ' This uses the same max-plus-one rule as AccX, so ActX IDs 2 and 3 give 4.
                    If dvActXs.Count = 0 Then MaxID = 0 Else MaxID = dvActXs(dvActXs.Count - 1)("ID_ActX") + 1
                    With dvActXs
                        If Globals.dsIDXs.AddActX(MaxID, "New") <> 0 Then Exit Sub
                        NewRow = .AddNew
                        NewRow("ID_ActX") = MaxID
                        NewRow("ActXName") = "New"
                        NewRow.EndEdit()
                    End With
                    ' AddObs runs after the local ActX row exists but before the ObsNames and
                    ' Obs rows, so a nonzero result adds neither of those locally.
                    If Globals.dsIDXs.AddObs(MaxID, "New", "-1") <> 0 Then Exit Sub
                    With dvObsNames
                        NewRow = .AddNew
                        NewRow("ID_ActX") = MaxID
                        ' -1 is the placeholder observation name. It matches the "-1" passed to
                        ' AddObs above.
                        NewRow("ObsName") = -1
                        NewRow.EndEdit()
                    End With
                    With dvObs
                        .Sort = "Id_ActX,ObsName,CCrank"
                        NewRow = .AddNew
                        NewRow("ID_ActX") = MaxID
                        NewRow("ObsName") = -1

                        NewRow("CCname") = ""
                        NewRow("CCrank") = 0
                        NewRow.EndEdit()
                        ComboBoxToolFilterState.SelectedItem = ComboBoxToolFilterState.Items(0)
                    End With
                Case ActiveFrm.ObsNames
                    ComboBoxShowAll.DoClick()
                    RowStateFilterChanged(DataViewRowState.CurrentRows)
                    ' The ObsNames view is narrowed to the ActX chosen in ComboBoxActX, so the
                    ' count and loop below only cover that group.
                    dvObsNames.RowFilter = "ID_ActX =" & ComboBoxActX.SelectedValue
                    ' The new ObsName is the count of names already in the group, raised above
                    ' the highest numeric name so it stays unique. For example, names 0, 1 and 2
                    ' give 3.
                    MaxID = dvObsNames.Count
                    For k As Integer = 0 To dvObsNames.Count - 1
                        Dim n As Integer
                        ' A name that does not parse as an integer is skipped here and only counts
                        ' toward the starting value. Names 0 and 7 give 8, and names "A" and "B"
                        ' give 2.
                        If Integer.TryParse(dvObsNames(k)("ObsName").ToString, n) AndAlso n >= MaxID Then MaxID = n + 1
                    Next
                    ' AddObs gets the ActX ID, the second item of the selected ActX row and MaxID
                    ' as the new name, the same order the ActX branch uses for MaxID, "New" and
                    ' "-1". A nonzero result exits before the local ObsNames and Obs rows are
                    ' added.
                    If Globals.dsIDXs.AddObs(ComboBoxActX.SelectedValue, ComboBoxActX.SelectedItem.row.itemarray(1), MaxID) <> 0 Then Exit Sub
                    With dvObsNames
                        NewRow = .AddNew
                        NewRow("ID_ActX") = ComboBoxActX.SelectedValue
                        NewRow("ObsName") = MaxID
                        NewRow.EndEdit()
                    End With

                    ' Every new observation name also gets a first Obs row with CCrank 0 and an
                    ' empty CCname, as in the ActX branch.
                    With dvObs
                        NewRow = .AddNew
                        NewRow("ID_ActX") = ComboBoxActX.SelectedValue
                        NewRow("ObsName") = MaxID
                        NewRow("CCname") = ""
                        NewRow("CCrank") = 0
                        NewRow.EndEdit()
                    End With
                    ComboBoxToolFilterState.SelectedItem = ComboBoxToolFilterState.Items(0)
                Case ActiveFrm.Obs
                    ComboBoxShowAll.DoClick()
                    RowStateFilterChanged(DataViewRowState.CurrentRows)
                    ' The filter keeps only the Obs rows of the selected ActX and observation.
                    ' Single quotes in the name are doubled so the filter string stays valid, and
                    ' appending "" turns a Nothing value into an empty string.
                    dvObs.RowFilter = "ID_ActX =" & ComboBoxActX.SelectedValue & " AND ObsName ='" & Replace(ComboBoxObs.SelectedValue.item(1) & "", "'", "''") & "'"
                    dvObs.Sort = "Id_ActX,CCrank"
                    ' With the rows sorted by CCrank within the group, the last row has the
                    ' highest rank, so ranks 0, 1 and 2 give 3. An empty group starts at 0.
                    If dvObs.Count = 0 Then MaxID = 0 Else MaxID = dvObs(dvObs.Count - 1)("CCrank") + 1
                    ' This branch adds through the grid's own DataRows rather than the DataView,
                    ' and it sets CCname to the same number as CCrank, so the example above gives
                    ' a row with rank 3 and name 3.
                    With GridControlObs
                        Dim nRow As Xceed.Grid.DataRow = .DataRows.AddNew
                        nRow.Cells("ID_ActX").Value = ComboBoxActX.SelectedValue
                        nRow.Cells("ObsName").Value = ComboBoxObs.SelectedValue.item(1)
                        nRow.Cells("CCrank").Value = MaxID
                        nRow.Cells("CCname").Value = MaxID
                        nRow.EndEdit()
                    End With
                Case ActiveFrm.Activities
                    ComboBoxShowAll.DoClick()
                    RowStateFilterChanged(DataViewRowState.CurrentRows)
                    ComboBoxEditCell1.SelectedIndex = 0
                    dvActivities.RowFilter = "ID_ActX =" & ComboBoxActX.SelectedValue & " AND ObsName ='" & Replace(ComboBoxObs.SelectedValue.item(1) & "", "'", "''") & "'"
                    ' Unlike the other branches, the new code here is the count of activities
                    ' shown for the selected ActX and observation, so three rows give ActCode and
                    ' ActName 3.
                    MaxID = dvActivities.Count

                    With dvActivities
                        NewRow = .AddNew
                        NewRow("ID_ActX") = ComboBoxActX.SelectedValue
                        NewRow("ObsName") = ComboBoxObs.SelectedValue.item(1)
                        ' Firma is taken from the first row of dvFirmas. If that view is empty,
                        ' the indexer throws and the outer handler reports the error.
                        NewRow("Firma") = dvFirmas(0)("Firma")
                        NewRow("CCname") = ""
                        NewRow("ActCode") = MaxID
                        NewRow("ActName") = MaxID
                        NewRow("Status") = 1
                        NewRow.EndEdit()
                    End With
                ' Firma rows are added without resetting any filter, and "New" is the only value
                ' set.
                Case ActiveFrm.Firma
                    With dvFirmas
                        NewRow = .AddNew
                        NewRow("Firma") = "New"
                        NewRow.EndEdit()
                    End With
                ' SSG1, SSG2 and SSG3 add nothing here, and Accounts only resets the filter state
                ' combo.
                Case ActiveFrm.SSG1
                Case ActiveFrm.SSG2
                Case ActiveFrm.SSG3
                Case ActiveFrm.Accounts
                    ComboBoxToolFilterState.SelectedItem = ComboBoxToolFilterState.Items(0)

            End Select

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the selected rows of CurrentGrid after an OK/Cancel prompt whose default button is
    ''' Cancel. The work runs in three passes: a per-mode preparation or database delete, then the
    ''' local removal, then a per-mode follow-up. On an exception it reports the error, calls
    ''' EndInit on the grid and makes the first row current.
    ''' </summary>
    Public Sub DeleteRows()
        Dim str As String
        Dim i As Integer
        Dim rowlist As Xceed.Grid.Collections.RowList
        Dim rowi As Xceed.Grid.CellRow

        Select Case FormActive
            Case ActiveFrm.SSG1, ActiveFrm.SSG2, ActiveFrm.SSG3, ActiveFrm.Obs, ActiveFrm.Firma
                ' The prompt shows how many grid rows are selected. For ObsNames and AccX parts of
                ' the text go through ModLang.TXT, while the other cascade modes use fixed English
                ' text.
                str = "Be Carefull!!!  This wil Rows in Cascade Tables ?" & vbCrLf & CurrentGrid.SelectedRows.Count & " row(s)?"

            Case ActiveFrm.ActX
                str = "Be Carefull!!!  This wil Rows in Cascade Tables ?" & vbCrLf & CurrentGrid.SelectedRows.Count & " row(s)?"
            Case ActiveFrm.ObsNames
                str = ModLang.TXT("Be Carefull!!! ", Nothing) & vbCrLf & "This wil Rows in Cascade Tables ?" & vbCrLf & vbCrLf & CurrentGrid.SelectedRows.Count & " " & ModLang.TXT("rows", Nothing) & "?"

            Case ActiveFrm.AccX
                str = ModLang.TXT("Be Carefull!!! ", Nothing) & vbCrLf & "This wil Rows in Cascade Tables ?" & vbCrLf & vbCrLf & CurrentGrid.SelectedRows.Count & " " & ModLang.TXT("rows", Nothing) & "?"

            Case Else
                str = ModLang.TXT("OK to delete the selected", Nothing) & " " & CurrentGrid.SelectedRows.Count & " row(s)?"
        End Select

        If MsgLogBox.MsgBox(str, MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2) = Windows.Forms.DialogResult.OK Then
            Try

                Select Case FormActive
                    Case ActiveFrm.SSG1
                        ' SSG1 needs a second Yes, or the method exits before anything is deleted.
                        If MsgLogBox.MsgBox(ModLang.TXT("Delete Childs before.", Nothing) & vbCrLf & " Press yes to continue ", MsgBoxStyle.YesNo) = Windows.Forms.DialogResult.Yes Then
                        Else
                            Exit Sub
                        End If
                    Case ActiveFrm.SSG3, ActiveFrm.SSG2
                        With dvAccounts
                            .BeginInit()
                            ' Setting DefaultValue on the accounts table columns makes rows
                            ' created later in that table take the selected AccX, ActX and
                            ' observation. The inner Try leaves the SumCode3 default as it was
                            ' when dvSG3s has no row.
                            .Table.Columns("Id_AccX").DefaultValue = selAccX
                            Try
                                .Table.Columns("SumCode3").DefaultValue = dvSG3s(0)("SumCode3")
                            Catch ex As Exception
                            End Try
                            .Table.Columns("ID_ActX").DefaultValue = selActX
                            .Table.Columns("ObsName").DefaultValue = selObs
                            .EndInit()
                        End With
                    Case ActiveFrm.Obs
                        With dvAccounts
                            .BeginInit()

                            .Table.Columns("ID_ActX").DefaultValue = selActX
                            .Table.Columns("ObsName").DefaultValue = selObs
                            .Table.Columns("Status").DefaultValue = 1
                            .EndInit()
                        End With
                    Case ActiveFrm.ActX
                        With CurrentGrid
                            rowlist = .SelectedRows
                            ' For ActX, ObsNames and AccX the database-side delete runs here,
                            ' after the confirmation prompt. A nonzero result exits and leaves
                            ' the remaining selected rows untouched.
                            For i = rowlist.Count - 1 To 0 Step -1
                                rowi = rowlist(i)
                                ' ActX passes an empty string as the observation name, while the
                                ' ObsNames branch below passes each row's ObsName.
                                If Globals.dsIDXs.DeleteActObs(rowi.Cells("ID_ActX").Value, "") <> 0 Then Exit Sub
                            Next
                        End With
                    Case ActiveFrm.ObsNames
                        With CurrentGrid
                            rowlist = .SelectedRows
                            For i = rowlist.Count - 1 To 0 Step -1
                                rowi = rowlist(i)
                                If Globals.dsIDXs.DeleteActObs(rowi.Cells("ID_ActX").Value, rowi.Cells("ObsName").Value) <> 0 Then Exit Sub
                            Next
                        End With
                    Case ActiveFrm.AccX
                        With CurrentGrid
                            rowlist = .SelectedRows
                            For i = rowlist.Count - 1 To 0 Step -1
                                rowi = rowlist(i)
                                ' AccX rows are deleted on the database side by ID_AccX alone, and
                                ' their grid rows go in the Case Else pass below, as for ActX and
                                ' ObsNames.
                                If Globals.dsIDXs.DeleteAcc(rowi.Cells("ID_AccX").Value) <> 0 Then Exit Sub
                            Next
                        End With
                End Select

                ' Only Accounts and Activities delete through a filtered DataView. Every other
                ' mode removes the selected grid rows directly.
                Select Case FormActive
                    Case ActiveFrm.Accounts
                        ' Store all rows selected
                        ' Loop through all selected rows and delete them
                        Dim dvChild As New DataView(Globals.dsIDXs.DsIndexes1.tblIDXAccounts)
                        With CurrentGrid
                            .BeginInit()
                            .ReadOnly = False
                            .FixedHeaderRows(0).CanBeCurrent = True
                            rowlist = .SelectedRows
                            Dim ListdelAcc As New ArrayList
                            For i = rowlist.Count - 1 To 0 Step -1
                                rowi = rowlist(i)
                                ' The key values of every selected row are copied before any
                                ' delete, so the loop below works from this list and not from the
                                ' grid selection while rows disappear.
                                ListdelAcc.Add(New StructDelAcc(rowi.Cells("ID_AccX").Value, rowi.Cells("Firma").Value, rowi.Cells("AccCode").Value, rowi.Cells("AccName").Value))
                            Next

                            For j = 0 To ListdelAcc.Count - 1
                                Try
                                    Try
                                        ' Each copied key set becomes a filter on a separate view
                                        ' of tblIDXAccounts that matches ID_AccX, Firma, AccCode
                                        ' and AccName, with quotes doubled. If building the filter
                                        ' throws, for instance when CStr meets a null cell, that
                                        ' row is reported and skipped.
                                        dvChild.RowFilter = "[ID_AccX] =" & ListdelAcc(j).getID_AccX & " AND [Firma] ='" & CStr(ListdelAcc(j).getFirma).Replace("'", "''") & "'" & " AND [AccCode] ='" & CStr(ListdelAcc(j).getAccNum).Replace("'", "''") & "'" & " AND [AccName] ='" & CStr(ListdelAcc(j).getAccName).Replace("'", "''") & "'"

                                    Catch ex As Exception
                                        MsgLogBox.MsgBox(ex, False)
                                        Continue For
                                    End Try
                                    ' Deleting from the end keeps the indexes of the rows still to
                                    ' visit valid, because a deleted row leaves the view.
                                    For i = dvChild.Count - 1 To 0 Step -1
                                        Dim nRow As DataRowView = dvChild(i)
                                        nRow.BeginEdit()
                                        nRow.Delete()
                                        nRow.EndEdit()
                                    Next

                                Catch ex As Exception
                                    MsgLogBox.MsgBox(ex, False)
                                End Try
                            Next
                            .FixedHeaderRows(0).CanBeCurrent = False
                            .EndInit()
                        End With
                    Case ActiveFrm.Activities
                        Try
                            With CurrentGrid
                                .BeginInit()
                                .ReadOnly = False
                                .FixedHeaderRows(0).CanBeCurrent = True
                                rowlist = .SelectedRows
                                Dim ListdelAcc As New ArrayList
                                For i = rowlist.Count - 1 To 0 Step -1
                                    rowi = rowlist(i)
                                    ListdelAcc.Add(New StructDelAct(rowi.Cells("Firma").Value, rowi.Cells("ActCode").Value, rowi.Cells("ActName").Value))
                                Next

                                rowlist = .SelectedRows
                                Dim dvChild As New DataView(Globals.dsIDXs.DsIndexes1.tblIDXActivities)
                                For j = 0 To ListdelAcc.Count - 1
                                    ' Activities match on the form's selActX and selObs plus each
                                    ' row's Firma, ActCode and ActName, rather than on ActX and
                                    ' observation values read from the grid.
                                    dvChild.RowFilter = "ID_ActX =" & selActX.ToString & " AND ObsName ='" & selObs.Replace("'", "''") & "' AND Firma ='" & CStr(ListdelAcc(j).Firma).Replace("'", "''") & "' AND ActCode ='" & CStr(ListdelAcc(j).Code).Replace("'", "''") & "' AND ActName ='" & CStr(ListdelAcc(j).Name).Replace("'", "''") & "'"
                                    ' As with accounts, the rows are deleted from the last index
                                    ' back so the remaining indexes do not shift.
                                    For i = dvChild.Count - 1 To 0 Step -1
                                        dvChild.Delete(i)
                                    Next
                                Next
                                .FixedHeaderRows(0).CanBeCurrent = False
                                .EndInit()
                            End With
                        Catch ex As Exception
                            MsgLogBox.MsgBox(ex, False)
                            ' The handler restores CanBeCurrent and calls EndInit, so a failure
                            ' does not leave the grid inside BeginInit.
                            CurrentGrid.FixedHeaderRows(0).CanBeCurrent = False
                            CurrentGrid.EndInit()
                        End Try
                    Case Else


                        With CurrentGrid
                            .BeginInit()
                            .ReadOnly = False
                            .FixedHeaderRows(0).CanBeCurrent = True

                            rowlist = .SelectedRows
                            For i = rowlist.Count - 1 To 0 Step -1
                                ' Rows are removed from the end of the selection list backward, so
                                ' the positions still to visit lie before each removed one.
                                rowlist.Item(i).Remove()
                            Next
                            ' After removal the first remaining data row becomes current, and with
                            ' no rows left no current row is set.
                            If .DataRows.Count > 0 Then .CurrentRow = .DataRows(0)
                            .FixedHeaderRows(0).CanBeCurrent = False
                            .EndInit()
                        End With

                End Select
                Select Case FormActive
                    Case ActiveFrm.Obs
                        ComboBoxShowAll.DoClick()
                        RowStateFilterChanged(DataViewRowState.CurrentRows)
                        dvObs.RowFilter = "ID_ActX =" & ComboBoxActX.SelectedValue & " AND ObsName ='" & Replace(ComboBoxObs.SelectedValue.item(1) & "", "'", "''") & "'"
                        ' After an Obs delete the remaining ranks are renumbered 0, 1, 2 in the
                        ' view's current order, so ranks 0, 2 and 5 become 0, 1 and 2.
                        For i = 0 To dvObs.Count - 1
                            Dim nRow As DataRowView = dvObs(i)
                            nRow.BeginEdit()
                            nRow("CCrank") = i
                            nRow.EndEdit()
                        Next
                    Case ActiveFrm.ObsNames
                        ' Passing Added and then CurrentRows to RowStateFilterChanged leaves the
                        ' ObsNames view on its current rows after the delete.
                        RowStateFilterChanged(DataViewRowState.Added)
                        RowStateFilterChanged(DataViewRowState.CurrentRows)

                End Select
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
                With CurrentGrid
                    .EndInit()
                    If .DataRows.Count > 0 Then .CurrentRow = .DataRows(0)
                End With
            End Try
        End If

    End Sub
#Region "Cascade"

#Region "Leave and Close"
    ''' <summary>
    ''' On Closing the data set is saved first through UpdateDataSetIDX, and then each ActX row is
    ''' written to Plan.ini. The close is not cancelled here.
    ''' </summary>
    Private Sub frmIndexes_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Me.Cursor = Cursors.WaitCursor
        Panel1.Text = "Saving Changes..."
        UpdateDataSetIDX()


        Me.Cursor = Cursors.Default
        Panel1.Text = "Closing..."

        With dvActXs
            ' Clearing the row filter makes the loop cover every ActX row in the view, not only
            ' those matching the last filter. Each row writes its first column as the key and its
            ' second as the value.
            .RowFilter = ""
            For i = 0 To .Count - 1
                ComIniPlanWrite(.Item(i)(0), .Item(i)(1))
            Next
        End With
    End Sub

    ''' <summary>
    ''' Writes one key under the ACTX section of Plan.ini in the work path, trimming the value
    ''' first, and returns whatever WritePrivateProfileString returns.
    ''' </summary>
    Function ComIniPlanWrite(ByVal IniKey As String, ByVal sValue As String) As Long
        Dim SSection As String = "ACTX"
        Dim sSetting As String = Trim(sValue)
        Dim sFileName As String = Melvotix.Registration.WorkPath & "\Plan.ini"
        ComIniPlanWrite = WritePrivateProfileString(SSection, IniKey, sSetting, sFileName)
    End Function
#End Region
#End Region
End Class
