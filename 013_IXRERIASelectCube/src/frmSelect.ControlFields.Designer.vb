Partial Class frmSelect
    Inherits System.Windows.Forms.Form

    Friend WithEvents TskAdd As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents tskCopy As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TskRemove As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TskRename As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TskCalcMeasure As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TskClearMeasures As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents tskCancel As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents Taskexp As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TskClose As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TskRun As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents tskSave As Xceed.SmartUI.Controls.ExplorerTaskPane.SmartExplorerTaskPane
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents SmTrViewCube As Xceed.SmartUI.Controls.TreeView.SmartTreeView
    Friend WithEvents NodeConnection As Xceed.SmartUI.Controls.TreeView.Node
    Friend WithEvents NodeDimDates As Xceed.SmartUI.Controls.TreeView.Node
    Friend WithEvents NodeDimAct As Xceed.SmartUI.Controls.TreeView.Node
    Friend WithEvents NodeDimAcc As Xceed.SmartUI.Controls.TreeView.Node
    Friend WithEvents NodeBalances As Xceed.SmartUI.Controls.TreeView.Node
    Friend WithEvents NodeDimensinons As Xceed.SmartUI.Controls.TreeView.Node
    Friend WithEvents NodeMeasures As Xceed.SmartUI.Controls.TreeView.Node
    Friend WithEvents NodeCalcMeasures As Xceed.SmartUI.Controls.TreeView.Node
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ctlview1 As IXRERIA.UI.UserControls.UserControlGradient
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents TeldenoAccounts1 As IXRERIA.DefineCubeControls.teldenoAccounts
    Friend WithEvents TeldenoActivities1 As IXRERIA.DefineCubeControls.TeldenoActivities
    Friend WithEvents TeldenoBalance1 As IXRERIA.DefineCubeControls.teldenoBalance
    Friend WithEvents TeldenoDate1 As IXRERIA.DefineCubeControls.TeldenoDate
    Friend WithEvents TeldenoDestination1 As IXRERIA.DefineCubeControls.teldenoDestination
    Friend WithEvents TeldenoDimNames1 As IXRERIA.DefineCubeControls.teldenoDimNames
    Friend WithEvents TeldenoMeasures1 As IXRERIA.DefineCubeControls.teldenoMeasures
    Private WithEvents DaCalcMeasures As System.Data.SqlClient.SqlDataAdapter
    Private WithEvents SqlSelectCommand45 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlInsertCommand44 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlUpdateCommand42 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlDeleteCommand42 As System.Data.SqlClient.SqlCommand
End Class
