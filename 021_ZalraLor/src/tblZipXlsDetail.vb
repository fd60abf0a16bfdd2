''' <summary>
''' Detail row naming a set and a file, with three nullable flags and a reference back to its
''' tblZipXlsHeader.
''' </summary>
Public Class tblZipXlsDetail
    Public Property SetName As String
    Public Property FileName As String
    Public Property Slicers As Boolean?
    Public Property SlicersCash As Boolean?
    Public Property Model As Boolean?
    Public Overridable Property tblZipXlsHeader As tblZipXlsHeader
End Class
