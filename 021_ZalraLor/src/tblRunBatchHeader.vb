''' <summary>
''' Header record holding a name and one tblRunBatchDetail reference rather than a collection.
''' </summary>
Public Class tblRunBatchHeader
    Public Property Name As String
    Public Overridable Property tblRunBatchDetail As tblRunBatchDetail
End Class
