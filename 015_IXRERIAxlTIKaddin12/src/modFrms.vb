''' <summary>
''' Holds two form-resource routines whose bodies are empty, so calling them changes nothing.
''' </summary>
Module modFrms
    Public Sub LoadResStringsLang(ByRef frm As Form)

    End Sub
    Public Sub LoadResStrings(ByRef frm As Form)

    End Sub
    '----
End Module
