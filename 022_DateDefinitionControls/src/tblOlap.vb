' Two plain row types that share Id_Data and ID_File; one holds account text fields, the other
' numeric values with Byte IDs and matching name strings.
Partial Public Class tblOlapAccount

    Public Property Id_Data As Integer
    Public Property ID_File As Short
    Public Property PL As Short
    Public Property ID_AccX As Byte
    Public Property Firma As String
    Public Property AccCode As String
    Public Property AccName As String
    ''' <summary>
    ''' Three code and name pairs per account, numbered from 3 down to 1.
    ''' </summary>
    Public Property SumCode3 As String
    Public Property SumName3 As String
    Public Property SumCode2 As String
    Public Property SumName2 As String
    Public Property SumCode1 As String
    Public Property SumName1 As String
    Public Property UnitName As String
    Public Property AccAtt As String
End Class


Partial Public Class tblOlapNumeric

    Public Property Id_Data As Integer
    Public Property ID_File As Short
    Public Property ID_Group As Byte
    Public Property ID_NumType As Byte
    Public Property ID_Acredit As Byte
    Public Property ID_Cur As Byte
    ''' <summary>
    ''' Value is nullable, so a row may carry no number at all.
    ''' </summary>
    Public Property Value As Nullable(Of Decimal)
    Public Property GroupName As String
    Public Property NumTypeName As String
    Public Property AcreditName As String
    Public Property CurName As String
End Class
