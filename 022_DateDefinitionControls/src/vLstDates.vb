''' <summary>
''' Row shape for vLstDates: an integer ID and a nullable date.
''' </summary>
Public Class vLstDates
    Property ID As Integer
    Property [Date] As Date?
End Class
