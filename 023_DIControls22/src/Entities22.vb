' Entity Framework context for the Model22 model, opened by config name or from a plain SQL Server
' string.
Imports System.Data.SqlClient
Public Class Entities22
  Inherits System.Data.Entity.DbContext

  Public Sub New()
    MyBase.New("name=Entities22")
  End Sub

  Public Sub New(avrConnectionString As String)
    MyBase.New(CStr(ToEntityConnectionString(avrConnectionString, "Model22")))
  End Sub

  Protected Overrides Sub OnModelCreating(modelBuilder As System.Data.Entity.DbModelBuilder)
    ' Throwing stops Code First from building a model here.
    Throw New System.Data.Entity.Infrastructure.UnintentionalCodeFirstException()
  End Sub

  Public Overridable Property tblDI_WebAPI() As System.Data.Entity.DbSet(Of tblDI_WebAPI)
End Class
