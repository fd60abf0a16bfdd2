''' <summary>
''' Holds one date definition row: its ID, name, Excel path and comment.
''' </summary>
Public Class tblDateDefenition
    Public Property ID As Short
    Public Property Name As String
    Public Property XlFile As String
    Public Property Comment As String

End Class
