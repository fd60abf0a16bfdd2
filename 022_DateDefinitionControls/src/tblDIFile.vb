' Plain record pairing a Short file ID with a path and a date.
Partial Public Class tblDIFile

    Public Property ID_File As Short
    Public Property Path As String
    Public Property FileDate As Date

End Class
