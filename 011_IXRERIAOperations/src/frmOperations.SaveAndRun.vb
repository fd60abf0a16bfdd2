' Lets the user pick, save and run operation tasks, and fills the import subset list from the
' chosen global import setting. A saved task is stored as one main row plus one detail row per
' operation in Operations.DsOperationSchedules1, keyed by GlobalName. SaveTreeView flattens the
' summary tree through the recursive SaveNode. Run-now jobs are written as a temporary "RunNow"
' set from the checked items of the active action group, run in a modal frmRunOperations and then
' deleted. Every write refills the operation tables with FilldaOperations, deletes any set of the
' same name, adds rows through AddSet and commits with SaveChanges.
Imports System.Text.RegularExpressions
Imports System.IO

Imports IXRERIA.Operations.frmOperations.ActionGroup


Imports IXRERIA.RuntimeOptions
Imports IXRERIA.LANG.Language
Imports IXRERIA.Logs.Msg


Imports IXRERIA.DataLib.M
Imports IXRERIA.Datafiles.Files
Imports IXRERIA.Run
Imports IXRERIA.Operations.ImportIDXLogic

Imports IXRERIA.CreateCube
Imports IXRERIA.IDX.IDX

Imports IXRERIA.UI
Imports IXRERIA.UI.Forms
Imports IXRERIA.RegisterAddIn

Partial Public Class frmOperations
    Inherits frmGradient

#Region " Import "
#Region " File Import "
    ''' <summary>
    ''' Keeps the global import list and the subset list in step. The focused global setting decides
    ''' which source names appear in ListViewImportSubSet.
    ''' </summary>
    Private Sub ListViewImportGlobal_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewImportGlobal.SelectedIndexChanged
        Try
            Try
                ListViewImportGlobal.BeginUpdate()

                Dim r As dsRunSettings.tblDI_SourceNameRow

                ' When the selection is cleared, every global item is unchecked and the subset
                ' list is left as it is. Exit Sub still passes through the Finally, so the
                ' EndUpdate calls run.
                If CType(sender, ListView).SelectedItems.Count = 0 Then
                    For Each item As ListViewItem In ListViewImportGlobal.Items
                        item.Checked = False
                    Next
                    Exit Sub
                End If

                'checks selected item in listviewimportglobal
                For Each li As ListViewItem In CType(sender, ListView).SelectedItems
                    ' Checking the selected items can raise ListViewImportGlobal_ItemCheck. That
                    ' handler unchecks all the others, so one global setting stays checked.
                    li.Checked = True
                Next

                'fills the subset list with the source names of the focused global setting
                ListViewImportSubSet.Clear()

                ' The subset list is cleared and rebuilt on every selection change, so any checks
                ' the user set on source names are lost.
                ListViewImportSubSet.BeginUpdate()
                For Each r In Operations.DsRunSettings1.tblDI_SourceName.Rows
                    Dim GlobalName As String = CType(sender, ListView).FocusedItem.Text
                    ' The match ignores case (CompareMethod.Text). A source row whose GlobalName
                    ' is "sales" is listed under a focused item "Sales".
                    If StrComp(r.GlobalName, GlobalName, CompareMethod.Text) = 0 Then
                        ' Each source is shown with the Import task image. SaveRunNow1 later reads
                        ' only the items' Text, and the Tag copy keeps them in line with the tree
                        ' nodes, whose Tag holds the operation name.
                        Dim li As ListViewItem = ListViewImportSubSet.Items.Add(r.SourceName, RunOperationThread.TaskTypeID.Import)
                        li.Tag = li.Text
                        li.Checked = True
                    End If
                Next
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            Finally
                ListViewImportGlobal.EndUpdate()
                ListViewImportSubSet.EndUpdate()
            End Try
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
#End Region
#End Region


#Region " Transfer functions "
    ''' <summary>
    ''' Makes the global import list behave as single-check: checking any item clears the rest and
    ''' selects that item.
    ''' </summary>
    Private Sub ListViewImportGlobal_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles ListViewImportGlobal.ItemCheck
        ' Unchecking items inside this handler raises ItemCheck again. The static flag makes those
        ' nested calls return at once, so only the user's check runs the body.
        Static DoubleClick As Boolean = False
        If Not DoubleClick Then
            Try
                DoubleClick = True

                ListViewImportGlobal.BeginUpdate()
                For Each li As ListViewItem In ListViewImportGlobal.Items
                    li.Checked = False
                Next
                ' Setting Selected raises SelectedIndexChanged, which rebuilds the subset list for
                ' this item. The check itself is applied after this handler, from e.NewValue.
                ListViewImportGlobal.Items.Item(e.Index).Focused = True
                ListViewImportGlobal.Items.Item(e.Index).Selected = True
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            Finally
                ListViewImportGlobal.EndUpdate()
                DoubleClick = False
            End Try
        End If
    End Sub
  
    Private Sub Splitter2_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs)
        Refresh()
    End Sub

    ''' <summary>
    ''' SaveRunNow writes the "RunNow" set from the active action group's checks, RunTask runs it,
    ''' and the set is deleted afterwards. A later run-now therefore always starts from a fresh set.
    ''' </summary>
    Private Sub ButtonRunSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonRunSelection.Click
        'Inserts tasks in runnow set and run it.
        Try
            ' SaveRunNow has already shown a message when it returns False, so the click ends here
            ' without running anything.
            If Not SaveRunNow() Then Exit Sub 'if no task is added 
            RunTask("RunNow")
            Operations.DeleteSet("RunNow") 'removes run now set. 
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs the task named in the combo. If the tree has unsaved edits, it runs only when the user
    ''' agrees to save and the save succeeds.
    ''' </summary>
    Private Sub ButtonRunCurrentTask_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonRunCurrentTask.Click
        ' A result above zero from ChckExistingName stops the click before any prompt or run.
        If ChckExistingName() > 0 Then Exit Sub
        Try
            'if treeview is changed promt for save. 
            If TreeChanged Then
                ' Answering No runs nothing, so a stored task is never run while it differs from
                ' the tree on screen.
                If MsgLogBox.MsgBox(TXT("Save Changes?", Nothing), MsgBoxStyle.YesNo) = DialogResult.Yes Then
                    If SaveTreeView(TreeViewSummary, ComboBoxTaskName.Text) Then
                        RunTask(ComboBoxTaskName.Text)
                    End If
                End If
            Else
                RunTask(ComboBoxTaskName.Text)
            End If
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try


    End Sub
    Private Sub ButtonRunScheduledTasks_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonRunScheduledTasks.Click
        Try
            RunSchedules()
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub

    Private Sub ButtonSaveTask_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSaveTask.Click
        'Saves current task to tblOperationschedules table
        SaveTreeView(TreeViewSummary, ComboBoxTaskName.Text)
        ' The combo is refilled whether or not the save succeeded, so a newly saved name shows up
        ' in the list.
        FillTaskCombo()
    End Sub

    ''' <summary>
    ''' Stores the tree under TaskName, replacing any set with that name. Returns False when no name
    ''' is given, when the name is the combo's and its first entry is selected, or when any step throws.
    ''' </summary>
    Private Function SaveTreeView(ByVal tv As TreeView, ByVal TaskName As String) As Boolean
        ' Stays False on every failure path. The early exit below leaves it False as well.
        Dim _SaveTreeView As Boolean = False
        'Exit if taskname not defined
        If TaskName = "" OrElse TaskName = TXT("<New>", Nothing) OrElse (TaskName = ComboBoxTaskName.Text AndAlso ComboBoxTaskName.SelectedIndex = 0) Then
            ' Focus is moved to the combo so the user can type a name right after the message.
            ComboBoxTaskName.Focus()
            MsgLogBox.MsgBox(TXT("No TaskName defined", Nothing))
            Exit Function
        End If
        Try

            ' Reloads the operation tables, so the name lookup and the deletes below work on
            ' current data.
            Operations.FilldaOperations()
            Dim OperationsMainRow As dsOperationSchedules.tblOperationsMainRow
            ' Single quotes are doubled for the DataTable.Select filter. For example, the name
            ' O'Neil becomes the filter GlobalName = 'O''Neil'.
            Dim OperationsMainRows() = CType(Operations.DsOperationSchedules1.tblOperationsMain.Select("GlobalName = '" & TaskName.Replace("'", "''") & "'"), dsOperationSchedules.tblOperationsMainRow())
            'deletes old set
            For Each OperationsMainRow In OperationsMainRows
                ' Every existing set with this name is removed, so saving replaces a task rather
                ' than adding a second copy.
                Operations.DeleteSet(OperationsMainRow)
            Next
            'Creates the master row
            OperationsMainRow = Operations.DsOperationSchedules1.tblOperationsMain.NewtblOperationsMainRow
            With OperationsMainRow
                'Runid = -1 marks records as enteraction records. Set runid = 0: a running set, to be picked up by task templater for running 
                'as scheduled.
                .RunID = -1
                .GlobalName = TaskName
                ' The start time is today plus the chosen hour and minute combo texts. For
                ' example, "7" and "30" give today at 07:30. Non-numeric text throws and makes the
                ' save fail.
                .StartDateTime = Date.Today.AddHours(ComboBoxHour.Text).AddMinutes(ComboBoxMinutes.Text)
                ' The repeat settings come from the combos' SelectedValue, not their text.
                .RepeatTypeUnits = CType(ComboBoxRepeatUnits.SelectedValue, Short)
                .RepeatTimes = CType(ComboBoxRepeatTimes.SelectedValue, Short)
                .RepeatType = CType(ComboBoxRepeatType.SelectedValue, String)
            End With

            Operations.DeleteSet(OperationsMainRow)

            'Add operation details 
            Dim OperationOrder As Short = 0
            ' Only the first root node passes True, which resets SaveNode's static order counter
            ' to 0. Later roots continue the same numbering, so the order runs across the whole
            ' tree.
            Dim StartTask As Boolean = True
            For Each Node As TreeNode In tv.Nodes
                SaveNode(Node, TaskName, OperationsMainRow, StartTask)
                StartTask = False
            Next

            ' Nothing reaches storage until this commit. A throw before it returns False and
            ' leaves TreeChanged as it was.
            Operations.SaveChanges()
            TreeChanged = False
            _SaveTreeView = True

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            _SaveTreeView = False
        Finally

        End Try
        Return _SaveTreeView
    End Function

    ''' <summary>
    ''' Writes one detail row for the node and then recurses into its children in pre-order.
    ''' OperationOrder therefore follows the top-to-bottom order of the tree.
    ''' </summary>
    Private Sub SaveNode(ByVal Node As TreeNode, ByVal TaskName As String, ByVal OperationsMainRow As dsOperationSchedules.tblOperationsMainRow, ByVal StartTask As Boolean)
        ' A static counter is shared by every call, including the recursive ones. It is reset only
        ' when StartTask is True, so numbering runs on across sibling roots.
        Static OperationOrder As Short = 0
        Dim OperationDetailsRow As dsOperationSchedules.tblOperationDetailsRow
        If StartTask Then OperationOrder = 0

        ' The node's depth is the number of parts in FullPath, split on the summary tree's
        ' separator. A node text that contains the separator would make the depth count too high.
        Dim NodePath() As String = Split(Node.FullPath, TreeViewSummary.PathSeparator)
        Dim PathLevels As Short = CType(NodePath.GetLength(0), Short)
        ' A header node that has children gets no row of its own; only its children are saved. A
        ' header without children is saved like any other task.
        Select Case CType(Node.ImageIndex, RunOperationThread.TaskTypeID)
            Case RunOperationThread.TaskTypeID.Header, RunOperationThread.TaskTypeID.HeaderBlue, RunOperationThread.TaskTypeID.HeaderRed
                'Current node is group node, saved as a task only when it has no subtasks
                If Node.GetNodeCount(False) > 0 Then GoTo SaveSubTasks
        End Select

        'Save task
        OperationDetailsRow = Operations.DsOperationSchedules1.tblOperationDetails.NewtblOperationDetailsRow
        With OperationDetailsRow
            .RunID = -1
            .GlobalName = TaskName
            .OperationOrder = OperationOrder
            .OperationType = CType(Node.ImageIndex, Byte) 'As tasktype
            ' Depth decides how the Tags of the node and its ancestors fill the columns, from the
            ' root down. For example, a path A\B\C gives OperationName = A's Tag, Detail1 = B's
            ' Tag, Detail2 = C's Tag and Detail3 = "".
            Select Case PathLevels
                Case 1
                    .OperationName = CType(Node.Tag, String)
                    .OperationDetail1 = ""
                    .OperationDetail2 = ""
                    .OperationDetail3 = ""
                Case 2
                    .OperationName = CType(Node.Parent.Tag, String)
                    .OperationDetail1 = CType(Node.Tag, String)
                    .OperationDetail2 = ""
                    .OperationDetail3 = ""
                Case 3
                    .OperationName = CType(Node.Parent.Parent.Tag, String)
                    .OperationDetail1 = CType(Node.Parent.Tag, String)
                    .OperationDetail2 = CType(Node.Tag, String)
                    .OperationDetail3 = ""
                Case 4
                    .OperationName = CType(Node.Parent.Parent.Parent.Tag, String)
                    .OperationDetail1 = CType(Node.Parent.Parent.Tag, String)
                    .OperationDetail2 = CType(Node.Parent.Tag, String)
                    .OperationDetail3 = CType(Node.Tag, String)
                ' Below four levels the name and detail columns are not assigned here, and the row
                ' is still added after the beep.
                Case Else
                    Beep()
            End Select

        End With
        ' The row is attached to the main row through AddSet and is committed later by
        ' SaveTreeView.
        Operations.AddSet(OperationsMainRow, OperationDetailsRow)
        ' The counter advances only after a row is written, so skipped header nodes use no order
        ' number.
        OperationOrder += CType(1, Short)

' Header nodes that have children jump here and skip their own row.
SaveSubTasks:
        'Save subtasks if any
        If Node.GetNodeCount(False) > 0 Then
            ' Children pass False so the shared counter keeps counting. For example, a header with
            ' two children gives orders 0 and 1, and a plain root with two children gives 0, 1 and
            ' 2.
            For Each tnChild As TreeNode In Node.Nodes
                SaveNode(tnChild, TaskName, OperationsMainRow, False)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Builds the temporary "RunNow" set from whatever is checked in the active action group. It
    ''' returns False when nothing is checked, when the group is unknown, or when a step throws.
    ''' </summary>
    Private Function SaveRunNow() As Boolean
        
        ' Assigning the function name sets the return value up front; each failure branch below
        ' overwrites it with False.
        SaveRunNow = True 'if anything fails it will turn out in a false
        Try
            
            Operations.FilldaOperations()
            Dim OperationsMainRow As dsOperationSchedules.tblOperationsMainRow
            ' Every existing "RunNow" set is deleted first, so the run contains only the current
            ' checks.
            Dim OperationsMainRows As Generic.List(Of DataRow) = Operations.DsOperationSchedules1.tblOperationsMain.Select("GlobalName = 'RunNow'").ToList
            'deletes old RunNow set

            For Each OperationsMainRow In OperationsMainRows
                Operations.DeleteSet(OperationsMainRow)
            Next

            'Creates the master row
            OperationsMainRow = Operations.DsOperationSchedules1.tblOperationsMain.NewtblOperationsMainRow
            With OperationsMainRow
                'Runid = 0 marks records as enteraction records to be ran.
                'Any other numeric value > 0 identifies records to be processed at required time/ plan.
                'Runid < 0 identifies tasks being processed (added to queue), the value of runid denotes the queue id serial no.
                .RunID = -1
                .GlobalName = "RunNow"
                .StartDateTime = Now
                ' A run-now set is given a start time of now, one repeat unit and one repeat time.
                .RepeatTypeUnits = CType(1, Short)
                .RepeatTimes = CType(1, Short)
                .RepeatType = "N "
            End With
            ' Operations.DeleteSet is also called with the new, still empty main row before any
            ' detail rows are added, the same order SaveTreeView uses.
            Operations.DeleteSet(OperationsMainRow)

            'Add operation details 
            Select Case _ActiveActionGroup
                ' Each group passes its own checked list to the list overload of SaveRunNow1. The
                ' import-datafile and stop-if-unassigned groups below use the two-list and tree
                ' overloads instead.
                Case _ActionGroup.Cubes
                        If Not SaveRunNow1(OperationsMainRow, ListViewCubes) Then
                            MsgLogBox.MsgBox(TXT("Please select at least one member", Nothing))
                            SaveRunNow = False
                            Exit Function
                        End If
                Case _ActionGroup.Deletes
                        If Not SaveRunNow1(OperationsMainRow, ListViewDelete) Then
                            MsgLogBox.MsgBox(TXT("Please select at least one member", Nothing))
                            SaveRunNow = False
                            Exit Function
                        End If
                Case _ActionGroup.ExportIDX
                        If Not SaveRunNow1(OperationsMainRow, ListViewExportIDX) Then
                            MsgLogBox.MsgBox(TXT("Please select at least one member", Nothing))
                            SaveRunNow = False
                            Exit Function
                        End If
                Case _ActionGroup.Utilities
                        If Not SaveRunNow1(OperationsMainRow, ListViewUtilities) Then
                            MsgLogBox.MsgBox(TXT("Please select at least one member", Nothing))
                            SaveRunNow = False
                            Exit Function
                        End If
                Case _ActionGroup.ImportDataFile
                        ' Data-file imports combine the checked global settings with the checked
                        ' source names shown for them.
                        If Not SaveRunNow1(OperationsMainRow, ListViewImportGlobal, ListViewImportSubSet) Then
                            MsgLogBox.MsgBox(TXT("Please select at least one member", Nothing))
                            SaveRunNow = False
                            Exit Function
                        End If
                Case _ActionGroup.ImportIDX
                        If Not SaveRunNow1(OperationsMainRow, ListViewImportIDX) Then
                            MsgLogBox.MsgBox(TXT("Please select at least one member", Nothing))
                            SaveRunNow = False
                            Exit Function
                        End If
                Case _ActionGroup.StopIfUnassigned
                        ' This group is saved through the tree overload, which stores its set with
                        ' SaveTreeView.
                        If Not SaveRunNow1(OperationsMainRow, TreeViewCheckAccAct) Then
                            MsgLogBox.MsgBox(TXT("Please select at least one member", Nothing))
                            SaveRunNow = False
                            Exit Function
                        End If
                Case _ActionGroup.RefreshXls
                        If Not SaveRunNow1(OperationsMainRow, ListViewRefreshXls) Then
                            MsgLogBox.MsgBox(TXT("Please select at least one member", Nothing))
                            SaveRunNow = False
                            Exit Function
                        End If
                Case _ActionGroup.RunCommand
                        If Not SaveRunNow1(OperationsMainRow, ListViewRunCommand) Then
                            MsgLogBox.MsgBox(TXT("Please select at least one member", Nothing))
                            SaveRunNow = False
                            Exit Function
                        End If
                Case _ActionGroup.FlatPlan
                        If Not SaveRunNow1(OperationsMainRow, ListViewFlatPlan) Then
                            MsgLogBox.MsgBox(TXT("Please select at least one member", Nothing))
                            SaveRunNow = False
                            Exit Function
                        End If
                Case _ActionGroup.SendMail
                        If Not SaveRunNow1(OperationsMainRow, ListViewSendMail) Then
                            MsgLogBox.MsgBox(TXT("Please select at least one member", Nothing))
                            SaveRunNow = False
                            Exit Function
                        End If
                Case _ActionGroup.ZipXls
                        If Not SaveRunNow1(OperationsMainRow, ListViewZipExcel) Then
                            MsgLogBox.MsgBox(TXT("Please select at least one member", Nothing))
                            SaveRunNow = False
                            Exit Function
                        End If
                Case _ActionGroup.PDFToXls
                        If Not SaveRunNow1(OperationsMainRow, ListViewPDFToExcel) Then
                            MsgLogBox.MsgBox(TXT("Please select at least one member", Nothing))
                            SaveRunNow = False
                            Exit Function
                        End If
                Case _ActionGroup.ExcelHeaders
                        If Not SaveRunNow1(OperationsMainRow, ListViewExcelHeaders) Then
                            MsgLogBox.MsgBox(TXT("Please select at least one member", Nothing))
                            SaveRunNow = False
                            Exit Function
                        End If
                Case _ActionGroup.TikReports
                        If Not SaveRunNow1(OperationsMainRow, ListViewTikReports) Then
                            MsgLogBox.MsgBox(TXT("Please select at least one member", Nothing))
                            SaveRunNow = False
                            Exit Function
                        End If
                Case else
                    ' An action group with no branch here throws. The Catch below shows the error,
                    ' and the function returns False.
                    Throw New Exception("Unsupported _ActiveActionGroup member")
            End Select

            ' Commits the detail rows added by the list overloads.
            Operations.SaveChanges()

        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
            SaveRunNow = False
        Finally
            
        End Try

    End Function
    ''' <summary>
    ''' Copies the checked branches of TreeViewCheckAccAct, the tree SaveRunNow passes in, into a
    ''' temporary tree and saves that tree as the "RunNow" task. It returns False when nothing is
    ''' checked or the save fails.
    ''' </summary>
    Private Function SaveRunNow1(ByVal OperationsMainRow As dsOperationSchedules.tblOperationsMainRow, ByVal tv1 As TreeView) As Boolean
        Try
            SaveRunNow1 = True
            Dim TreeViewAddNow As TreeView = Nothing
            Try
                ' The temporary tree exists only to give SaveTreeView a tree to walk, and the
                ' Finally disposes it on every path, including the early exits.
                TreeViewAddNow = New TreeView
                ' SaveNode splits FullPath with the summary tree's separator, so the copy must use
                ' the same one to get the correct depth.
                TreeViewAddNow.PathSeparator = TreeViewSummary.PathSeparator
                Dim Node As TreeNode
                For Each rn As TreeNode In TreeViewCheckAccAct.Nodes
                    ' Each root is cloned, so the pruning below leaves the tree on screen
                    ' untouched.
                    Node = CType(rn.Clone, TreeNode)
                    If FindCheckedNodes(Node) Then
                        RemoveNoneCheckedNodes(Node)
                        TreeViewAddNow.Nodes.Add(Node)
                    End If
                Next

                ' GetNodeCount(True) counts the nodes at every level, so zero means no root was
                ' kept at all.
                If TreeViewAddNow.GetNodeCount(True) = 0 Then
                    SaveRunNow1 = False
                    Exit Function
                End If

                ' SaveTreeView replaces any "RunNow" set by itself and commits it, so
                ' OperationsMainRow is not used in this overload.
                If Not SaveTreeView(TreeViewAddNow, "RunNow") Then
                    SaveRunNow1 = False
                    Exit Function
                End If

            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            Finally
                TreeViewAddNow.Dispose()
            End Try
        Catch ex As Exception
        End Try
        SaveRunNow1 = True
    End Function
    Private Function SaveRunNow1(ByVal OperationsMainRow As dsOperationSchedules.tblOperationsMainRow, ByVal lv1 As ListView) As Boolean
        Dim OperationOrder As Short
        Dim OperationDetailsRow As dsOperationSchedules.tblOperationDetailsRow

        ' With no checked items it returns False before any row is created.
        If lv1.CheckedItems.Count = 0 Then Return False 'if anything fails it will turn out in a false
        ' Adds one detail row per checked item, in CheckedItems order. The order counter starts at
        ' the Short default of 0, so three checked items get orders 0, 1 and 2.
        For Each item As ListViewItem In lv1.CheckedItems
            OperationDetailsRow = Operations.DsOperationSchedules1.tblOperationDetails.NewtblOperationDetailsRow
            With OperationDetailsRow
                .RunID = -1
                .GlobalName = "RunNow"
                ' Each call starts its own counter at 0, because the counter is a local here,
                ' unlike SaveNode's static one.
                .OperationOrder = OperationOrder
                .OperationType = CType(item.ImageIndex, Byte)
                .OperationName = item.Text
                .OperationDetail1 = ""
                .OperationDetail2 = ""
                .OperationDetail3 = ""
            End With
            Operations.AddSet(OperationsMainRow, OperationDetailsRow)
            OperationOrder += CType(1, Short)
        Next
        Return True
    End Function
    Private Function SaveRunNow1(ByVal OperationsMainRow As dsOperationSchedules.tblOperationsMainRow, ByVal lv1 As ListView, ByVal lv2 As ListView) As Boolean
        Dim OperationOrder As Short
        Dim OperationDetailsRow As dsOperationSchedules.tblOperationDetailsRow

        If lv1.CheckedItems.Count = 0 Then Return False 'if anything fails it will turn out in a false
        For Each item1 As ListViewItem In lv1.CheckedItems
            ' An empty subset list returns False before any row is added.
            If lv2.CheckedItems.Count = 0 Then Return False 'if anything fails it will turn out in a false
            ' Adds one row for each checked global and checked source pair. For example, one
            ' global and three sources give three rows with orders 0 to 2, the same OperationName
            ' and different Detail1 values.
            For Each item2 As ListViewItem In lv2.CheckedItems
                OperationDetailsRow = Operations.DsOperationSchedules1.tblOperationDetails.NewtblOperationDetailsRow
                With OperationDetailsRow
                    .RunID = -1
                    .GlobalName = "RunNow"
                    .OperationOrder = OperationOrder
                    ' The type is always Import here, whatever images the list items carry.
                    .OperationType = RunOperationThread.TaskTypeID.Import 'As tasktype DataFile
                    .OperationName = item1.Text
                    .OperationDetail1 = item2.Text
                    .OperationDetail2 = ""
                    .OperationDetail3 = ""
                End With
                Operations.AddSet(OperationsMainRow, OperationDetailsRow)
                OperationOrder += CType(1, Short)
            Next
        Next
        Return True
    End Function
    ''' <summary>
    ''' Runs a stored task by name in a modal frmRunOperations window while this form is hidden.
    ''' </summary>
    Private Sub RunTask(ByVal TaskName As String)
        Try
            ' The log flags are set before the run, and the same values are set again after it.
            MsgLogBox.LogSilent = False
            MsgLogBox.IsRecommendedAlarm = True


            Try
                ' The handler starts the run only once the window is shown. BeginInvoke queues it
                ' on the run window's message loop.
                Dim runoperations As New frmRunOperations
                ' The run starts inside the run window's modal loop: Mono's ShowDialog disables the open windows of
                ' every thread, so a message that the run showed before it could never be answered.
                AddHandler runoperations.Shown, Sub() runoperations.BeginInvoke(New MethodInvoker(Sub() runoperations.RunTasks(TaskName, ServerName, DbName, False)))
                ' This form is hidden while the run window is open and shown again once the dialog
                ' closes.
                Visible = False
                ' ShowDialog blocks until the run window closes, so the Dispose and Visible calls
                ' below run only after the run window has closed.
                runoperations.ShowDialog(Me)
                runoperations.Dispose()
                Visible = True
            Catch ex As ObjectDisposedException
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            End Try

            MsgLogBox.LogSilent = False
            MsgLogBox.IsRecommendedAlarm = True
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Private Sub RunSchedules()

        Try
            Try
                Dim runoperations As New frmRunOperations
                ' Here the schedule run is started on the new window before it is shown, unlike
                ' RunTask, which starts its run from the Shown event.
                runoperations.RunSchedules(ServerName, DbName)
                Visible = False
                runoperations.ShowDialog(Me)
                runoperations.Dispose()
                Visible = True
            Catch ex As Exception
                MsgLogBox.MsgBox(ex, False)
            End Try
           
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub
    Private Sub frmOperations_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' From load on, log output goes to the project destination.
        MsgLogBox.LogTo = Logs.Msg.LogFile.LogDestiny.Project
        ' Selecting the first entry puts the combo in the state that SaveTreeView treats as no
        ' task name, and focus goes to the combo.
        With ComboBoxTaskName
            .SelectedIndex = 0
            .Select()
        End With


    End Sub

    ''' <summary>
    ''' Moves the top-level node that contains the selection one place up or down among the roots of
    ''' TreeViewSummary.
    ''' </summary>
    Private Sub TreeNodeUpDown(ByVal tvd As TreeViewDirection)
        Try
            Dim tn As TreeNode
            Try
                ' Reading Parent throws when no node is selected; in that case the method just
                ' returns.
                tn = TreeViewSummary.SelectedNode.Parent
            Catch ex As Exception
                Exit Sub
            End Try

            ' A root has no parent, so the selected node itself is the one moved. For a child, its
            ' root node is moved instead.
            If IsNothing(tn) Then
                tn = TreeViewSummary.SelectedNode
                If IsNothing(tn) Then Exit Sub
            End If
            ' The index is read before Remove: Mono sets a removed node's Index to 0, .NET keeps it.
            Dim index As Integer = tn.Index
            Select Case tvd
                Case TreeViewDirection.Up
                    ' For example, with roots A, B and C and C selected, Up reads index 2, removes
                    ' C and inserts it at 1, which gives A, C, B.
                    If tn.Index > 0 Then
                        TreeViewSummary.BeginUpdate()
                        tn.Remove()
                        TreeViewSummary.Nodes.Insert(index - 1, tn)
                    Else
                        Beep()
                    End If
                Case TreeViewDirection.Down
                    ' The last root cannot move down: its index must be less than the root count
                    ' minus one.
                    If tn.Index < TreeViewSummary.GetNodeCount(False) - 1 Then
                        TreeViewSummary.BeginUpdate()
                        tn.Remove()
                        TreeViewSummary.Nodes.Insert(index + 1, tn)
                    Else
                        Beep()
                    End If
            End Select
            ' After the move the node is selected again, scrolled into view and the tree is
            ' focused, so repeated clicks keep moving the same node.
            tn.TreeView.SelectedNode = tn
            tn.EnsureVisible()
            tn.TreeView.Focus()
        Catch ex As Exception
            MsgLogBox.MsgBox(ex, False)
        Finally
            TreeViewSummary.EndUpdate()
        End Try
    End Sub

    Private Sub ButtonUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonUp.Click
        TreeNodeUpDown(TreeViewDirection.Up)
        ' TreeChanged is set even when the node could not move, so the next run of the current
        ' task asks to save first.
        TreeChanged = True
    End Sub

#End Region


End Class
