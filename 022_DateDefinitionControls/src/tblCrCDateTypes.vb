' Plain property holders for date fields and date-type settings; both classes carry SetName and
' Dim_Name, and no code here links them.
Partial Public Class tblCrCDatesField
    Public Property Include As Nullable(Of Boolean)
    Public Property Name As String
    Public Property Caption As String
    Public Property Dim_Name As String
    Public Property SetName As String
    Public Property Order_ID As Byte
    Public Property LevelFormat As String
End Class

Partial Public Class tblCrCDateType
    Public Property SetName As String
    Public Property Dim_Name As String
    Public Property Id_DateType As Byte
    Public Property chkDates As Boolean
    ''' <summary>
    ''' Both bounds are nullable, so either one may be left unset.
    ''' </summary>
    Public Property FromDate As Nullable(Of Date)
    Public Property ToDate As Nullable(Of Date)
    Public Property LimitSlicers As Boolean
End Class
