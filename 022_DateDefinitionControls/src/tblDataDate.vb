' Plain record of one date, keyed by data, file and date-name IDs.
Partial Public Class tblDataDate
    Public Property ID_Data As Integer
    Public Property ID_File As Short
    Public Property ID_DateName As Byte
    Public Property Dates As Date
End Class
	
