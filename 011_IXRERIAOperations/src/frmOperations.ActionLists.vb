' Builds and switches the task-selection lists of the operations form, where each list offers one
' kind of operation that can be checked for a run. iniFrm runs the setup in a fixed order: it
' docks every list into the same area, fills the lists from datasets loaded by a new comOperations
' object, fills the task combo and the schedule, then wires the key handlers. Each radio button
' handler records the chosen action group and calls ShowActionList, which leaves visible the list
' whose button is checked. Each list item keeps its display text in Tag and uses a TaskTypeID
' value as its image index. The Operations object created in FillLists is read later by
' FillStopUnassignedTree and FillTaskCombo, so FillLists has to run before them.
Imports IXRERIA.Global
Imports IXRERIA.LANG.Data
Imports IXRERIA.LANG.Language
Imports IXRERIA.Logs.Msg
Imports IXRERIA.XlsPivot.Data
Imports IXRERIA.XlsPivot.Local
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Windows.Forms

Partial Public Class frmOperations
    Inherits IXRERIA.UI.Forms.frmGradient

#Region "Access"
#End Region 'Access

#Region "Code"
#Region "Menu"
#End Region 'Menu

    'Delare the runsetting 
    Private Sub RadioButtonUtilities_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonUtilities.CheckedChanged
        ' CheckedChanged fires when this button is cleared as well as when it is chosen, so the
        ' assignment runs in both cases; ShowActionList ignores _ActiveActionGroup and reads every
        ' button's Checked state, so the visible list still follows whichever button ends up
        ' checked.
        _ActiveActionGroup = _ActionGroup.Utilities
        ShowActionList()
    End Sub
    Private Sub RadioButtonImportIDX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonImportIDX.CheckedChanged
        ' Both IDX lists are filled from the same rows in FillLists, so choosing import or export
        ' changes only which copy is shown and which task type its items carry.
        _ActiveActionGroup = _ActionGroup.ImportIDX
        ShowActionList()
    End Sub
    Private Sub RadioButtonImportAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonImportAll.CheckedChanged
        ' The "import all" button maps to the ImportDataFile group, and ShowActionList shows a
        ' panel (PanelImports) instead of a single list view for it.
        _ActiveActionGroup = _ActionGroup.ImportDataFile
        ShowActionList()
    End Sub
    Private Sub RadioButtonCubes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCubes.CheckedChanged
        _ActiveActionGroup = _ActionGroup.Cubes
        ShowActionList()
    End Sub
    Private Sub RadioButtonExportIDX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonExportIDX.CheckedChanged
        _ActiveActionGroup = _ActionGroup.ExportIDX
        ShowActionList()
    End Sub
    Private Sub RadioButtonDeletes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonDeletes.CheckedChanged
        _ActiveActionGroup = _ActionGroup.Deletes
        ShowActionList()
    End Sub
    Private Sub RadioButtonCheckUnassigned_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCheckUnassigned.CheckedChanged
        ' The unassigned check has no list view; its button selects StopIfUnassigned and shows the
        ' tree built by FillStopUnassignedTree.
        _ActiveActionGroup = _ActionGroup.StopIfUnassigned
        ShowActionList()
    End Sub

#Region "Methodes"
    ''' <summary>
    ''' Ties each container's Visible flag to the Checked state of its radio button. Because
    ''' DockLists fills every container into the same area, the container whose button is checked is
    ''' the one the user sees. A new list needs both a line here and a line in DockLists, or it will
    ''' show at its designer size on top of or beside the others.
    ''' </summary>
    Private Sub ShowActionList()
        ListViewUtilities.Visible = RadioButtonUtilities.Checked
        ListViewImportIDX.Visible = RadioButtonImportIDX.Checked
        ListViewCubes.Visible = RadioButtonCubes.Checked
        ListViewDelete.Visible = RadioButtonDeletes.Checked
        ListViewExportIDX.Visible = RadioButtonExportIDX.Checked
        PanelImports.Visible = RadioButtonImportAll.Checked
        TreeViewCheckAccAct.Visible = RadioButtonCheckUnassigned.Checked
        ListViewRefreshXls.Visible = RadioButtonRefreshXls.Checked
        ListViewRunCommand.Visible = RadioButtonCmdBat.Checked
        ListViewFlatPlan.Visible = RadioButtonFlatPlan.Checked
        ListViewSendMail.Visible = RadioButtonSendMail.Checked
        ListViewZipExcel.Visible = RadioButtonZipXls.Checked
        ListViewPDFToExcel.Visible = RadioButtonPDFToExcel.Checked
        ListViewTikReports.Visible = RadioButtontikReports.Checked
        ListViewExcelHeaders.Visible = RadioButtonExcelHeaders.Checked
    End Sub

    ''' <summary>
    ''' Order matters: DockLists must come before the first ShowActionList so lists do not appear at
    ''' their designer size, and FillLists creates the Operations object that FillTaskCombo uses. If
    ''' FillTaskCombo runs without it, the call on Nothing is caught and logged and the combo stays
    ''' empty.
    ''' </summary>
    Private Sub iniFrm()
        DockLists()
        FillLists()
        FillTaskCombo()
        FillSchedule()
        AddEventHandles()
        ' A limited user still gets every list filled; only the three run buttons are disabled,
        ' and the warning is shown once each time iniFrm runs.
        If IXRERIA.Melvotix.Registration.LimitedUser Then
            Me.ButtonRunScheduledTasks.Enabled = False
            Me.ButtonRunCurrentTask.Enabled = False
            Me.ButtonRunSelection.Enabled = False
            MsgBox(TXT("Limited user right found") & vbNewLine &
                                    TXT("This can cause failures executing this program when basic read\write functions are being denied") & vbNewLine &
                                    TXT("Some features are disabled like running Operation Tasks") & vbNewLine &
                                    TXT("Please consult the system administrator when needed"), MsgBoxStyle.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Every container is set to DockStyle.Fill so that they stack in one area and ShowActionList
    ''' can switch between them by visibility alone.
    ''' </summary>
    Private Sub DockLists()
        Me.ListViewUtilities.Dock = DockStyle.Fill
        Me.ListViewImportIDX.Dock = DockStyle.Fill
        Me.ListViewCubes.Dock = DockStyle.Fill
        Me.ListViewDelete.Dock = DockStyle.Fill
        Me.ListViewExportIDX.Dock = DockStyle.Fill
        Me.PanelImports.Dock = DockStyle.Fill
        Me.TreeViewCheckAccAct.Dock = DockStyle.Fill
        ListViewRefreshXls.Dock = DockStyle.Fill
        ListViewRunCommand.Dock = DockStyle.Fill
        ListViewFlatPlan.Dock = DockStyle.Fill
        ListViewSendMail.Dock = DockStyle.Fill
        ListViewZipExcel.Dock = DockStyle.Fill
        ListViewPDFToExcel.Dock = DockStyle.Fill
        ListViewTikReports.Dock = DockStyle.Fill
        ListViewExcelHeaders.Dock = DockStyle.Fill
    End Sub
    ''' <summary>
    ''' Each list is refilled inside its own Try, so a failing table is logged through MsgLogBox
    ''' without a rethrow and the remaining lists are still filled. The outer Try only catches
    ''' failures in creating comOperations or loading the run settings, and those skip every list.
    ''' </summary>
    Private Sub FillLists()
        ' A fresh comOperations replaces any earlier one on each call, and FillRunSettings loads
        ' DsRunSettings1, which every block below reads. This load has to finish before any list
        ' is filled.
        Try
            ' Setup settings
            Me.Operations = New comOperations
            'Fill records for CCreatecube
            Me.Operations.FillRunSettings()
            Try
                Me.ListViewUtilities.BeginUpdate()
                Me.ListViewUtilities.Clear()
                Dim _lvItem As ListViewItem
                ' The utility entries are fixed rather than read from data. The text passes
                ' through TXT, so Tag holds the translated text, not a language-neutral key.
                _lvItem = Me.ListViewUtilities.Items.Add(TXT("BackUp"), RunOperationThread.TaskTypeID.BackUp)
                _lvItem.Tag = _lvItem.Text
                _lvItem = Me.ListViewUtilities.Items.Add(TXT("Shrink Database"), RunOperationThread.TaskTypeID.ShrinkDB)
                _lvItem.Tag = _lvItem.Text
                _lvItem = Me.ListViewUtilities.Items.Add(TXT("Syncronize Data with IDX"), RunOperationThread.TaskTypeID.SyncDatawithIDX)
                _lvItem.Tag = _lvItem.Text
                _lvItem = Me.ListViewUtilities.Items.Add(TXT("Kill Excel"), RunOperationThread.TaskTypeID.KillExcel)
                _lvItem.Tag = _lvItem.Text
                _lvItem = Me.ListViewUtilities.Items.Add(TXT("Slow failed to refresh"), RunOperationThread.TaskTypeID.ReportFailed)
                _lvItem.Tag = _lvItem.Text
                _lvItem = Me.ListViewUtilities.Items.Add(TXT("Show problematic dates"), RunOperationThread.TaskTypeID.ReportProblematicDates)
                _lvItem.Tag = _lvItem.Text
                _lvItem = Me.ListViewUtilities.Items.Add(TXT("Restore Excel Add-Ins"), RunOperationThread.TaskTypeID.RestoreAddins)
                _lvItem.Tag = _lvItem.Text
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                ListViewUtilities.EndUpdate()
            End Try
            Try
                Me.ListViewCubes.BeginUpdate()
                Me.ListViewCubes.Clear()
                ' One item per tblCrCCreateCube row in table order. Two rows with the same SetName
                ' give two items with equal text and Tag.
                For Each row As dsRunSettings.tblCrCCreateCubeRow In Me.Operations.DsRunSettings1.tblCrCCreateCube.Rows
                    Dim _lvItem As ListViewItem
                    _lvItem = Me.ListViewCubes.Items.Add(row.SetName, RunOperationThread.TaskTypeID.CreateCube)
                    _lvItem.Tag = _lvItem.Text
                Next
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                ListViewCubes.EndUpdate()
            End Try
            Try
                Me.ListViewRefreshXls.BeginUpdate()
                Me.ListViewRefreshXls.Clear()
                ' The refresh list reads the VwRefreshxlsNameList table rather than a plain
                ' settings table, and each item uses the Name column.
                For Each row As dsRunSettings.VwRefreshxlsNameListRow In Me.Operations.DsRunSettings1.VwRefreshxlsNameList.Rows
                    Dim _lvItem As ListViewItem
                    _lvItem = Me.ListViewRefreshXls.Items.Add(row.Name, RunOperationThread.TaskTypeID.RefreshXls)
                    _lvItem.Tag = _lvItem.Text
                Next
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                ListViewRefreshXls.EndUpdate()
            End Try

            Try
                ' Here Clear runs before BeginUpdate, the reverse of the blocks above; the visible
                ' result is the same list.
                Me.ListViewImportGlobal.Clear()
                Me.ListViewImportGlobal.BeginUpdate()
                For Each rowIDX As dsRunSettings.tblDI_GlobalRow In Me.Operations.DsRunSettings1.tblDI_Global.Rows
                    Dim _lvItem As ListViewItem
                    _lvItem = Me.ListViewImportGlobal.Items.Add(rowIDX.GlobalName, RunOperationThread.TaskTypeID.Import)
                    _lvItem.Tag = _lvItem.Text
                Next
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                ListViewImportGlobal.EndUpdate()
            End Try
            Try
                Me.ListViewDelete.Clear()
                Me.ListViewDelete.BeginUpdate()
                Dim _lvItem As ListViewItem
                ' The two fixed delete entries always come first and use literal image indices 2
                ' and 3. The DeleteData rows follow with the DeleteData task image.
                _lvItem = Me.ListViewDelete.Items.Add(TXT("Empty Fact Table"), 2)
                _lvItem.Tag = _lvItem.Text
                _lvItem = Me.ListViewDelete.Items.Add(TXT("Empty All Dimensions"), 3)
                _lvItem.Tag = _lvItem.Text
                For Each row As dsRunSettings.tblDeleteDataRow In Me.Operations.DsRunSettings1.tblDeleteData.Rows
                    _lvItem = Me.ListViewDelete.Items.Add(row.Name, RunOperationThread.TaskTypeID.DeleteData)
                    _lvItem.Tag = _lvItem.Text
                Next
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                ListViewDelete.EndUpdate()
            End Try

            Try
                Me.ListViewExportIDX.Clear()
                Me.ListViewImportIDX.Clear()
                ' When dsImpExpIDX1 is Nothing both IDX lists are left empty after the Clear calls
                ' above, and no error is reported.
                If Not Me.Operations.dsImpExpIDX1 Is Nothing Then
                    Dim liImport As ListViewItem = Nothing
                    Dim liExport As ListViewItem = Nothing

                    Me.ListViewExportIDX.BeginUpdate()
                    Me.ListViewImportIDX.BeginUpdate()
                    For Each row As IXRERIA.MelvoTix.Data.dsLocalSettings.tblImExportIDXRow In Me.Operations.dsImpExpIDX1.tblImExportIDX.Rows
                        ' Paths are trimmed before the file check. A path whose file is missing
                        ' still gets an item, but its text and Tag start with "!Not found!;". For
                        ' example, a row for a file that is absent produces "!Not found!;"
                        ' followed by the trimmed path in both lists.
                        Dim FullPath As String = Trim(row.FilePath)
                        If IO.File.Exists(FullPath) Then
                            ' Every row adds one item to each IDX list at the same position, so
                            ' the export and import lists always have the same length and order.
                            liExport = Me.ListViewExportIDX.Items.Add(FullPath, RunOperationThread.TaskTypeID.ExportIDX)
                            liImport = Me.ListViewImportIDX.Items.Add(FullPath, RunOperationThread.TaskTypeID.ImportIDX)
                            liImport.Tag = liImport.Text
                            liExport.Tag = liExport.Text
                        Else
                            liExport = Me.ListViewExportIDX.Items.Add("!Not found!;" & FullPath, RunOperationThread.TaskTypeID.ExportIDX)
                            liImport = Me.ListViewImportIDX.Items.Add("!Not found!;" & FullPath, RunOperationThread.TaskTypeID.ImportIDX)
                            liImport.Tag = liImport.Text
                            liExport.Tag = liExport.Text
                        End If
                    Next
                End If

            Catch exx As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(exx, False)
            Finally
                ListViewExportIDX.EndUpdate()
                ListViewImportIDX.EndUpdate()
            End Try


            ' ListRunCommand
            Try
                Me.ListViewRunCommand.Clear()
                Me.ListViewRunCommand.BeginUpdate()
                For Each row As dsRunSettings.tblRunBatchHeaderRow In Me.Operations.DsRunSettings1.tblRunBatchHeader.Rows
                    Dim _lvItem As ListViewItem
                    ' One entry per batch header row, labelled by its Name column.
                    _lvItem = Me.ListViewRunCommand.Items.Add(row.Name, RunOperationThread.TaskTypeID.RunBatch)
                    _lvItem.Tag = _lvItem.Text
                Next
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                ListViewRunCommand.EndUpdate()
            End Try
            'FlatPlan
            Try
                Me.ListViewFlatPlan.Clear()
                Me.ListViewFlatPlan.BeginUpdate()
                For Each row As dsRunSettings.tblRefreshPlanRow In Me.Operations.DsRunSettings1.tblRefreshPlan.Rows
                    Dim _lvItem As ListViewItem
                    ' Flat plan entries are labelled by PageName, so the Tag of each item is the
                    ' page name.
                    _lvItem = Me.ListViewFlatPlan.Items.Add(row.PageName, RunOperationThread.TaskTypeID.FlatPlan)
                    _lvItem.Tag = _lvItem.Text
                Next
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                ListViewFlatPlan.EndUpdate()
            End Try
            'SendMail
            Try
                Me.ListViewSendMail.Clear()
                Me.ListViewSendMail.BeginUpdate()
                For Each row As dsRunSettings.tblMailGroupRow In Me.Operations.DsRunSettings1.tblMailGroup.Rows
                    Dim _lvItem As ListViewItem
                    ' One entry per mail group, labelled by GroupName.
                    _lvItem = Me.ListViewSendMail.Items.Add(row.GroupName, RunOperationThread.TaskTypeID.SendMail)
                    _lvItem.Tag = _lvItem.Text
                Next
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                ListViewSendMail.EndUpdate()
            End Try
            'tblZipXlsHeader
            Try
                Me.ListViewZipExcel.Clear()
                Me.ListViewZipExcel.BeginUpdate()
                For Each row As dsRunSettings.tblZipXlsHeaderRow In Me.Operations.DsRunSettings1.tblZipXlsHeader.Rows
                    Dim _lvItem As ListViewItem
                    ' Zip entries use SetName, like the cube and PDF lists.
                    _lvItem = Me.ListViewZipExcel.Items.Add(row.SetName, RunOperationThread.TaskTypeID.ZipXls)
                    _lvItem.Tag = _lvItem.Text
                Next
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                ListViewZipExcel.EndUpdate()
            End Try
            'tblExcelHeaders
            Dim vm As XLHeaderFreezer.ViewModel
            Try
                ' The header list does not come from DsRunSettings1; a separate
                ' XLHeaderFreezer.ViewModel supplies its dataset, and the reference is dropped
                ' after use.
                vm = New XLHeaderFreezer.ViewModel
                Me.ListViewExcelHeaders.Clear()
                ' Only this list gets its own small image list assigned here; the others use
                ' whatever images the designer set.
                ListViewExcelHeaders.SmallImageList = Me.ImageListExcelHeaders
                Dim ListNames As New List(Of String)
                Me.ListViewExcelHeaders.BeginUpdate()
                ' Select with no filter returns every row of tblFreezingList in table order.
                Dim rows() As DataRow = vm.dsFreesing.tblFreezingList.Select
                Dim row As XLHeaderFreezer.BooksDataSet.tblFreezingListRow
                For i As Integer = 0 To rows.Length - 1
                    row = rows(i)
                    ' Freezing rows are grouped by GroupName and only the first row of each group
                    ' adds an item. List.Contains compares the strings exactly and
                    ' case-sensitively. For example, rows with GroupName "A", "B", "A", "a" give
                    ' three items: "A", "B", "a".
                    If ListNames.Contains(row.GroupName) Then
                        Continue For
                    End If
                    Dim _lvItem As ListViewItem
                    _lvItem = Me.ListViewExcelHeaders.Items.Add(row.GroupName, RunOperationThread.TaskTypeID.ExcelHeaders)
                    _lvItem.Tag = _lvItem.Text
                    ListNames.Add(row.GroupName)
                Next
                vm = Nothing
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                ListViewExcelHeaders.EndUpdate()
                vm = Nothing
            End Try
            'ToPDFConvertor
            Try
                Me.ListViewPDFToExcel.Clear()
                Me.ListViewPDFToExcel.BeginUpdate()
                ' The PDF conversion list reads tblConvertToPDFHeader and is labelled by SetName.
                For Each row As dsRunSettings.tblConvertToPDFHeaderRow In Me.Operations.DsRunSettings1.tblConvertToPDFHeader.Rows
                    Dim _lvItem As ListViewItem
                    _lvItem = Me.ListViewPDFToExcel.Items.Add(row.SetName, RunOperationThread.TaskTypeID.PDFToXls)
                    _lvItem.Tag = _lvItem.Text
                Next
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                ListViewPDFToExcel.EndUpdate()
            End Try
            'tikreports
            Try
                Me.ListViewTikReports.Clear()
                Me.ListViewTikReports.BeginUpdate()
                For Each row As dsRunSettings.tbltikReportsRow In Me.Operations.DsRunSettings1.tbltikReports.Rows
                    Dim _lvItem As ListViewItem
                    ' TikReports entries are labelled by WorkSheet, so two rows on the same sheet
                    ' name give two items with the same text.
                    _lvItem = Me.ListViewTikReports.Items.Add(row.WorkSheet, RunOperationThread.TaskTypeID.TikReports)
                    _lvItem.Tag = _lvItem.Text
                Next
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                ListViewTikReports.EndUpdate()
            End Try
            ' The tree is built last, inside the outer Try, so it depends on the Operations object
            ' created at the start of this method.
            FillStopUnassignedTree()
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' Builds a two-part tree from the AccX, ActX and ObsName data: AccX names as top-level nodes,
    ''' then ActX names as top-level nodes with their observation names as children. Tags hold IDs
    ''' for the AccX and ActX nodes and the raw ObsName for child nodes.
    ''' </summary>
    Private Sub FillStopUnassignedTree()
        Try
            Try
                Me.TreeViewCheckAccAct.BeginUpdate()
                Me.TreeViewCheckAccAct.Nodes.Clear()
                ' Loads DsAccXActXObsNames1 into the Operations object before any rows are read;
                ' the tree is cleared first so a repeat call does not duplicate nodes.
                Me.Operations.FillAccXActXObsNamesData()

                Dim nodeAccX As TreeNode
                Dim nodeActX As TreeNode
                Dim nodeObs As TreeNode

                ' Every AccX node starts checked and uses the NewAcc image.
                For Each rowAccX As dsAccXActXObsNames.tblIDXAccXRow In Me.Operations.DsAccXActXObsNames1.tblIDXAccX.Rows
                    nodeAccX = New TreeNode
                    With nodeAccX
                        .Tag = rowAccX.ID_AccX
                        .Text = rowAccX.AccXName
                        .ImageIndex = RunOperationThread.TaskTypeID.NewAcc
                        .SelectedImageIndex = RunOperationThread.TaskTypeID.NewAcc
                        .Checked = True
                    End With
                    Me.TreeViewCheckAccAct.Nodes.Add(nodeAccX)
                Next
                ' ActX nodes are added without setting Checked, so they start unchecked while each
                ' of their children starts checked.
                For Each rowActX As dsAccXActXObsNames.tblIDXActXRow In Me.Operations.DsAccXActXObsNames1.tblIDXActX.Rows
                    nodeActX = New TreeNode
                    With nodeActX
                        .Tag = rowActX.ID_ActX
                        .Text = rowActX.ActXName
                        .ImageIndex = RunOperationThread.TaskTypeID.NewAct
                        .SelectedImageIndex = RunOperationThread.TaskTypeID.NewAct
                    End With

                    Me.TreeViewCheckAccAct.Nodes.Add(nodeActX)
                    ' Children come from the dataset relation between ActX and ObsName rows, so an
                    ' ActX with no related rows becomes a node with no children.
                    For Each rowObs As dsAccXActXObsNames.tblIDXObsNameRow In rowActX.GettblIDXObsNameRows
                        nodeObs = New TreeNode
                        With nodeObs
                            .Text = rowObs.ObsName
                            .Tag = rowObs.ObsName
                            ' The friendly name replaces only the text shown. Tag keeps the raw
                            ' ObsName, so a node shown as a friendly name still carries the
                            ' original name.
                            If Not rowObs.IsObsFriendlyNameNull Then .Text = rowObs.ObsFriendlyName
                            .ImageIndex = RunOperationThread.TaskTypeID.NewAct
                            .SelectedImageIndex = RunOperationThread.TaskTypeID.NewAct
                            .Checked = True
                        End With
                        nodeActX.Nodes.Add(nodeObs)
                    Next
                Next
                ' Expanding everything after all nodes are added makes every child visible without
                ' the user opening any node.
                Me.TreeViewCheckAccAct.ExpandAll()
            Catch ex As Exception
                IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
            Finally
                Me.TreeViewCheckAccAct.EndUpdate()
            End Try
        Catch ex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Index 0 of the combo is always the translated "&lt;New&gt;" entry, so a combo index i
    ''' greater than 0 matches row i - 1 of tblOperationsMain in table order. For example, selecting
    ''' index 2 picks the second row.
    ''' </summary>
    Private Sub FillTaskCombo()
        Try
            ' FilldaOperations reloads DsOperationSchedules1 before the combo is rebuilt, so the
            ' combo reflects the stored tasks at the time of the call.
            Me.Operations.FilldaOperations()

            With Me.ComboBoxTaskName
                .BeginUpdate()
                .Items.Clear()
                .Items.Add(TXT("<New>"))
                For Each row As dsOperationSchedules.tblOperationsMainRow In Me.Operations.DsOperationSchedules1.tblOperationsMain
                    .Items.Add(row.GlobalName)
                Next
            End With
        Catch eex As Exception
            IXRERIA.Logs.Msg.MsgLogBox.MsgBox(eex, False)
        Finally
            ' EndUpdate sits in Finally so the combo repaints even when loading fails partway.
            Me.ComboBoxTaskName.EndUpdate()
        End Try
    End Sub
    ''' <summary>
    ''' Attaches the star-key toggle to five lists at run time; ListViewExportIDX gets it through
    ''' the Handles clause instead. Each call adds another subscription, so this must run only once
    ''' per form, or a list would toggle twice per key press and end unchanged.
    ''' </summary>
    Private Sub AddEventHandles()
        AddHandler Me.ListViewImportSubSet.KeyUp, AddressOf ListView_KeyUp
        AddHandler Me.ListViewCubes.KeyUp, AddressOf ListView_KeyUp
        AddHandler Me.ListViewDelete.KeyUp, AddressOf ListView_KeyUp
        AddHandler Me.ListViewImportIDX.KeyUp, AddressOf ListView_KeyUp
        AddHandler Me.ListViewRefreshXls.KeyUp, AddressOf ListView_KeyUp
    End Sub
#End Region
    'Events
    Private Sub ListView_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListViewExportIDX.KeyUp
        ' The keypad star key flips every item's check state rather than checking all. For
        ' example, items checked, unchecked, checked become unchecked, checked, unchecked.
        If e.KeyCode = Keys.Multiply Then
            ' The sender is cast to ListView, so this handler may only be attached to ListView
            ' controls.
            Dim lvw As ListView = CType(sender, ListView)
            For Each lvi As ListViewItem In lvw.Items
                lvi.Checked = Not lvi.Checked
            Next
        End If
    End Sub
    Private Sub ListViewDelete_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewDelete.SelectedIndexChanged

    End Sub

    Private Sub ListViewExportIDX_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewExportIDX.SelectedIndexChanged

    End Sub

    Private Sub ListViewCubes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewCubes.SelectedIndexChanged

    End Sub

    Private Sub ListViewImportIDX_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewImportIDX.SelectedIndexChanged

    End Sub
#End Region
End Class
