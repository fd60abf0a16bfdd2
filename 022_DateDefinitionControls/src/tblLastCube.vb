' Holds a single Name string and nothing else.
Partial Public Class tblLastCube
    Public Property Name As String
End Class
