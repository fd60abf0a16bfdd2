''' <summary>
''' Exposes one public Object field and a parameterless public AddRegistry method.
''' </summary>
Public Class RegFunctions
    Public subDelREgistry As Object


    Public Sub AddRegistry()

    End Sub
End Class
