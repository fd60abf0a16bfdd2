' Manages cube sets and their dimensions and measures from the set-selection form: renaming,
' deleting and creating sets, renaming tree items, reordering calculated measures by keyboard,
' undoing or saving pending edits, and building the cube. Each edit follows the same path: read a
' name from an input dialog, reject it if FindInvalidChars reports characters, filter a DataView
' by the current SetName and the old name, edit the first visible row, call SaveSettings, then
' select and click a tree or combo item so the form reloads. SetName, DimensionType and the views'
' RowFilter values are shared state that these methods read and leave changed.
Imports IXRERIA.UI
Imports IXRERIA.DefineCube.DSSetting
Imports IXRERIA.DefineCube.DimRestrictions
Imports MivibexStrings
Imports IXRERIA.LANG.Language
Imports IXRERIA.Logs.Msg
Imports IXRERIA.CreateMeasure.FrmCreateCalculateMeasure
Imports IXRERIA.CreateMeasure
Imports Xceed.SmartUI.Controls.TreeView
Imports Xceed.SmartUI.Controls.ExplorerTaskPane

Partial Public Class frmSelect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Indexes dialog whose Closing event is handled by frmObs_Closing, which reads its result,
    ''' disposes it and sets this field back to Nothing.
    ''' </summary>
    Private WithEvents frmObs As frmIndexes

#Region "Functions___________________________________________"

    ''' <summary>
    ''' Renames the selected child item of the cube tree; strDim is its current text. Only measures
    ''' are checked for a name clash, against both the dimension names and the measure names of the
    ''' set; the other types go straight to RenameDimensionInDset. After a rename the group node
    ''' (tree item 1, 2, 3 or 6 for date, activity, account and measure) is selected and clicked,
    ''' and then its child whose text equals the new name, so the form shows the renamed item.
    ''' </summary>
    Public Sub RenameDimension(ByVal strDim As String)
        Dim strNodeText, ErrCarac As String
        ' Root group nodes have no parent and cannot be renamed.
        If SmTrViewCube.SelectedItem.ParentItem Is Nothing Then Exit Sub
        If DimensionType = dMeas Then
            strNodeText = getInputBox(3)
            Dim strfilter As String
            strfilter = "SetName= '" & SetName & "'"
            dvMeasures.RowFilter = strfilter
            dvDimensions.RowFilter = strfilter
            ' The second filter replaces the first, so a measure name is checked against the
            ' dimension names of the current set, and then against its measure names.
            dvDimensions.RowFilter = strfilter & " AND Dim_Name = '" & Replace(strNodeText, "'", "''") & "'"
            If dvDimensions.Count > 0 Then
                MsgBox(TXT(" MEASURE : ") & strNodeText & vbCrLf & vbCrLf & TXT("Dimension name already exists. Please Rename it"),
                        MsgBoxStyle.Critical, "Save Settings")
                Exit Sub
            End If
            dvMeasures.RowFilter = strfilter & " AND Name = '" & Replace(strNodeText, "'", "''") & "'"
            ' A measure match is ignored when it is the measure being renamed, compared without
            ' case: renaming Sales to SALES finds the row but passes, while renaming Sales to Cost
            ' stops if Cost already exists in the set.
            If dvMeasures.Count > 0 AndAlso StrComp(strNodeText, strDim, vbTextCompare) <> 0 Then
                MsgBox(TXT(" MEASURE : ") & strNodeText & vbCrLf & vbCrLf & TXT("Measure name already exists. Please Rename it"),
                        MsgBoxStyle.Critical, "Save Settings")
                Exit Sub
            End If
            ' Restores the set-only filter on measures; dvDimensions keeps the name filter from
            ' the check above.
            dvMeasures.RowFilter = strfilter
        Else
            strNodeText = getInputBox(2)
        End If

        ' A blank name ends the rename with no message and no data touched.
        If Len(Trim(strNodeText)) = 0 Then Exit Sub
        ' FindInvalidChars returns the offending characters; any non-blank result stops the rename
        ' before any row changes.
        ErrCarac = Trim(FindInvalidChars(strNodeText))
        If Len(ErrCarac) > 0 Then
            MsgBox("Invalid Characters in Name : " & vbCrLf & vbCrLf & ErrCarac, MsgBoxStyle.Critical)
            Exit Sub
        End If
        Try
            Select Case DimensionType
                Case dDate
                    ' FilterDate is called with the old name before the rename; in this case the
                    ' tree is re-selected whatever RenameDimensionInDset returns.
                    FilterDate(SetName, strDim)
                    RenameDimensionInDset(strDim, strNodeText)
                    ' If no child's text equals the new name, the loop ends with the group node
                    ' left selected.
                    With SmTrViewCube.Items.Item(1)
                        .Select()
                        .DoClick()
                        For Each cur As Xceed.SmartUI.SmartItem In .Items

                            If cur.Text = strNodeText Then
                                cur.Select()
                                cur.DoClick()
                                Exit Sub
                            End If
                        Next
                    End With
                Case dAct
                    FilterAct(SetName, strDim)
                    ' After FilterAct, both activity views are cleared of filters so they show
                    ' every row.
                    dvActivites.RowFilter = ""
                    dvActivitiFields.RowFilter = ""

                    If RenameDimensionInDset(strDim, strNodeText) = 0 Then
                        With SmTrViewCube.Items.Item(2)
                            .Select()
                            .DoClick()
                            For Each cur As Xceed.SmartUI.SmartItem In .Items

                                If cur.Text = strNodeText Then
                                    cur.Select()
                                    cur.DoClick()
                                    Exit Sub
                                End If
                            Next
                        End With

                    Else
                        Exit Sub
                    End If
                Case dAcc
                    FilterAcc(SetName, strDim)
                    If RenameDimensionInDset(strDim, strNodeText) = 0 Then
                        With SmTrViewCube.Items.Item(3)
                            .Select()
                            .DoClick()

                            For Each cur As Xceed.SmartUI.SmartItem In .Items

                                If cur.Text = strNodeText Then
                                    cur.Select()
                                    cur.DoClick()
                                    Exit Sub
                                End If
                            Next
                        End With
                    Else
                        Exit Sub
                    End If
                Case dMeas
                    ' A True result from FilterMeasures stops the rename before any row is
                    ' changed.
                    If FilterMeasures(SetName, strDim) Then Exit Sub
                    If RenameDimensionMeasures(strDim, strNodeText) = 0 Then
                        With SmTrViewCube.Items.Item(6)
                            .Select()
                            .DoClick()

                            For Each cur As Xceed.SmartUI.SmartItem In .Items

                                If cur.Text = strNodeText Then
                                    cur.Select()
                                    cur.DoClick()
                                    Exit Sub
                                End If
                            Next
                        End With
                    Else
                        Exit Sub
                    End If
            End Select
        Catch ex As StackOverflowException
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "Stack Add Dimension")
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "Add Dimension")
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the current set's row from dvCreatecube, saves, and removes the matching combo
    ''' entry. If other sets remain, the first combo entry is selected and clicked in place of the
    ''' deleted one; if none remain, SetName is cleared, every tree root item is disabled and the
    ''' set list is rebuilt. Returns 1 on an exception and otherwise 0, including when no row
    ''' matched, since the function's value starts at 0.
    ''' </summary>
    Public Function DeleteSet() As Long
        Dim strfilter As String

        With dvCreatecube
            strfilter = "SetName= '" & SetName & "'"
            Try
                .RowFilter = strfilter
                ' Only the first row matching SetName is deleted, and SaveSettings runs only when
                ' such a row exists.
                If .Count > 0 Then
                    Dim TmpRowView As System.Data.DataRowView = dvCreatecube.Item(0)
                    TmpRowView.BeginEdit()
                    TmpRowView.Delete()
                    TmpRowView.EndEdit()
                    DeleteSet = 0
                    SaveSettings()
                End If
                With CmbListCubeSetings
                    Dim ind As Integer
                    ' Combo entries are compared with SetName without regard to case, and only the
                    ' first match is removed.
                    For ind = 0 To .Items.Count - 1
                        If StrComp(SetName, .Items(ind).Text, vbTextCompare) = 0 Then
                            .Items.RemoveAt(ind)
                            .Text = ""
                            .Refresh()
                            Exit For
                        End If
                    Next
                    If .Items.Count > 0 Then
                        CmbListCubeSetings.Items.Item(0).Select()
                        CmbListCubeSetings.Items.Item(0).DoClick()
                    Else
                        ' With no sets left, every root node of the tree is disabled so nothing
                        ' can be edited until a set is added; InserNewSettings enables them again.
                        .Items.Clear()
                        SetName = ""
                        .Text = ""
                        .ResetText()
                        .Refresh()
                        For ind = 0 To SmTrViewCube.Items.Count - 1
                            SmTrViewCube.Items(ind).Enabled = False
                        Next
                        PopulateSetList()
                        ctlview1.BringToFront()
                    End If
                End With
            Catch ex As Exception
                MsgBox(ex, False)
                DeleteSet = 1
            End Try
        End With
    End Function
    ''' <summary>
    ''' Renames the current set: prompts for a name, rejects it if invalid or already used by a set,
    ''' writes it to column 0 of the set's dvCreatecube row, saves, commits with AcceptChanges,
    ''' renames the combo entry and finally updates SetName. Returns 1 on cancel, invalid name,
    ''' duplicate or exception; returns 0 on success and also for a blank name, where the function
    ''' exits with its default value.
    ''' </summary>
    Public Function RenameSetInDset() As Long
        Dim strfilter As String
        Dim TmpRowView As System.Data.DataRowView
        Dim ind As Integer
        Dim strNodeText As String

        Dim formmodal As New frmInputBox((TXT("Rename Set Cube")), (TXT("Insert Name")), "")

        With formmodal
            .ShowDialog(Me)
            Select Case .DialogResult
                Case Windows.Forms.DialogResult.OK
                    strNodeText = Trim(formmodal.TXTName.Text)
                Case Else
                    ' Cancel disposes the dialog here because Exit Function skips the Dispose
                    ' below.
                    RenameSetInDset = 1 : .Dispose() : Exit Function
            End Select
        End With
        formmodal.Dispose()
        formmodal = Nothing

        If Len(Trim(strNodeText)) = 0 Then Exit Function
        Dim ErrCarac As String = Trim(FindInvalidChars(strNodeText))
        If Len(ErrCarac) > 0 Then
            MsgBox("Invalid Characters in Name : " & vbCrLf & vbCrLf & ErrCarac, MsgBoxStyle.Critical)
            RenameSetInDset = 1
            Exit Function
        End If

        With dvCreatecube
            'Check if Exist
            strfilter = "SetName= '" & strNodeText & "'"
            .RowFilter = strfilter
            If .Count > 0 Then
                MsgBox("Name Exists. Try Again", MsgBoxStyle.Critical, "Rename Set")
                RenameSetInDset = 1
                Exit Function
            End If

            strfilter = "SetName= '" & SetName & "'"
            Try
                .RowFilter = strfilter
                If .Count > 0 Then
                    TmpRowView = dvCreatecube.Item(0)
                    TmpRowView.BeginEdit()
                    TmpRowView.Item(0) = strNodeText
                    TmpRowView.EndEdit()
                    RenameSetInDset = 0
                End If
                SaveSettings()
                ' AcceptChanges after the save commits every pending change in the dataset, not
                ' only this rename, so HasChanges is False afterwards when the form is closed or
                ' saved.
                DsDefineCube1.AcceptChanges()
                ' The combo loop compares entries with the old SetName, so SetName must be updated
                ' only after it.
                For ind = 0 To CmbListCubeSetings.Items.Count - 1
                    If StrComp(CmbListCubeSetings.Items.Item(ind).Text, SetName, vbTextCompare) = 0 Then
                        CmbListCubeSetings.Items.Item(ind).Text = strNodeText
                    End If
                Next
                SetName = strNodeText
            Catch ex As Exception
                MsgBox(ex, False)
                RenameSetInDset = 1
            End Try
        End With

    End Function
    ''' <summary>
    ''' Writes strnew into column 0 of the first dvDimensions row for the current set whose Dim_Name
    ''' is strDim, then saves. Returns 1 only when an exception is caught; 0 both after a rename and
    ''' when no row matched, and SaveSettings runs in either case. dvDimensions is left filtered to
    ''' the old name.
    ''' </summary>
    Public Function RenameDimensionInDset(ByVal strDim As String, ByVal strnew As String) As Long
        Dim strfilter As String
        Dim TmpRowView As System.Data.DataRowView

        With dvDimensions
            strfilter = "SetName= '" & SetName & "' AND Dim_Name = '" & strDim & "'"
            Try
                .RowFilter = strfilter
                If .Count > 0 Then
                    TmpRowView = dvDimensions.Item(0)
                    TmpRowView.BeginEdit()
                    TmpRowView.Item(0) = strnew
                    TmpRowView.EndEdit()
                    RenameDimensionInDset = 0
                End If
                SaveSettings()
            Catch ex As Exception
                MsgBox(ex, False)
                RenameDimensionInDset = 1
            End Try
        End With
    End Function
    ''' <summary>
    ''' Same as RenameDimensionInDset but on dvMeasures, matching and writing the Name column by
    ''' name. Returns 1 only on an exception, 0 otherwise, and leaves dvMeasures filtered to the old
    ''' name.
    ''' </summary>
    Public Function RenameDimensionMeasures(ByVal strDim As String, ByVal strnew As String) As Long
        Dim strfilter As String
        Dim TmpRowView As System.Data.DataRowView

        With dvMeasures
            strfilter = "SetName= '" & SetName & "' AND Name = '" & strDim & "'"
            Try
                .RowFilter = strfilter
                If .Count > 0 Then
                    TmpRowView = .Item(0)
                    TmpRowView.BeginEdit()
                    TmpRowView.Item("Name") = strnew
                    TmpRowView.EndEdit()
                    RenameDimensionMeasures = 0
                End If
                SaveSettings()
            Catch ex As Exception
                MsgBox(ex, False)
                RenameDimensionMeasures = 1
            End Try
        End With
    End Function

#End Region

#Region "Control_SmartUI_______________________________________________"

#Region "SmartExplorerTaskpane_____________"

    ''' <summary>
    ''' Closes the form once the dimension check passes and pending edits are saved or discarded.
    ''' The form is hidden with DialogResult set to No rather than disposed.
    ''' </summary>
    Private Sub TskClose_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TskClose.Click

        ChkFormIndexStatus(0)

        ' A True result from CheckDimensionsforTik stops the close before any save prompt.
        If CheckDimensionsforTik() Then Exit Sub
        If DsDefineCube1.HasChanges Then
            ' MsgBox returns MsgBoxResult, whose Yes, No and Cancel values equal the DialogResult
            ' members compared here.
            Select Case MsgBox(TXT("Do you Want to to Save Changes?"), MsgBoxStyle.YesNoCancel)
                Case Windows.Forms.DialogResult.Yes
                    ChekErrAndSave()
                Case Windows.Forms.DialogResult.No
                    DsDefineCube1.RejectChanges()
                Case Windows.Forms.DialogResult.Cancel
                    ' Cancel keeps the pending edits and the form open.
                    Exit Sub
            End Select
        Else
        End If

        DialogResult = DialogResult.No
        Hide()
    End Sub

    ''' <summary>
    ''' Maps keys on the cube tree to task actions. Up and Down move a child of the
    ''' calculated-measures group one place by removing its node and inserting a new node with the
    ''' same text, after which OrderCalcMeasures is called.
    ''' </summary>
    Private Sub SmTrViewCube_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SmTrViewCube.KeyDown

        If e.Control Then
            Select Case e.KeyCode
                Case Keys.C
                    CopyRows(SmTrViewCube.SelectedItem.Text) 'SC-2

            End Select

        Else
            Select Case e.KeyCode
                Case Keys.Delete, Keys.F12
                    RemoveDimension()
                Case Keys.F6
                    AddDimension()
                Case Keys.F2
                    RenameDimension(SmTrViewCube.SelectedItem.Text)
                Case Keys.F5
                    CopyRows(SmTrViewCube.SelectedItem.Text) 'SC-2
                Case Keys.Up
                    If SmTrViewCube.SelectedItem.ParentItem Is Nothing Then Exit Sub
                    If SmTrViewCube.SelectedItem.ParentItem.Tag = dCalcMeas Then
                        Dim text As String
                        Dim i As Integer
                        Try
                            ' The item moved is the one selected after SelectNextItem; if that
                            ' call throws, the key does nothing more.
                            SmTrViewCube.SelectNextItem()
                        Catch ex As Exception
                            Exit Select
                        End Try
                        text = SmTrViewCube.SelectedItem.Text
                        With SmTrViewCube.SelectedItem.ParentItem
                            ' Children are matched by text, so the first child with that text is
                            ' removed; i keeps its index for the insert below.
                            For i = 0 To .Items.Count - 1
                                If .Items(i).Text = text Then
                                    .Items.RemoveAt(i)
                                    .Refresh()
                                    .Select()
                                    Exit For
                                End If
                            Next
                        End With

                        ' After .Select() on the parent, the selected item is the group node, so
                        ' the new node goes into the group at i - 1: moving C in A, B, C (i = 2)
                        ' gives A, C, B.
                        With SmTrViewCube.SelectedItem
                            Dim nodeToInsert As Node
                            nodeToInsert = New Node(text)
                            .Items.Insert(i - 1, nodeToInsert)

                            .Refresh()
                            .Items.Item(i - 1).Select()
                        End With
                        OrderCalcMeasures()
                    End If
                Case Keys.Down
                    If SmTrViewCube.SelectedItem.ParentItem Is Nothing Then Exit Sub
                    ' The last child cannot move down.
                    If SmTrViewCube.SelectedItem.Index = SmTrViewCube.SelectedItem.ParentItem.Items.Count - 1 Then Exit Sub
                    If SmTrViewCube.SelectedItem.ParentItem.Tag = dCalcMeas Then
                        Dim text As String
                        Dim i As Integer
                        Try
                            SmTrViewCube.SelectPreviousItem()
                        Catch ex As Exception
                            Exit Select
                        End Try
                        ' The last-child test is repeated because SelectPreviousItem may have
                        ' changed the selection.
                        If SmTrViewCube.SelectedItem.Index = SmTrViewCube.SelectedItem.ParentItem.Items.Count - 1 Then Exit Sub
                        text = SmTrViewCube.SelectedItem.Text
                        With SmTrViewCube.SelectedItem.ParentItem
                            For i = 0 To .Items.Count - 1
                                If .Items(i).Text = text Then
                                    .Items.RemoveAt(i)
                                    .Refresh()
                                    .Select()
                                    Exit For
                                End If
                            Next
                        End With

                        ' Inserting at i + 1 after the removal moves the item one place down: A at
                        ' i = 0 in A, B, C gives B, A, C.
                        With SmTrViewCube.SelectedItem
                            Dim nodeToInsert As Node
                            nodeToInsert = New Node(text)
                            .Items.Insert(i + 1, nodeToInsert)

                            .Refresh()
                            .Items.Item(i + 1).Select()
                        End With
                    End If
                    ' This call sits outside the dCalcMeas test, so it runs for any child that
                    ' passes the two checks above.
                    OrderCalcMeasures()
            End Select
        End If

    End Sub

    Private Sub TskAddNew_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TskAddNew.Click
        ChkFormIndexStatus(0)
        InserNewSettings()
    End Sub
    ''' <summary>
    ''' Creates a set from a name typed in the dialog. FilterSetName is called twice with the same
    ''' name and the second result decides: 0 adds the name to the combo, clicks it, and enables the
    ''' tree, its root nodes, save and Taskexp. Either way the first root node is then selected and
    ''' clicked and PopulateNode(dDestination) runs. An exception restores the previous SetName.
    ''' </summary>
    Public Sub InserNewSettings()

        Dim OldSetName As String = SetName
        Try
            Dim formmodal As New frmInputBox((TXT("New Set Cube")), (TXT("Insert Name")), "")
            Dim strNodeText As String
            With formmodal
                .ShowDialog()
                Select Case .DialogResult
                    Case Windows.Forms.DialogResult.OK
                        strNodeText = formmodal.TXTName.Text
                    Case Else
                        .Dispose() : Exit Sub
                End Select
            End With
            formmodal.Dispose()
            formmodal = Nothing
            strNodeText = Trim(strNodeText)
            Dim ErrCarac As String = Trim(FindInvalidChars(strNodeText))

            If Len(ErrCarac) > 0 Then
                MsgBox("Invalid Characters in Name : " & vbCrLf & vbCrLf & ErrCarac,
                       MsgBoxStyle.Critical)
                Exit Sub
            End If
            Dim strNodeText_array(0) As String
            strNodeText_array(0) = strNodeText


            FilterSetName(strNodeText)
            ' SetName changes before the second FilterSetName call and the combo click, so both
            ' work on the new set.
            SetName = strNodeText

            If FilterSetName(SetName) = 0 Then
                With CmbListCubeSetings
                    .Items.Add(strNodeText)
                    CmbListCubeSetings.Items(.Items.Count - 1).DoClick()
                End With

                SmTrViewCube.Enabled = True
                tskSave.Enabled = True
                For Each cur_tsk As Node In SmTrViewCube.Items

                    cur_tsk.Enabled = True
                Next
                tskSave.Enabled = True
                Taskexp.Enabled = True
            Else
            End If

            SmTrViewCube.Items.Item(0).Select()
            SmTrViewCube.Items.Item(0).DoClick()
            PopulateNode(dDestination)


        Catch ex As Exception
            MsgBox(ex, False)
            SetName = OldSetName
        End Try
    End Sub


    Private Sub TskAdd_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TskAdd.Click
        AddDimension()

    End Sub
    Private Sub TskRemove_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TskRemove.Click
        RemoveDimension()
    End Sub

    Private Sub TskRun_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TskRun.Click
        ' Builds the current set's cube as 011's CreateCube task does: 005 builds it at a temporary path and names
        ' the set's cube file (NameCube), to which it is then renamed.
        Dim tmpCube As String = "", cube As String = ""
        Dim clCube As New IXRERIA.MakeCube.RunCube(SetName, True)
        ' The lambda stores the two paths in the locals; they are filled only if NameCube is
        ' raised before CreateCube returns, and the rename below needs a file at the temporary
        ' path.
        AddHandler clCube.NameCube, Sub(strTmpPath As String, strDestPath As String)
                                        tmpCube = strTmpPath
                                        cube = strDestPath
                                    End Sub
        clCube.CreateCube()
        If IO.File.Exists(tmpCube) Then IXRERIA.MakeCube.ModUtility.RenameFile(tmpCube, cube)
    End Sub

    Private Sub SmTrViewCube_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SmTrViewCube.LostFocus
        TskAddNew.Enabled = True
    End Sub

    ''' <summary>
    ''' The selected item's text is passed as the old name; RenameDimension itself ignores root
    ''' nodes.
    ''' </summary>
    Private Sub TskRename_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles TskRename.Click
        RenameDimension(SmTrViewCube.SelectedItem.Text)
    End Sub
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub NodeDimAcc_Click(ByVal sender As Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles NodeDimAcc.Click

    End Sub
    ''' <summary>
    ''' Same action as Ctrl+C and F5 on the tree.
    ''' </summary>
    Private Sub tskCopy_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles tskCopy.Click
        CopyRows(SmTrViewCube.SelectedItem.Text)
    End Sub

#End Region
    ''' <summary>
    ''' Undoes pending edits for the selected node by calling RejectChanges on the rows its views
    ''' currently show. A root node reverts the destination, balance or general-dimension rows; a
    ''' child node reverts the header row and field rows of a date, account or activity dimension,
    ''' or the measure row, which is then redisplayed with PopulateNode. Rows outside the current
    ''' filters keep their edits, and an empty view makes Item(0) throw, which ends in the message
    ''' box.
    ''' </summary>
    Public Sub RejectChanges()
        Try
            If SmTrViewCube.SelectedItem.ParentItem Is Nothing Then
                Select Case DimensionType
                    Case dDestination
                        ' Only the first destination row is reverted.
                        dvDestination.Item(0).Row.RejectChanges()
                    Case dBalance
                        Dim n As Integer
                        For n = 0 To dvBalances.Count - 1
                            dvBalances.Item(n).Row.RejectChanges()
                        Next
                    Case dDims
                        Dim n As Integer
                        For n = 0 To dvCrCGeneralDim.Count - 1
                            dvCrCGeneralDim.Item(n).Row.RejectChanges()
                        Next
                End Select
            Else
                Select Case DimensionType
                    Case dDate
                        dvDateType.Item(0).Row.RejectChanges()
                        Dim n As Integer
                        For n = 0 To dvDate.Count - 1
                            dvDate.Item(n).Row.RejectChanges()
                        Next

                    Case dAcc
                        dvAccounts.Item(0).Row.RejectChanges()
                        Dim n As Integer
                        For n = 0 To dvAccountsFields.Count - 1
                            dvAccountsFields.Item(n).Row.RejectChanges()
                        Next


                    Case dAct
                        dvActivites.Item(0).Row.RejectChanges()
                        Dim n As Integer
                        For n = 0 To dvActivitiFields.Count - 1
                            dvActivitiFields.Item(n).Row.RejectChanges()
                        Next
                    Case dMeas
                        dvMeasures.Item(0).Row.RejectChanges()
                        PopulateNode(SmTrViewCube.SelectedItem.Text)

                End Select
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' Saves pending edits through ChekErrAndSave, then refreshes the names shown for the current
    ''' type: measures by clicking the selected item again, dimensions, activities and accounts
    ''' through their update methods. Nothing happens when there are no pending changes. Here the
    ''' dimension check runs before ChkFormIndexStatus(0), the reverse of TskClose_Click.
    ''' </summary>
    Private Sub Taskexp_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles Taskexp.Click
        If CheckDimensionsforTik() Then Exit Sub

        ChkFormIndexStatus(0)

        If DsDefineCube1.HasChanges Then
            ChekErrAndSave()
            Try
                Select Case DimensionType
                    Case dMeas
                        ItemClick(SmTrViewCube.SelectedItem)
                    Case dDims
                        update_DimensionsNames()
                    Case dAct

                        update_ActivityNames()

                    Case dAcc
                        update_AccountNames()

                    Case Else
                End Select
            Catch ex As Exception
                MsgBox(ex, False)
            End Try
        Else
        End If
    End Sub

    ''' <summary>
    ''' Undoes edits for the selected node only; rows of other nodes keep theirs.
    ''' </summary>
    Private Sub tskCancel_Click(ByVal sender As System.Object, ByVal e As Xceed.SmartUI.SmartItemClickEventArgs) Handles tskCancel.Click
        RejectChanges()
    End Sub

    ''' <summary>
    ''' When the indexes dialog closes with OK, its level and member are copied into the activity
    ''' filter's label and member boxes, the filter panel is shown and the index button enabled; any
    ''' other result changes none of these. In both cases the dialog is disposed, this form is
    ''' restored to normal size and frmObs is cleared.
    ''' </summary>
    Private Sub frmObs_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles frmObs.Closing
        With frmObs
            If .DialogResult = Windows.Forms.DialogResult.OK Then
                TeldenoActivities1.TeldenoFilter1.BtnFilter.ImageIndex = 1
                TeldenoActivities1.TeldenoFilter1.Panel2.Visible = True
                TeldenoActivities1.TeldenoFilter1.TxtLabel.Text = CStr(.iLevel)
                TeldenoActivities1.TeldenoFilter1.TxtMember.Text = .strMember
                TeldenoActivities1.BtnIndex.Enabled = True
            Else
            End If
            .Dispose()
        End With
        WindowState = FormWindowState.Normal
        frmObs = Nothing
    End Sub
#End Region


End Class
