''' <summary>
''' A row of the view VwRefreshxlsNameList: the name of one Excel refresh set.
''' </summary>
Public Class VwRefreshxlsNameList
    Public Property Name As String
End Class
