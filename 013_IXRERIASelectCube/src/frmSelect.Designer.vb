Partial Class frmSelect
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

    Friend WithEvents SqlDeleteCommand8 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand31 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand31 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand30 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand30 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaNumRAtes As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand26 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand26 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand37 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand37 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand40 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand39 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand38 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand38 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaNumGroupNames As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand41 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand40 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand39 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand39 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaNumCurNames As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaNumAcredit As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand42 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand41 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand40 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand40 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaVWAcredit_Rate As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand43 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand32 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand32 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand31 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand31 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand35 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand35 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand33 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand33 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand23 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand23 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand23 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand23 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaCrcGlobalSettings As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand29 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand29 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand28 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand28 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand19 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand19 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand19 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand19 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand44 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand41 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand41 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand36 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand36 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand34 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand34 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand17 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand17 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand17 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand17 As System.Data.SqlClient.SqlCommand
    Friend WithEvents Group1 As Xceed.SmartUI.Controls.ExplorerTaskPane.Group
    Friend WithEvents TskAddNew As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents tskCopySet As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TskRemoveSet As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents TskRenameSet As Xceed.SmartUI.Controls.ExplorerTaskPane.Task
    Friend WithEvents GroupDefinitions As Xceed.SmartUI.Controls.ExplorerTaskPane.Group
#End Region

End Class
