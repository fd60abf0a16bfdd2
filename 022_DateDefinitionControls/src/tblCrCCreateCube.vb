''' <summary>
''' Holds a set name and a description for each cube-creation record.
''' </summary>
Public Class tblCrCCreateCube
    Public Property SetName As String
    Public Property Description As String

End Class
