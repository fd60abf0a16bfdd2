''' <summary>
''' One margin field of the flat plan (Firm, Account Number, Year, Month ...). The name is what the
''' margin cells of a source sheet show and what the flat output's header holds.
''' </summary>
Public Class MarginMember
    Public Sub New()
    End Sub
    Public Sub New(name As String)
        Me.Name = name
    End Sub

    Public Property Name As String

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
