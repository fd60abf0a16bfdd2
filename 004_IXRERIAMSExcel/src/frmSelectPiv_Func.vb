' Builds and disposes a gradient-based form that shows Excel refresh settings in an Xceed grid,
' with commands in a SmartUI explorer task pane. The constructor licenses the Xceed libraries and
' creates the designer controls. It then replaces the captions of tasks, column titles, a label
' and three check items with text from IXRERIA.LANG.Language.ModLang.TXT. Next it creates a
' RefreshXls, loads its data and calls ControlBinding. Captions can only be translated after
' InitializeComponent has created the controls, and ControlBinding runs only after the data has
' been loaded.
Imports System.ComponentModel
Imports System.IO
Imports Xceed.Grid
Imports Xceed.Grid.Serialization
Imports Xceed.SmartUI
Imports Xceed.Grid.Editors

Partial Public Class frmSelectPiv_Func
    Inherits IXRERIA.UI.Forms.frmGradient

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Grid rows, columns and cells are declared WithEvents so that handlers in this class can
    ''' attach to them through Handles clauses.
    ''' </summary>
    Friend WithEvents ColumnManagerRow1 As Xceed.Grid.ColumnManagerRow
    Friend WithEvents dataRowTemplate1 As Xceed.Grid.DataRow
    Friend WithEvents dataRowCountRow As Xceed.Grid.TextRow
    Friend WithEvents DataSet11 As IXRERIA.MSExcel.DsRefreshXls
    Friend WithEvents cellColumnManagerRow1Orders As Xceed.Grid.ColumnManagerCell
    Friend WithEvents colName As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow1Name As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate1Name As Xceed.Grid.DataCell
    Friend WithEvents colXlFile As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow1XlFile As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate1XlFile As Xceed.Grid.DataCell
    Friend WithEvents colWSheet As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow1WSheet As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate1WSheet As Xceed.Grid.DataCell
    Friend WithEvents colRefreshFunction As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow1RefreshFunction As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate1RefreshFunction As Xceed.Grid.DataCell
    Friend WithEvents colRefreshAllPivot As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow1RefreshAllPivot As Xceed.Grid.ColumnManagerCell
    Friend WithEvents celldataRowTemplate1RefreshAllPivot As Xceed.Grid.DataCell
    Friend WithEvents LabelName As System.Windows.Forms.Label

    ''' <summary>
    ''' GridFileName is the grid that holds the column manager row and the data row template
    ''' declared above.
    ''' </summary>
    Friend WithEvents GridFileName As Xceed.Grid.GridControl
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dataRowStyle1 As Xceed.Grid.VisualGridElementStyle
    ''' <summary>
    ''' Groups in the task pane hold the tasks, and the constructor translates the task captions.
    ''' </summary>
    Friend WithEvents SmartExplorerTaskPane1 As Xceed.SmartUI.Controls.ExplorerTaskPane.SmartExplorerTaskPane
    Friend WithEvents CmbListCubeSetings As Xceed.SmartUI.Controls.ToolBar.ComboBoxTool
    Friend WithEvents ComboBoxTool1 As Xceed.SmartUI.Controls.ToolBar.ComboBoxTool
    Friend WithEvents Group1Name As Xceed.SmartUI.Controls.ExplorerTaskPane.Group
    Friend WithEvents TskAddNew As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TaskDelete As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TaskAddName As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TaskRename As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents Task4 As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents GroupFile As Xceed.SmartUI.Controls.ExplorerTaskPane.Group
    Friend WithEvents TaskAddFile As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents CmbNames As Xceed.SmartUI.Controls.ToolBar.ComboBoxTool
    Friend WithEvents TaskDeleteRows As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents Group1 As Xceed.SmartUI.Controls.ExplorerTaskPane.Group
    Friend WithEvents TaskSave As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TaskClose As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    ''' <summary>
    ''' A second set of bound columns, with names ending in 1, sits beside the first set. The
    ''' constructor translates none of their titles, so they keep their designer text.
    ''' </summary>
    Friend WithEvents colRefreshLiks As Xceed.Grid.DataBoundColumn
    Friend WithEvents cellColumnManagerRow1RefreshLiks As Xceed.Grid.ColumnManagerCell
    Friend WithEvents colName1 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colXlFile1 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colWSheet1 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colRefreshFunction1 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colRefreshAllPivot1 As Xceed.Grid.DataBoundColumn
    Friend WithEvents colRefreshLiks1 As Xceed.Grid.DataBoundColumn
    Friend WithEvents celldataRowTemplate1Name1 As Xceed.Grid.DataCell
    Friend WithEvents celldataRowTemplate1XlFile1 As Xceed.Grid.DataCell

    Sub New()
        ' The Xceed license keys are assigned before InitializeComponent, because that call
        ' creates the grid and SmartUI controls.
        Xceed.Grid.Licenser.LicenseKey = "XCEED-GRID-LICENSE-KEY"
        Xceed.SmartUI.Licenser.LicenseKey = "XCEED-SMARTUI-LICENSE-KEY"

        ' This call is required by the designer.
        InitializeComponent()
        ' Each caption's designer text is used as the lookup key and is then overwritten with the
        ' result. The second argument is Nothing in every call here.
        TaskAddFile.Text = IXRERIA.LANG.Language.ModLang.TXT(TaskAddFile.Text, Nothing)
        TaskAddName.Text = IXRERIA.LANG.Language.ModLang.TXT(TaskAddName.Text, Nothing)
        TaskClose.Text = IXRERIA.LANG.Language.ModLang.TXT(TaskClose.Text, Nothing)
        TaskDelete.Text = IXRERIA.LANG.Language.ModLang.TXT(TaskDelete.Text, Nothing)
        TaskDeleteRows.Text = IXRERIA.LANG.Language.ModLang.TXT(TaskDeleteRows.Text, Nothing)
        TaskRename.Text = IXRERIA.LANG.Language.ModLang.TXT(TaskRename.Text, Nothing)
        TaskSave.Text = IXRERIA.LANG.Language.ModLang.TXT(TaskSave.Text, Nothing)
        colRefreshAllPivot.Title = IXRERIA.LANG.Language.ModLang.TXT(colRefreshAllPivot.Title, Nothing)
        colRefreshFunction.Title = IXRERIA.LANG.Language.ModLang.TXT(colRefreshFunction.Title, Nothing)
        colWSheet.Title = IXRERIA.LANG.Language.ModLang.TXT(colWSheet.Title, Nothing)
        colXlFile.Title = IXRERIA.LANG.Language.ModLang.TXT(colXlFile.Title, Nothing)
        ' These three check items are looked up by fixed English strings rather than by their
        ' current Text, so editing their designer text does not change the lookup.
        IsAdvancedGUIcheckItem.Text = IXRERIA.LANG.Language.ModLang.TXT("Advanced GUI", Nothing)

        IsRefreshSQLcheckItem.Text = IXRERIA.LANG.Language.ModLang.TXT("Refresh SQL", Nothing)
        IsSafeRefreshcheckItem.Text = IXRERIA.LANG.Language.ModLang.TXT("Safe Refresh large file", Nothing)
        LabelName.Text = IXRERIA.LANG.Language.ModLang.TXT(LabelName.Text, Nothing)
        ' Add any initialization after the InitializeComponent() call.
        RefXls = New RefreshXls
        With RefXls
            .LoadData()
        End With
        ControlBinding()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is released only when disposing is True, so it is skipped on the
        ' finalizer path. The base Dispose is called in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
