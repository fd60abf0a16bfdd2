#Region "Imports"

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Xceed.Grid.Collections
Imports IXRERIA.ConClassLib
Imports IXRERIA.TIK17.Addin
Imports System.Data.OleDb
Imports System.IO.File
Imports Xceed.Grid
Imports System.Windows.Forms
Imports IXRERIA.UI
Imports IXRERIA.MelvoTixXl
Imports Xceed.Grid.Reporting

#End Region

Partial Public Class Indexes
    Inherits Component

    Private WithEvents SqlSelectCommand4 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlInsertCommand4 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlUpdateCommand4 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlDeleteCommand4 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlInsertCommand2 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlUpdateCommand2 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlDeleteCommand2 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlSelectCommand3 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlInsertCommand3 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlUpdateCommand3 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlDeleteCommand3 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlSelectCommand5 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlInsertCommand5 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlUpdateCommand5 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlDeleteCommand5 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlSelectCommand6 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlInsertCommand6 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlUpdateCommand6 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlDeleteCommand6 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlSelectCommand9 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlInsertCommand9 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlUpdateCommand9 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlDeleteCommand9 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlSelectCommand10 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlInsertCommand10 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlUpdateCommand10 As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlDeleteCommand10 As System.Data.SqlClient.SqlCommand
    Protected Friend WithEvents datblObs As System.Data.SqlClient.SqlDataAdapter
    Protected Friend WithEvents datblObsName As System.Data.SqlClient.SqlDataAdapter
    Protected Friend WithEvents datblActX As System.Data.SqlClient.SqlDataAdapter
    Protected Friend WithEvents datblActivities As System.Data.SqlClient.SqlDataAdapter
    Protected Friend WithEvents datblFirma As System.Data.SqlClient.SqlDataAdapter
    Protected Friend WithEvents datblAccX As System.Data.SqlClient.SqlDataAdapter
    Protected Friend WithEvents datblSumGroup1 As System.Data.SqlClient.SqlDataAdapter
    Protected Friend WithEvents datblSumGroup2 As System.Data.SqlClient.SqlDataAdapter
    Protected Friend WithEvents datblSumGroup3 As System.Data.SqlClient.SqlDataAdapter
    Protected Friend WithEvents datblAccounts As System.Data.SqlClient.SqlDataAdapter
    Protected Friend WithEvents SqlSelectCommand11 As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaVwAccount As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectDistinctAccount As System.Data.SqlClient.SqlCommand
    Friend WithEvents daDistinctAccount As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectUIFields As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertUIFields As System.Data.SqlClient.SqlCommand
    Protected Friend WithEvents SqlUpdateUIFields As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteUIFields As System.Data.SqlClient.SqlCommand
    Friend WithEvents DaUIFields As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents DaDataFields As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelecUI_DataFields As System.Data.SqlClient.SqlCommand
    Protected Friend WithEvents UI_DataFields As System.Data.SqlClient.SqlDataAdapter
    Protected Friend WithEvents DaActXInCubeSetts As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand14 As System.Data.SqlClient.SqlCommand
    Protected Friend WithEvents DaAccXinCubeSetts As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents SqlSelectCommand13 As System.Data.SqlClient.SqlCommand
    Protected WithEvents SqlSelectDaCrcActivities As System.Data.SqlClient.SqlCommand
    Protected WithEvents SqlInsertDaCrcActivities As System.Data.SqlClient.SqlCommand
    Protected WithEvents SqlUpdateDaCrcActivities As System.Data.SqlClient.SqlCommand
    Protected WithEvents SqlDaCrcActivities As System.Data.SqlClient.SqlCommand
    Protected Friend WithEvents DaCrcActivities As System.Data.SqlClient.SqlDataAdapter
    Protected Friend WithEvents DaVwAccounts As System.Data.SqlClient.SqlDataAdapter
    Protected WithEvents SqlSelectVwAccounts As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand8 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand8 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand8 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand8 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand12 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlInsertCommand14 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand11 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand11 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand7 As System.Data.SqlClient.SqlCommand
End Class
