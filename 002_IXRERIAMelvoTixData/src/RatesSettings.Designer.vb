Imports System.Data.SqlClient


Partial Public Class RatesSettings
	Inherits System.ComponentModel.Component
	
	'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    Private dvDataFields As DataView
    Private dvUI As DataView
    Private dvCub As DataView
    Private dvAccX As DataView
    Private dvCrcAccount As DataView
    Private dvActX As DataView
    Private dvCrcActivity As DataView
    Private dvObs As DataView
    Private dvdate As DataView
    Private dvCrCdate As DataView
    Private dvRatesCount As DataView
    Private dvAcredit As DataView
    Private dvCurNames As DataView
    Private dvGroupName As DataView
    Friend WithEvents SqlInsertCommand As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand As System.Data.SqlClient.SqlCommand
    Private dvNumType As DataView

    Friend WithEvents DsRates1 As IXRERIA.MelvoTix.Data.Rates
    Friend WithEvents SqlConnection1 As System.Data.SqlClient.SqlConnection
    Friend WithEvents DaAcredit As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaCurNames As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaRates As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlInsertCurNames As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaGroupNames As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaDateTypes As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaUI_Fields As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaDateType As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DatblNumType As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectDaDataFields As System.Data.SqlClient.SqlCommand

End Class
