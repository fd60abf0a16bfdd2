''' <summary>
''' Detail record with a name, a path and an optional Delay, linked back to one tblRunBatchHeader.
''' </summary>
Public Class tblRunBatchDetail
    Public Property Name As String
    Public Property Path As String
    Public Property Delay As Short?
    Public Overridable Property tblRunBatchHeader As tblRunBatchHeader
End Class
