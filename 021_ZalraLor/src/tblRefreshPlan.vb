''' <summary>
''' Holds a page-to-destination mapping; its three option properties are nullable, so each may stay
''' unset.
''' </summary>
Public Class tblRefreshPlan
    Public Property PageName As String
    Public Property FolderDestination As String

    Public Property PageNameDestination As String
    Public Property CreateFlatFormat As Boolean?
    Public Property Margin As Byte?
    Public Property Append As Boolean?
End Class
