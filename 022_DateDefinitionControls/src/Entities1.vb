Imports System.Data.Entity
Imports System.Data.Entity.Infrastructure

''' <summary>
''' Database-first Entity Framework context whose DbSet properties give access to the tables and
''' views that the date definition window loads and saves.
''' </summary>
Public Class Entities1
    Inherits DbContext

    Public Sub New()
        ' Reads the connection string named Entities1 from the application configuration.
        MyBase.New("name=Entities1")
    End Sub

    Public Sub New(ByVal avrConnectionString As String)
        ' Passes the plain SQL connection string, together with the model name "Model1", through
        ' Common.ToEntityConnectionString, and hands the result to the base context.
        MyBase.New(CStr(Common.ToEntityConnectionString(avrConnectionString, "Model1", True)))
    End Sub

    Protected Overrides Sub OnModelCreating(modelBuilder As DbModelBuilder)
        ' Throwing here stops Code First model building, so the model must come from the metadata
        ' that the connection string refers to.
        Throw New UnintentionalCodeFirstException()
    End Sub

    Public Overridable Property tblCrCCreateCubes() As DbSet(Of tblCrCCreateCube)
    Public Overridable Property tblDateDefenitions() As DbSet(Of tblDateDefenition)
    Public Overridable Property tblDataDates() As DbSet(Of tblDataDate)
    Public Overridable Property tblOlapAccounts() As DbSet(Of tblOlapAccount)
    Public Overridable Property tblCrCDatesFields() As DbSet(Of tblCrCDatesField)
    Public Overridable Property tblCrCDateTypes() As DbSet(Of tblCrCDateType)
    Public Overridable Property tblLastCubes() As DbSet(Of tblLastCube)
    Public Overridable Property vLstDates() As DbSet(Of vLstDates)
    Public Overridable Property tblOlapNumeric() As DbSet(Of tblOlapNumeric)
    Public Overridable Property tblDIFile() As DbSet(Of tblDIFile)

End Class
