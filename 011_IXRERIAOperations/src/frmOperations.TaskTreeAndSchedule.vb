' Builds and edits the summary tree of a scheduled task and its repeat schedule on this form.
' Checked entries from the list that belongs to _ActiveActionGroup are copied into TreeViewSummary
' as nodes that carry over Text, Tag and image index. Choosing a task in ComboBoxTaskName instead
' rebuilds that tree from the stored detail rows in MakeTree and loads the schedule fields in
' UpdateScheduler. TreeChanged is the shared edit flag: add, remove and move set it, a task switch
' clears it, and closing the form offers to save when it is set. UpdateScheduler can only select
' values that AddDataBindings has already put into the repeat combo boxes.
Imports IXRERIA.Melvotix.Sql
Imports IXRERIA.Melvotix
Imports IXRERIA.Logs.Msg
Imports IXRERIA.LANG.Language.ModLang

Partial Public Class frmOperations
    Inherits IXRERIA.UI.Forms.frmGradient

    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        MoveToTree1()
        ' Marks the summary as edited so OnClosing offers to save.
        TreeChanged = True
    End Sub
    Private Sub ButtonRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRemove.Click

        ' With no node selected, SelectedNode is Nothing and Remove throws; the exception is
        ' swallowed and TreeChanged is still set below.
        Try
            TreeViewSummary.SelectedNode.Remove()
        Catch ex As Exception

        End Try
        TreeChanged = True
    End Sub
    Private Sub ButtonDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDown.Click
        TreeNodeUpDown(TreeViewDirection.Down)
        TreeChanged = True
    End Sub

    Private Sub MoveToTree1()

        ' Routes to the control that belongs to the active action group. ImportDataFile pairs two
        ' lists, and StopIfUnassigned takes its items from a tree. A group with no Case here only
        ' shows a message and adds nothing.
        Select Case _ActiveActionGroup
            Case _ActionGroup.Cubes

                MoveToTree2(ListViewCubes)

            Case _ActionGroup.Deletes

                MoveToTree2(ListViewDelete)

            Case _ActionGroup.ExportIDX

                MoveToTree2(ListViewExportIDX)

            Case _ActionGroup.Utilities

                MoveToTree2(ListViewUtilities)


            Case _ActionGroup.ImportDataFile

                ' In the two-list overload, every checked global item becomes a parent that holds
                ' every checked subset item.
                MoveToTree2(ListViewImportGlobal, ListViewImportSubSet)

            Case _ActionGroup.ImportIDX

                MoveToTree2(ListViewImportIDX)

            Case _ActionGroup.StopIfUnassigned

                MoveToTree2(TreeViewCheckAccAct)

            Case _ActionGroup.RefreshXls

                MoveToTree2(ListViewRefreshXls)

            Case _ActionGroup.RunCommand

                MoveToTree2(ListViewRunCommand)

            Case _ActionGroup.FlatPlan

                MoveToTree2(ListViewFlatPlan)

            Case _ActionGroup.SendMail

                MoveToTree2(ListViewSendMail)

            Case _ActionGroup.ZipXls

                MoveToTree2(ListViewZipExcel)

            Case _ActionGroup.PDFToXls

                MoveToTree2(ListViewPDFToExcel)

            Case _ActionGroup.ExcelHeaders


                MoveToTree2(ListViewExcelHeaders)

            Case _ActionGroup.TikReports

                MoveToTree2(ListViewTikReports)
            Case Else
                MsgLogBox.MsgBox("Unsupported ActiveActionGroup member in Sub MoveToTree1()")
        End Select

    End Sub

    ''' <summary>
    ''' Copies each checked item of lv1 into a new checked root node of TreeViewSummary, keeping the
    ''' item's Text, Tag and ImageIndex (used for both the normal and the selected image). Unchecked
    ''' items are skipped, so an empty selection adds nothing.
    ''' </summary>
    Private Sub MoveToTree2(ByVal lv1 As ListView)

        Dim nod1 As TreeNode
        Try
            TreeViewSummary.BeginUpdate()

            For Each lvi As ListViewItem In lv1.CheckedItems
                nod1 = New TreeNode
                With nod1
                    .Text = lvi.Text
                    .Tag = lvi.Tag
                    .ImageIndex = lvi.ImageIndex
                    .SelectedImageIndex = lvi.ImageIndex
                    .Checked = True
                End With
                TreeViewSummary.Nodes.Add(nod1)
                ' Collapsing everything and then expanding and selecting only the new node leaves
                ' just the last added node open and in view once the loop ends.
                TreeViewSummary.CollapseAll()
                TreeViewSummary.SelectedNode = nod1
                nod1.ExpandAll()
                nod1.EnsureVisible()
            Next
        Catch ex As Exception
            MsgLogBox.MsgBox(ex)
        Finally
            ' EndUpdate sits in Finally so the tree resumes drawing even when an item fails.
            TreeViewSummary.EndUpdate()
        End Try
    End Sub
    ''' <summary>
    ''' Nothing is added unless lv2 has a checked item. Each checked lv1 item becomes an unchecked
    ''' root with a checked copy of every checked lv2 item beneath it. For example, 2 checked global
    ''' items and 3 checked subsets give 2 roots with 3 children each, 6 child nodes in all.
    ''' </summary>
    Private Sub MoveToTree2(ByVal lv1 As ListView, ByVal lv2 As ListView)

        Dim nod1, nod2 As TreeNode
        Try
            TreeViewSummary.BeginUpdate()

            If lv2.CheckedItems.Count > 0 Then
                For Each lvi1 As ListViewItem In lv1.CheckedItems
                    nod1 = New TreeNode
                    With nod1
                        .Text = lvi1.Text
                        .Tag = lvi1.Tag
                        .ImageIndex = lvi1.ImageIndex
                        .SelectedImageIndex = lvi1.ImageIndex
                        .Checked = False
                    End With
                    TreeViewSummary.Nodes.Add(nod1)

                    For Each lvi2 As ListViewItem In lv2.CheckedItems
                        nod2 = New TreeNode
                        With nod2
                            .Text = lvi2.Text
                            .Tag = lvi2.Tag
                            .ImageIndex = lvi2.ImageIndex
                            .SelectedImageIndex = lvi2.ImageIndex
                            .Checked = True
                        End With
                        nod1.Nodes.Add(nod2)
                    Next
                    TreeViewSummary.CollapseAll()
                    nod1.ExpandAll()
                    nod1.EnsureVisible()
                Next
            End If
        Catch ex As Exception
            MsgLogBox.MsgBox(ex)
        Finally
            TreeViewSummary.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Clones each root of TreeViewCheckAccAct together with its subtree and keeps only clones that
    ''' hold at least one checked node. It prunes their unchecked branches and appends them to
    ''' TreeViewSummary; the source tree itself is not changed.
    ''' </summary>
    Private Sub MoveToTree2(ByVal tv1 As TreeView)

        Dim nod1 As TreeNode
        Try
            TreeViewSummary.BeginUpdate()

            For Each nod0 As TreeNode In TreeViewCheckAccAct.Nodes()
                nod1 = nod0.Clone
                If FindCheckedNodes(nod1) Then
                    RemoveNoneCheckedNodes(nod1)
                    TreeViewSummary.Nodes.Add(nod1)
                    TreeViewSummary.CollapseAll()
                    nod1.ExpandAll()
                    ' After Add, the clone belongs to TreeViewSummary, so this puts focus on the
                    ' summary tree.
                    nod1.TreeView.Select()
                    nod1.EnsureVisible()
                End If
            Next

        Catch ex As Exception
            MsgLogBox.MsgBox(ex)
        Finally
            TreeViewSummary.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Offers to save only when TreeChanged is set, and saves the task under the current
    ''' ComboBoxTaskName text; the answer never cancels closing.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        If TreeChanged Then
            If MsgLogBox.MsgBox(TXT("Save Changes?"), MsgBoxStyle.YesNo) = Windows.Forms.DialogResult.Yes Then
                SaveTreeView(TreeViewSummary, ComboBoxTaskName.Text)
            End If
        End If
        MyBase.OnClosing(e)
    End Sub
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        ' Forces a full collection and waits for the finalizers it queued before the base class
        ' raises Closed.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        MyBase.OnClosed(e)
    End Sub

    ''' <summary>
    ''' When a task name is selected, Delete asks for confirmation and then removes the set through
    ''' Operations.DeleteSet, drops the entry from the list and empties the summary tree. Delete
    ''' with no selected item does nothing.
    ''' </summary>
    Private Sub ComboBoxTaskName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBoxTaskName.KeyDown
        Try
            Dim key As System.Windows.Forms.Keys
            key = e.KeyCode
            Select Case key
                Case System.Windows.Forms.Keys.Delete
                    If Not ComboBoxTaskName.SelectedItem Is Nothing Then

                        If MsgBox(TXT("Delete") & " '" & CStr(ComboBoxTaskName.SelectedItem) & "'?", MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question) = MsgBoxResult.Ok Then
                            Me.Operations.DeleteSet(ComboBoxTaskName.SelectedItem)
                            ComboBoxTaskName.Items.Remove(ComboBoxTaskName.SelectedItem)

                            TreeViewSummary.Nodes.Clear()
                        Else
                        End If
                    End If
            End Select
        Catch ex As Exception
            MsgLogBox.MsgBox(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Offers to save the summary tree under the current combo text when TreeChanged is set; any
    ''' exception, including one from the save, is swallowed.
    ''' </summary>
    Private Sub SaveUnsavesChangesBeforeChange()
        Try
            If TreeChanged Then
                MsgBox(ComboBoxTaskName.SelectedItem)
                If MsgBox(TXT("Save Changes"), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    SaveTreeView(TreeViewSummary, ComboBoxTaskName.Text)
                End If
            End If
        Catch ex As Exception


        End Try
    End Sub

    Private Sub ComboBoxTaskName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxTaskName.SelectedIndexChanged

        ' Cleared before MakeTree so that loading a stored task does not itself count as an
        ' unsaved change.
        TreeChanged = False

        MakeTree(ComboBoxTaskName.Text)
        UpdateScheduler()

        ' The copyable command line is offered only when ChckExistingName returns 0 and the text
        ' is not the literal <New>; otherwise the box is emptied and btnCopy is disabled.
        If ChckExistingName() = 0 AndAlso ComboBoxTaskName.Text <> "<New>" Then
            ' Builds a line such as "<install>\IXRERIA.MelvoTix.17.exe" /MI /DB "<db>" /RUN
            ' "<task>". The quotes keep paths and names that contain spaces together.
            txtCmdLine.Text = """" & System.IO.Path.Combine(Registration.GetInstallPath, "IXRERIA.MelvoTix.17.exe") & """ /MI  /DB """ & Registration.SQLDBName & """  /RUN  """ & ComboBoxTaskName.Text & """"

            btnCopy.Enabled = True
        Else
            txtCmdLine.Text = ""
            btnCopy.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Rebuilds TreeViewSummary from the stored task's detail rows, up to four levels deep: the
    ''' operation name at the root, then OperationDetail1, OperationDetail2 and OperationDetail3.
    ''' Consecutive rows that repeat a level's text reuse that level's node, so rows are grouped
    ''' only while they stay adjacent. A node is checked when the next detail column is null or
    ''' empty, which marks it as the end of its row's path.
    ''' </summary>
    Private Sub MakeTree(ByVal TaskName As String)
        Dim Cubes, [Imports], sImports, ExportIDX As TreeNode
        Dim _CtiTaskRow As dsOperationSchedules.tblOperationsMainRow
        Dim _CtiTaskDetailsRows As dsOperationSchedules.tblOperationDetailsRow()
        Dim _CtiTaskDetailsRow As dsOperationSchedules.tblOperationDetailsRow
        Dim NodeText As String
        Dim LastTask As RunOperationThread.TaskTypeID
        Try
            TreeViewSummary.BeginUpdate()
            TreeViewSummary.Nodes.Clear()

            ' Exit Sub inside Try still runs Finally, so EndUpdate is called and the tree stays
            ' empty for <New>.
            If StrComp(TaskName, TXT("<New>"), CompareMethod.Text) = 0 Then ' if <New> selected 
                ComboBoxTaskName.SelectedText = ""
                Exit Sub
            End If

            ' These four variables hold the current node at each level; because blank nodes have
            ' empty Text, the first real value at each level starts a new node.
            Cubes = New TreeNode
            [Imports] = New TreeNode
            sImports = New TreeNode
            ExportIDX = New TreeNode

            _CtiTaskRow = Operations.DsOperationSchedules1.tblOperationsMain.FindByRunIDGlobalName(-1, TaskName)
            _CtiTaskDetailsRows = _CtiTaskRow.GettblOperationDetailsRows

            For Each _CtiTaskDetailsRow In _CtiTaskDetailsRows
                ' For NewAcc and NewAct, the OperationName column holds a numeric ID that is
                ' converted with CShort and looked up to get the display name. Other types show
                ' OperationName as stored. A failed conversion or lookup throws, and the Catch
                ' reports it, leaving the nodes built so far.
                Select Case _CtiTaskDetailsRow.OperationType
                    Case RunOperationThread.TaskTypeID.NewAcc
                        NodeText = Operations.DsAccXActXObsNames1.tblIDXAccX.FindByID_AccX(CShort(_CtiTaskDetailsRow.OperationName)).AccXName
                    Case RunOperationThread.TaskTypeID.NewAct
                        NodeText = Operations.DsAccXActXObsNames1.tblIDXActX.FindByID_ActX(CShort(_CtiTaskDetailsRow.OperationName)).ActXName
                    Case Else
                        NodeText = _CtiTaskDetailsRow.OperationName
                End Select

                ' A new root starts when either the display text or the operation type differs
                ' from the previous row, with LastTask holding the previous type. Resetting the
                ' lower-level nodes makes the next detail values start fresh children, even if
                ' their text repeats under the new root.
                If Cubes.Text <> NodeText OrElse _CtiTaskDetailsRow.OperationType <> LastTask Then
                    Cubes = New TreeNode
                    With Cubes
                        .Tag = _CtiTaskDetailsRow.OperationName
                        .ImageIndex = _CtiTaskDetailsRow.OperationType
                        .SelectedImageIndex = _CtiTaskDetailsRow.OperationType
                        Cubes.Text = NodeText
                        If _CtiTaskDetailsRow.IsOperationDetail1Null OrElse _CtiTaskDetailsRow.OperationDetail1 = "" Then
                            .Checked = True
                        End If
                    End With
                    TreeViewSummary.Nodes.Add(Cubes)

                    [Imports] = New TreeNode
                    sImports = New TreeNode
                    ExportIDX = New TreeNode
                End If

                ' do the imports
                If Not _CtiTaskDetailsRow.IsOperationDetail1Null AndAlso _CtiTaskDetailsRow.OperationDetail1 <> "" AndAlso [Imports].Text <> _CtiTaskDetailsRow.OperationDetail1 Then
                    [Imports] = New TreeNode

                    With [Imports]
                        .Tag = _CtiTaskDetailsRow.OperationDetail1
                        .ImageIndex = _CtiTaskDetailsRow.OperationType
                        .SelectedImageIndex = _CtiTaskDetailsRow.OperationType
                        .Text = _CtiTaskDetailsRow.OperationDetail1
                        If _CtiTaskDetailsRow.IsOperationDetail2Null OrElse _CtiTaskDetailsRow.OperationDetail2 = "" Then
                            .Checked = True
                        End If
                    End With
                    ' Example: two rows of one type with name A, Detail1 X and Y, and empty
                    ' Detail2 give an unchecked root A with checked children X and Y.
                    Cubes.Nodes.Add([Imports])

                    sImports = New TreeNode
                    ExportIDX = New TreeNode
                End If

                ' add the slices.
                If Not _CtiTaskDetailsRow.IsOperationDetail2Null AndAlso _CtiTaskDetailsRow.OperationDetail2 <> "" AndAlso sImports.Text <> _CtiTaskDetailsRow.OperationDetail2 Then
                    sImports = New TreeNode

                    With sImports
                        .Tag = _CtiTaskDetailsRow.OperationDetail2
                        .ImageIndex = _CtiTaskDetailsRow.OperationType
                        .SelectedImageIndex = _CtiTaskDetailsRow.OperationType
                        .Text = _CtiTaskDetailsRow.OperationDetail2
                        If _CtiTaskDetailsRow.IsOperationDetail3Null OrElse _CtiTaskDetailsRow.OperationDetail3 = "" Then
                            .Checked = True
                        End If
                    End With
                    ' Level three hangs under the current level-two node, which is reset whenever
                    ' level two or the root changes.
                    [Imports].Nodes.Add(sImports)

                    ExportIDX = New TreeNode
                End If


                ' Define the IDX to be listed.
                If Not _CtiTaskDetailsRow.IsOperationDetail3Null AndAlso _CtiTaskDetailsRow.OperationDetail3 <> "" AndAlso ExportIDX.Text <> _CtiTaskDetailsRow.OperationDetail3 Then
                    ExportIDX = New TreeNode

                    With ExportIDX
                        .Tag = _CtiTaskDetailsRow.OperationDetail3
                        .ImageIndex = _CtiTaskDetailsRow.OperationType
                        .SelectedImageIndex = _CtiTaskDetailsRow.OperationType
                        .Text = _CtiTaskDetailsRow.OperationDetail3
                        ' The deepest level has no further column, so it is always checked.
                        .Checked = True

                    End With
                    sImports.Nodes.Add(ExportIDX)
                End If

                LastTask = CType(_CtiTaskDetailsRow.OperationType, RunOperationThread.TaskTypeID)
            Next
            TreeViewSummary.CollapseAll()

        Catch ex As Exception
            MsgLogBox.MsgBox(ex)
        Finally
            TreeViewSummary.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Pushes a check change in TreeViewCheckAccAct down to every descendant; errors are swallowed
    ''' and EndUpdate always runs.
    ''' </summary>
    Private Sub TreeViewCheckAccAct_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewCheckAccAct.AfterCheck
        Try
            TreeViewCheckAccAct.BeginUpdate()
            SetCheckOnNodes(e.Node)
        Catch ex As Exception

        Finally
            TreeViewCheckAccAct.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Recursively sets each descendant's Checked to match Node. Setting Checked in code raises
    ''' AfterCheck again for each child, so nested handler calls repeat the same push; the recursion
    ''' stops at nodes without children.
    ''' </summary>
    Private Sub SetCheckOnNodes(ByVal Node As TreeNode)
        Dim node2 As TreeNode

        For Each node2 In Node.Nodes
            node2.Checked = Node.Checked
            SetCheckOnNodes(node2)
        Next
    End Sub
    ''' <summary>
    ''' Removes each child branch that contains no checked node and recurses into the rest, so a
    ''' kept branch is pruned at every depth; Node itself is never removed. The loop runs from the
    ''' last index down so that removing a child does not shift the ones still to visit.
    ''' </summary>
    Private Sub RemoveNoneCheckedNodes(ByVal Node As TreeNode)
        Dim node1 As TreeNode

        For i As Integer = Node.Nodes.Count - 1 To 0 Step -1
            node1 = Node.Nodes(i)
            If Not FindCheckedNodes(node1) Then
                node1.Remove()
            Else
                RemoveNoneCheckedNodes(node1)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns True when Node or any descendant is checked, searching depth first. When none is
    ''' checked, the function ends without Return and yields the Boolean default False.
    ''' </summary>
    Private Function FindCheckedNodes(ByVal Node As TreeNode) As Boolean


        If Node.Checked Then
            Return True
        End If

        For Each node1 As TreeNode In Node.Nodes
            If node1.Checked Then
                Return True
            Else
                If FindCheckedNodes(node1) Then Return True
            End If
        Next
    End Function

    Private Sub TreeViewSummary_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeViewSummary.KeyUp
        Try
            Dim key As System.Windows.Forms.Keys
            key = e.KeyCode
            Select Case key
                Case System.Windows.Forms.Keys.Delete
                    ' On OK, every node of the summary tree is cleared, not just the selected one.
                    If MsgLogBox.MsgBox(TXT("Clear Items?"), MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question) = Windows.Forms.DialogResult.OK Then
                        TreeViewSummary.BeginUpdate()
                        TreeViewSummary.Nodes.Clear()

                    End If
            End Select
        Catch ex As Exception
            MsgLogBox.MsgBox(ex)
        Finally
            TreeViewSummary.EndUpdate()
        End Try

    End Sub

    ''' <summary>
    ''' Cancelling Validating keeps focus in the box until it holds a value from 0 to 59.
    ''' </summary>
    Private Sub ComboBoxMinutes_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBoxMinutes.Validating
        If Not ValidateNumeric(sender, 0, 59) Then e.Cancel = True
    End Sub
    ''' <summary>
    ''' Clears the error once the value has passed validation.
    ''' </summary>
    Private Sub ComboBoxMinutes_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxMinutes.Validated
        ErrorProvider1.SetError(sender, "")
    End Sub
    Private Sub ComboBoxHour_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ComboBoxHour.Validating
        If Not ValidateNumeric(sender, 0, 23) Then e.Cancel = True
    End Sub
    Private Sub ComboBoxHour_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxHour.Validated
        ErrorProvider1.SetError(sender, "")
    End Sub

    ''' <summary>
    ''' Returns True only for numeric text within MinValue..MaxValue and rewrites it with two
    ''' digits, so 7 becomes 07; otherwise it sets the error text and returns False. Text too large
    ''' for Short makes CType throw, and the Catch shows the exception while the False set first
    ''' stays the result.
    ''' </summary>
    Private Function ValidateNumeric(ByVal sender As Object, ByVal MinValue As Short, ByVal MaxValue As Short) As Boolean
        Try
            Dim frmComboBoxHour As System.Windows.Forms.ComboBox
            ValidateNumeric = False
            frmComboBoxHour = sender
            If Not IsNumeric(frmComboBoxHour.Text) Then
                ErrorProvider1.SetError(sender, "Not a Valid Value!")
            ElseIf CType(frmComboBoxHour.Text, Short) < MinValue OrElse CType(frmComboBoxHour.Text, Short) > MaxValue Then
                ErrorProvider1.SetError(sender, "Not a Valid Value!")
            Else
                frmComboBoxHour.Text = frmComboBoxHour.Text.PadLeft(2, "0")
                ErrorProvider1.SetError(sender, "")
                ValidateNumeric = True
            End If
        Catch ex As Exception
            ErrorProvider1.SetError(sender, ex.GetBaseException.ToString)
        End Try
    End Function

    Private Sub UpdateScheduler()
        Dim taskRow As dsOperationSchedules.tblOperationsMainRow
        Dim RepeatTimes, RepeatTypeUnits As Short
        Dim RepeatType As String
        Dim CurHour, CurMinutes As Short
        Try
            ' Looks up the selected task's schedule with the same key pair MakeTree uses.
            taskRow = Operations.DsOperationSchedules1.tblOperationsMain.FindByRunIDGlobalName(-1, ComboBoxTaskName.Text)
            If Not taskRow Is Nothing Then
                CurHour = taskRow.StartDateTime.Hour
                CurMinutes = taskRow.StartDateTime.Minute
                RepeatTimes = taskRow.RepeatTimes
                RepeatTypeUnits = taskRow.RepeatTypeUnits
                RepeatType = taskRow.RepeatType
                ' Hour and minute are padded to two digits, matching what ValidateNumeric writes.
                ComboBoxHour.Text = CurHour.ToString.PadLeft(2, "0")
                ComboBoxMinutes.Text = CurMinutes.ToString.PadLeft(2, "0")
                ' SelectedValue picks the list entry whose ValueMember equals the stored value, so
                ' these lines rely on AddDataBindings having filled the lists.
                ComboBoxRepeatTimes.SelectedValue = RepeatTimes
                ComboBoxRepeatUnits.SelectedValue = RepeatTypeUnits
                ComboBoxRepeatType.SelectedValue = RepeatType
            Else
                ' A name with no stored row, such as a new one, gets 00:00, repeat count 0 (the
                ' disabled entry), Days and 1 unit. The values are typed as Short, and "D " keeps
                ' its space, just as they appear in the lists.
                ComboBoxHour.Text = "00"
                ComboBoxMinutes.Text = "00"
                ComboBoxRepeatTimes.SelectedValue = 0S
                ComboBoxRepeatType.SelectedValue = "D "
                ComboBoxRepeatUnits.SelectedValue = 1S
            End If


        Catch ex As Exception
            MsgLogBox.MsgBox(ex)
        Finally


        End Try
    End Sub
    Private Sub FillSchedule()
        Try
            ' Any error while binding is swallowed.
            AddDataBindings()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds three value/display lists and binds them to the repeat combo boxes through the
    ''' property names DisplayMember and ValueMember. Repeat times run -1 (always), 0 (disabled), 1
    ''' (once), then 2 to 48, so list index k holds value k - 1; units run from 1 to 60.
    ''' </summary>
    Private Sub AddDataBindings()
        Try


            Dim sourceRepeatType, sourceRepeatTimes, sourceRepeatUnits As System.Collections.ArrayList
            sourceRepeatType = New System.Collections.ArrayList
            ' Type codes carry a trailing space, and UpdateScheduler's default matches it exactly.
            sourceRepeatType.Add(New DataSourceClass("D ", TXT("Days")))
            sourceRepeatType.Add(New DataSourceClass("H ", TXT("Hours")))

            sourceRepeatTimes = New System.Collections.ArrayList
            sourceRepeatTimes.Add(New DataSourceClass(-1S, TXT("always")))
            sourceRepeatTimes.Add(New DataSourceClass(0S, TXT("disabled")))
            sourceRepeatTimes.Add(New DataSourceClass(1S, TXT("once")))
            For i As Short = 2 To 48
                sourceRepeatTimes.Add(New DataSourceClass(i, i.ToString & " Times"))
            Next
            sourceRepeatUnits = New System.Collections.ArrayList
            For i As Short = 1 To 60
                sourceRepeatUnits.Add(New DataSourceClass(i, i.ToString))
            Next


            With ComboBoxRepeatType
                .DataSource = sourceRepeatType
                .DisplayMember = "DisplayMember"
                .ValueMember = "ValueMember"
            End With

            With ComboBoxRepeatTimes
                .DataSource = sourceRepeatTimes
                .DisplayMember = "DisplayMember"
                .ValueMember = "ValueMember"
            End With

            With ComboBoxRepeatUnits
                .DataSource = sourceRepeatUnits
                .DisplayMember = "DisplayMember"
                .ValueMember = "ValueMember"
            End With
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ComboBoxRepeatTimes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxRepeatTimes.SelectedIndexChanged
        ' Index 1 is the disabled entry (value 0) built in AddDataBindings, so choosing it greys
        ' out the type, units and start time; any other entry enables them.
        If ComboBoxRepeatTimes.SelectedIndex <> 1 Then
            ComboBoxRepeatType.Enabled = True
            ComboBoxRepeatUnits.Enabled = True
            ComboBoxHour.Enabled = True
            ComboBoxMinutes.Enabled = True
        Else
            ComboBoxRepeatType.Enabled = False
            ComboBoxRepeatUnits.Enabled = False
            ComboBoxHour.Enabled = False
            ComboBoxMinutes.Enabled = False
        End If
    End Sub


    Private Sub RadioButtonRefreshXls_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonRefreshXls.CheckedChanged
        ' Makes MoveToTree1 take its items from ListViewRefreshXls before ShowActionList is
        ' called.
        _ActiveActionGroup = _ActionGroup.RefreshXls
        ShowActionList()
    End Sub

    Private Sub ComboBoxTaskName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxTaskName.TextChanged
    End Sub


    Private Sub ComboBoxTaskName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxTaskName.LostFocus

        Try
            Dim index As Integer
            ' FindStringExact ignores case and returns -1 when no entry matches. The name is
            ' rejected and the text cleared only when it matches an entry past the first one that
            ' is not the selected entry, while some entry is selected.
            index = ComboBoxTaskName.FindStringExact(sender.text)
            If index > 0 AndAlso index <> ComboBoxTaskName.SelectedIndex And ComboBoxTaskName.SelectedIndex >= 0 Then
                ComboBoxTaskName.Text = ""


                MsgLogBox.MsgBox("This Name Exists. Please Select Anoter Name.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
