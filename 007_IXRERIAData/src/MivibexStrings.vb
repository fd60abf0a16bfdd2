Namespace Global
    ''' <summary>
    ''' Name checks shared by the suite's dialogs (in 004, 006, 007, 008 and 013).
    ''' </summary>
    Public Module MivibexStrings
        ''' <summary>
        ''' The characters of a name that can't stand in a file, table, field or cube name, in the
        ''' order met, each once; "" for a valid name.
        ''' </summary>
        Public Function FindInvalidChars(ByVal Name As String) As String
            Dim invalid As String = New String(IO.Path.GetInvalidFileNameChars) & "'[].;"
            Return New String(Name.Where(Function(c) invalid.Contains(c)).Distinct.ToArray)
        End Function
    End Module
End Namespace
