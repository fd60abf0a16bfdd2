''' <summary>
''' Holds one HTTP header key and value, both starting empty, shown as "key = value".
''' </summary>
Public Class HttpHeaderPair
  Public Property HeaderKey As String
  Public Property HeaderValue As String

  Public Sub New()
    HeaderKey = ""
    HeaderValue = ""
  End Sub

  Public Overrides Function ToString() As String
    Return HeaderKey + " = " + HeaderValue
  End Function
End Class
