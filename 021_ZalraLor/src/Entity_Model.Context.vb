' Entity Framework database context whose model is not built from code. Each constructor only
' chooses a connection string. OnModelCreating refuses code-first building, so the model must come
' from the mapping that the connection string points to. Each DbSet property exposes one table or
' view for queries and change tracking.
Imports System.Data.Entity
Imports System.Data.Entity.Infrastructure

Public Class Entities
    Inherits DbContext

    Public Sub New()
        ' With "name=Entities", Entity Framework looks up the connection string called Entities in
        ' the application configuration, so the context cannot connect unless that entry exists.
        MyBase.New("name=Entities")
    End Sub

    ''' <summary>
    ''' The caller's connection string is converted for "Model1" by Common.ToEntityConnectionString.
    ''' </summary>
    Public Sub New(ByVal avrConnectionString As String)
        ' Only the converted string reaches DbContext, so callers pass their ordinary connection
        ' string and never build the entity form themselves.
        MyBase.New(Common.ToEntityConnectionString(avrConnectionString, "Model1", True))
    End Sub

    Protected Overrides Sub OnModelCreating(modelBuilder As DbModelBuilder)
        ' Entity Framework calls this only when it would build the model from the classes.
        ' Throwing here turns a missing or mismatched mapping into an error rather than a silently
        ' generated schema.
        Throw New UnintentionalCodeFirstException()
    End Sub

    ''' <summary>
    ''' The properties are Overridable so that a subclass or test double can supply the sets in
    ''' place of the database ones.
    ''' </summary>
    Public Overridable Property tblConvertToPDFDetails() As DbSet(Of tblConvertToPDFDetail)
    Public Overridable Property tblConvertToPDFHeaders() As DbSet(Of tblConvertToPDFHeader)
    Public Overridable Property tblCrCCreateCubes() As DbSet(Of tblCrCCreateCube)
    Public Overridable Property tblDeleteDatas() As DbSet(Of tblDeleteData)
    Public Overridable Property tblDI_Global() As DbSet(Of tblDI_Global)
    Public Overridable Property tblDI_SourceName() As DbSet(Of tblDI_SourceName)
    Public Overridable Property tblFreezingLists() As DbSet(Of tblFreezingList)
    Public Overridable Property tblMailGroups() As DbSet(Of tblMailGroup)
    Public Overridable Property tbltikReports() As DbSet(Of tbltikReport)
    Public Overridable Property tblZipXlsDetails() As DbSet(Of tblZipXlsDetail)
    Public Overridable Property tblZipXlsHeaders() As DbSet(Of tblZipXlsHeader)
    Public Overridable Property VwRefreshxlsNameLists() As DbSet(Of VwRefreshxlsNameList)
    Public Overridable Property tblOperationDetails() As DbSet(Of tblOperationDetail)
    Public Overridable Property tblOperationsMains() As DbSet(Of tblOperationsMain)
    Public Overridable Property tblIDXAccXes() As DbSet(Of tblIDXAccX)
    Public Overridable Property tblIDXActXes() As DbSet(Of tblIDXActX)
    Public Overridable Property tblRunBatchHeaders() As DbSet(Of tblRunBatchHeader)
    Public Overridable Property tblRunBatchDetails() As DbSet(Of tblRunBatchDetail)
    Public Overridable Property tblRefreshPlans() As DbSet(Of tblRefreshPlan)
    Public Overridable Property tblIDXObs() As DbSet(Of tblIDXOb)
    Public Overridable Property tblIDXObsNames() As DbSet(Of tblIDXObsName)

End Class
