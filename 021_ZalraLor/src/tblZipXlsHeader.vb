' Groups tblZipXlsDetail rows under a set name and also holds two further tblZipXlsHeader
' references.
Imports System.Collections.ObjectModel
Public Class tblZipXlsHeader
    Public Sub New()
        ' Starts empty so details can be added to a new header without a null check, though the
        ' public setter can still replace it.
        tblZipXlsDetails = New ObservableCollection(Of tblZipXlsDetail)
    End Sub

    Public Property SetName As String
    Public Overridable Property tblZipXlsDetails As ObservableCollection(Of tblZipXlsDetail)
    Public Overridable Property tblZipXlsHeader1 As tblZipXlsHeader
    Public Overridable Property tblZipXlsHeader2 As tblZipXlsHeader
End Class
