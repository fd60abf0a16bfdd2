' Reacts to a selection change in SmartTreeView1. It first settles any pending edit on rFields,
' then resets the DvDataFields row filter, and finally sets the filter, txtItem and edit-bar
' button states according to where the selected item sits in the tree. The first Try block decides
' whether the method goes on at all: validation errors, or declining to save a modified row, stop
' it before the tree is read. The second block branches on tree depth (no selection, root item,
' item two levels under NdDatalink, leaf, inner item), then on IndexMode and the item's Tag.
' DataFieldName, txtItem, p_SelectUI and the row filter are set here before DataFieldNameFilter,
' editData and EnableButtons are called, so the order of those steps matters.
Imports IXRERIA.UI.UserControls
Imports Xceed.SmartUI
Imports IXRERIA.DataLib
Imports Xceed.Grid
Imports Xceed.Grid.Editors
Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Public Class teldenoWizzard5
    Inherits UserControlGradient

#Region "SmartTreeView Functions"
    Public Sub SmartTreeviwSelectChanged()
        ' Accumulates the row filter applied near the end. Branches that do not assign it keep
        ' whatever text the first Try block left in it.
        Dim dataFieldsFilter As String = ""

        ' Settles the pending edit on rFields before the selection is acted on. A failure in here
        ' is caught below and does not stop the tree handling.
        Try

            If rFields Is Nothing Then
            Else
                ' Nothing needs settling unless rFields exists and is in edit mode. Otherwise only
                ' the filter reset below runs.
                If rFields.IsEdit = True Then
                    ' A positive count from setErrors aborts the whole method, so the form keeps
                    ' its current state and the pending edit stays open.
                    If setErrors() > 0 Then
                        Exit Sub
                    Else
                        ' IsRowChanged runs while the edit is still open, before EndEdit commits
                        ' the values into the row.
                        IsRowChanged()

                        rFields.EndEdit()
                        ' RowState is only checked after EndEdit, because values still in the edit
                        ' buffer would not yet mark the row as Modified.
                        If rFields.Row.RowState = DataRowState.Modified Then
                            If MsgBox("Save Changes?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                                ' On Yes the row is saved, the reference is dropped, and the
                                ' method continues to the new selection.
                                saveSettings()
                                rFields = Nothing

                            Else
                                ' On No the row's changes are rejected before the edit is
                                ' cancelled. The method then exits, so the tree-driven update
                                ' below is skipped for this selection change.
                                rFields.Row.RejectChanges()
                                rFields.CancelEdit()
                                rFields = Nothing
                                Exit Sub

                            End If
                        Else
                            ' The edit ended with no modification, so the reference is simply
                            ' released and processing continues.
                            rFields = Nothing
                        End If
                    End If
                End If
            End If
            ' Clears the text box and DataFieldName before the branches below set them for the new
            ' item.
            txtItem.Text = ""
            DataFieldName = ""
            ' Doubling each apostrophe keeps the values valid inside DataView string literals. For
            ' example, GlobalName O'Neil becomes 'O''Neil' in the expression.
            dataFieldsFilter = "GlobalName= " & "'" & Replace(GlobalName, "'", "''") & "'" & " " & "AND " & " " & "SourceName= " & "'" & Replace(SourceName, "'", "''") & "'" & " " & "AND " & " " & "DataLinkName= " & "'" & Replace(DataLinkName, "'", "''") & "'"
            DvDataFields.RowFilter = dataFieldsFilter

            ' When the current global, source and link combination has no rows, p_SelectUI is
            ' cleared.
            If DvDataFields.Count = 0 Then
                p_SelectUI = ""
            End If


            ' This replaces the test filter. dataFieldsFilter keeps this text for any branch below that does not
            ' build its own filter.
            dataFieldsFilter = "GlobalName= " & "'" & Replace(GlobalName, "'", "''") & "'" & " " & "AND " & " " & "SourceName= " & "'" & Replace(SourceName, "'", "''") & "'" & " " & "AND " & " " & "DataLinkName= " & "'" & Replace(DataLinkName, "'", "''") & "'" & " " & " " & "AND " & " " & "DataFieldName= " & "'" & "000" & "'"
            DvDataFields.RowFilter = dataFieldsFilter

        Catch ex As Exception
            ' Any failure while saving or filtering is shown and throws away the pending edit, and
            ' the tree update below still runs.
            MsgBox(ex.Message)
            If rFields IsNot Nothing Then
                rFields.Row.RejectChanges()
                rFields.CancelEdit()
                rFields = Nothing
            End If
        End Try
        ' Second stage: acts on the selected tree item. Errors here are only shown to the user,
        ' and no edit is rolled back.
        Try
            ' With no selection, the method takes the last Else: it clears rFields, hides Add_Row
            ' and MakeList, and disables every edit-bar button.
            If SmartTreeView1.SelectedItem IsNot Nothing Then
                ' A selected item with no parent is a root node and gets the disabled-button
                ' branch further down.
                If SmartTreeView1.SelectedItem.ParentItem IsNot Nothing Then
                    Dim TvItem As SmartItem = SmartTreeView1.SelectedItem
                    ' The item sits two levels below NdDatalink. Its Tag becomes DataFieldName,
                    ' and DataFieldNameFilter is called with that name already set.
                    If TvItem.ParentItem.ParentItem Is NdDatalink Then
                        TeldenoEditBar1.Enabled = True
                        dataFieldsFilter = "GlobalName= " & "'" & Replace(GlobalName, "'", "''") & "'" & " " & "AND " & " " & "SourceName= " & "'" & Replace(SourceName, "'", "''") & "'" & " " & "AND " & " " & "DataLinkName= " & "'" & Replace(DataLinkName, "'", "''") & "'"
                        DataFieldName = TvItem.Tag
                        DataFieldNameFilter()
                        ' If IndexMode is numeric, comparing it to Nothing compares it to the
                        ' default value, so this is a test for zero.
                        If IndexMode = Nothing Then
                            With TeldenoEditBar1
                                .BtnAdd.Enabled = True
                                .BtnEdit.Enabled = False
                                .BtnDelete.Enabled = False
                                .BtnSave.Enabled = False
                            End With
                        Else
                            ' Nothing converts to 0 for an Integer, so this is true when the item
                            ' has no children.
                            If TvItem.Items.Count = Nothing Then
                                With TeldenoEditBar1
                                    .Enabled = True
                                    .BtnAdd.Enabled = True
                                    .BtnEdit.Enabled = False
                                    .BtnDelete.Enabled = False
                                    .BtnSave.Enabled = False
                                End With
                            Else
                                With TeldenoEditBar1
                                    .BtnAdd.Enabled = False
                                    .BtnEdit.Enabled = False
                                    .BtnDelete.Enabled = False
                                    .BtnSave.Enabled = False
                                End With
                                With TeldenoEditBar1
                                    .BtnSave.Enabled = False
                                    .BtnEdit.Enabled = False
                                    .BtnDelete.Enabled = False
                                    .BtnAdd.Enabled = False
                                    .BtnCancel.Enabled = False
                                End With
                                ' Only IndexMode 2 puts p_SelectUI back into txtItem for an item
                                ' that has children.
                                If IndexMode = 2 Then
                                    txtItem.Text = p_SelectUI
                                Else
                                End If
                            End If
                        End If
                        Add_Row.Visible = False
                        MakeList.Visible = True

                    Else

                        ' Leaf items: this branch builds the specific filter and opens the row for
                        ' editing. Items with children take the Else at the end, which disables
                        ' everything.
                        If TvItem.Items.Count = 0 Then

                            ' A numeric leaf with at least three ancestors is treated as a rank
                            ' entry. AndAlso stops each test before the next ParentItem access, so
                            ' a missing ancestor cannot throw.
                            If IsNumeric(SmartTreeView1.SelectedItem.Text) = True AndAlso TvItem.ParentItem.ParentItem IsNot Nothing AndAlso TvItem.ParentItem.ParentItem.ParentItem IsNot Nothing Then

                                ' Example: leaf "3" under item "12", whose own parent is tagged
                                ' Amount, gives ... AND DataFieldName= 'Amount'  AND ID_UI_Fields
                                ' = '12'  AND MergeRank = 3. CInt is safe here because IsNumeric
                                ' passed first.
                                dataFieldsFilter = "GlobalName= " & "'" & Replace(GlobalName, "'", "''") & "'" & " " & "AND " & " " & "SourceName= " & "'" & Replace(SourceName, "'", "''") & "'" & " " & "AND " & " " & "DataLinkName= " & "'" & Replace(DataLinkName, "'", "''") & "'" & " " & " " & "AND " & " " & "DataFieldName= " & "'" & TvItem.ParentItem.ParentItem.Tag & "'" & Space(2) & "AND " & "ID_UI_Fields = " & "'" & TvItem.ParentItem.Text & "'" & Space(2) & "AND " & "MergeRank = " & CInt(SmartTreeView1.SelectedItem.Text)
                                ' DataFieldName comes from the grandparent, one level higher than
                                ' in the non-numeric branches below.
                                DataFieldName = TvItem.ParentItem.ParentItem.Tag
                                TeldenoEditBar1.BtnAdd.Enabled = False
                                txtItem.Text = TvItem.ParentItem.Text
                                With TeldenoEditBar1
                                    .BtnEdit.Enabled = True
                                    .BtnDelete.Enabled = True
                                    .BtnSave.Enabled = True
                                End With

                            Else

                                ' When IndexMode is positive, the button states depend on the
                                ' item's Tag. For zero or below, the Else further down enables
                                ' every button, including Add.
                                If IndexMode > 0 Then
                                    If SmartTreeView1.SelectedItem.Tag IsNot Nothing Then
                                        Dim ET As String = SmartTreeView1.SelectedItem.Tag
                                        ' These tags only get Add enabled, and dataFieldsFilter
                                        ' keeps the DataFieldName '000' text set earlier. The same
                                        ' tag set appears in the Select below, in a different
                                        ' order, so a change to one list should be made in both.
                                        Select Case ET
                                            Case "AccCode", "AccName", "AccAtt", "NdAcc",
                                                 "ActCode", "ActAtt", "ActName", "NdAct",
                                                 "Accounts", "Activities", "General", "Firma", "Extra", "GenAtt", "Money", "Dates", "Month", "Year", "Day", "Value", "OBS T", "SumGroup", "ObsL1", "ObsL2", "ObsL3", "ObsL4", "ObsL5", "ObsL6", "ObsL7", "ObsL8", "Sum Group", "SumCode3", "SumName3", "SumCode2", "SumName2", "SumCode1", "SumName1", "Balance Name", "Profit/Loss", "CCNameDef", "CCName", "CCRank", "UnitName3"
                                                With TeldenoEditBar1
                                                    .BtnAdd.Enabled = True
                                                    .BtnEdit.Enabled = False
                                                    .BtnDelete.Enabled = False
                                                    .BtnSave.Enabled = False
                                                End With
                                            Case Else
                                                ' Items with children show their own text, allow
                                                ' only Edit, and leave through Exit Sub before the
                                                ' filter and editData steps.
                                                If TvItem.Items.Count > 0 Then
                                                    txtItem.Text = p_SelectUI
                                                    DataFieldName = TvItem.ParentItem.Tag
                                                    dataFieldsFilter = "GlobalName= " & "'" & Replace(GlobalName, "'", "''") & "'" & " " & "AND " & " " & "SourceName= " & "'" & Replace(SourceName, "'", "''") & "'" & " " & "AND " & " " & "DataLinkName= " & "'" & Replace(DataLinkName, "'", "''") & "'" & " " & " " & "AND " & " " & "DataFieldName= " & "'" & TvItem.ParentItem.Tag & "'" & " " & " " & "AND " & " " & "ID_UI_Fields = " & "'" & TvItem.Text & "'"
                                                    txtItem.Text = TvItem.Text
                                                    EnableButtons(False)
                                                    TeldenoEditBar1.Enabled = True
                                                    With TeldenoEditBar1
                                                        .Enabled = True
                                                        .BtnAdd.Enabled = False
                                                        .BtnEdit.Enabled = True
                                                        .BtnDelete.Enabled = False
                                                        .BtnSave.Enabled = False
                                                    End With
                                                    Exit Sub
                                                Else
                                                    ' Leaf case: DataFieldName is taken from the
                                                    ' parent's Tag, and the filter narrows to the parent
                                                    ' field and the item text as ID_UI_Fields. Edit,
                                                    ' Delete and Save are enabled.
                                                    txtItem.Text = p_SelectUI
                                                    DataFieldName = TvItem.ParentItem.Tag
                                                    txtItem.Text = TvItem.Text
                                                    dataFieldsFilter = "GlobalName= " & "'" & Replace(GlobalName, "'", "''") & "'" & " " & "AND " & " " & "SourceName= " & "'" & Replace(SourceName, "'", "''") & "'" & " " & "AND " & " " & "DataLinkName= " & "'" & Replace(DataLinkName, "'", "''") & "'" & " " & " " & "AND " & " " & "DataFieldName= " & "'" & TvItem.ParentItem.Tag & "'" & " " & " " & "AND " & " " & "ID_UI_Fields = " & "'" & TvItem.Text & "'"
                                                    EnableButtons(True)
                                                    TeldenoEditBar1.Enabled = True
                                                    With TeldenoEditBar1
                                                        .Enabled = True
                                                        .BtnAdd.Enabled = False
                                                        .BtnEdit.Enabled = True
                                                        .BtnDelete.Enabled = True
                                                        .BtnSave.Enabled = True
                                                    End With
                                                End If
                                        End Select

                                    Else
                                        ' Same handling as the Case Else above, used when the item
                                        ' has no Tag at all.
                                        If TvItem.Items.Count > 0 Then
                                            txtItem.Text = p_SelectUI
                                            DataFieldName = TvItem.ParentItem.Tag
                                            dataFieldsFilter = "GlobalName= " & "'" & Replace(GlobalName, "'", "''") & "'" & " " & "AND " & " " & "SourceName= " & "'" & Replace(SourceName, "'", "''") & "'" & " " & "AND " & " " & "DataLinkName= " & "'" & Replace(DataLinkName, "'", "''") & "'" & " " & " " & "AND " & " " & "DataFieldName= " & "'" & TvItem.ParentItem.Tag & "'" & " " & " " & "AND " & " " & "ID_UI_Fields = " & "'" & TvItem.Text & "'"
                                            txtItem.Text = TvItem.Text
                                            EnableButtons(False)
                                            TeldenoEditBar1.Enabled = True
                                            With TeldenoEditBar1
                                                .Enabled = True
                                                .BtnAdd.Enabled = False
                                                .BtnEdit.Enabled = True
                                                .BtnDelete.Enabled = False
                                                .BtnSave.Enabled = False
                                            End With
                                            Exit Sub
                                        Else
                                            txtItem.Text = p_SelectUI
                                            DataFieldName = TvItem.ParentItem.Tag
                                            txtItem.Text = TvItem.Text
                                            dataFieldsFilter = "GlobalName= " & "'" & Replace(GlobalName, "'", "''") & "'" & " " & "AND " & " " & "SourceName= " & "'" & Replace(SourceName, "'", "''") & "'" & " " & "AND " & " " & "DataLinkName= " & "'" & Replace(DataLinkName, "'", "''") & "'" & " " & " " & "AND " & " " & "DataFieldName= " & "'" & TvItem.ParentItem.Tag & "'" & " " & " " & "AND " & " " & "ID_UI_Fields = " & "'" & TvItem.Text & "'"
                                            EnableButtons(True)
                                            TeldenoEditBar1.Enabled = True
                                            With TeldenoEditBar1
                                                .Enabled = True
                                                .BtnAdd.Enabled = False
                                                .BtnEdit.Enabled = True
                                                .BtnDelete.Enabled = True
                                                .BtnSave.Enabled = True
                                            End With
                                        End If
                                    End If
                                Else
                                    ' With IndexMode zero or below, the filter is built the same
                                    ' way as in the tagged branch, and Add stays enabled alongside
                                    ' the other buttons.
                                    dataFieldsFilter = "GlobalName= " & "'" & Replace(GlobalName, "'", "''") & "'" & " " & "AND " & " " & "SourceName= " & "'" & Replace(SourceName, "'", "''") & "'" & " " & "AND " & " " & "DataLinkName= " & "'" & Replace(DataLinkName, "'", "''") & "'" & " " & " " & "AND " & " " & "DataFieldName= " & "'" & TvItem.ParentItem.Tag & "'" & " " & " " & "AND " & "ID_UI_Fields = " & "'" & TvItem.Text & "'"
                                    DataFieldName = TvItem.ParentItem.Tag
                                    TeldenoEditBar1.BtnAdd.Enabled = True
                                    txtItem.Text = TvItem.Text
                                    With TeldenoEditBar1
                                        .BtnAdd.Enabled = True
                                        .BtnEdit.Enabled = True
                                        .BtnDelete.Enabled = True
                                        .BtnSave.Enabled = True
                                    End With
                                End If
                            End If

                            ' dataFieldsFilter is applied after DataFieldNameFilter, so its filter is the last
                            ' one set on DvDataFields. For the fixed tags above, dataFieldsFilter still holds
                            ' the DataFieldName '000' filter.
                            DataFieldNameFilter()

                            Add_Row.Visible = True
                            ' Add_Row is shown for leaves. Only after that is the chosen filter
                            ' applied, and editData runs on the view filtered this way.
                            DvDataFields.RowFilter = dataFieldsFilter

                            TeldenoEditBar1.Enabled = True
                            MakeList.Visible = True

                            editData()
                            ' Focus goes to TextBoxLocation once editData has run, ready for input
                            ' on the selected row.
                            TextBoxLocation.Focus()
                        Else
                            ' Inner items (items with children) hide Add_Row, disable every bar
                            ' button, and call EnableButtons(False).
                            Add_Row.Visible = False
                            MakeList.Visible = True
                            TeldenoEditBar1.BtnAdd.Enabled = False
                            With TeldenoEditBar1
                                .BtnSave.Enabled = False
                                .BtnEdit.Enabled = False
                                .BtnDelete.Enabled = False
                                .BtnAdd.Enabled = False
                                .BtnCancel.Enabled = False
                            End With
                            EnableButtons(False)
                            If IndexMode = 2 Then
                                txtItem.Text = p_SelectUI
                            End If
                        End If
                    End If
                    ' Only the local reference is released; the tree item itself is not affected.
                    TvItem = Nothing
                Else
                    ' Root item: Add_Row is hidden and every edit-bar button disabled. The method
                    ' then exits, so the Tag check below is skipped.
                    Add_Row.Visible = False
                    MakeList.Visible = True
                    Add_Row.Visible = False
                    With TeldenoEditBar1
                        .BtnSave.Enabled = False
                        .BtnEdit.Enabled = False
                        .BtnDelete.Enabled = False
                        .BtnAdd.Enabled = False
                        .BtnCancel.Enabled = False
                    End With
                    If IndexMode = 2 Then
                        txtItem.Text = p_SelectUI
                    End If
                    EnableButtons(False)
                    Exit Sub
                End If
            Else
                ' Drops any remaining row reference, because nothing is selected to edit.
                rFields = Nothing
                Add_Row.Visible = False
                MakeList.Visible = False
                With TeldenoEditBar1
                    .BtnSave.Enabled = False
                    .BtnEdit.Enabled = False
                    .BtnDelete.Enabled = False
                    .BtnAdd.Enabled = False
                    .BtnCancel.Enabled = False
                End With
                If IndexMode = 2 Then
                    txtItem.Text = p_SelectUI
                End If
                Exit Sub
            End If

            ' Reached only by paths without an Exit Sub, and runs after editData. Its
            ' EnableButtons call is the last one made for this selection.
            If SmartTreeView1.SelectedItem.Tag IsNot Nothing Then
                Dim ET As String = SmartTreeView1.SelectedItem.Tag
                Select Case ET
                    ' Fixed tags release rFields and disable the buttons, which overrides the
                    ' EnableButtons(True) set in the leaf branches above.
                    Case "AccCode", "AccName", "AccAtt", "NdAcc",
                         "ActCode", "ActAtt", "ActName", "NdAct",
                         "Accounts", "Activities", "General", "Firma", "Extra", "GenAtt", "Money", "Dates", "Month", "Year", "Day", "Value", "OBS T", "SumGroup", "ObsL1", "ObsL2", "ObsL3", "ObsL4", "ObsL5", "ObsL6", "ObsL7", "ObsL8", "SumCode2", "SumName2", "SumCode1", "SumName1", "Balance Name", "Sum Group", "SumCode3", "UnitName3", "SumName3", "Profit/Loss", "CCNameDef", "CCName", "CCRank"
                        rFields = Nothing
                        EnableButtons(False)
                    Case Else
                        ' Every other tag enables the buttons. With IndexMode 2, items with
                        ' children also get p_SelectUI back in txtItem.
                        If SmartTreeView1.SelectedItem.Items.Count > 0 Then

                            If IndexMode = 2 Then
                                txtItem.Text = p_SelectUI
                            End If
                            EnableButtons(True)
                        Else
                            EnableButtons(True)
                        End If
                End Select
            Else
                ' Untagged items are handled the same way as the Case Else above.
                If SmartTreeView1.SelectedItem.Items.Count > 0 Then

                    If IndexMode = 2 Then
                        txtItem.Text = p_SelectUI
                    End If
                    EnableButtons(True)
                Else
                    EnableButtons(True)
                End If
            End If
        Catch ex As Exception

            ' The message is the only reaction; the button states already set stay as they are.
            MsgBox(ex.Message)
        Finally

        End Try
    End Sub
#End Region
End Class
