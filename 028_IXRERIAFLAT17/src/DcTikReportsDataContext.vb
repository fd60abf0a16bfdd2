''' <summary>
''' The LINQ to SQL DataContext of frmReportTik (written by hand, no .dbml): the table
''' tbltikReports of the entity class tbltikReport, over the connection string that the form passes.
''' </summary>
Partial Public Class DcTikReportsDataContext
    Inherits System.Data.Linq.DataContext

    Private Shared ReadOnly mappingSource As System.Data.Linq.Mapping.MappingSource = New System.Data.Linq.Mapping.AttributeMappingSource()

    Public Sub New(ByVal connection As String)
        MyBase.New(connection, mappingSource)
    End Sub

    Public ReadOnly Property tbltikReports As System.Data.Linq.Table(Of tbltikReport)
        Get
            Return GetTable(Of tbltikReport)()
        End Get
    End Property
End Class
