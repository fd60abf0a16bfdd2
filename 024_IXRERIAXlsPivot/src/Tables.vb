' The LINQ to SQL rows of DcZipXls and DcExcelToPDF, with the
' columns that the windows bind and the table definitions that 021 creates.
Imports System.Data.Linq.Mapping

''' <summary>
''' One row per zip set, keyed by the set's name alone; runZip itself reads only the detail rows.
''' </summary>
<Table(Name:="dbo.tblZipXlsHeader")> Public Class tblZipXlsHeader
    <Column(IsPrimaryKey:=True)> Public Property SetName As String
End Class

''' <summary>
''' The key is SetName plus FileName, so a set can list many workbooks but each workbook only once.
''' </summary>
<Table(Name:="dbo.tblZipXlsDetails")> Public Class tblZipXlsDetail
    <Column(IsPrimaryKey:=True)> Public Property SetName As String
    <Column(IsPrimaryKey:=True)> Public Property FileName As String
    ''' <summary>
    ''' When one of these flags is Nothing, VB's If treats it as False, so runZip leaves that part
    ''' in the workbook.
    ''' </summary>
    <Column()> Public Property Slicers As Boolean?
    <Column()> Public Property SlicersCash As Boolean?
    <Column()> Public Property Model As Boolean?
End Class

<Table(Name:="dbo.tblConvertToPDFHeader")> Public Class tblConvertToPDFHeader
    <Column(IsPrimaryKey:=True)> Public Property SetName As String
End Class

<Table(Name:="dbo.tblConvertToPDFDetails")> Public Class tblConvertToPDFDetail
    <Column(IsPrimaryKey:=True)> Public Property SetName As String
    <Column()> Public Property FileName As String
    ''' <summary>
    ''' When RangeAll is True, runPDfToXLs passes an empty page range and PageRange is ignored.
    ''' </summary>
    <Column()> Public Property RangeAll As Boolean
    <Column()> Public Property PageRange As String
    <Column()> Public Property PublishWhat As Short
    <Column()> Public Property DocumentProperties As Boolean
    <Column()> Public Property PDFacompliant As Boolean
    <Column()> Public Property Optimizefor As Short
    <Column()> Public Property DocumentStruct As Boolean
    ''' <summary>
    ''' The database assigns ID, and AutoSync copies it back after an insert; because FileName is
    ''' not in the key, a set can export the same workbook more than once.
    ''' </summary>
    <Column(IsPrimaryKey:=True, IsDbGenerated:=True, AutoSync:=AutoSync.OnInsert)> Public Property ID As Decimal
End Class
