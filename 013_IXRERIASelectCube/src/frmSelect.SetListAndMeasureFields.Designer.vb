Partial Class frmSelect
    Inherits System.Windows.Forms.Form

    Friend WithEvents CmbListCubeSetings As Xceed.SmartUI.Controls.ToolBar.ComboBoxTool
    Friend WithEvents HelpProv As HelpProvider
    Private WithEvents DaGenAtt As SqlClient.SqlDataAdapter
    Private WithEvents SqlSelectGenAtt As SqlClient.SqlCommand
    Private WithEvents DaOpenBalance As SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectOpenBalance As SqlClient.SqlCommand
    Friend WithEvents DaCrCMeasures As SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand15 As SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand25 As SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand15 As SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand15 As SqlClient.SqlCommand
End Class
