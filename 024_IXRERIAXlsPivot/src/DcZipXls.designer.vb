Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.DatabaseAttribute(Name:="Con-Hdemo-17")>  _
Public Class DcZipXls
	Inherits Global.System.Data.Linq.DataContext
	
	Private Shared mappingSource As System.Data.Linq.Mapping.MappingSource = New AttributeMappingSource
	
	Public Sub New()
		MyBase.New("Data Source=devsql2.example\MSSQL14EXP;Initial Catalog=Con-Hdemo-17;Integrated Security=True", mappingSource)
	End Sub
	
	Public Sub New(ByVal connection As String)
		MyBase.New(connection, mappingSource)
	End Sub
	
	Public Sub New(ByVal connection As System.Data.IDbConnection)
		MyBase.New(connection, mappingSource)
	End Sub
	
	Public Sub New(ByVal connection As String, ByVal mappingSource As System.Data.Linq.Mapping.MappingSource)
		MyBase.New(connection, mappingSource)
	End Sub
	
	Public Sub New(ByVal connection As System.Data.IDbConnection, ByVal mappingSource As System.Data.Linq.Mapping.MappingSource)
		MyBase.New(connection, mappingSource)
	End Sub
	
	Public ReadOnly Property tblZipXlsHeaders() As System.Data.Linq.Table(Of tblZipXlsHeader)
		Get
			Return Me.GetTable(Of tblZipXlsHeader)
		End Get
	End Property
	
	Public ReadOnly Property tblZipXlsDetails() As System.Data.Linq.Table(Of tblZipXlsDetail)
		Get
			Return Me.GetTable(Of tblZipXlsDetail)
		End Get
	End Property
End Class
