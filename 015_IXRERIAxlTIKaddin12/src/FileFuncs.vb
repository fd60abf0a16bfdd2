''' <summary>
''' File and folder checks used across the add-in.
''' </summary>
Module FileFuncs
    Public Function FileExists(ByVal FullName As String) As Boolean
        Return Not String.IsNullOrEmpty(FullName) AndAlso System.IO.File.Exists(FullName)
    End Function

    Public Function DirExists(ByVal Path As String) As Boolean
        Return Not String.IsNullOrEmpty(Path) AndAlso System.IO.Directory.Exists(Path)
    End Function

    ''' <summary>Splits "C:\Dir\Book.xlsx" into "C:\Dir" and "Book.xlsx".</summary>
    Public Sub SeparatePathAndFileName(ByVal FullName As String, ByRef Path As String, ByRef FileName As String)
        Dim i As Integer = FullName.LastIndexOfAny({"\"c, "/"c})
        Path = If(i < 0, "", FullName.Substring(0, i))
        FileName = FullName.Substring(i + 1)
    End Sub
End Module
