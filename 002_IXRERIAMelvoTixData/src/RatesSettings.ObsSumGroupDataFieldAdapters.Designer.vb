Partial Public Class RatesSettings
    Inherits System.ComponentModel.Component

    Private WithEvents SqlDeleteObsData As System.Data.SqlClient.SqlCommand
    Private WithEvents DaObsData As System.Data.SqlClient.SqlDataAdapter
    Private WithEvents SqlDataSSG1 As System.Data.SqlClient.SqlDataAdapter
    Private WithEvents SqlSelectSqlDataSSG1 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlInsertSqlDataSSG1 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlUpdateSqlDataSSG1 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlDeleteSqlDataSSG1 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlInseDaDataFields As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlUpdateDaDataFields As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlDeleteDaDataFields As System.Data.SqlClient.SqlCommand
    Private WithEvents DaDataFields As System.Data.SqlClient.SqlDataAdapter
End Class
