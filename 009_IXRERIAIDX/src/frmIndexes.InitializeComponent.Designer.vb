Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports Xceed.Grid



Partial Public Class frmIndexes
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents SmartStatusBar1 As Xceed.SmartUI.Controls.StatusBar.SmartStatusBar
    Friend WithEvents Panel1 As Xceed.SmartUI.Controls.StatusBar.Panel
    Friend WithEvents SmartExplorerTaskPane1 As Xceed.SmartUI.Controls.ExplorerTaskPane.SmartExplorerTaskPane
    Friend WithEvents GroupData As Xceed.SmartUI.Controls.ExplorerTaskPane.Group
    Friend WithEvents TaskUpdate As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TaskDeleteRows As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TaskExportXL As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TaskPrint As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents GroupFilter As Xceed.SmartUI.Controls.ExplorerTaskPane.Group
    Friend WithEvents ComboBoxShowAll As Xceed.SmartUI.Controls.ToolBar.ComboBoxItem
    Friend WithEvents ComboBoxShowAdded As Xceed.SmartUI.Controls.ToolBar.ComboBoxItem
    Friend WithEvents ComboBoxShowUpdated As Xceed.SmartUI.Controls.ToolBar.ComboBoxItem
    Friend WithEvents ComboBoxModifiedOriginal As Xceed.SmartUI.Controls.ToolBar.ComboBoxItem
    Friend WithEvents ComboBoxShowDeleted As Xceed.SmartUI.Controls.ToolBar.ComboBoxItem
    Friend WithEvents ComboBoxItemOriginal As Xceed.SmartUI.Controls.ToolBar.ComboBoxItem
    Friend WithEvents TaskReturn As Xceed.SmartUI.Controls.OfficeTaskPane.Task
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TaskImportXL As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents SmartToolBar1 As Xceed.SmartUI.Controls.ToolBar.SmartToolBar
    Friend WithEvents MenuToolFile As Xceed.SmartUI.Controls.ToolBar.MenuTool
    Friend WithEvents MenuItemPrintPreview As Xceed.SmartUI.Controls.MenuBar.MenuItem
    Friend WithEvents MenuItemPrint As Xceed.SmartUI.Controls.MenuBar.MenuItem
    Friend WithEvents MenuToolView As Xceed.SmartUI.Controls.ToolBar.MenuTool
    Friend WithEvents MenuItemView As Xceed.SmartUI.Controls.MenuBar.MenuItem
    Friend WithEvents MenuToolSetttings As Xceed.SmartUI.Controls.ToolBar.MenuTool
    Friend WithEvents PopupMenuClearStatus As Xceed.SmartUI.Controls.MenuBar.PopupMenuItem
    Friend WithEvents MenuItemClearActStatus As Xceed.SmartUI.Controls.MenuBar.MenuItem
    Friend WithEvents MenuItemClearAccStatus As Xceed.SmartUI.Controls.MenuBar.MenuItem
    Friend WithEvents MenuItemAddStatusColor As Xceed.SmartUI.Controls.MenuBar.MenuItem
    Friend WithEvents ToolTest As Xceed.SmartUI.Controls.ToolBar.Tool
    Friend WithEvents MenuItemClearStatus As Xceed.SmartUI.Controls.MenuBar.MenuItem
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents BtnDesApplyFilter As System.Windows.Forms.Button
    Friend WithEvents ComboBoxObs As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxActX As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxAccX As System.Windows.Forms.ComboBox
    Friend WithEvents VisualGridElementStyle9 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle10 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents ColumnManagerAcc As Xceed.Grid.ColumnManagerRow
    Friend WithEvents VisualGridElementStyle1 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle2 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents GroupByRow2 As Xceed.Grid.GroupByRow
    Friend WithEvents VisualGridElementStyle5 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle6 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents ColumnManagerObsName As Xceed.Grid.ColumnManagerRow
    Friend WithEvents VisualGridElementStyle11 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle12 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents ColumnManagerAccX As Xceed.Grid.ColumnManagerRow
    Friend WithEvents VisualGridElementStyle7 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle8 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents ColumnManagerSg1 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents VisualGridElementStyle19 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle20 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents ColumnManagerSg2 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents VisualGridElementStyle17 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle18 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle13 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle14 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents ColumnManagerActx As Xceed.Grid.ColumnManagerRow
    Friend WithEvents VisualGridElementStyle15 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle16 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents ColumnManagerObs As Xceed.Grid.ColumnManagerRow
    Friend WithEvents GroupByRow9 As Xceed.Grid.GroupByRow
    Friend WithEvents ColumnManageFirma As Xceed.Grid.ColumnManagerRow
    Friend WithEvents GridControlFirma As Xceed.Grid.GridControl
    Friend WithEvents VisualGridElementStyle3 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents VisualGridElementStyle4 As Xceed.Grid.VisualGridElementStyle
    Friend WithEvents ToolSettings As Xceed.SmartUI.Controls.ToolBar.Tool
    Public WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Public WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents MenuItem2 As Xceed.SmartUI.Controls.MenuBar.MenuItem
    Friend WithEvents MenuItemIni As Xceed.SmartUI.Controls.MenuBar.MenuItem

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIndexes))
        Me.SmartStatusBar1 = New Xceed.SmartUI.Controls.StatusBar.SmartStatusBar(Me.components)
        Me.Panel1 = New Xceed.SmartUI.Controls.StatusBar.Panel("Panel1")
        Me.SmartExplorerTaskPane1 = New Xceed.SmartUI.Controls.ExplorerTaskPane.SmartExplorerTaskPane(Me.components)
        Me.GroupData = New Xceed.SmartUI.Controls.ExplorerTaskPane.Group("Data Edit")
        Me.TaskUpdate = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Update", 0)
        Me.TaskAddSSG3 = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Add SG#", 4)
        Me.TaskAddAccount = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Add Account", 4)
        Me.TaskAddRow = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Add", 4)
        Me.TaskDeleteRows = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Delete Rows", 3)
        Me.TaskRefresh = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Refresh", 5)
        Me.TaskReorderRank = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Reorder", 7)
        Me.TaskExportXL = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Export", 6)
        Me.TaskPrint = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("&Print")
        Me.GroupFilter = New Xceed.SmartUI.Controls.ExplorerTaskPane.Group("Filter")
        Me.ComboBoxToolFilterState = New Xceed.SmartUI.Controls.ToolBar.ComboBoxTool()
        Me.ComboBoxShowAll = New Xceed.SmartUI.Controls.ToolBar.ComboBoxItem("[All]")
        Me.ComboBoxShowAdded = New Xceed.SmartUI.Controls.ToolBar.ComboBoxItem("Added")
        Me.ComboBoxShowUpdated = New Xceed.SmartUI.Controls.ToolBar.ComboBoxItem("Modified")
        Me.ComboBoxModifiedOriginal = New Xceed.SmartUI.Controls.ToolBar.ComboBoxItem("Modified Original")
        Me.ComboBoxShowDeleted = New Xceed.SmartUI.Controls.ToolBar.ComboBoxItem("Deleted")
        Me.ComboBoxItemOriginal = New Xceed.SmartUI.Controls.ToolBar.ComboBoxItem("Original")
        Me.ComboBoxItemUnchanged = New Xceed.SmartUI.Controls.ToolBar.ComboBoxItem("Unchanged")
        Me.TaskReturn = New Xceed.SmartUI.Controls.OfficeTaskPane.Task("Return", 1)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TaskImportXL = New Xceed.SmartUI.Controls.ExplorerTaskPane.Task("Import")
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.SmartToolBar1 = New Xceed.SmartUI.Controls.ToolBar.SmartToolBar(Me.components)
        Me.MenuToolFile = New Xceed.SmartUI.Controls.ToolBar.MenuTool("&File")
        Me.MenuItemPrintPreview = New Xceed.SmartUI.Controls.MenuBar.MenuItem("Print Pre&view")
        Me.MenuItemPrint = New Xceed.SmartUI.Controls.MenuBar.MenuItem("&Print")
        Me.MenuToolView = New Xceed.SmartUI.Controls.ToolBar.MenuTool("&View")
        Me.MenuItemView = New Xceed.SmartUI.Controls.MenuBar.MenuItem("&Full View (F11)")
        Me.MenuToolSetttings = New Xceed.SmartUI.Controls.ToolBar.MenuTool("Setttings")
        Me.PopupMenuClearStatus = New Xceed.SmartUI.Controls.MenuBar.PopupMenuItem("Clear Status")
        Me.MenuItemClearActStatus = New Xceed.SmartUI.Controls.MenuBar.MenuItem("Reset Activity Status")
        Me.MenuItemClearAccStatus = New Xceed.SmartUI.Controls.MenuBar.MenuItem("Reset Account Status")
        Me.MenuItemAddStatusColor = New Xceed.SmartUI.Controls.MenuBar.MenuItem("Color Status")
        Me.ToolLoadAccounts = New Xceed.SmartUI.Controls.ToolBar.Tool("Load dsIDX")
        Me.ToolTest = New Xceed.SmartUI.Controls.ToolBar.Tool("ToolTest")
        Me.MenuItemClearStatus = New Xceed.SmartUI.Controls.MenuBar.MenuItem("Reset Status")
        Me.Tool1 = New Xceed.SmartUI.Controls.ToolBar.Tool("Tool1")
        Me.Tool2 = New Xceed.SmartUI.Controls.ToolBar.Tool("Tool2")
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.BtnDesApplyFilter = New System.Windows.Forms.Button()
        Me.BtnFilter = New System.Windows.Forms.Button()
        Me.txtFilter = New System.Windows.Forms.TextBox()
        Me.ComboBoxEditCell1 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxObs = New System.Windows.Forms.ComboBox()
        Me.ComboBoxActX = New System.Windows.Forms.ComboBox()
        Me.ComboBoxAccX = New System.Windows.Forms.ComboBox()
        Me.GridControlAcc = New Xceed.Grid.GridControl()
        Me.dataRowAcc = New Xceed.Grid.DataRow()
        Me.VisualGridElementStyle9 = New Xceed.Grid.VisualGridElementStyle()
        Me.VisualGridElementStyle10 = New Xceed.Grid.VisualGridElementStyle()
        Me.GroupByRow1 = New Xceed.Grid.GroupByRow()
        Me.ColumnManagerAcc = New Xceed.Grid.ColumnManagerRow()
        Me.SmartTabStrip1 = New Xceed.SmartUI.Controls.TabStrip.SmartTabStrip(Me.components)
        Me.TabAccXs = New Xceed.SmartUI.Controls.TabStrip.Tab("General Ledger Dimension")
        Me.TabSG1s = New Xceed.SmartUI.Controls.TabStrip.Tab("GLD-L1")
        Me.TabSG2s = New Xceed.SmartUI.Controls.TabStrip.Tab("GLD-L2")
        Me.TabSG3s = New Xceed.SmartUI.Controls.TabStrip.Tab("GLD-L3")
        Me.TabAccounts = New Xceed.SmartUI.Controls.TabStrip.Tab("Account Level")
        Me.TabActXs = New Xceed.SmartUI.Controls.TabStrip.Tab("Dimensions Names")
        Me.TabObsNames = New Xceed.SmartUI.Controls.TabStrip.Tab("Hierarchy Names")
        Me.TabObs = New Xceed.SmartUI.Controls.TabStrip.Tab("Hierarchy")
        Me.TabActivities = New Xceed.SmartUI.Controls.TabStrip.Tab("Leaf Level")
        Me.TabFirma = New Xceed.SmartUI.Controls.TabStrip.Tab("Company")
        Me.GridControlAct = New Xceed.Grid.GridControl()
        Me.dataRowActivities = New Xceed.Grid.DataRow()
        Me.VisualGridElementStyle1 = New Xceed.Grid.VisualGridElementStyle()
        Me.VisualGridElementStyle2 = New Xceed.Grid.VisualGridElementStyle()
        Me.GroupByRow2 = New Xceed.Grid.GroupByRow()
        Me.ColumnManagerAct = New Xceed.Grid.ColumnManagerRow()
        Me.GridControlObsNames = New Xceed.Grid.GridControl()
        Me.dataRowObsName = New Xceed.Grid.DataRow()
        Me.VisualGridElementStyle5 = New Xceed.Grid.VisualGridElementStyle()
        Me.VisualGridElementStyle6 = New Xceed.Grid.VisualGridElementStyle()
        Me.ColumnManagerObsName = New Xceed.Grid.ColumnManagerRow()
        Me.InsertionRowObsNames = New Xceed.Grid.InsertionRow()
        Me.GridControlAccXs = New Xceed.Grid.GridControl()
        Me.dataRowAccXs = New Xceed.Grid.DataRow()
        Me.VisualGridElementStyle11 = New Xceed.Grid.VisualGridElementStyle()
        Me.VisualGridElementStyle12 = New Xceed.Grid.VisualGridElementStyle()
        Me.GroupByRow4 = New Xceed.Grid.GroupByRow()
        Me.ColumnManagerAccX = New Xceed.Grid.ColumnManagerRow()
        Me.GridControlSG1s = New Xceed.Grid.GridControl()
        Me.dataRowSG1 = New Xceed.Grid.DataRow()
        Me.VisualGridElementStyle7 = New Xceed.Grid.VisualGridElementStyle()
        Me.VisualGridElementStyle8 = New Xceed.Grid.VisualGridElementStyle()
        Me.GroupByRow5 = New Xceed.Grid.GroupByRow()
        Me.ColumnManagerSg1 = New Xceed.Grid.ColumnManagerRow()
        Me.GridControlSG2s = New Xceed.Grid.GridControl()
        Me.dataRowSG2 = New Xceed.Grid.DataRow()
        Me.VisualGridElementStyle19 = New Xceed.Grid.VisualGridElementStyle()
        Me.VisualGridElementStyle20 = New Xceed.Grid.VisualGridElementStyle()
        Me.GroupByRow6 = New Xceed.Grid.GroupByRow()
        Me.ColumnManagerSg2 = New Xceed.Grid.ColumnManagerRow()
        Me.GridControlSG3s = New Xceed.Grid.GridControl()
        Me.dataRowSG3 = New Xceed.Grid.DataRow()
        Me.VisualGridElementStyle17 = New Xceed.Grid.VisualGridElementStyle()
        Me.VisualGridElementStyle18 = New Xceed.Grid.VisualGridElementStyle()
        Me.ColumnManagerRow7 = New Xceed.Grid.ColumnManagerRow()
        Me.GridControlActX = New Xceed.Grid.GridControl()
        Me.dataRowActX = New Xceed.Grid.DataRow()
        Me.VisualGridElementStyle13 = New Xceed.Grid.VisualGridElementStyle()
        Me.VisualGridElementStyle14 = New Xceed.Grid.VisualGridElementStyle()
        Me.GroupByRow8 = New Xceed.Grid.GroupByRow()
        Me.ColumnManagerActx = New Xceed.Grid.ColumnManagerRow()
        Me.GridControlObs = New Xceed.Grid.GridControl()
        Me.dataRowObs = New Xceed.Grid.DataRow()
        Me.VisualGridElementStyle15 = New Xceed.Grid.VisualGridElementStyle()
        Me.VisualGridElementStyle16 = New Xceed.Grid.VisualGridElementStyle()
        Me.GroupByRowObs = New Xceed.Grid.GroupByRow()
        Me.ColumnManagerObs = New Xceed.Grid.ColumnManagerRow()
        Me.InsertionRowObs = New Xceed.Grid.InsertionRow()
        Me.GroupByRow9 = New Xceed.Grid.GroupByRow()
        Me.ColumnManageFirma = New Xceed.Grid.ColumnManagerRow()
        Me.GridControlFirma = New Xceed.Grid.GridControl()
        Me.VisualGridElementStyle3 = New Xceed.Grid.VisualGridElementStyle()
        Me.VisualGridElementStyle4 = New Xceed.Grid.VisualGridElementStyle()
        Me.ToolSettings = New Xceed.SmartUI.Controls.ToolBar.Tool("ToolSettings")
        Me.MenuItem2 = New Xceed.SmartUI.Controls.MenuBar.MenuItem("MenuItem2")
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProv = New System.Windows.Forms.HelpProvider()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.MenuItemIni = New Xceed.SmartUI.Controls.MenuBar.MenuItem("Ini Form")
        CType(Me.SmartStatusBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SmartExplorerTaskPane1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SmartToolBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.GridControlAcc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowAcc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerAcc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SmartTabStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlAct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowActivities, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerAct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlObsNames, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowObsName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerObsName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InsertionRowObsNames, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlAccXs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowAccXs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerAccX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlSG1s, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowSG1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerSg1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlSG2s, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowSG2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerSg2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlSG3s, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowSG3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerRow7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlActX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowActX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerActx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlObs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataRowObs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManagerObs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InsertionRowObs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnManageFirma, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlFirma, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SmartStatusBar1
        '
        Me.SmartStatusBar1.BackColor = System.Drawing.Color.Snow
        Me.SmartStatusBar1.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.Panel1})
        Me.SmartStatusBar1.Location = New System.Drawing.Point(152, 351)
        Me.SmartStatusBar1.Name = "SmartStatusBar1"
        Me.SmartStatusBar1.Size = New System.Drawing.Size(680, 23)
        Me.SmartStatusBar1.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Text = "Panel1"
        '
        'SmartExplorerTaskPane1
        '
        Me.SmartExplorerTaskPane1.BackColor = System.Drawing.Color.White
        Me.SmartExplorerTaskPane1.Cursor = System.Windows.Forms.Cursors.Default
        Me.SmartExplorerTaskPane1.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.GroupData, Me.GroupFilter, Me.TaskReturn})
        Me.SmartExplorerTaskPane1.ItemsImageList = Me.ImageList1
        Me.SmartExplorerTaskPane1.Location = New System.Drawing.Point(0, 0)
        Me.SmartExplorerTaskPane1.Name = "SmartExplorerTaskPane1"
        Me.SmartExplorerTaskPane1.Size = New System.Drawing.Size(152, 374)
        Me.SmartExplorerTaskPane1.TabIndex = 4
        Me.SmartExplorerTaskPane1.Text = "SmartExplorerTaskPane1"
        Me.SmartExplorerTaskPane1.UIStyle = CType(3, Xceed.SmartUI.UIStyle.UIStyle)
        '
        'GroupData
        '
        Me.GroupData.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.TaskUpdate, Me.TaskAddSSG3, Me.TaskAddAccount, Me.TaskAddRow, Me.TaskDeleteRows, Me.TaskRefresh, Me.TaskReorderRank, Me.TaskExportXL, Me.TaskPrint})
        Me.GroupData.Name = "GroupData"
        Me.GroupData.Text = "Data Edit"
        '
        'TaskUpdate
        '
        Me.TaskUpdate.ImageIndex = 0
        Me.TaskUpdate.Name = "TaskUpdate"
        Me.TaskUpdate.Tag = "Update"
        Me.TaskUpdate.Text = "Update"
        '
        'TaskAddSSG3
        '
        Me.TaskAddSSG3.ImageIndex = 4
        Me.TaskAddSSG3.Name = "TaskAddSSG3"
        Me.TaskAddSSG3.Tag = "Add SG#"
        Me.TaskAddSSG3.Text = "Add SG#"
        '
        'TaskAddAccount
        '
        Me.TaskAddAccount.ImageIndex = 4
        Me.TaskAddAccount.Name = "TaskAddAccount"
        Me.TaskAddAccount.Tag = "Add Account"
        Me.TaskAddAccount.Text = "Add Account"
        '
        'TaskAddRow
        '
        Me.TaskAddRow.ImageIndex = 4
        Me.TaskAddRow.Name = "TaskAddRow"
        Me.TaskAddRow.Text = "Add"
        '
        'TaskDeleteRows
        '
        Me.TaskDeleteRows.ImageIndex = 3
        Me.TaskDeleteRows.Name = "TaskDeleteRows"
        Me.TaskDeleteRows.Tag = "Delete Rows"
        Me.TaskDeleteRows.Text = "Delete Rows"
        '
        'TaskRefresh
        '
        Me.TaskRefresh.ImageIndex = 5
        Me.TaskRefresh.Name = "TaskRefresh"
        Me.TaskRefresh.Tag = "Refresh"
        Me.TaskRefresh.Text = "Refresh"
        '
        'TaskReorderRank
        '
        Me.TaskReorderRank.ImageIndex = 7
        Me.TaskReorderRank.Name = "TaskReorderRank"
        Me.TaskReorderRank.Text = "Reorder"
        '
        'TaskExportXL
        '
        Me.TaskExportXL.ImageIndex = 6
        Me.TaskExportXL.Name = "TaskExportXL"
        Me.TaskExportXL.Text = "Export"
        Me.TaskExportXL.Visible = False
        '
        'TaskPrint
        '
        Me.TaskPrint.Name = "TaskPrint"
        Me.TaskPrint.Text = "&Print"
        '
        'GroupFilter
        '
        Me.GroupFilter.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.ComboBoxToolFilterState})
        Me.GroupFilter.Name = "GroupFilter"
        Me.GroupFilter.Text = "Filter"
        '
        'ComboBoxToolFilterState
        '
        Me.ComboBoxToolFilterState.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.ComboBoxShowAll, Me.ComboBoxShowAdded, Me.ComboBoxShowUpdated, Me.ComboBoxModifiedOriginal, Me.ComboBoxShowDeleted, Me.ComboBoxItemOriginal, Me.ComboBoxItemUnchanged})
        Me.ComboBoxToolFilterState.Name = "ComboBoxToolFilterState"
        '
        'ComboBoxShowAll
        '
        Me.ComboBoxShowAll.Name = "ComboBoxShowAll"
        Me.ComboBoxShowAll.Text = "[All]"
        '
        'ComboBoxShowAdded
        '
        Me.ComboBoxShowAdded.Name = "ComboBoxShowAdded"
        Me.ComboBoxShowAdded.Text = "Added"
        '
        'ComboBoxShowUpdated
        '
        Me.ComboBoxShowUpdated.Name = "ComboBoxShowUpdated"
        Me.ComboBoxShowUpdated.Text = "Modified"
        '
        'ComboBoxModifiedOriginal
        '
        Me.ComboBoxModifiedOriginal.Name = "ComboBoxModifiedOriginal"
        Me.ComboBoxModifiedOriginal.Text = "Modified Original"
        '
        'ComboBoxShowDeleted
        '
        Me.ComboBoxShowDeleted.Name = "ComboBoxShowDeleted"
        Me.ComboBoxShowDeleted.Text = "Deleted"
        '
        'ComboBoxItemOriginal
        '
        Me.ComboBoxItemOriginal.Name = "ComboBoxItemOriginal"
        Me.ComboBoxItemOriginal.Text = "Original"
        '
        'ComboBoxItemUnchanged
        '
        Me.ComboBoxItemUnchanged.Name = "ComboBoxItemUnchanged"
        Me.ComboBoxItemUnchanged.Text = "Unchanged"
        '
        'TaskReturn
        '
        Me.TaskReturn.ImageIndex = 1
        Me.TaskReturn.Name = "TaskReturn"
        Me.TaskReturn.Tag = "Return"
        Me.TaskReturn.Text = "Return"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        Me.ImageList1.Images.SetKeyName(7, "")
        '
        'TaskImportXL
        '
        Me.TaskImportXL.Name = "TaskImportXL"
        Me.TaskImportXL.Text = "Import"
        Me.TaskImportXL.Visible = False
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(152, 59)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 271)
        Me.Splitter1.TabIndex = 3
        Me.Splitter1.TabStop = False
        '
        'SmartToolBar1
        '
        Me.SmartToolBar1.BackColor = System.Drawing.Color.GhostWhite
        Me.SmartToolBar1.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.MenuToolFile, Me.MenuToolView, Me.MenuToolSetttings, Me.ToolLoadAccounts, Me.ToolTest})
        Me.SmartToolBar1.Location = New System.Drawing.Point(152, 0)
        Me.SmartToolBar1.Name = "SmartToolBar1"
        Me.SmartToolBar1.Size = New System.Drawing.Size(680, 26)
        Me.SmartToolBar1.TabIndex = 2
        Me.SmartToolBar1.Text = "SmartToolBar1"
        '
        'MenuToolFile
        '
        Me.MenuToolFile.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.MenuItemPrintPreview, Me.MenuItemPrint})
        Me.MenuToolFile.Name = "MenuToolFile"
        Me.MenuToolFile.Text = "&File"
        '
        'MenuItemPrintPreview
        '
        Me.MenuItemPrintPreview.Name = "MenuItemPrintPreview"
        Me.MenuItemPrintPreview.Text = "Print Pre&view"
        '
        'MenuItemPrint
        '
        Me.MenuItemPrint.Name = "MenuItemPrint"
        Me.MenuItemPrint.Text = "&Print"
        Me.MenuItemPrint.Visible = False
        '
        'MenuToolView
        '
        Me.MenuToolView.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.MenuItemView})
        Me.MenuToolView.Name = "MenuToolView"
        Me.MenuToolView.Text = "&View"
        '
        'MenuItemView
        '
        Me.MenuItemView.Name = "MenuItemView"
        Me.MenuItemView.Text = "&Full View (F11)"
        '
        'MenuToolSetttings
        '
        Me.MenuToolSetttings.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.PopupMenuClearStatus, Me.MenuItemAddStatusColor, Me.MenuItemIni})
        Me.MenuToolSetttings.Name = "MenuToolSetttings"
        Me.MenuToolSetttings.Text = "Setttings"
        '
        'PopupMenuClearStatus
        '
        Me.PopupMenuClearStatus.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.MenuItemClearActStatus, Me.MenuItemClearAccStatus})
        Me.PopupMenuClearStatus.Name = "PopupMenuClearStatus"
        Me.PopupMenuClearStatus.Text = "Clear Status"
        '
        'MenuItemClearActStatus
        '
        Me.MenuItemClearActStatus.Name = "MenuItemClearActStatus"
        Me.MenuItemClearActStatus.Text = "Reset Activity Status"
        '
        'MenuItemClearAccStatus
        '
        Me.MenuItemClearAccStatus.Name = "MenuItemClearAccStatus"
        Me.MenuItemClearAccStatus.Text = "Reset Account Status"
        '
        'MenuItemAddStatusColor
        '
        Me.MenuItemAddStatusColor.Name = "MenuItemAddStatusColor"
        Me.MenuItemAddStatusColor.Text = "Color Status"
        '
        'ToolLoadAccounts
        '
        Me.ToolLoadAccounts.Name = "ToolLoadAccounts"
        Me.ToolLoadAccounts.Text = "Load dsIDX"
        Me.ToolLoadAccounts.Visible = False
        '
        'ToolTest
        '
        Me.ToolTest.Name = "ToolTest"
        Me.ToolTest.Text = "ToolTest"
        Me.ToolTest.Visible = False
        '
        'MenuItemClearStatus
        '
        Me.MenuItemClearStatus.Name = "MenuItemClearStatus"
        Me.MenuItemClearStatus.Text = "Reset Status"
        '
        'Tool1
        '
        Me.Tool1.Name = "Tool1"
        Me.Tool1.Text = "Tool1"
        Me.Tool1.Visible = False
        '
        'Tool2
        '
        Me.Tool2.Name = "Tool2"
        Me.Tool2.Text = "Tool2"
        Me.Tool2.Visible = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "RTL"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.BtnDesApplyFilter)
        Me.Panel2.Controls.Add(Me.BtnFilter)
        Me.Panel2.Controls.Add(Me.txtFilter)
        Me.Panel2.Controls.Add(Me.ComboBoxEditCell1)
        Me.Panel2.Controls.Add(Me.ComboBoxObs)
        Me.Panel2.Controls.Add(Me.ComboBoxActX)
        Me.Panel2.Controls.Add(Me.ComboBoxAccX)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(152, 26)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(680, 33)
        Me.Panel2.TabIndex = 6
        '
        'BtnDesApplyFilter
        '
        Me.BtnDesApplyFilter.Image = CType(resources.GetObject("BtnDesApplyFilter.Image"), System.Drawing.Image)
        Me.BtnDesApplyFilter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnDesApplyFilter.Location = New System.Drawing.Point(600, 8)
        Me.BtnDesApplyFilter.Name = "BtnDesApplyFilter"
        Me.BtnDesApplyFilter.Size = New System.Drawing.Size(40, 24)
        Me.BtnDesApplyFilter.TabIndex = 6
        '
        'BtnFilter
        '
        Me.BtnFilter.Image = CType(resources.GetObject("BtnFilter.Image"), System.Drawing.Image)
        Me.BtnFilter.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnFilter.Location = New System.Drawing.Point(560, 8)
        Me.BtnFilter.Name = "BtnFilter"
        Me.BtnFilter.Size = New System.Drawing.Size(40, 24)
        Me.BtnFilter.TabIndex = 5
        '
        'txtFilter
        '
        Me.txtFilter.Location = New System.Drawing.Point(456, 8)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(100, 20)
        Me.txtFilter.TabIndex = 4
        '
        'ComboBoxEditCell1
        '
        Me.ComboBoxEditCell1.DisplayMember = "AccCode"
        Me.ComboBoxEditCell1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxEditCell1.Location = New System.Drawing.Point(344, 8)
        Me.ComboBoxEditCell1.Name = "ComboBoxEditCell1"
        Me.ComboBoxEditCell1.Size = New System.Drawing.Size(104, 21)
        Me.ComboBoxEditCell1.TabIndex = 3
        Me.ComboBoxEditCell1.Visible = False
        '
        'ComboBoxObs
        '
        Me.ComboBoxObs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxObs.Location = New System.Drawing.Point(236, 8)
        Me.ComboBoxObs.Name = "ComboBoxObs"
        Me.ComboBoxObs.Size = New System.Drawing.Size(104, 21)
        Me.ComboBoxObs.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.ComboBoxObs, "Obs Name")
        '
        'ComboBoxActX
        '
        Me.ComboBoxActX.DisplayMember = "tblIDXActX.ID_ActX"
        Me.ComboBoxActX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxActX.Location = New System.Drawing.Point(122, 8)
        Me.ComboBoxActX.Name = "ComboBoxActX"
        Me.ComboBoxActX.Size = New System.Drawing.Size(104, 21)
        Me.ComboBoxActX.TabIndex = 1
        Me.ComboBoxActX.ValueMember = "tblIDXActX.ID_ActX"
        '
        'ComboBoxAccX
        '
        Me.ComboBoxAccX.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxAccX.Location = New System.Drawing.Point(8, 8)
        Me.ComboBoxAccX.Name = "ComboBoxAccX"
        Me.ComboBoxAccX.Size = New System.Drawing.Size(104, 21)
        Me.ComboBoxAccX.TabIndex = 0
        '
        'GridControlAcc
        '
        Me.GridControlAcc.BackColor = System.Drawing.Color.FromArgb(235, 240, 246)
        Me.GridControlAcc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridControlAcc.DataRowTemplate = Me.dataRowAcc
        Me.GridControlAcc.DataRowTemplateStyles.Add(Me.VisualGridElementStyle9)
        Me.GridControlAcc.DataRowTemplateStyles.Add(Me.VisualGridElementStyle10)
        Me.GridControlAcc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlAcc.FixedHeaderRows.Add(Me.GroupByRow1)
        Me.GridControlAcc.FixedHeaderRows.Add(Me.ColumnManagerAcc)
        Me.GridControlAcc.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridControlAcc.ForeColor = System.Drawing.Color.Black
        Me.GridControlAcc.GridLineColor = System.Drawing.Color.FromArgb(235, 240, 246)
        Me.GridControlAcc.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridControlAcc.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridControlAcc.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridControlAcc.Location = New System.Drawing.Point(152, 59)
        Me.GridControlAcc.Name = "GridControlAcc"
        Me.GridControlAcc.RowSelectorPane.AllowDrop = True
        Me.GridControlAcc.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridControlAcc.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridControlAcc.SelectionForeColor = System.Drawing.Color.White
        Me.GridControlAcc.Size = New System.Drawing.Size(680, 271)
        Me.GridControlAcc.TabIndex = 7
        Me.GridControlAcc.UIStyle = CType(1, Xceed.UI.UIStyle)
        '
        'VisualGridElementStyle9
        '
        Me.VisualGridElementStyle9.BackColor = System.Drawing.Color.PowderBlue
        '
        'VisualGridElementStyle10
        '
        Me.VisualGridElementStyle10.BackColor = System.Drawing.Color.FromArgb(195, 231, 236)
        '
        'GroupByRow1
        '
        Me.GroupByRow1.BackColor = System.Drawing.Color.LightSlateGray
        Me.GroupByRow1.CellBackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupByRow1.CellFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GroupByRow1.CellLayout = CType(1, Xceed.Grid.GroupByCellLayout)
        '
        'ColumnManagerAcc
        '
        Me.ColumnManagerAcc.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerAcc.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ColumnManagerAcc.HorizontalAlignment = CType(1, Xceed.Grid.HorizontalAlignment)
        '
        'SmartTabStrip1
        '
        Me.SmartTabStrip1.BackColor = System.Drawing.Color.GhostWhite
        Me.SmartTabStrip1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.SmartTabStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.HelpProv.SetHelpKeyword(Me.SmartTabStrip1, "Main12210")
        Me.HelpProv.SetHelpNavigator(Me.SmartTabStrip1, System.Windows.Forms.HelpNavigator.Topic)
        Me.SmartTabStrip1.Items.AddRange(New Xceed.SmartUI.SmartItem() {Me.TabAccXs, Me.TabSG1s, Me.TabSG2s, Me.TabSG3s, Me.TabAccounts, Me.TabActXs, Me.TabObsNames, Me.TabObs, Me.TabActivities, Me.TabFirma})
        Me.SmartTabStrip1.Location = New System.Drawing.Point(152, 330)
        Me.SmartTabStrip1.Name = "SmartTabStrip1"
        Me.HelpProv.SetShowHelp(Me.SmartTabStrip1, True)
        Me.SmartTabStrip1.Size = New System.Drawing.Size(680, 21)
        Me.SmartTabStrip1.TabIndex = 8
        Me.SmartTabStrip1.Text = "SmartTabStrip1"
        '
        'TabAccXs
        '
        Me.TabAccXs.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TabAccXs.FitWidthToLayout = True
        Me.TabAccXs.Name = "TabAccXs"
        Me.TabAccXs.OverForeColor = System.Drawing.Color.Red
        Me.TabAccXs.Text = "General Ledger Dimension"
        '
        'TabSG1s
        '
        Me.TabSG1s.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TabSG1s.Name = "TabSG1s"
        Me.TabSG1s.OverForeColor = System.Drawing.Color.Red
        Me.TabSG1s.Text = "GLD-L1"
        '
        'TabSG2s
        '
        Me.TabSG2s.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TabSG2s.Name = "TabSG2s"
        Me.TabSG2s.OverForeColor = System.Drawing.Color.Red
        Me.TabSG2s.Text = "GLD-L2"
        '
        'TabSG3s
        '
        Me.TabSG3s.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TabSG3s.Name = "TabSG3s"
        Me.TabSG3s.OverForeColor = System.Drawing.Color.Red
        Me.TabSG3s.Text = "GLD-L3"
        '
        'TabAccounts
        '
        Me.TabAccounts.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TabAccounts.Name = "TabAccounts"
        Me.TabAccounts.OverForeColor = System.Drawing.Color.Red
        Me.TabAccounts.Text = "Account Level"
        '
        'TabActXs
        '
        Me.TabActXs.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TabActXs.Name = "TabActXs"
        Me.TabActXs.OverForeColor = System.Drawing.Color.Blue
        Me.TabActXs.Text = "Dimensions Names"
        '
        'TabObsNames
        '
        Me.TabObsNames.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TabObsNames.Name = "TabObsNames"
        Me.TabObsNames.OverForeColor = System.Drawing.Color.Blue
        Me.TabObsNames.Text = "Hierarchy Names"
        '
        'TabObs
        '
        Me.TabObs.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TabObs.Name = "TabObs"
        Me.TabObs.OverForeColor = System.Drawing.Color.Blue
        Me.TabObs.Text = "Hierarchy"
        '
        'TabActivities
        '
        Me.TabActivities.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TabActivities.Name = "TabActivities"
        Me.TabActivities.OverForeColor = System.Drawing.Color.Blue
        Me.TabActivities.Text = "Leaf Level"
        '
        'TabFirma
        '
        Me.TabFirma.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TabFirma.Name = "TabFirma"
        Me.TabFirma.OverForeColor = System.Drawing.Color.Green
        Me.TabFirma.Text = "Company"
        '
        'GridControlAct
        '
        Me.GridControlAct.BackColor = System.Drawing.Color.FromArgb(235, 240, 246)
        Me.GridControlAct.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridControlAct.DataRowTemplate = Me.dataRowActivities
        Me.GridControlAct.DataRowTemplateStyles.Add(Me.VisualGridElementStyle1)
        Me.GridControlAct.DataRowTemplateStyles.Add(Me.VisualGridElementStyle2)
        Me.GridControlAct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlAct.FixedHeaderRows.Add(Me.GroupByRow2)
        Me.GridControlAct.FixedHeaderRows.Add(Me.ColumnManagerAct)
        Me.GridControlAct.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridControlAct.ForeColor = System.Drawing.Color.Black
        Me.GridControlAct.GridLineColor = System.Drawing.Color.FromArgb(235, 240, 246)
        Me.GridControlAct.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridControlAct.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridControlAct.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridControlAct.Location = New System.Drawing.Point(155, 59)
        Me.GridControlAct.Name = "GridControlAct"
        Me.GridControlAct.RowSelectorPane.AllowDrop = True
        Me.GridControlAct.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridControlAct.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridControlAct.SelectionForeColor = System.Drawing.Color.White
        Me.GridControlAct.SingleClickEdit = True
        Me.GridControlAct.Size = New System.Drawing.Size(677, 271)
        Me.GridControlAct.TabIndex = 9
        Me.GridControlAct.UIStyle = CType(1, Xceed.UI.UIStyle)
        '
        'VisualGridElementStyle1
        '
        Me.VisualGridElementStyle1.BackColor = System.Drawing.Color.PowderBlue
        '
        'VisualGridElementStyle2
        '
        Me.VisualGridElementStyle2.BackColor = System.Drawing.Color.FromArgb(195, 231, 236)
        '
        'GroupByRow2
        '
        Me.GroupByRow2.BackColor = System.Drawing.Color.LightSlateGray
        Me.GroupByRow2.CellBackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupByRow2.CellFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GroupByRow2.CellLayout = CType(1, Xceed.Grid.GroupByCellLayout)
        '
        'ColumnManagerAct
        '
        Me.ColumnManagerAct.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerAct.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ColumnManagerAct.HorizontalAlignment = CType(1, Xceed.Grid.HorizontalAlignment)
        '
        'GridControlObsNames
        '
        Me.GridControlObsNames.BackColor = System.Drawing.Color.FromArgb(235, 240, 246)
        Me.GridControlObsNames.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridControlObsNames.DataRowTemplate = Me.dataRowObsName
        Me.GridControlObsNames.DataRowTemplateStyles.Add(Me.VisualGridElementStyle5)
        Me.GridControlObsNames.DataRowTemplateStyles.Add(Me.VisualGridElementStyle6)
        Me.GridControlObsNames.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlObsNames.FixedHeaderRows.Add(Me.ColumnManagerObsName)
        Me.GridControlObsNames.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridControlObsNames.FooterRows.Add(Me.InsertionRowObsNames)
        Me.GridControlObsNames.ForeColor = System.Drawing.Color.Black
        Me.GridControlObsNames.GridLineColor = System.Drawing.Color.FromArgb(235, 240, 246)
        Me.GridControlObsNames.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridControlObsNames.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridControlObsNames.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridControlObsNames.Location = New System.Drawing.Point(152, 59)
        Me.GridControlObsNames.Name = "GridControlObsNames"
        Me.GridControlObsNames.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridControlObsNames.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridControlObsNames.SelectionForeColor = System.Drawing.Color.White
        Me.GridControlObsNames.Size = New System.Drawing.Size(680, 271)
        Me.GridControlObsNames.TabIndex = 10
        Me.GridControlObsNames.UIStyle = CType(1, Xceed.UI.UIStyle)
        '
        'VisualGridElementStyle5
        '
        Me.VisualGridElementStyle5.BackColor = System.Drawing.Color.PowderBlue
        '
        'VisualGridElementStyle6
        '
        Me.VisualGridElementStyle6.BackColor = System.Drawing.Color.FromArgb(195, 231, 236)
        '
        'ColumnManagerObsName
        '
        Me.ColumnManagerObsName.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerObsName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ColumnManagerObsName.HorizontalAlignment = CType(1, Xceed.Grid.HorizontalAlignment)
        '
        'InsertionRowObsNames
        '
        Me.InsertionRowObsNames.Visible = False
        '
        'GridControlAccXs
        '
        Me.GridControlAccXs.BackColor = System.Drawing.Color.FromArgb(235, 240, 246)
        Me.GridControlAccXs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridControlAccXs.DataRowTemplate = Me.dataRowAccXs
        Me.GridControlAccXs.DataRowTemplateStyles.Add(Me.VisualGridElementStyle11)
        Me.GridControlAccXs.DataRowTemplateStyles.Add(Me.VisualGridElementStyle12)
        Me.GridControlAccXs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlAccXs.FixedHeaderRows.Add(Me.GroupByRow4)
        Me.GridControlAccXs.FixedHeaderRows.Add(Me.ColumnManagerAccX)
        Me.GridControlAccXs.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridControlAccXs.ForeColor = System.Drawing.Color.Black
        Me.GridControlAccXs.GridLineColor = System.Drawing.Color.FromArgb(235, 240, 246)
        Me.GridControlAccXs.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridControlAccXs.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridControlAccXs.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridControlAccXs.Location = New System.Drawing.Point(152, 59)
        Me.GridControlAccXs.Name = "GridControlAccXs"
        Me.GridControlAccXs.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridControlAccXs.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridControlAccXs.SelectionForeColor = System.Drawing.Color.White
        Me.GridControlAccXs.Size = New System.Drawing.Size(680, 271)
        Me.GridControlAccXs.TabIndex = 11
        Me.GridControlAccXs.UIStyle = CType(1, Xceed.UI.UIStyle)
        '
        'VisualGridElementStyle11
        '
        Me.VisualGridElementStyle11.BackColor = System.Drawing.Color.PowderBlue
        '
        'VisualGridElementStyle12
        '
        Me.VisualGridElementStyle12.BackColor = System.Drawing.Color.FromArgb(195, 231, 236)
        '
        'GroupByRow4
        '
        Me.GroupByRow4.BackColor = System.Drawing.Color.LightSlateGray
        Me.GroupByRow4.CellBackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupByRow4.CellFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GroupByRow4.CellLayout = CType(1, Xceed.Grid.GroupByCellLayout)
        '
        'ColumnManagerAccX
        '
        Me.ColumnManagerAccX.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerAccX.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ColumnManagerAccX.HorizontalAlignment = CType(1, Xceed.Grid.HorizontalAlignment)
        '
        'GridControlSG1s
        '
        Me.GridControlSG1s.BackColor = System.Drawing.Color.FromArgb(235, 240, 246)
        Me.GridControlSG1s.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridControlSG1s.DataRowTemplate = Me.dataRowSG1
        Me.GridControlSG1s.DataRowTemplateStyles.Add(Me.VisualGridElementStyle7)
        Me.GridControlSG1s.DataRowTemplateStyles.Add(Me.VisualGridElementStyle8)
        Me.GridControlSG1s.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlSG1s.FixedHeaderRows.Add(Me.GroupByRow5)
        Me.GridControlSG1s.FixedHeaderRows.Add(Me.ColumnManagerSg1)
        Me.GridControlSG1s.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridControlSG1s.ForeColor = System.Drawing.Color.Black
        Me.GridControlSG1s.GridLineColor = System.Drawing.Color.FromArgb(235, 240, 246)
        Me.GridControlSG1s.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridControlSG1s.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridControlSG1s.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridControlSG1s.Location = New System.Drawing.Point(152, 59)
        Me.GridControlSG1s.Name = "GridControlSG1s"
        Me.GridControlSG1s.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridControlSG1s.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridControlSG1s.SelectionForeColor = System.Drawing.Color.White
        Me.GridControlSG1s.Size = New System.Drawing.Size(680, 271)
        Me.GridControlSG1s.TabIndex = 12
        Me.GridControlSG1s.UIStyle = CType(1, Xceed.UI.UIStyle)
        '
        'VisualGridElementStyle7
        '
        Me.VisualGridElementStyle7.BackColor = System.Drawing.Color.PowderBlue
        '
        'VisualGridElementStyle8
        '
        Me.VisualGridElementStyle8.BackColor = System.Drawing.Color.FromArgb(195, 231, 236)
        '
        'GroupByRow5
        '
        Me.GroupByRow5.BackColor = System.Drawing.Color.LightSlateGray
        Me.GroupByRow5.CellBackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupByRow5.CellFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GroupByRow5.CellLayout = CType(1, Xceed.Grid.GroupByCellLayout)
        '
        'ColumnManagerSg1
        '
        Me.ColumnManagerSg1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerSg1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ColumnManagerSg1.HorizontalAlignment = CType(1, Xceed.Grid.HorizontalAlignment)
        '
        'GridControlSG2s
        '
        Me.GridControlSG2s.BackColor = System.Drawing.Color.FromArgb(235, 240, 246)
        Me.GridControlSG2s.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridControlSG2s.DataRowTemplate = Me.dataRowSG2
        Me.GridControlSG2s.DataRowTemplateStyles.Add(Me.VisualGridElementStyle19)
        Me.GridControlSG2s.DataRowTemplateStyles.Add(Me.VisualGridElementStyle20)
        Me.GridControlSG2s.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlSG2s.FixedHeaderRows.Add(Me.GroupByRow6)
        Me.GridControlSG2s.FixedHeaderRows.Add(Me.ColumnManagerSg2)
        Me.GridControlSG2s.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridControlSG2s.ForeColor = System.Drawing.Color.Black
        Me.GridControlSG2s.GridLineColor = System.Drawing.Color.FromArgb(235, 240, 246)
        Me.GridControlSG2s.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridControlSG2s.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridControlSG2s.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridControlSG2s.Location = New System.Drawing.Point(152, 59)
        Me.GridControlSG2s.Name = "GridControlSG2s"
        Me.GridControlSG2s.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridControlSG2s.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridControlSG2s.SelectionForeColor = System.Drawing.Color.White
        Me.GridControlSG2s.Size = New System.Drawing.Size(680, 271)
        Me.GridControlSG2s.TabIndex = 13
        Me.GridControlSG2s.UIStyle = CType(1, Xceed.UI.UIStyle)
        '
        'VisualGridElementStyle19
        '
        Me.VisualGridElementStyle19.BackColor = System.Drawing.Color.PowderBlue
        '
        'VisualGridElementStyle20
        '
        Me.VisualGridElementStyle20.BackColor = System.Drawing.Color.FromArgb(195, 231, 236)
        '
        'GroupByRow6
        '
        Me.GroupByRow6.BackColor = System.Drawing.Color.LightSlateGray
        Me.GroupByRow6.CellBackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupByRow6.CellFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GroupByRow6.CellLayout = CType(1, Xceed.Grid.GroupByCellLayout)
        '
        'ColumnManagerSg2
        '
        Me.ColumnManagerSg2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerSg2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ColumnManagerSg2.HorizontalAlignment = CType(1, Xceed.Grid.HorizontalAlignment)
        '
        'GridControlSG3s
        '
        Me.GridControlSG3s.BackColor = System.Drawing.Color.FromArgb(235, 240, 246)
        Me.GridControlSG3s.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridControlSG3s.DataRowTemplate = Me.dataRowSG3
        Me.GridControlSG3s.DataRowTemplateStyles.Add(Me.VisualGridElementStyle17)
        Me.GridControlSG3s.DataRowTemplateStyles.Add(Me.VisualGridElementStyle18)
        Me.GridControlSG3s.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlSG3s.FixedHeaderRows.Add(Me.ColumnManagerRow7)
        Me.GridControlSG3s.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridControlSG3s.ForeColor = System.Drawing.Color.Black
        Me.GridControlSG3s.GridLineColor = System.Drawing.Color.FromArgb(235, 240, 246)
        Me.GridControlSG3s.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridControlSG3s.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridControlSG3s.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridControlSG3s.Location = New System.Drawing.Point(152, 59)
        Me.GridControlSG3s.Name = "GridControlSG3s"
        Me.GridControlSG3s.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridControlSG3s.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridControlSG3s.SelectionForeColor = System.Drawing.Color.White
        Me.GridControlSG3s.Size = New System.Drawing.Size(680, 271)
        Me.GridControlSG3s.TabIndex = 14
        Me.GridControlSG3s.UIStyle = CType(1, Xceed.UI.UIStyle)
        '
        'VisualGridElementStyle17
        '
        Me.VisualGridElementStyle17.BackColor = System.Drawing.Color.PowderBlue
        '
        'VisualGridElementStyle18
        '
        Me.VisualGridElementStyle18.BackColor = System.Drawing.Color.FromArgb(195, 231, 236)
        '
        'ColumnManagerRow7
        '
        Me.ColumnManagerRow7.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerRow7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ColumnManagerRow7.HorizontalAlignment = CType(1, Xceed.Grid.HorizontalAlignment)
        '
        'GridControlActX
        '
        Me.GridControlActX.BackColor = System.Drawing.Color.FromArgb(235, 240, 246)
        Me.GridControlActX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridControlActX.DataRowTemplate = Me.dataRowActX
        Me.GridControlActX.DataRowTemplateStyles.Add(Me.VisualGridElementStyle13)
        Me.GridControlActX.DataRowTemplateStyles.Add(Me.VisualGridElementStyle14)
        Me.GridControlActX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlActX.FixedHeaderRows.Add(Me.GroupByRow8)
        Me.GridControlActX.FixedHeaderRows.Add(Me.ColumnManagerActx)
        Me.GridControlActX.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridControlActX.ForeColor = System.Drawing.Color.Black
        Me.GridControlActX.GridLineColor = System.Drawing.Color.FromArgb(235, 240, 246)
        Me.GridControlActX.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridControlActX.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridControlActX.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridControlActX.Location = New System.Drawing.Point(152, 59)
        Me.GridControlActX.Name = "GridControlActX"
        Me.GridControlActX.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridControlActX.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridControlActX.SelectionForeColor = System.Drawing.Color.White
        Me.GridControlActX.Size = New System.Drawing.Size(680, 271)
        Me.GridControlActX.TabIndex = 15
        Me.GridControlActX.UIStyle = CType(1, Xceed.UI.UIStyle)
        '
        'VisualGridElementStyle13
        '
        Me.VisualGridElementStyle13.BackColor = System.Drawing.Color.PowderBlue
        '
        'VisualGridElementStyle14
        '
        Me.VisualGridElementStyle14.BackColor = System.Drawing.Color.FromArgb(195, 231, 236)
        '
        'GroupByRow8
        '
        Me.GroupByRow8.BackColor = System.Drawing.Color.LightSlateGray
        Me.GroupByRow8.CellBackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupByRow8.CellFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GroupByRow8.CellLayout = CType(1, Xceed.Grid.GroupByCellLayout)
        '
        'ColumnManagerActx
        '
        Me.ColumnManagerActx.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerActx.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ColumnManagerActx.HorizontalAlignment = CType(1, Xceed.Grid.HorizontalAlignment)
        '
        'GridControlObs
        '
        Me.GridControlObs.BackColor = System.Drawing.Color.FromArgb(235, 240, 246)
        Me.GridControlObs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridControlObs.DataRowTemplate = Me.dataRowObs
        Me.GridControlObs.DataRowTemplateStyles.Add(Me.VisualGridElementStyle15)
        Me.GridControlObs.DataRowTemplateStyles.Add(Me.VisualGridElementStyle16)
        Me.GridControlObs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlObs.FixedHeaderRows.Add(Me.GroupByRowObs)
        Me.GridControlObs.FixedHeaderRows.Add(Me.ColumnManagerObs)
        Me.GridControlObs.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridControlObs.FooterRows.Add(Me.InsertionRowObs)
        Me.GridControlObs.ForeColor = System.Drawing.Color.Black
        Me.GridControlObs.GridLineColor = System.Drawing.Color.FromArgb(235, 240, 246)
        Me.GridControlObs.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridControlObs.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridControlObs.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridControlObs.Location = New System.Drawing.Point(152, 59)
        Me.GridControlObs.Name = "GridControlObs"
        Me.GridControlObs.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridControlObs.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridControlObs.SelectionForeColor = System.Drawing.Color.White
        Me.GridControlObs.Size = New System.Drawing.Size(680, 271)
        Me.GridControlObs.TabIndex = 16
        Me.GridControlObs.UIStyle = CType(1, Xceed.UI.UIStyle)
        '
        'dataRowObs
        '
        Me.dataRowObs.AllowDrop = False
        '
        'VisualGridElementStyle15
        '
        Me.VisualGridElementStyle15.BackColor = System.Drawing.Color.PowderBlue
        '
        'VisualGridElementStyle16
        '
        Me.VisualGridElementStyle16.BackColor = System.Drawing.Color.FromArgb(195, 231, 236)
        '
        'GroupByRowObs
        '
        Me.GroupByRowObs.BackColor = System.Drawing.Color.LightSlateGray
        Me.GroupByRowObs.CellBackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupByRowObs.CellFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GroupByRowObs.CellLayout = CType(1, Xceed.Grid.GroupByCellLayout)
        '
        'ColumnManagerObs
        '
        Me.ColumnManagerObs.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManagerObs.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.ColumnManagerObs.HorizontalAlignment = CType(1, Xceed.Grid.HorizontalAlignment)
        '
        'InsertionRowObs
        '
        Me.InsertionRowObs.Visible = False
        '
        'GroupByRow9
        '
        Me.GroupByRow9.BackColor = System.Drawing.Color.LightSlateGray
        Me.GroupByRow9.CellBackColor = System.Drawing.Color.LightSteelBlue
        Me.GroupByRow9.CellFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GroupByRow9.CellLayout = CType(1, Xceed.Grid.GroupByCellLayout)
        Me.GroupByRow9.Indented = False
        '
        'ColumnManageFirma
        '
        Me.ColumnManageFirma.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ColumnManageFirma.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        '
        'GridControlFirma
        '
        Me.GridControlFirma.BackColor = System.Drawing.Color.FromArgb(235, 240, 246)
        Me.GridControlFirma.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridControlFirma.DataRowTemplateStyles.Add(Me.VisualGridElementStyle3)
        Me.GridControlFirma.DataRowTemplateStyles.Add(Me.VisualGridElementStyle4)
        Me.GridControlFirma.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControlFirma.FixedHeaderRows.Add(Me.GroupByRow9)
        Me.GridControlFirma.FixedHeaderRows.Add(Me.ColumnManageFirma)
        Me.GridControlFirma.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GridControlFirma.ForeColor = System.Drawing.Color.Black
        Me.GridControlFirma.GridLineColor = System.Drawing.Color.FromArgb(235, 240, 246)
        Me.GridControlFirma.GridLineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.GridControlFirma.InactiveSelectionBackColor = System.Drawing.Color.DarkSlateBlue
        Me.GridControlFirma.InactiveSelectionForeColor = System.Drawing.Color.White
        Me.GridControlFirma.Location = New System.Drawing.Point(152, 59)
        Me.GridControlFirma.Name = "GridControlFirma"
        Me.GridControlFirma.RowSelectorPane.BackColor = System.Drawing.Color.LightSteelBlue
        Me.GridControlFirma.SelectionBackColor = System.Drawing.Color.MediumSlateBlue
        Me.GridControlFirma.SelectionForeColor = System.Drawing.Color.White
        Me.GridControlFirma.Size = New System.Drawing.Size(680, 271)
        Me.GridControlFirma.TabIndex = 7
        Me.GridControlFirma.UIStyle = CType(1, Xceed.UI.UIStyle)
        '
        'VisualGridElementStyle3
        '
        Me.VisualGridElementStyle3.BackColor = System.Drawing.Color.PowderBlue
        '
        'VisualGridElementStyle4
        '
        Me.VisualGridElementStyle4.BackColor = System.Drawing.Color.FromArgb(195, 231, 236)
        '
        'ToolSettings
        '
        Me.ToolSettings.Name = "ToolSettings"
        Me.ToolSettings.Text = "ToolSettings"
        '
        'MenuItem2
        '
        Me.MenuItem2.Name = "MenuItem2"
        Me.MenuItem2.Text = "MenuItem2"
        '
        'HelpProv
        '
        Me.HelpProv.HelpNamespace = "MelvoTixHeb.chm"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'MenuItemIni
        '
        Me.MenuItemIni.Name = "MenuItemIni"
        Me.MenuItemIni.Text = "Ini Form"
        '
        'frmIndexes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(832, 374)
        Me.Controls.Add(Me.GridControlAct)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.GridControlSG2s)
        Me.Controls.Add(Me.GridControlObsNames)
        Me.Controls.Add(Me.GridControlObs)
        Me.Controls.Add(Me.GridControlFirma)
        Me.Controls.Add(Me.GridControlActX)
        Me.Controls.Add(Me.GridControlAccXs)
        Me.Controls.Add(Me.GridControlAcc)
        Me.Controls.Add(Me.GridControlSG1s)
        Me.Controls.Add(Me.GridControlSG3s)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.SmartToolBar1)
        Me.Controls.Add(Me.SmartTabStrip1)
        Me.Controls.Add(Me.SmartStatusBar1)
        Me.Controls.Add(Me.SmartExplorerTaskPane1)
        Me.HelpProv.SetHelpKeyword(Me, "Main12210")
        Me.HelpProv.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmIndexes"
        Me.HelpProv.SetShowHelp(Me, True)
        Me.Tag = "Indexes"
        Me.Text = "Indexes"
        CType(Me.SmartStatusBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SmartExplorerTaskPane1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SmartToolBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.GridControlAcc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowAcc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerAcc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SmartTabStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlAct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowActivities, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerAct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlObsNames, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowObsName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerObsName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InsertionRowObsNames, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlAccXs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowAccXs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerAccX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlSG1s, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowSG1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerSg1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlSG2s, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowSG2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerSg2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlSG3s, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowSG3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerRow7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlActX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowActX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerActx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlObs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataRowObs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManagerObs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InsertionRowObs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnManageFirma, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlFirma, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
End Class
