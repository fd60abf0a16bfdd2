' Manages the rows of DvDataFields that map a data field to a UI field, and shows them in
' SmartTreeView1 as UI-field items under each data-field item, with numbered merge-rank items
' under a UI field that has more than one row. DeleteData builds a filter from the selected tree
' item and deletes the matching rows. cancelEdit rolls back pending edits and rebuilds the tree
' through updateTreeView. BindingControls ties the editor controls to the current row of
' DvDataFields, and DataFieldNameFilter narrows DvUIFields to the UI fields allowed for
' DataFieldName. All of them share rFields, which holds the row being edited, and the RowFilter of
' DvDataFields, which most steps reset to the GlobalName/SourceName/DataLinkName scope when they
' finish.
Imports IXRERIA.DI.Mod_RecordSets.modTransforms
Imports IXRERIA.DI.Mod_RecordSets
Imports IXRERIA.DI.Mod_Connection
Imports Xceed.SmartUI.Controls.TreeView
Imports Xceed.SmartUI
Imports IXRERIA.DI.DESettings
Imports IXRERIA.DI.Mod_RecordSets.modFields
Partial Public Class teldenoWizzard5
    Inherits IXRERIA.UI.UserControls.UserControlGradient


    ''' <summary>
    ''' Deletes the mapping row or rows behind the selected tree item, saves, then renumbers merge
    ''' ranks or removes the tree node, and re-enables the tree; any failure shows the message and
    ''' cancels the edit on rFields.
    ''' </summary>
    Public Sub DeleteData()
        ' Answering No re-enables the edit buttons and leaves without touching data.
        Dim result As MsgBoxResult = MsgBox("are you sure?", MsgBoxStyle.YesNo)
        If result = MsgBoxResult.Yes Then
        Else
            With TeldenoEditBar1
                EnableButtons(True)
            End With
            Exit Sub
        End If
        Try
            Dim iRes As Long
            Dim sFilter As String = ""
            Try
                If SmartTreeView1.SelectedItem IsNot Nothing Then
                    If SmartTreeView1.SelectedItem.ParentItem IsNot Nothing Then
                        With SmartTreeView1.SelectedItem
                            ' A direct child of NdDatalink is a group node, and no filter is built
                            ' for it, so sFilter stays empty.
                            If .ParentItem Is NdDatalink Then
                            Else
                                ' A leaf is either a merge-rank item with numeric text or a
                                ' UI-field item that has no rank children; the numeric test tells
                                ' the two apart.
                                If .Items.Count = 0 Then
                                    If IsNumeric(SmartTreeView1.SelectedItem.Text) Then
                                        ' For a rank item, the parent is the UI field and the
                                        ' grandparent's Tag is the data field name; MergeRank is
                                        ' numeric, so it is compared unquoted. For example,
                                        ' selecting "1" under UI field "X" deletes only the row
                                        ' with MergeRank = 1.
                                        sFilter = "GlobalName= '" & Replace(GlobalName, "'", "''") & "' AND  SourceName= '" & Replace(SourceName, "'", "''") & "' AND  DataLinkName= '" & Replace(DataLinkName, "'", "''") & "'  AND  DataFieldName= '" & .ParentItem.ParentItem.Tag & "'  AND " &
                                             "ID_UI_Fields = '" & .ParentItem.Text & "'  AND " &
                                             "MergeRank = " & CInt(SmartTreeView1.SelectedItem.Text)
                                    Else
                                        ' For a UI-field leaf, the parent's Tag carries the data
                                        ' field name and the item text is the UI field.
                                        sFilter = "GlobalName= '" & Replace(GlobalName, "'", "''") & "' AND  SourceName= '" & Replace(SourceName, "'", "''") & "' AND  DataLinkName= '" & Replace(DataLinkName, "'", "''") & "'  AND  DataFieldName= '" & .ParentItem.Tag & "'  AND " &
                                         "ID_UI_Fields = '" & .Text & "'"
                                    End If
                                Else
                                    ' For a node that has children, the parent's Text rather than
                                    ' its Tag is used as DataFieldName, so the filter matches
                                    ' every rank row of that UI field at once.
                                    sFilter = "GlobalName= '" & Replace(GlobalName, "'", "''") & "' AND  SourceName= '" & Replace(SourceName, "'", "''") & "' AND  DataLinkName= '" & Replace(DataLinkName, "'", "''") & "'  AND  DataFieldName= '" & .ParentItem.Text & "' " & _
                                              " AND ID_UI_Fields = '" & .Text & "'"
                                End If
                            End If
                        End With
                    End If
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            ' Single quotes inside names are doubled because that is how a DataView filter escapes
            ' them in a string literal. The view is handed to DelRecord unfiltered, together with
            ' sFilter.
            DvDataFields.RowFilter = ""
            iRes = DelRecord(DvDataFields, sFilter) ''delete the selection
            ' A nonzero result from DelRecord means nothing was deleted; the method returns before
            ' saving or touching the tree.
            If iRes <> 0 Then '' return if the record is not deleted
                Exit Sub
            End If
            saveSettings() 'save the table.
            ' Deleting one rank row leaves a gap in the numbering, so the remaining rows of that
            ' data field and UI field pair are renumbered 0..n-1 in view order. For example, ranks
            ' 0,1,2 with 1 deleted become 0,1.
            If IsNumeric(SmartTreeView1.SelectedItem.Text) Then ''this means that theres more than one item on that UI on that field. rename the multiple fields.
                Dim iCont As Integer
                With SmartTreeView1.SelectedItem
                    sFilter = "GlobalName= '" & Replace(GlobalName, "'", "''") & "' AND  SourceName= '" & Replace(SourceName, "'", "''") & "' AND  DataLinkName= '" & Replace(DataLinkName, "'", "''") & "'  AND  DataFieldName= '" & .ParentItem.ParentItem.Tag & "'  AND " & _
                                            "ID_UI_Fields = '" & .ParentItem.Text & "'"
                End With
                ' Changing MergeRank can move rows inside the filtered view, but the loop index
                ' still covers Count rows.
                DvDataFields.RowFilter = sFilter
                For iCont = 0 To DvDataFields.Count - 1
                    rFields = DvDataFields.Item(iCont)
                    rFields.BeginEdit()
                    rFields("MergeRank") = iCont
                    rFields.EndEdit()
                Next
                saveSettings()
            Else
                ' Select() moves the selection to the parent, so the loop below searches the
                ' parent's children for the deleted item's text and removes the first match.
                Dim ssItem As String = SmartTreeView1.SelectedItem.Text
                SmartTreeView1.Enabled = True
                SmartTreeView1.SelectedItem.ParentItem.Select()
                For jssItem As Integer = 0 To SmartTreeView1.SelectedItem.Items.Count - 1 Step 1
                    If SmartTreeView1.SelectedItem.Items(jssItem).Text = ssItem Then
                        SmartTreeView1.SelectedItem.Items.RemoveAt(jssItem)
                        Exit For
                    End If
                Next
            End If
            DvDataFields.RowFilter = ""
            ' Still true only in the rank branch, where the selection was not moved;
            ' UpdateMergeNode runs before the parent is selected.
            If IsNumeric(SmartTreeView1.SelectedItem.Text) Then
                UpdateMergeNode()
                SmartTreeView1.SelectedItem.ParentItem.Select()
            End If
            EnableButtons(False)
            RaiseEvent btnEnable(True)
            SmartTreeView1.Enabled = True
        Catch ex As Exception
            MsgBox(ex.Message)
            EnableButtons(True)
            SmartTreeView1.Enabled = True
            If rFields IsNot Nothing Then rFields.CancelEdit()
            RaiseEvent btnEnable(True)
        End Try
    End Sub

    ''' <summary>
    ''' Discards the pending edit on rFields, rolls back every unsaved change in DsSettings,
    ''' restores the scope filter and rebuilds the tree.
    ''' </summary>
    Public Sub cancelEdit()
        Try
            If rFields Is Nothing = False Then
                ' A row that was added but never saved is removed with Delete and EndEdit; an
                ' existing row gets its original values back through RejectChanges.
                If rFields.IsNew = True Then
                    rFields.Delete()
                    rFields.EndEdit()
                Else
                    rFields.Row.RejectChanges()
                End If
                rFields = Nothing
            End If

            ' Runs after the single row is handled and rejects all pending changes across the
            ' whole dataset, not only the current row.
            DsSettings.RejectChanges()
            DvDataFields.RowFilter = "GlobalName= '" & Replace(GlobalName, "'", "''") & "' AND  SourceName= '" & Replace(SourceName, "'", "''") & "' AND  DataLinkName= '" & Replace(DataLinkName, "'", "''") & "'"

            SmartTreeView1.Enabled = True
            RaiseEvent btnEnable(True)
            EnableButtons(False)
            updateTreeView()
        Catch ex As System.Data.RowNotInTableException
            SmartTreeView1.SelectedItem.ParentItem.Select()
            UpdateMergeNode()

        Catch ex As Exception
            MsgBox(ex.Message)
            If rFields Is Nothing = False Then
                rFields.CancelEdit()
                DvDataFields.RowFilter = "GlobalName= '" & Replace(GlobalName, "'", "''") & "' AND  SourceName= '" & Replace(SourceName, "'", "''") & "' AND  DataLinkName= '" & Replace(DataLinkName, "'", "''") & "'"
            End If
            RaiseEvent btnEnable(True)
            rFields = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the UI-field and merge-rank nodes under every data-field node from the rows in
    ''' scope, then sets the edit-bar buttons and selects the root item.
    ''' </summary>
    Public Sub updateTreeView()
        Try
            ErrorProvider1.SetError(TextBoxLocation, "")
            ErrorProvider1.SetError(TextBoxDelimiter, "")
            ErrorProvider1.SetError(TeldenoFunctions, "")
            ErrorProvider1.SetError(TeldenoFunctions.CmbIndex, "")
            ErrorProvider1.SetError(TeldenoFunctions.CmbIndex, "")  ''added
            ErrorProvider1.SetError(TextBoxDelimiter, "")
            ErrorProvider1.SetError(TextBoxText, "")

            Dim iAcc As Integer

            Dim uiFieldFound As Boolean
            Dim AccItems() As String = {"AccCode", "AccName", "AccAtt", _
                                                               "ActCode", "ActName", "ActAtt", _
                                                               "Firma", "Extra", "GenAtt", _
                                                               "Year", "Month", "Day", "value"}

            DvDataFields.RowFilter = "GlobalName= '" & Replace(GlobalName, "'", "''") & "' AND  SourceName= '" & Replace(SourceName, "'", "''") & "' AND  DataLinkName= '" & Replace(DataLinkName, "'", "''") & "'"
            ' With no rows in scope, RenewFields runs only when DvUIFields holds fewer than 2 rows
            ' in total, and the scope filter is applied again afterwards.
            If DvDataFields.Count = 0 Then
                DvUIFields.RowFilter = ""
                If DvUIFields.Count < 2 Then
                    RenewFields()
                    '' copy default fields.
                End If
                DvDataFields.RowFilter = "GlobalName= '" & Replace(GlobalName, "'", "''") & "' AND  SourceName= '" & Replace(SourceName, "'", "''") & "' AND  DataLinkName= '" & Replace(DataLinkName, "'", "''") & "'"
            End If

            txtItem.Text = ""

            ' Clears the children of each data-field item under the seven named groups of root
            ' item 0, so only the data-field level survives the rebuild.
            With SmartTreeView1.Items.Item(0)
                For iAcc = 0 To .Items.Item("NdAcc").Items.Count - 1 Step 1
                    .Items.Item("NdAcc").Items.Item(iAcc).Items.Clear()
                Next

                For iAct = 0 To .Items.Item("NdAct").Items.Count - 1 Step 1
                    .Items.Item("NdAct").Items.Item(iAct).Items.Clear()
                Next

                For iAct = 0 To .Items.Item("NdDates").Items.Count - 1 Step 1
                    .Items.Item("NdDates").Items.Item(iAct).Items.Clear()
                Next

                For iAct = 0 To .Items.Item("NdMoney").Items.Count - 1 Step 1
                    .Items.Item("NdMoney").Items.Item(iAct).Items.Clear()
                Next

                For iAct = 0 To .Items.Item("NdGeneral").Items.Count - 1 Step 1
                    .Items.Item("NdGeneral").Items.Item(iAct).Items.Clear()
                Next

                For iAct = 0 To .Items.Item("NdSumGroup").Items.Count - 1 Step 1
                    .Items.Item("NdSumGroup").Items.Item(iAct).Items.Clear()
                Next

                For iAct = 0 To .Items.Item("NdObs").Items.Count - 1 Step 1
                    .Items.Item("NdObs").Items.Item(iAct).Items.Clear()
                Next
            End With
            SmartTreeView1.ShowPlusMinus = True

            With DvDataFields
                Dim ssDatafield As String
                '-------------------------
                For Each NdData As SmartItem In NdDatalink.Items
                    For FieldCont = 0 To NdData.Items.Count - 1 Step 1
                        DvDataFields.RowFilter = ""
                        DvDataFields.RowFilter = "GlobalName= '" & Replace(GlobalName, "'", "''") & "' AND  SourceName= '" & Replace(SourceName, "'", "''") & "' AND  DataLinkName= '" & Replace(DataLinkName, "'", "''") & "' AND  DataFieldName ='" & NdData.Items(FieldCont).Tag & "'"

                        For ix = 0 To DvDataFields.Count - 1 Step 1
                            ssDatafield = DvDataFields(ix)("ID_UI_Fields")
                            uiFieldFound = False
                            ' StrComp with CompareMethod.Text compares without regard to case,
                            ' both here and in the child search below.
                            If StrComp(NdData.Items(FieldCont).Tag, CStr(.Item(ix)("DataFieldName")), CompareMethod.Text) = 0 Then
                                If NdData.Items(FieldCont).Items.Count = 0 Then
                                    NdData.Items(FieldCont).Items.Add(ssDatafield)
                                Else
                                    ' The loop does not stop at a match, so iAcc holds the index
                                    ' of the last child whose text equals the UI field name.
                                    For i = 0 To NdData.Items(FieldCont).Items.Count - 1 Step +1
                                        If StrComp(NdData.Items(FieldCont).Items.Item(i).Text, ssDatafield, CompareMethod.Text) = 0 Then
                                            uiFieldFound = True
                                            iAcc = i
                                        End If
                                    Next i

                                    If uiFieldFound = False Then
                                        NdData.Items(FieldCont).Items.Add(ssDatafield)
                                    Else
                                        ' A second row for the same UI field turns that node into
                                        ' a merge node with items "0" and "1". Each later row adds
                                        ' its MergeRank only when it is above the highest index
                                        ' present. For example, with ranks 0, 1 and 2 the third
                                        ' row sees Count - 1 = 1 < 2 and adds 2.
                                        If NdData.Items(FieldCont).Items(iAcc).Items.Count = 0 Then
                                            NdData.Items(FieldCont).Items(iAcc).Items.Add("0")
                                            NdData.Items(FieldCont).Items(iAcc).Items.Add("1")
                                        Else
                                            If NdData.Items(FieldCont).Items(iAcc).Items.Count - 1 < .Item(ix)("MergeRank") Then
                                                NdData.Items(FieldCont).Items(iAcc).Items.Add(.Item(ix)("MergeRank"))
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Next ix
                    Next FieldCont
                Next NdData
            End With
            DvDataFields.RowFilter = "GlobalName= '" & Replace(GlobalName, "'", "''") & "' AND  SourceName= '" & Replace(SourceName, "'", "''") & "' AND  DataLinkName= '" & Replace(DataLinkName, "'", "''") & "'"

            ' Edit is enabled only when rows exist in scope; Cancel and Save stay off until an
            ' edit starts.
            If DvDataFields.Count > 0 Then
                With TeldenoEditBar1
                    .BtnAdd.Enabled = True
                    .BtnEdit.Enabled = True
                    .BtnCancel.Enabled = False
                    .BtnSave.Enabled = False
                End With
            Else
                With TeldenoEditBar1
                    .BtnAdd.Enabled = True
                    .BtnEdit.Enabled = False
                    .BtnCancel.Enabled = False
                    .BtnSave.Enabled = False
                End With
            End If

            CheckEmpty()

            EnableButtons(False)
            rFields = Nothing
            ' DoClick on the root runs its click handling, so the editor reflects the root node
            ' after the rebuild.
            Me.SmartTreeView1.Items.Item(0).Select()
            Me.SmartTreeView1.Items.Item(0).DoClick()
            RaiseEvent btnEnable(True)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the editor controls to the current row of DvDataFields. Each binding list is cleared
    ''' first, because binding the same property twice raises an ArgumentException.
    ''' </summary>
    Public Sub BindingControls()
        Try
            Me.ComboBoxDelimiter.BeginUpdate()
            Me.ComboBoxDelimiter.DataBindings.Clear()
            ComboBoxDelimiter.DataBindings.Add("SelectedValue", DvDataFields, "Delimiter")
            Me.ComboBoxDelimiter.EndUpdate()

            Me.TextBoxDelimiter.DataBindings.Clear()
            TextBoxDelimiter.DataBindings.Add("Text", DvDataFields, "Delimiter")


            Me.TextBoxLenght.DataBindings.Clear()
            TextBoxLenght.DataBindings.Add("Text", DvDataFields, "Lenght")

            Me.TextBoxLocation.DataBindings.Clear()
            TextBoxLocation.DataBindings.Add("Text", DvDataFields, "Location")

            Me.TextBoxText.DataBindings.Clear()
            TextBoxText.DataBindings.Add("Text", DvDataFields, "Text")

            ' DataSource, DisplayMember and ValueMember are set before SelectedValue is bound.
            ' Both members are ID_UI_Fields, so the bound value is the UI field name itself.
            With TeldenoUIFields.CmbIndex
                .BeginUpdate()
                .DataBindings.Clear()
                .DataSource = DvUIFields
                .DisplayMember = "ID_UI_Fields"
                .ValueMember = "ID_UI_Fields"
                .DataBindings.Add("SelectedValue", DvDataFields, "ID_UI_Fields")
                .EndUpdate()
            End With

            TxtMerge.DataBindings.Clear()
            TxtMerge.DataBindings.Add("Text", DvDataFields, "MergeRank")

            With TeldenoFunctions.CmbIndex
                .BeginUpdate()
                ' RenewBindingFunction is called before DvViewFunctions is assigned as the data
                ' source.
                RenewBindingFunction()
                .DataBindings.Clear()

                .DataSource = DvViewFunctions
                .DisplayMember = "FunctionUserName"
                .ValueMember = "FunctionUserName"
                .DataBindings.Add("SelectedValue", DvDataFields, "FunctionUserName")
                .EndUpdate()
            End With
            ChkMandatory.DataBindings.Clear()
            ChkMandatory.DataBindings.Add("Checked", DvDataFields, "Mandatory")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses which UI fields DvUIFields offers for DataFieldName, sets iUIType, and turns the
    ''' UI-field Add button on or off. When no case matches, the filter stays as it was.
    ''' </summary>
    Public Sub DataFieldNameFilter()
        Select Case DataFieldName
            Case "AccCode", "AccName", "AccAtt"    ''UI if its an account udf
                ' IndexMode 0 offers UI fields with no ID_ActX; any other mode requires ID_ActX.
                ' In this case iUIType is set only in mode 0.
                If IndexMode = 0 Then
                    DvUIFields.RowFilter = "ID_AccX >=  0 AND ID_ActX IS NULL"    'Udfs fro account and activities
                    iUIType = 0
                    TeldenoUIFields.BtnAdd.Enabled = False
                Else
                    DvUIFields.RowFilter = "ID_AccX >=  0 AND ID_ActX  IS NOT NULL"    'Udfs fro account and activities
                    TeldenoUIFields.BtnAdd.Enabled = False
                End If
                TeldenoUIFields.BtnAdd.Enabled = False

            Case "ActCode", "ActName", "ActAtt"
                If IndexMode = 0 Then
                    DvUIFields.RowFilter = "ID_ActX >= 0 AND ObsName IS NULL"   'udfs rom activities
                    iUIType = 1
                    TeldenoUIFields.BtnAdd.Enabled = False
                Else
                    ' A non-empty p_SelectUI narrows the list to that single UI field; otherwise,
                    ' only rows that have an ObsName are offered.
                    If p_SelectUI.Length > 0 Then
                        DvUIFields.RowFilter = "ID_UI_Fields ='" & p_SelectUI & "'"
                    Else
                        DvUIFields.RowFilter = "ID_ActX >= 0  AND ObsName IS NOT NULL"   'udfs rom activities
                    End If

                    TeldenoUIFields.BtnAdd.Enabled = False
                End If
            Case "Firma", "Extra", "GenAtt"
                ' Firm fields map to no UI field. This is the only branch that disables
                ' TeldenoUIFields, and no branch here enables it again.
                DvUIFields.RowFilter = "ID_UI_Fields='<None>'"    'Udfs fro firm codes
                TeldenoUIFields.Enabled = False
            ' This is the only case that enables Add; the date case sets iUIType to 2.
            Case "Year", "Month", "Day"
                TeldenoUIFields.Visible = True
                DvUIFields.RowFilter = "ID_Date >= 0"
                iUIType = 2
                TeldenoUIFields.BtnAdd.Enabled = True
            ' This case sets iUIType to 5 and leaves the Add button in whatever state it already
            ' had.
            Case "Value"
                TeldenoUIFields.Visible = True
                DvUIFields.RowFilter = "ID_Cur >= 0  AND ID_NumType >=0" 'udfs for money
                iUIType = 5
            Case "ObsL1", "ObsL2", "ObsL3", "ObsL4", "ObsL5", "ObsL6", "ObsL7", "ObsL8", "CCName", "CCRank"
                If IndexMode = 0 Then
                    DvUIFields.RowFilter = "ID_ActX >= 0  AND ObsName IS NULL"   'udfs rom activities
                    iUIType = 1
                    TeldenoUIFields.BtnAdd.Enabled = False
                Else
                    If p_SelectUI.Length > 0 Then
                        DvUIFields.RowFilter = "ID_UI_Fields ='" & p_SelectUI & "'"
                    Else
                        DvUIFields.RowFilter = "ID_ActX >= 0  AND ObsName IS NOT NULL"   'udfs rom activities
                    End If

                    TeldenoUIFields.BtnAdd.Enabled = False
                End If
            ' These summary and name fields share the account filter on ID_AccX, without the
            ' ID_ActX condition used by the account case.
            Case "CCNameDef", "SumCode3", "SumName3", "Profit/Loss", "SumCode1", "SumName1", "SumCode2", "SumName2", "Balance Name", "UnitName3"
                If IndexMode = 0 Then
                    DvUIFields.RowFilter = "ID_AccX >=  0"    'Udfs fro account and activities
                    iUIType = 0
                    TeldenoUIFields.BtnAdd.Enabled = False
                Else
                    If p_SelectUI.Length > 0 Then
                        DvUIFields.RowFilter = "ID_UI_Fields ='" & p_SelectUI & "'"
                    Else
                        DvUIFields.RowFilter = "ID_AccX >=  0"    'Udfs fro account and activities
                    End If
                    TeldenoUIFields.BtnAdd.Enabled = False
                End If
        End Select
    End Sub
End Class
