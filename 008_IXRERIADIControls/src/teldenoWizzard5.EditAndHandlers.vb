' Holds the editing side of a wizard page that maps data fields to UI fields and shows the mapping
' as a tree of data field, UI field and merge-rank nodes. RenewFields rebuilds the UI field list
' from the account, activity, nominal and date-type views, and UpdateSmartItem rebuilds the tree
' from DvDataFields. Selecting a tree node runs editData, which narrows DvDataFields to the
' matching row, stores it in rFields and opens an edit on it. IsRowChanged then copies the text
' boxes, check box and function combo into that row. DvDataFields.RowFilter is shared state: each
' method sets its own filter before reading and depends on GlobalName, SourceName and DataLinkName
' for scope.
Imports IXRERIA.DataLib
Imports IXRERIA.LANG.Language.ModLang
Partial Public Class teldenoWizzard5
    Inherits UI.UserControls.UserControlGradient

    ''' <summary>
    ''' Raises evSaveSettings so handlers outside this class can persist. nRes is never assigned, so
    ''' the result is always 0.
    ''' </summary>
    Public Function saveSettings() As Long
        Dim nRes As Long
        RaiseEvent evSaveSettings()
        Return nRes
    End Function

    ''' <summary>
    ''' Returns 0 on success and 1 when an exception was caught and shown. It removes UI fields that
    ''' clash with data field names, ensures the list is not empty, and adds any missing account,
    ''' activity, nominal and date-type entries.
    ''' </summary>
    Public Function RenewFields() As Long
        Dim SaveFilter As String
        ' DvDataFields.RowFilter is overwritten inside the loop, so the caller's filter is kept
        ' here and put back at the end.
        SaveFilter = DvDataFields.RowFilter
        Try
            DvUIFields.RowFilter = ""
            Dim Z As Integer
            Dim keyColumn$
            Dim TempRowV As DataRowView
            If DvUIFields.Count > 0 Then
                ' The loop runs from the last index down because a deleted row drops out of the
                ' view. Going backwards keeps the lower indexes that have not been visited yet
                ' pointing at the same rows.
                For Z = DvUIFields.Count - 1 To 0 Step -1
                    TempRowV = DvUIFields(Z)
                    ' The first column of the UI field row is matched against DataFieldName. A UI
                    ' field is deleted only when some data field row carries the same name.
                    DvDataFields.RowFilter = "DataFieldName = '" & DvUIFields(Z)(0) & "'"
                    If DvDataFields.Count > 0 Then
                        TempRowV.BeginEdit()

                        TempRowV.Delete()
                        TempRowV.EndEdit()
                        If saveSettings() Then Return 1
                    End If
                Next

            End If
            DvUIFields.RowFilter = ""
            ' When the list is still empty, the "<None>" row gives the list one entry before the
            ' generated names are added.
            If DvUIFields.Count = 0 Then
                TempRowV = DvUIFields.AddNew
                TempRowV("ID_UI_Fields") = "<None>"
                TempRowV.EndEdit()
                saveSettings()
            End If

            ' keyColumn$ names the key column filled in by the loop that follows. Each filter on
            ' ID_UI_Fields makes the add skip names already in the list, so running this twice
            ' adds no duplicates.
            keyColumn$ = "ID_AccX"
            For Z = 0 To DvAccX.Count - 1
                DvUIFields.RowFilter = "ID_UI_Fields = '" & DvAccX(Z).Item("AccXName") & "'"
                If DvUIFields.Count = 0 Then
                    TempRowV = DvUIFields.AddNew
                    TempRowV("ID_UI_Fields") = DvAccX(Z).Item("AccXName")
                    TempRowV(keyColumn$) = DvAccX(Z).Item("ID_AccX")
                    TempRowV.EndEdit()
                End If
            Next

            ' Activity names follow the same add-if-missing pattern as the accounts, with ID_ActX
            ' as the key column.
            keyColumn$ = "ID_ActX"
            For Z = 0 To DvActX.Count - 1
                DvUIFields.RowFilter = "ID_UI_Fields = '" & DvActX(Z).Item("ActXName") & "'"
                If DvUIFields.Count = 0 Then
                    TempRowV = DvUIFields.AddNew
                    TempRowV("ID_UI_Fields") = DvActX(Z).Item("ActXName")
                    TempRowV(keyColumn$) = DvActX(Z).Item("ID_ActX")
                    TempRowV.EndEdit()
                End If
            Next

            keyColumn$ = "ID_Acredit"
            ' Only one nominal row is created, under the translated label. Each key is filled from
            ' the first row of its view only when that view has rows; otherwise the column is left
            ' unset.
            DvUIFields.RowFilter = "ID_UI_Fields = '" & TXT("Nominal") & "'"
            If DvUIFields.Count = 0 Then
                TempRowV = DvUIFields.AddNew
                TempRowV("ID_UI_Fields") = TXT("Nominal")
                If DvNumAcredit.Count > 0 Then TempRowV(keyColumn$) = DvNumAcredit(0).Item("ID_Acredit")
                If DvGroupName.Count > 0 Then TempRowV("ID_Group") = DvGroupName(0).Item("ID_Group")
                If DvNumType.Count > 0 Then TempRowV("ID_NumType") = DvNumType(0).Item("ID_NumType")
                ' RateDate gets the OLE Automation zero date and ID_Cur gets 0, so a new nominal
                ' row starts with fixed defaults for both.
                TempRowV("RateDate") = Date.FromOADate(0)
                TempRowV("ID_Cur") = 0
                TempRowV.EndEdit()
            End If

            keyColumn$ = "ID_Date"
            For Z = 0 To DvDateType.Count - 1
                DvUIFields.RowFilter = "ID_UI_Fields = '" & DvDateType(Z).Item("DateName") & "'"
                If DvUIFields.Count = 0 Then
                    TempRowV = DvUIFields.AddNew
                    TempRowV("ID_UI_Fields") = DvDateType(Z).Item("DateName")
                    ' Date types store their ID_DateName value in the ID_Date column.
                    TempRowV(keyColumn$) = DvDateType(Z).Item("ID_DateName")
                    TempRowV.EndEdit()

                End If
            Next
            ' The filter is cleared so the saved list and later readers see every UI field row.
            DvUIFields.RowFilter = ""
            saveSettings()



            RenewFields = 0
        Catch ex As Exception
            MsgBox(ex.Message)
            ' After the message is shown, 1 tells MakeList_Click not to raise the save event a
            ' second time.
            RenewFields = 1
        End Try
        ' This runs after the Catch as well, so an exception still restores the caller's filter.
        DvDataFields.RowFilter = SaveFilter

    End Function

    ''' <summary>
    ''' Points DvDataFields at the row that matches the selected tree node and opens it for editing
    ''' in rFields. A data field node directly under NdDatalink matches nothing, so the current
    ''' filter stays as it was.
    ''' </summary>
    Public Sub editData()
        Try
            EnableButtons(True)
            Dim QUERY As String
            Dim I As Integer

            With SmartTreeView1.SelectedItem
                If .ParentItem Is NdDatalink Then
                Else

                    If .Items.Count = 0 Then
                        ' A leaf with numeric text is a merge-rank node. Its parent is the UI
                        ' field and its grandparent holds the data field name in Tag, and the text
                        ' becomes MergeRank. For example, selecting "2" under "Amount" filters on
                        ' ID_UI_Fields 'Amount' and MergeRank 2.
                        If IsNumeric(SmartTreeView1.SelectedItem.Text) Then
                            ' Quotes in the three scope names are doubled, which is how DataView
                            ' filter syntax escapes a single quote inside a literal.
                            QUERY = "GlobalName= '" & Replace(GlobalName, "'", "''") & "' AND " & _
                                    " SourceName= '" & Replace(SourceName, "'", "''") & "' AND " & _
                                    " DataLinkName= '" & Replace(DataLinkName, "'", "''") & "'  AND " & _
                                    " DataFieldName= '" & .ParentItem.ParentItem.Tag & "'  AND " & _
                                    "ID_UI_Fields = '" & .ParentItem.Text & "'  AND " & _
                                    "MergeRank = " & CInt(SmartTreeView1.SelectedItem.Text)
                        Else
                            ' A leaf UI field node with no merges maps to MergeRank 0.
                            QUERY = "GlobalName= '" & Replace(GlobalName, "'", "''") & "' AND " & _
                                 " SourceName= '" & Replace(SourceName, "'", "''") & "' AND " & _
                                 " DataLinkName= '" & Replace(DataLinkName, "'", "''") & "'  AND " & _
                                 " DataFieldName= '" & .ParentItem.Tag & "'  AND " & _
                                 "ID_UI_Fields = '" & .Text & "'  AND " & _
                                 "MergeRank = " & 0
                        End If
                        DvDataFields.RowFilter = QUERY
                    Else
                        ' A UI field node with merge children also opens its rank 0 row.
                        QUERY = "GlobalName= '" & Replace(GlobalName, "'", "''") & "' AND " & _
                                  " SourceName= '" & Replace(SourceName, "'", "''") & "' AND " & _
                                  " DataLinkName= '" & Replace(DataLinkName, "'", "''") & "'  AND " & _
                                  " DataFieldName= '" & .ParentItem.Tag & "'  AND " & _
                            "ID_UI_Fields = '" & .Text & "'  AND " & _
                                  "MergeRank = " & 0
                        DvDataFields.RowFilter = ""
                        DvDataFields.RowFilter = QUERY
                    End If
                End If

            End With
            If DvDataFields.Count > 0 Then
                rFields = DvDataFields.Item(0)
                ' In index mode 2, the combo is set to the entry whose first row value equals
                ' p_SelectUI. The loop reads CmbIndex.Items at positions up to the filtered
                ' DvUIFields count, so the combo needs at least that many items.
                If IndexMode = 2 Then
                    DvUIFields.RowFilter = "ID_AccX >=  0 AND ID_ActX  IS NOT NULL"
                    For I = 0 To DvUIFields.Count - 1
                        If TeldenoUIFields.CmbIndex.Items(I).row.itemarray(0) = p_SelectUI Then TeldenoUIFields.CmbIndex.SelectedIndex = I
                    Next
                End If
                ' BeginEdit lets the writes from IsRowChanged be rolled back with CancelEdit, as
                ' the Catch below does.
                rFields.BeginEdit()

                RaiseEvent btnEnable(False)

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            ' On failure the edit opened on rFields is cancelled so no half-written values stay in
            ' the row.
            If rFields Is Nothing = False Then rFields.CancelEdit()
        End Try
    End Sub

    ''' <summary>
    ''' After AddData, focus moves to the location box, where entry of a new mapping begins.
    ''' </summary>
    Private Sub TeldenoEditBar1_evAdd() Handles TeldenoEditBar1.evAdd
        AddData()
        Me.TextBoxLocation.Focus()
    End Sub

    Private Sub TeldenoEditBar1_evCancel() Handles TeldenoEditBar1.evCancel
        cancelEdit()
    End Sub

    Private Sub TeldenoEditBar1_evDelete() Handles TeldenoEditBar1.evDelete
        DeleteData()
    End Sub

    ''' <summary>
    ''' The Edit button is relabelled "Add Merge" in TeldenoEditBar1_Load, so it adds a merge; F2 still
    ''' calls editData.
    ''' </summary>
    Private Sub TeldenoEditBar1_evEdit() Handles TeldenoEditBar1.evEdit
        AddMerge()

    End Sub

    Private Sub TeldenoEditBar1_evSave() Handles TeldenoEditBar1.evSave
        saveData()
    End Sub

    Private Sub Add_Row_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Add_Row.Click
        AddMerge()
    End Sub

    Private Sub MakeList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MakeList.Click
        ' RenewFields already raises the save event at its end. A 0 result raises it once more
        ' here, and a 1 result raises nothing.
        If MsgBox(TXT("Renew list functions?"), MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then If RenewFields() = 0 Then saveSettings()
    End Sub

    ''' <summary>
    ''' Click and SelectedItemChanged both run the same refresh, so clicking the item that is
    ''' already selected still refreshes the editor.
    ''' </summary>
    Private Sub SmartTreeView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SmartTreeView1.Click
        Try
            SmartTreeviwSelectChanged()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub SmartTreeView1_SelectedItemChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SmartTreeView1.SelectedItemChanged
        Try
            SmartTreeviwSelectChanged()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub SmartTreeView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SmartTreeView1.KeyDown
        ' Ctrl combinations are left to the Ctrl+S handlers. Each key acts only when its edit bar
        ' button is enabled, so the keyboard cannot do what the bar currently forbids.
        If e.Control Then Exit Sub
        Select Case e.KeyCode
            Case Keys.Delete, Keys.F12
                If TeldenoEditBar1.BtnDelete.Enabled = True Then DeleteData() : Exit Sub
            Case Keys.F6
                If TeldenoEditBar1.BtnAdd.Enabled = True Then AddData() : Exit Sub
            Case Keys.F2
                If TeldenoEditBar1.BtnEdit.Enabled = True Then editData() : Exit Sub
            Case Keys.Escape
                If TeldenoEditBar1.BtnCancel.Enabled = True Then cancelEdit() : Exit Sub
        End Select
    End Sub


    Private Sub ComboBoxDelimiter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxDelimiter.SelectedIndexChanged

        ' Index 1 puts a tab and index 2 a line feed into the box. TextBoxDelimiter_TextChanged
        ' then replaces either one with a readable label, and other indexes leave the box
        ' unchanged.
        Select Case ComboBoxDelimiter.SelectedIndex
            Case 1
                TextBoxDelimiter.Text = vbTab
            Case 2
                TextBoxDelimiter.Text = vbLf

        End Select

    End Sub

    Private Sub TeldenoFunctions_evAdd() Handles TeldenoFunctions.evAdd

        RaiseEvent evAddFunction()
    End Sub

    Private Sub TeldenoUIFields_evAdd() Handles TeldenoUIFields.evAdd
        RaiseEvent evAddField()
        ' The host handles evAddField first, so the data field filter is reapplied after the new
        ' field exists.
        DataFieldNameFilter()
    End Sub

    Private Sub TextBoxDelimiter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxDelimiter.TextChanged

        ' Setting Text here fires this handler again. The second pass sees "TAB" or "Space",
        ' matches neither case, and stops.
        Select Case Me.TextBoxDelimiter.Text
            Case vbTab
                TextBoxDelimiter.Text = "TAB"
            Case vbLf
                TextBoxDelimiter.Text = "Space"
        End Select
    End Sub

    Private Sub TextBoxLenght_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxLenght.TextChanged
        Try
            ' A numeric length clears TextBoxText, because a length and a fixed text are
            ' exclusive; a non-numeric entry only shows the error mark.
            If TextBoxLenght.Text.Length > 0 Then
                If IsNumeric(TextBoxLenght.Text) = False Then
                    ErrorProvider1.SetError(TextBoxLenght, "Not Numeric Value")
                Else
                    ErrorProvider1.SetError(TextBoxLenght, "")
                    TextBoxText.Text = ""
                End If

            Else
                ' An emptied box clears the stored length straight away, since IsRowChanged writes
                ' only non-empty lengths. The checks skip this when no row is being edited, the
                ' view is empty or the value is already DBNull.
                If rFields Is Nothing = False Then If rFields.DataView.Count > 0 Then If IsDBNull(rFields.Item("Lenght")) = False Then rFields.Item("Lenght") = DBNull.Value
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TextBoxLocation_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxLocation.TextChanged
        Try
            If TextBoxLocation.Text.Length > 0 Then
                If IsNumeric(Me.TextBoxLocation.Text) Then
                    ' -1 in Location marks a row that uses fixed text. A value above -1, such as 0
                    ' or 5, clears the fixed text and shows the location box.
                    If CDbl(Me.TextBoxLocation.Text) > -1 Then
                        TextBoxText.Text = ""
                        TextBoxLocation.Visible = True
                    Else

                        If TextBoxText.Text.Length = 0 Then
                        End If
                        ' At -1 or below, the location box is hidden and focus moves to the text
                        ' box, where the fixed text is typed.
                        TextBoxLocation.Visible = False
                        TextBoxText.Focus()
                    End If
                End If
                If IsNumeric(TextBoxLocation.Text) = False Then
                    ErrorProvider1.SetError(TextBoxLocation, "Not Numeric Value")
                Else
                    ErrorProvider1.SetError(TextBoxLocation, "")
                End If

            Else
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub TextBoxText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxText.TextChanged

        ' Typing fixed text sets Location to -1 and clears length and delimiter. For example,
        ' typing "X" writes "-1", which the location handler treats as fixed text and hides its
        ' box. Emptying the text box shows the location box again.
        If TextBoxText.TextLength > 0 Then
            TextBoxLocation.Text = -1
            TextBoxLenght.Text = ""
            TextBoxDelimiter.Text = ""
            TextBoxLocation.Visible = False
        Else
            TextBoxLocation.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the children of the data field node whose text equals DataFieldName from the
    ''' DvDataFields rows in the current scope. It then sets the edit bar buttons according to
    ''' whether the scope holds any rows.
    ''' </summary>
    Public Sub UpdateSmartItem()
        Try
            Dim I As Integer
            Dim J As Integer
            Dim SCompare As String
            Dim MergeFinded As Boolean
            Dim mergeIndex As Integer
            Dim dyDataFieldView As DataView

            DvDataFields.RowFilter = "GlobalName= '" & Replace(GlobalName, "'", "''") & "' AND " & _
                                   " SourceName= '" & Replace(SourceName, "'", "''") & "' AND " & _
                                   " DataLinkName= '" & Replace(DataLinkName, "'", "''") & "'"
            SmartTreeView1.ShowPlusMinus = True
            Dim Nodx As Xceed.SmartUI.SmartItem

            ' DataView is a reference type, so dyDataFieldView is the same view as DvDataFields.
            ' The narrower filter set below therefore also governs the rows read through
            ' dyDataFieldView(I).
            dyDataFieldView = DvDataFields
            For Each NodDatafields As Xceed.SmartUI.SmartItem In NdDatalink.Items
                If NodDatafields.Text = DataFieldName Then

                    NodDatafields.Items.Clear()
                    ' Limits the rows to this node's data field, whose name is held in Tag.
                    DvDataFields.RowFilter = "GlobalName= '" & Replace(GlobalName, "'", "''") & "' AND " & _
                                             " SourceName= '" & Replace(SourceName, "'", "''") & "' AND " & _
                                             " DataLinkName= '" & Replace(DataLinkName, "'", "''") & "' AND " & _
                                             " DataFieldName ='" & NodDatafields.Tag & "'"
                    For I = 0 To DvDataFields.Count - 1
                        SCompare = dyDataFieldView(I).Item("ID_UI_Fields")
                        MergeFinded = False
                        If StrComp(NodDatafields.Tag, dyDataFieldView(I).Item("DataFieldName"), CompareMethod.Text) = 0 Then
                            If NodDatafields.Items.Count = 0 Then
                                NodDatafields.Items.Add(SCompare)
                            Else
                                ' UI field names are compared case-insensitively. When names
                                ' repeat, the last matching child is used.
                                For J = 0 To NodDatafields.Items.Count - 1
                                    If StrComp(NodDatafields.Items(J).Text, SCompare, CompareMethod.Text) = 0 Then
                                        MergeFinded = True
                                        mergeIndex = J
                                    End If
                                Next
                                If MergeFinded = False Then
                                    NodDatafields.Items.Add(SCompare)
                                Else
                                    ' The second row for the same UI field is its first merge, so
                                    ' ranks "0" and "1" are both added. For example, rows "Amount"
                                    ' with ranks 0, 1 and 2 add "Amount", then "0" and "1", then
                                    ' "2", since 1 < 2.
                                    If NodDatafields.Items(mergeIndex).Items.Count = 0 Then

                                        NodDatafields.Items(mergeIndex).Items.Add("0")
                                        NodDatafields.Items(mergeIndex).Items.Add("1")

                                    Else

                                        ' A rank node is added only when MergeRank exceeds the
                                        ' highest index present. A rank that is already present or
                                        ' lower adds nothing.
                                        If (NodDatafields.Items(mergeIndex).Items.Count - 1) < dyDataFieldView(I).Item("MergeRank") Then

                                            NodDatafields.Items(mergeIndex).Items.Add(dyDataFieldView(I).Item("MergeRank"))

                                        End If
                                    End If

                                End If
                                ' The UI field child tags are set to mirror their text.
                                For Each Nodx In NodDatafields.Items
                                    Nodx.Tag = Nodx.Text
                                Next
                            End If
                        End If

                    Next
                End If

            Next
            DvDataFields.RowFilter = "GlobalName= '" & Replace(GlobalName, "'", "''") & "' AND " & _
                                  " SourceName= '" & Replace(SourceName, "'", "''") & "' AND " & _
                                  " DataLinkName= '" & Replace(DataLinkName, "'", "''") & "'"
            ' Add is always enabled, Edit only when the scope has rows, and Cancel and Save wait
            ' until an edit is open.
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
            dyDataFieldView = Nothing

            CheckEmpty()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ChkMandatory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkMandatory.CheckedChanged
    End Sub

    ''' <summary>
    ''' Copies the control values into rFields, the row opened by editData. The function is set only
    ''' to False, so callers get False whatever was written.
    ''' </summary>
    Public Function IsRowChanged() As Boolean
        Try
            IsRowChanged = False
            Dim rw As DataRowView
            ' rw and rFields refer to the same DataRowView, so reads and writes through either one
            ' reach the same row.
            rw = rFields

            ' With no UI field selected in the combo, nothing is written to the row.
            If TeldenoUIFields.CmbIndex.SelectedValue Is Nothing Then Exit Function

            If StrComp(rFields("ID_UI_Fields"), TeldenoUIFields.CmbIndex.SelectedValue, CompareMethod.Text) = 0 Then
            Else

            End If

            ' A changed location is written only when the box is non-empty, so an emptied box
            ' keeps the stored value.
            If CStr(rw("Location")) <> Me.TextBoxLocation.Text Then
                If TextBoxLocation.Text.Length > 0 Then

                    rw("Location") = TextBoxLocation.Text
                Else

                End If
            End If

            If IsDBNull(rFields("Delimiter")) = True Then

                If TextBoxDelimiter.Text.Length > 0 Then rw("Delimiter") = TextBoxDelimiter.Text
            Else
                ' The comparison ignores case, so changing "tab" to "TAB" alone is not written
                ' back.
                If StrComp(rw("Delimiter"), TextBoxDelimiter.Text, CompareMethod.Text) <> 0 Then

                    rw("Delimiter") = TextBoxDelimiter.Text
                End If
            End If
            ' Lengths are written only from a non-empty box; clearing is done by
            ' TextBoxLenght_TextChanged.
            If IsDBNull(rFields("Lenght")) = True Then
                If TextBoxLenght.Text.Length > 0 Then rw("Lenght") = TextBoxLenght.Text
            Else
                If StrComp(rFields("Lenght"), TextBoxLenght.Text, CompareMethod.Text) = 0 Then

                Else

                    If TextBoxLenght.Text.Length > 0 Then rw("Lenght") = TextBoxLenght.Text
                End If
            End If
            If IsDBNull(rFields("Text")) = True Then
                If TextBoxText.Text.Length > 0 Then
                    rw("Text") = TextBoxText.Text
                    ' Storing fixed text also sets Location to -1, the same marker the text box
                    ' handlers use.
                    rw("Location") = -1
                End If
            Else
                If StrComp(rFields("Text"), TextBoxText.Text, CompareMethod.Text) <> 0 Then
                    rw("Text") = TextBoxText.Text
                    rw("Location") = -1
                End If
            End If
            ' The selected function is written to the row. A DBNull FunctionUserName stays
            ' DBNull while no function is selected.
            If Me.TeldenoFunctions.CmbIndex.Items.Count > 0 Then
                If IsDBNull(rw.Item("FunctionUserName")) = True Then
                    If TeldenoFunctions.CmbIndex.SelectedValue IsNot Nothing Then rFields("FunctionUserName") = TeldenoFunctions.CmbIndex.SelectedValue
                Else
                    If StrComp(rw.Item("FunctionUserName"), TeldenoFunctions.CmbIndex.SelectedValue, CompareMethod.Text) = 0 Then

                    Else
                        rFields("FunctionUserName") = TeldenoFunctions.CmbIndex.SelectedValue
                    End If
                End If
            End If
            ' Mandatory is written only when it differs from the check box.
            If rw.Item("Mandatory") <> ChkMandatory.Checked Then rw.Item("Mandatory") = ChkMandatory.Checked
            rw = Nothing

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function

    Private Sub TeldenoEditBar1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles TeldenoEditBar1.Load
        With TeldenoEditBar1
            .BtnAdd.Text = TXT("New")
            ' The Edit button text is translated as "Add Merge", matching what its handler does.
            .BtnEdit.Text = TXT("Add Merge")
        End With
    End Sub

    ''' <summary>
    ''' Selects and clicks the first tree item so the click handler refreshes the editor. An empty
    ''' tree makes Items.Item(0) throw, and the empty Catch ignores it.
    ''' </summary>
    Public Sub FirsNode()
        Try
            With SmartTreeView1
                SmartTreeView1.Items.Item(0).Select()
                .Items.Item(0).DoClick()
            End With
        Catch ex As Exception
        End Try
    End Sub
    Public Sub IndexDataMode(ByVal iMode As Integer)
        ' IndexMode 2 turns on the UI field combo selection in editData.
        IndexMode = iMode
    End Sub

    ''' <summary>
    ''' Ctrl+S saves only while the Save button is enabled. Key events reach the control that has
    ''' focus, so the same check also sits on each text box below.
    ''' </summary>
    Private Sub teldenoWizzard5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control Then
            If e.KeyCode = Keys.S Then
                If TeldenoEditBar1.BtnSave.Enabled = True Then saveData()
            End If

        End If

    End Sub

    Private Sub TextBoxDelimiter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxDelimiter.KeyDown
        If e.Control Then
            If e.KeyCode = Keys.S Then
                If TeldenoEditBar1.BtnSave.Enabled = True Then saveData()
            End If

        End If
    End Sub

    Private Sub TextBoxLenght_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxLenght.KeyDown
        If e.Control Then
            If e.KeyCode = Keys.S Then
                If TeldenoEditBar1.BtnSave.Enabled = True Then saveData()
            End If

        End If
    End Sub

    Private Sub TextBoxLocation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxLocation.KeyDown
        If e.Control Then
            If e.KeyCode = Keys.S Then
                If TeldenoEditBar1.BtnSave.Enabled = True Then saveData()
            End If

        End If
    End Sub

    Private Sub TextBoxText_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxText.KeyDown
        If e.Control Then
            If e.KeyCode = Keys.S Then
                If TeldenoEditBar1.BtnSave.Enabled = True Then saveData()
            End If

        End If
    End Sub
End Class
