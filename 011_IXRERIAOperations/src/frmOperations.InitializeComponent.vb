' frmOperations' InitializeComponent (its fields are in frmOperations.Designer.vb and
' frmOperations.Controls.Designer.vb), the plainest layout that places the
' controls its code uses: task name and schedule on top, the action groups with their lists on the left,
' the Add/Remove/Up/Down buttons, the task tree on the right and the run buttons at the bottom.
' Controls that no code reads (the image lists of the lists and trees, Panel1, the other splitters,
' ToolTip1) are left out; list and tree items keep their task type in ImageIndex, so those controls get
' no image list (one would cut the index down to the number of images it holds).
Partial Class frmOperations

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PanelGlobalSettings = New System.Windows.Forms.Panel()
        Me.LabelTaskName = New System.Windows.Forms.Label()
        Me.ComboBoxTaskName = New System.Windows.Forms.ComboBox()
        Me.LabelRunSchedule = New System.Windows.Forms.Label()
        Me.ComboBoxHour = New System.Windows.Forms.ComboBox()
        Me.LabelTimeSeperator = New System.Windows.Forms.Label()
        Me.ComboBoxMinutes = New System.Windows.Forms.ComboBox()
        Me.LabelRepeatType = New System.Windows.Forms.Label()
        Me.ComboBoxRepeatType = New System.Windows.Forms.ComboBox()
        Me.LabelRepeatUnits = New System.Windows.Forms.Label()
        Me.ComboBoxRepeatUnits = New System.Windows.Forms.ComboBox()
        Me.LabelRepeatTimes = New System.Windows.Forms.Label()
        Me.ComboBoxRepeatTimes = New System.Windows.Forms.ComboBox()
        Me.lblCmdLine = New System.Windows.Forms.Label()
        Me.txtCmdLine = New System.Windows.Forms.TextBox()
        Me.btnCopy = New IXRERIA.UI.Buttons.GradientButton()
        Me.PanelActionButtons = New System.Windows.Forms.Panel()
        Me.ButtonRunScheduledTasks = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonRunCurrentTask = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonRunSelection = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonSaveTask = New IXRERIA.UI.Buttons.GradientButton()
        Me.ButtonClose = New IXRERIA.UI.Buttons.GradientButton()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.PanelOperations = New System.Windows.Forms.Panel()
        Me.PanelAllActions = New System.Windows.Forms.Panel()
        Me.GroupBoxType = New System.Windows.Forms.GroupBox()
        Me.RadioButtonUtilities = New System.Windows.Forms.RadioButton()
        Me.RadioButtonImportAll = New System.Windows.Forms.RadioButton()
        Me.RadioButtonImportIDX = New System.Windows.Forms.RadioButton()
        Me.RadioButtonExportIDX = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCubes = New System.Windows.Forms.RadioButton()
        Me.RadioButtonDeletes = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCheckUnassigned = New System.Windows.Forms.RadioButton()
        Me.RadioButtonRefreshXls = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCmdBat = New System.Windows.Forms.RadioButton()
        Me.RadioButtonFlatPlan = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSendMail = New System.Windows.Forms.RadioButton()
        Me.RadioButtonZipXls = New System.Windows.Forms.RadioButton()
        Me.RadioButtonPDFToExcel = New System.Windows.Forms.RadioButton()
        Me.RadioButtontikReports = New System.Windows.Forms.RadioButton()
        Me.RadioButtonExcelHeaders = New System.Windows.Forms.RadioButton()
        Me.PanelListHolder = New System.Windows.Forms.Panel()
        Me.ListViewUtilities = New System.Windows.Forms.ListView()
        Me.ListViewImportIDX = New System.Windows.Forms.ListView()
        Me.ListViewExportIDX = New System.Windows.Forms.ListView()
        Me.ListViewCubes = New System.Windows.Forms.ListView()
        Me.ListViewDelete = New System.Windows.Forms.ListView()
        Me.TreeViewCheckAccAct = New System.Windows.Forms.TreeView()
        Me.ListViewRefreshXls = New System.Windows.Forms.ListView()
        Me.ListViewRunCommand = New System.Windows.Forms.ListView()
        Me.ListViewFlatPlan = New System.Windows.Forms.ListView()
        Me.ListViewSendMail = New System.Windows.Forms.ListView()
        Me.ListViewZipExcel = New System.Windows.Forms.ListView()
        Me.ListViewPDFToExcel = New System.Windows.Forms.ListView()
        Me.ListViewTikReports = New System.Windows.Forms.ListView()
        Me.ListViewExcelHeaders = New System.Windows.Forms.ListView()
        Me.PanelImports = New System.Windows.Forms.Panel()
        Me.ListViewImportGlobal = New System.Windows.Forms.ListView()
        Me.Splitter5 = New System.Windows.Forms.Splitter()
        Me.PanelInnerImport = New System.Windows.Forms.Panel()
        Me.ListViewImportSubSet = New System.Windows.Forms.ListView()
        Me.PanelSplit = New System.Windows.Forms.Panel()
        Me.ButtonAdd = New System.Windows.Forms.Button()
        Me.ButtonRemove = New System.Windows.Forms.Button()
        Me.ButtonUp = New System.Windows.Forms.Button()
        Me.ButtonDown = New System.Windows.Forms.Button()
        Me.PanelTreeView = New System.Windows.Forms.Panel()
        Me.TreeViewSummary = New System.Windows.Forms.TreeView()
        Me.ImageListExcelHeaders = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.SuspendLayout()
        '
        'PanelGlobalSettings: task name, start time and repeat rule, command line
        '
        Me.LabelTaskName.Text = "Task Name"
        Me.LabelTaskName.SetBounds(8, 11, 80, 20)
        Me.ComboBoxTaskName.SetBounds(90, 8, 260, 21)
        Me.LabelRunSchedule.Text = "Run Schedule"
        Me.LabelRunSchedule.SetBounds(365, 11, 85, 20)
        Me.ComboBoxHour.Items.AddRange(Enumerable.Range(0, 24).Select(Function(i) CObj(i.ToString("00"))).ToArray())
        Me.ComboBoxHour.SetBounds(450, 8, 45, 21)
        Me.LabelTimeSeperator.Text = ":"
        Me.LabelTimeSeperator.SetBounds(497, 11, 10, 20)
        Me.ComboBoxMinutes.Items.AddRange(Enumerable.Range(0, 60).Select(Function(i) CObj(i.ToString("00"))).ToArray())
        Me.ComboBoxMinutes.SetBounds(508, 8, 45, 21)
        Me.LabelRepeatType.Text = "Repeat Type"
        Me.LabelRepeatType.SetBounds(8, 41, 80, 20)
        Me.ComboBoxRepeatType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxRepeatType.SetBounds(90, 38, 90, 21)
        Me.LabelRepeatUnits.Text = "Repeat Units"
        Me.LabelRepeatUnits.SetBounds(190, 41, 80, 20)
        Me.ComboBoxRepeatUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxRepeatUnits.SetBounds(270, 38, 80, 21)
        Me.LabelRepeatTimes.Text = "Repeat Times"
        Me.LabelRepeatTimes.SetBounds(365, 41, 85, 20)
        Me.ComboBoxRepeatTimes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxRepeatTimes.SetBounds(450, 38, 103, 21)
        Me.lblCmdLine.Text = "Command Line"
        Me.lblCmdLine.SetBounds(8, 71, 80, 20)
        Me.txtCmdLine.ReadOnly = True
        Me.txtCmdLine.SetBounds(90, 68, 660, 20)
        Me.txtCmdLine.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.btnCopy.Text = "Copy"
        Me.btnCopy.Enabled = False
        Me.btnCopy.SetBounds(760, 66, 80, 24)
        Me.btnCopy.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        ' The panel's width before its right-anchored controls are added, so that they keep their place.
        Me.PanelGlobalSettings.Width = 860
        Me.PanelGlobalSettings.Controls.AddRange(New System.Windows.Forms.Control() {Me.LabelTaskName, Me.ComboBoxTaskName, Me.LabelRunSchedule, Me.ComboBoxHour,
            Me.LabelTimeSeperator, Me.ComboBoxMinutes, Me.LabelRepeatType, Me.ComboBoxRepeatType, Me.LabelRepeatUnits, Me.ComboBoxRepeatUnits,
            Me.LabelRepeatTimes, Me.ComboBoxRepeatTimes, Me.lblCmdLine, Me.txtCmdLine, Me.btnCopy})
        Me.PanelGlobalSettings.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelGlobalSettings.Height = 96
        Me.PanelGlobalSettings.BackColor = System.Drawing.Color.Transparent
        '
        'PanelActionButtons: run and save buttons
        '
        Me.ButtonRunScheduledTasks.Text = "Run Scheduled Tasks"
        Me.ButtonRunScheduledTasks.SetBounds(8, 8, 150, 28)
        Me.ButtonRunCurrentTask.Text = "Run Current Task"
        Me.ButtonRunCurrentTask.SetBounds(166, 8, 150, 28)
        Me.ButtonRunSelection.Text = "Run Selection"
        Me.ButtonRunSelection.SetBounds(324, 8, 150, 28)
        Me.ButtonSaveTask.Text = "Save Task"
        Me.ButtonSaveTask.SetBounds(482, 8, 110, 28)
        Me.LinkLabel1.Tag = "Help"
        Me.LinkLabel1.Text = "Help"
        Me.LinkLabel1.SetBounds(600, 14, 120, 20)
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.SetBounds(760, 8, 80, 28)
        Me.ButtonClose.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        ' The panel's width before its right-anchored controls are added, so that they keep their place.
        Me.PanelActionButtons.Width = 860
        Me.PanelActionButtons.Controls.AddRange(New System.Windows.Forms.Control() {Me.ButtonRunScheduledTasks, Me.ButtonRunCurrentTask, Me.ButtonRunSelection,
            Me.ButtonSaveTask, Me.LinkLabel1, Me.ButtonClose})
        Me.PanelActionButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelActionButtons.Height = 44
        Me.PanelActionButtons.BackColor = System.Drawing.Color.Transparent
        '
        'GroupBoxType: one radio button an action group (docked top, last added on top)
        '
        Me.RadioButtonUtilities.Text = "Utilities"
        Me.RadioButtonUtilities.Checked = True
        Me.RadioButtonImportAll.Text = "Import Data"
        Me.RadioButtonImportIDX.Text = "Import IDX"
        Me.RadioButtonExportIDX.Text = "Export IDX"
        Me.RadioButtonCubes.Text = "Cubes"
        Me.RadioButtonDeletes.Text = "Deletes"
        Me.RadioButtonCheckUnassigned.Text = "Stop if Unassigned"
        Me.RadioButtonRefreshXls.Text = "Refresh Excel"
        Me.RadioButtonCmdBat.Tag = "Run Command"
        Me.RadioButtonFlatPlan.Tag = "Flat Plan"
        Me.RadioButtonSendMail.Tag = "Send Mail"
        Me.RadioButtonZipXls.Tag = "Zip Excel"
        Me.RadioButtonPDFToExcel.Tag = "PDF To Excel"
        Me.RadioButtontikReports.Text = "Tik Reports"
        Me.RadioButtonExcelHeaders.Tag = "Excel Headers"
        Me.GroupBoxType.Text = "Type"
        For Each rb As System.Windows.Forms.RadioButton In New System.Windows.Forms.RadioButton() {Me.RadioButtonExcelHeaders, Me.RadioButtontikReports,
                Me.RadioButtonPDFToExcel, Me.RadioButtonZipXls, Me.RadioButtonSendMail, Me.RadioButtonFlatPlan, Me.RadioButtonCmdBat, Me.RadioButtonRefreshXls,
                Me.RadioButtonCheckUnassigned, Me.RadioButtonDeletes, Me.RadioButtonCubes, Me.RadioButtonExportIDX, Me.RadioButtonImportIDX,
                Me.RadioButtonImportAll, Me.RadioButtonUtilities}
            rb.Dock = System.Windows.Forms.DockStyle.Top
            rb.Height = 22
            Me.GroupBoxType.Controls.Add(rb)
        Next
        Me.GroupBoxType.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBoxType.Width = 150
        Me.GroupBoxType.BackColor = System.Drawing.Color.Transparent
        '
        'PanelListHolder: the list of each group, one visible at a time (frmOperations.DockLists)
        '
        For Each lv As System.Windows.Forms.ListView In New System.Windows.Forms.ListView() {Me.ListViewUtilities, Me.ListViewImportIDX, Me.ListViewExportIDX,
                Me.ListViewCubes, Me.ListViewDelete, Me.ListViewRefreshXls, Me.ListViewRunCommand, Me.ListViewFlatPlan, Me.ListViewSendMail,
                Me.ListViewZipExcel, Me.ListViewPDFToExcel, Me.ListViewTikReports, Me.ListViewExcelHeaders, Me.ListViewImportGlobal, Me.ListViewImportSubSet}
            lv.CheckBoxes = True
            lv.HideSelection = False
            lv.View = System.Windows.Forms.View.List
        Next
        Me.ListViewImportGlobal.MultiSelect = False
        Me.ListViewImportGlobal.Dock = System.Windows.Forms.DockStyle.Top
        Me.ListViewImportGlobal.Height = 160
        Me.Splitter5.Dock = System.Windows.Forms.DockStyle.Top
        Me.ListViewImportSubSet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelInnerImport.Controls.Add(Me.ListViewImportSubSet)
        Me.PanelInnerImport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelImports.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelInnerImport, Me.Splitter5, Me.ListViewImportGlobal})
        Me.TreeViewCheckAccAct.CheckBoxes = True
        Me.PanelListHolder.Controls.AddRange(New System.Windows.Forms.Control() {Me.ListViewUtilities, Me.ListViewImportIDX, Me.ListViewExportIDX,
            Me.ListViewCubes, Me.ListViewDelete, Me.TreeViewCheckAccAct, Me.ListViewRefreshXls, Me.ListViewRunCommand, Me.ListViewFlatPlan,
            Me.ListViewSendMail, Me.ListViewZipExcel, Me.ListViewPDFToExcel, Me.ListViewTikReports, Me.ListViewExcelHeaders, Me.PanelImports})
        Me.PanelListHolder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelAllActions.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelListHolder, Me.GroupBoxType})
        Me.PanelAllActions.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelAllActions.Width = 440
        '
        'ImageListExcelHeaders: ListViewExcelHeaders' items use image 21 (blank placeholders)
        '
        Me.ImageListExcelHeaders.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListExcelHeaders.Images.AddStrip(New System.Drawing.Bitmap(16 * 22, 16))
        '
        'PanelSplit: moves the checked items into the task tree and orders it
        '
        Me.ButtonAdd.Text = ">"
        Me.ButtonAdd.SetBounds(6, 40, 36, 28)
        Me.ButtonRemove.Text = "<"
        Me.ButtonRemove.SetBounds(6, 76, 36, 28)
        Me.ButtonUp.Text = "Up"
        Me.ButtonUp.SetBounds(6, 140, 36, 28)
        Me.ButtonDown.Text = "Dn"
        Me.ButtonDown.SetBounds(6, 176, 36, 28)
        Me.PanelSplit.Controls.AddRange(New System.Windows.Forms.Control() {Me.ButtonAdd, Me.ButtonRemove, Me.ButtonUp, Me.ButtonDown})
        Me.PanelSplit.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelSplit.Width = 48
        Me.PanelSplit.BackColor = System.Drawing.Color.Transparent
        '
        'PanelTreeView: the operations of the current task
        '
        Me.TreeViewSummary.CheckBoxes = True
        Me.TreeViewSummary.HideSelection = False
        Me.TreeViewSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTreeView.Controls.Add(Me.TreeViewSummary)
        Me.PanelTreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelOperations.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelTreeView, Me.PanelSplit, Me.PanelAllActions})
        Me.PanelOperations.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelOperations.BackColor = System.Drawing.Color.Transparent
        '
        'frmOperations
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(860, 600)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelOperations, Me.PanelActionButtons, Me.PanelGlobalSettings})
        Me.CancelButton = Me.ButtonClose
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Operations"
        Me.ResumeLayout(False)
    End Sub
End Class
