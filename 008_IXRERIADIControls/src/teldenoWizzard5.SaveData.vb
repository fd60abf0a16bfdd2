' Saves the field-mapping row being edited in this wizard step into the settings DataSet, then
' updates the tree of field items to match. saveData validates the input, copies control values
' into the pending row rFields and can warn about a second Value field with the same numeric type.
' It then calls saveSettings; in index mode it also points the other fields of the same data link
' at the chosen UI field and saves again. For a new row it adds the chosen UI field to the tree,
' and for an existing row it renames the selected item. On every exit, including errors, the
' Finally block accepts DataSet changes, clears rFields, resets the cursor and restores the
' functions combo and the UI-field view sort.
Imports IXRERIA.UI.Runtime
Imports Xceed.SmartUI

Partial Public Class teldenoWizzard5
    Inherits IXRERIA.UI.UserControls.UserControlGradient
    ''' <summary>
    ''' Expects rFields to hold the row opened for editing and SmartTreeView1 to have a selected
    ''' item, since both are read without a null check after validation. Returns early on validation
    ''' failure, a failed save or a cancelled duplicate warning, and raises btnEnable(False) on most
    ''' of those paths.
    ''' </summary>
    Public Sub saveData()

        Dim i As Integer
        Dim IndexMark As Boolean
        Dim strIndexValue As String
        Dim MergeValue As Integer
        Dim MoneyCnt As Integer
        Dim iMoneyType As Integer
        Dim rDataField As DataRowView
        Dim ss As String = Nothing

        ' Keeps the UI-field index as it was before the edit, because the index-mode branch below
        ' may overwrite p_SelectUI.
        strIndexValue = p_SelectUI
        Me.Cursor = Cursors.WaitCursor

        Try
            ' An empty DataFieldName abandons the pending edit entirely rather than saving a
            ' partial row.
            If Len(DataFieldName) = 0 Then
                MsgBox(LANG.Language.ModLang.TXT("DataFieldName cann't be empty"))
                If rFields IsNot Nothing Then
                    rFields.CancelEdit()

                End If
                rFields = Nothing
                EnableButtons(False)
                Me.Cursor = Cursors.Default
                RaiseEvent btnEnable(False)
                Return
            End If
            ' setErrors returns how many inputs failed validation; any non-zero count stops the
            ' save and leaves rFields open for correction.
            If (setErrors() > 0) Then
                Me.Cursor = Cursors.Default
                Return
            End If

            ' Both values are captured before the row is written. indexTxt tells a new numeric
            ' placeholder item apart from a named one, and TxtInputValue is the UI field used for
            ' the tree text and the duplicate check.
            Dim indexTxt As String = SmartTreeView1.SelectedItem.Text.ToString()
            Dim TxtInputValue As String = TeldenoUIFields.CmbIndex.SelectedValue

            If rFields IsNot Nothing Then
                With rFields
                    ' IsNew is read before EndEdit, because after that the row no longer counts as
                    ' new. IndexMark later decides between adding a tree item and renaming one.
                    IndexMark = .IsNew
                    .Item("GlobalName") = GlobalName
                    .Item("SourceName") = SourceName
                    .Item("DataLinkName") = DataLinkName


                    ' In index mode a "Firma" field is marked "<None>" so the propagation loop
                    ' below skips it. Every other field records the chosen UI field in p_SelectUI
                    ' for that loop.
                    If IndexMode > 0 Then
                        If DataFieldName = "Firma" Then
                            .Item("ID_UI_Fields") = "<None>"
                        Else
                            .Item("ID_UI_Fields") = TeldenoUIFields.CmbIndex.SelectedValue
                            p_SelectUI = TeldenoUIFields.CmbIndex.SelectedValue
                        End If
                    Else
                        .Item("ID_UI_Fields") = TeldenoUIFields.CmbIndex.SelectedValue
                    End If
                    txtItem.Text = TeldenoUIFields.CmbIndex.SelectedValue


                    .Item("DataFieldName") = DataFieldName
                    ' Implicit conversion from text: non-numeric merge text throws here and ends
                    ' in the generic Catch, which rejects the edit.
                    MergeValue = TxtMerge.Text
                    .Item("MergeRank") = TxtMerge.Text
                    .Item("Location") = TextBoxLocation.Text
                    .Item("Delimiter") = TextBoxDelimiter.Text
                    ' An empty length box is stored as DBNull rather than as an empty string, so
                    ' the column stays null instead of failing conversion.
                    If TextBoxLenght.Text.Length > 0 Then
                        .Item("Lenght") = TextBoxLenght.Text
                    Else
                        .Item("Lenght") = DBNull.Value
                    End If

                    ' A fixed Text value overrides whatever location was typed, so Location is
                    ' forced to -1 whenever Text is non-empty.
                    If TextBoxText.Text.Length > 0 Then
                        .Item("Location") = -1
                    End If
                    .Item("Text") = TextBoxText.Text
                    .Item("FunctionUserName") = TeldenoFunctions.CmbIndex.SelectedValue
                    .Item("Mandatory") = ChkMandatory.Checked

                    ' EndEdit commits the row into the table, so the duplicate check below already
                    ' sees this row's new values.
                    .EndEdit()
                End With

                rFields = Nothing
            End If
            ' The check for a duplicate numeric type only runs when the selected item sits under a
            ' "Value" or "Money" parent.
            If SmartTreeView1.SelectedItem.ParentItem.Tag = "Value" Or SmartTreeView1.SelectedItem.ParentItem.Tag = "Money" Then
                Dim dvl As New DataView(DsSettings.tblDI_DataFields)
                ' Single quotes are doubled so names containing apostrophes stay valid in the
                ' filter expression, e.g. O'Neil becomes 'O''Neil'.
                dvl.RowFilter = "GlobalName= " & "'" + Replace(GlobalName, "'", "''") + "'" & " AND " & " SourceName= " & "'" + Replace(SourceName, "'", "''") + "'" & " AND " & " DataLinkName= " & "'" + Replace(DataLinkName, "'", "''") + "'" & "  AND  DataFieldName= " & "'" + "Value" + "'"

                ' DataView.Find searches on the sort key, so the view is sorted by ID_UI_Fields
                ' for the lookups. The old sort is kept in ss so it can be restored here or in
                ' Finally.
                ss = DvUIFields.Sort
                DvUIFields.Sort = "ID_UI_Fields"

                Dim searchTerms(0) As Object
                searchTerms(0) = TxtInputValue
                ' Looks up the chosen UI field to get its ID_NumType, which is then compared with
                ' the UI field of each Value row for the same link.
                Dim item As Integer = DvUIFields.Find(searchTerms)
                iMoneyType = DvUIFields.Item(item).Item("ID_NumType")
                ' MoneyCnt starts at 0 and counts every Value row whose UI field has the same
                ' numeric type, including the row just saved. For example, two matching rows give
                ' 2, and the warning appears.
                For iRow As Integer = 0 To dvl.Count - 1
                    searchTerms(0) = dvl.Item(iRow).Item("ID_UI_Fields")
                    item = DvUIFields.Find(searchTerms)
                    If iMoneyType = DvUIFields.Item(item).Item("ID_NumType") Then
                        MoneyCnt = MoneyCnt + 1
                    End If
                Next

                ' DefaultButton2 makes Cancel the default. OK continues the save; Cancel discards
                ' all pending changes and leaves the method.
                If MoneyCnt > 1 Then
                    If MsgBox(LANG.Language.ModLang.TXT("Duplicate Money Type" & vbCrLf & vbCrLf & LANG.Language.ModLang.TXT("Press OK to Save or CAncel to Select Another UIField")), MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Ok Then

                    Else
                        If rFields IsNot Nothing Then
                            rFields.CancelEdit()

                        End If
                        ' Rejects every pending change in the DataSet, not only this row, before
                        ' returning. Finally still runs afterwards and restores the sort.
                        DsSettings.RejectChanges()

                        rFields = Nothing
                        EnableButtons(False)
                        Me.Cursor = Cursors.Default
                        RaiseEvent btnEnable(False)
                        SmartTreeView1.Enabled = True

                        EnableButtons(False)
                        Me.Cursor = Cursors.Default
                        Return
                    End If

                End If
                ' Restores the caller's sort and clears ss so that Finally does not apply it a
                ' second time.
                DvUIFields.Sort = ss
                ss = Nothing

            End If

            ' Any non-zero result from saveSettings counts as failure; the edit is dropped and the
            ' tree is re-enabled.
            If Not (saveSettings() = 0) Then
                RaiseEvent btnEnable(False)
                rFields = Nothing
                SmartTreeView1.Enabled = True

                EnableButtons(False)
                Me.Cursor = Cursors.Default
                Return
            End If

            ' In index mode, all data fields of the same GlobalName, SourceName and DataLinkName
            ' share one UI field.
            If (IndexMode <> 0) Then
                If Not strIndexValue = p_SelectUI Then

                End If
                ' Same quote-doubling as the filter above, but without the DataFieldName
                ' condition, so it covers every field of the link.
                DvDataFields.RowFilter = "GlobalName= " & "'" + Replace(GlobalName, "'", "''") + "'" & " AND " & " SourceName= " & "'" + Replace(SourceName, "'", "''") + "'" & " AND " & " DataLinkName= " & "'" + Replace(DataLinkName, "'", "''") + "'"

                If DvDataFields.Count > 0 Then
                    For i = 0 To DvDataFields.Count - 1
                        rDataField = DvDataFields.Item(i)
                        ' Rows marked "<None>", such as a "Firma" field, keep their marker; all
                        ' others take p_SelectUI.
                        If Not rDataField.Item("ID_UI_Fields") = "<None>" Then
                            rDataField.BeginEdit()

                            rDataField.Item("ID_UI_Fields") = p_SelectUI
                            rDataField.EndEdit()

                        Else
                        End If
                    Next i
                    ' The propagated values are saved in a second call. After that the bindings,
                    ' data link and tree are rebuilt and the method exits without the new-row or
                    ' rename logic below. If the link has no rows, execution falls through to that
                    ' logic instead.
                    If Not (saveSettings() = 0) Then
                        RaiseEvent btnEnable(False)
                        rFields = Nothing
                        SmartTreeView1.Enabled = True

                        Me.Cursor = Cursors.Default
                        Return
                    End If

                    ' The order matters: the controls are rebound and the data link reloaded
                    ' before updateTreeView rebuilds the items and FirsNode selects the first one.
                    BindingControls()
                    DlnkName(DataLinkName)
                    EnableButtons(False)
                    Me.Cursor = Cursors.Default

                    updateTreeView()
                    SmartTreeView1.Enabled = True
                    FirsNode()
                    Exit Sub
                End If

            End If
            ' A new row adds an item to the tree; an existing row renames the selected item
            ' instead.
            If IndexMark Then
                If SmartTreeView1.SelectedItem.Items.Count = 0 Then
                    Dim smartid As String
                    smartid = SmartTreeView1.SelectedItem.Tag
                    ' A leaf item whose tag is a known category gets the UI field as its first
                    ' child. Tags not in this list are handled by looking at the parent's tag
                    ' instead. This list and the two below are not identical, for example
                    ' "SumGroup" appears only in the later two.
                    Select Case smartid


                        Case "AccCode", "AccName", "AccAtt", "NdAcc", "ActCode", "ActAtt",
                           "ActName", "NdAct", "Accounts", "Activities", "General", "Firma", "Extra", "GenAtt", "Money", "Dates", "Month", "Year", "Day", "Value", "OBS T", "ObsL1", "ObsL2", "ObsL3", "ObsL4", "ObsL5", "ObsL6",
                        "ObsL7", "ObsL8", "SumCode2", "SumName2", "SumCode1", "SumName1", "Balance Name", "Sum Group", "SumCode3", "SumName3", "Profit/Loss", "CCNameDef", "CCName", "CCRank", "UnitName3"
                            ' When a merge rank is set, no child is added here.
                            If MergeValue > 0 Then

                            Else
                                SmartTreeView1.SelectedItem.Items.Add(TxtInputValue)
                                SmartTreeView1.SelectedItem.Refresh()
                                For Each item As SmartItem In SmartTreeView1.SelectedItem.Items
                                    item.Tag = item.Text
                                Next
                                SmartTreeView1.Enabled = True
                                SmartTreeView1.SelectedItem.Select()
                            End If
                        Case Else
                            ' The selected leaf is itself an entry under a known category, so the
                            ' new UI field goes beside it as a sibling.
                            Select Case CStr(SmartTreeView1.SelectedItem.ParentItem.Tag)
                                Case "AccCode", "AccName", "AccAtt", "NdAcc", "ActCode", "ActAtt",
                                   "ActName", "NdAct", "Accounts", "Activities", "General", "Firma", "Extra", "GenAtt", "Money", "Dates", "Month", "Year", "Day", "Value", "OBS T", "SumGroup", "ObsL1", "ObsL2", "ObsL3", "ObsL4", "ObsL5", "ObsL6",
                                "ObsL7", "ObsL8", "SumCode2", "SumName2", "SumCode1", "SumName1", "Balance Name", "Sum Group", "SumCode3", "SumName3", "Profit/Loss", "CCNameDef", "CCName", "CCRank", "UnitName3"
                                    ' With a merge rank, no sibling is added and the last existing
                                    ' sibling is selected instead.
                                    If MergeValue > 0 Then
                                        SmartTreeView1.Enabled = True

                                        SmartTreeView1.SelectedItem.ParentItem.Items.Item(SmartTreeView1.SelectedItem.ParentItem.Items.Count - 1).Select()
                                        For Each item As SmartItem In SmartTreeView1.SelectedItem.Items
                                            item.Tag = item.Text
                                        Next
                                        Exit Sub
                                    Else
                                        ' Tags are reset to each item's text so later lookups by
                                        ' Tag match the displayed names.
                                        SmartTreeView1.SelectedItem.ParentItem.Items.Add(TxtInputValue)
                                        SmartTreeView1.SelectedItem.Refresh()
                                        For Each item As SmartItem In SmartTreeView1.SelectedItem.ParentItem.Items
                                            item.Tag = item.Text
                                        Next
                                    End If
                                    SmartTreeView1.Enabled = True
                                    SmartTreeView1.SelectedItem.ParentItem.Select()
                                    SmartTreeView1.SelectedItem.DoClick()

                                Case Else
                                    ' A numeric text marks a placeholder item. If it has siblings,
                                    ' the last one is selected and the buttons are re-enabled;
                                    ' with no siblings the method exits without changing the tree.
                                    If IsNumeric(SmartTreeView1.SelectedItem.Text) Then
                                        If SmartTreeView1.SelectedItem.ParentItem.Items.Count > 0 Then
                                            SmartTreeView1.Enabled = True
                                            rFields = Nothing
                                            SmartTreeView1.SelectedItem.ParentItem.Items.Item(SmartTreeView1.SelectedItem.ParentItem.Items.Count - 1).Select()
                                            Me.Cursor = Cursors.Default
                                            EnableButtons(False)
                                            RaiseEvent btnEnable(True)
                                            Me.Cursor = Cursors.Default
                                            Return
                                        End If
                                        Exit Sub
                                    End If
                            End Select
                    End Select
                Else

                    ' An item that already has children is matched by its text rather than its
                    ' tag, and the UI field is appended as another child.
                    Select Case SmartTreeView1.SelectedItem.Text
                        Case "AccCode", "AccName", "AccAtt", "NdAcc", "ActCode", "ActAtt",
                        "ActName", "NdAct", "Accounts", "Activities", "General", "Firma", "Extra", "GenAtt", "Money", "Dates", "Month", "Year", "Day", "Value", "OBS T", "SumGroup", "ObsL1", "ObsL2", "ObsL3", "ObsL4", "ObsL5", "ObsL6",
                    "ObsL7", "ObsL8", "Sum Group", "SumCode3", "SumName3", "Profit/Loss", "CCNameDef", "CCName", "CCRank"

                            SmartTreeView1.SelectedItem.Items.Add(TxtInputValue)
                            For Each item As SmartItem In SmartTreeView1.SelectedItem.ParentItem.Items
                                item.Tag = item.Text
                            Next
                            SmartTreeView1.SelectedItem.ParentItem.DoClick()
                    End Select

                End If
            Else

                ' For an existing row, a named item is renamed only when its text differs from the
                ' chosen UI field, then its parent is selected.
                If Not IsNumeric(indexTxt) Then
                    If Not indexTxt.CompareTo(TxtInputValue) = 0 Then
                        SmartTreeView1.SelectedItem.Text = TxtInputValue
                        SmartTreeView1.SelectedItem.Refresh()
                        txtItem.Text = TxtInputValue
                        If SmartTreeView1.SelectedItem.ParentItem IsNot Nothing Then
                            SmartTreeView1.SelectedItem.ParentItem.Select()

                        End If

                    End If
                Else
                    ' The Return inside the loop means only the first child, at index 0, is
                    ' renamed and selected.
                    If SmartTreeView1.SelectedItem.Items.Count > 0 Then
                        For i = 0 To SmartTreeView1.SelectedItem.Items.Count - 1
                            SmartTreeView1.SelectedItem.Items(i).Text = TxtInputValue
                            SmartTreeView1.Enabled = True
                            rFields = Nothing
                            SmartTreeView1.SelectedItem.Items.Item(i).Select()
                            Me.Cursor = Cursors.Default
                            Return
                        Next
                    End If

                End If
            End If


            ' Shared ending for paths that did not return: the buttons are re-enabled, and the
            ' child whose text equals the UI field is tagged and selected. Only the first match is
            ' used.
            rFields = Nothing
            RaiseEvent btnEnable(True)
            If SmartTreeView1.SelectedItem.Items.Count > 0 Then
                For i = 0 To SmartTreeView1.SelectedItem.Items.Count - 1

                    If (String.Compare(SmartTreeView1.SelectedItem.Items.Item(i).Text, TxtInputValue)) = 0 Then
                        SmartTreeView1.SelectedItem.Items(i).Tag = TxtInputValue
                        SmartTreeView1.Enabled = True
                        SmartTreeView1.SelectedItem.Items.Item(i).Select()
                        Exit For
                    End If
                Next

            End If


        Catch ex As ConstraintException
            ' A ConstraintException comes from the DataSet when the new values break a key or
            ' unique constraint; every pending change is rejected.
            MsgBox(" DUPLICATE KEY IN UI_FIELDS" & vbCrLf & vbCrLf & "DETAILS :" & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Critical)
            If rFields IsNot Nothing Then
                rFields.CancelEdit()

            End If
            DsSettings.RejectChanges()
            rFields = Nothing
            EnableButtons(False)
            Me.Cursor = Cursors.Default
            RaiseEvent btnEnable(False)
            SmartTreeView1.Enabled = True

            EnableButtons(False)
            Me.Cursor = Cursors.Default
            Exit Sub
        Catch ex As Exception
            ' Any other failure, including a bad conversion of the merge text, is shown and rolled
            ' back in the same way.
            MsgBox(ex.ToString)
            If rFields IsNot Nothing Then
                rFields.CancelEdit()

            End If
            DsSettings.RejectChanges()
            rFields = Nothing
            EnableButtons(False)
            Me.Cursor = Cursors.Default
            RaiseEvent btnEnable(False)
            SmartTreeView1.Enabled = True

            EnableButtons(False)
            Me.Cursor = Cursors.Default
            Exit Sub


        Finally
            ' Finally runs on every exit, including each Return above. The functions combo's index
            ' is saved before AcceptChanges and set back afterwards so the combo keeps its
            ' selection.
            Dim iSaveFunctionsIndex As Single = TeldenoFunctions.CmbIndex.SelectedIndex()
            ' Accepts whatever the DataSet now holds: the saved values on success, or the original
            ' values after RejectChanges.
            DsSettings.AcceptChanges()

            TeldenoFunctions.CmbIndex.SelectedIndex = iSaveFunctionsIndex
            rFields = Nothing
            ' ss is still set only when an exception or early return skipped the normal sort
            ' restore.
            If ss IsNot Nothing Then DvUIFields.Sort = ss
            Me.Cursor = Cursors.Default

        End Try
    End Sub
End Class
