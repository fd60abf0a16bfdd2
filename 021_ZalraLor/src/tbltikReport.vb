''' <summary>
''' Pairs a worksheet name with a Decimal ID; ID is not nullable, so it defaults to zero.
''' </summary>
Public Class tbltikReport
    Public Property WorkSheet As String
    Public Property ID As Decimal
End Class
