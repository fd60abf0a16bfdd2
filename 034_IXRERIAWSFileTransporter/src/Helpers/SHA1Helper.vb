' SHA1 hashes as text (Base64 of the 20 hash bytes), as the file-transfer client sends them with
' each file and chunk; 006 and 033 hash strings and files with it too.
Namespace Global.IXRERIA.SHA1Helper
    Public NotInheritable Class SHA1Helper
        Public Shared Function HashBytes(ByVal Data As Byte()) As String
            Using sha As System.Security.Cryptography.SHA1 = System.Security.Cryptography.SHA1.Create()
                Return Convert.ToBase64String(sha.ComputeHash(Data))
            End Using
        End Function
        Public Shared Function HashString(ByVal Text As String) As String
            Return HashBytes(System.Text.Encoding.UTF8.GetBytes(Text))
        End Function
        ''' <summary>Empty when the file does not exist, as 033's callers test.</summary>
        Public Shared Function GetFileHashString(ByVal FileName As String) As String
            If Not System.IO.File.Exists(FileName) Then Return ""
            Return HashBytes(System.IO.File.ReadAllBytes(FileName))
        End Function
    End Class
End Namespace
