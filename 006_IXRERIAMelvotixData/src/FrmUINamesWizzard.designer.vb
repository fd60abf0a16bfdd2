Partial Class FrmUINamesWizzard
    Inherits IXRERIA.UI.Forms.frmGradient

    Private WithEvents SqlInsertDaNumAcredit As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlUpdateDaNumAcredit As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlDeleteDaNumAcredit As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlSelectDaNumCurNames As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlInsertDaNumCurNames As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlUpdateDaNumCurNames As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlDeleteDaNumCurNames As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlSelectDaDistinctUIFIelds As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlSelectDaObsName As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlInsertDaObsName As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlUpdateDaObsName As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlDeleteDaObsName As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlDeleteDaDIAccX As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlSelectDaDIAccX As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlUpdateDaDIAccX As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlInsertDaDIAccX As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlInsertdaRatesNum As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlDeleteDaDIActX As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlInsertDaDIActX As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlSelectDaDIActX As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlUpdateDaDIActX As System.Data.SqlClient.SqlCommand
    Protected WithEvents TeldenoEditBar1 As IXRERIA.DI_Controls.teldenoEditBar
    Protected WithEvents CmbUserNameFunc As System.Windows.Forms.ComboBox
    Protected WithEvents SmartTreeView1 As Xceed.SmartUI.Controls.TreeView.SmartTreeView
    Friend WithEvents SqlDataDataFields As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelecSqlDataDataFields As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertSqlDataDataFields As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateSqlDataDataFields As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteSqlDataDataFields As System.Data.SqlClient.SqlCommand

End Class
