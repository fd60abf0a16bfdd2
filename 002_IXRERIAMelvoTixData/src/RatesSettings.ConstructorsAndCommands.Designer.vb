Imports System.Data.SqlClient

Partial Public Class RatesSettings
    Inherits System.ComponentModel.Component

#Region " Component designer generated code "

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()
        SqlConnection1.ConnectionString = IXRERIA.Melvotix.Registration.SqlConstr
        DsRates1 = New IXRERIA.MelvoTix.Data.Rates
    End Sub

    'Component overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer

#End Region
	Protected WithEvents SqlDeleteAcredit As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlInsertAcredit As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlSelectAcredit As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlUpdateAcredit As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlDeleteCurNames As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlSelectCurNames As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlUpdateCurNames As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlDeleteRates As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlInsertRates As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlSelectRates As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlUpdateRates As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlSelectGroupNames As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlInsertGroupNames As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlUpdateGroupNames As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlDeleteGroupNames As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlSelectDateTypes As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlInsertDateTypes As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlUpdateDateTypes As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlDateTypes As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlSelectUI_Fields As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlInsertUI_Fields As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlUpdateUI_Fields As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlDeleteUI_Fields As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlSelectDateType As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlInsertDateType As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlUpdateDateType As System.Data.SqlClient.SqlCommand
	Protected WithEvents SqlDeleteDateType As System.Data.SqlClient.SqlCommand
    Private WithEvents SqlSelectDaCrcMeasures As SqlCommand
    Private WithEvents SqlInsertDaCrcMeasures As SqlCommand
    Private WithEvents SqlUpdateDaCrcMeasures As SqlCommand
    Private WithEvents SqlDeleteDaCrcMeasures As SqlCommand
    Private WithEvents DaCrcMeasures As SqlDataAdapter
    Private WithEvents SqlSelectAccX As SqlCommand
    Private WithEvents SqlInsertAccX As SqlCommand
    Private WithEvents SqlUpdateAccX As SqlCommand
    Private WithEvents SqlDeleteAccX As SqlCommand
    Private WithEvents DaAccX As SqlDataAdapter
    Private WithEvents SqlSelectActX As SqlCommand
    Private WithEvents SqlInsertActX As SqlCommand
    Private WithEvents SqlUpdateActX As SqlCommand
    Private WithEvents SqlDeleteActX As SqlCommand
    Private WithEvents DaActX As SqlDataAdapter
    Private WithEvents DaObs As SqlDataAdapter
    Private WithEvents SqlSelectAccount As SqlCommand
    Private WithEvents SqlInsertAccount As SqlCommand
    Private WithEvents SqlUpdateAccount As SqlCommand
    Private WithEvents SqlDeleteAccount As SqlCommand
    Private WithEvents DaCrcAccount As SqlDataAdapter
    Private WithEvents SqlSelectActivities As SqlCommand
    Private WithEvents SqlInsertActivities As SqlCommand
    Private WithEvents SqlUpdateActivities As SqlCommand
    Private WithEvents SqlDeleteActivities As SqlCommand
    Private WithEvents DaCrcActivities As SqlDataAdapter
    Private WithEvents SqlSelectObsData As SqlCommand
End Class
