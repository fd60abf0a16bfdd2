' Triple-DES text decryption with a key string (the key's SHA1, cut to the key size; IV from the
' empty string's SHA1). WSFileClient passes the user name and password through DecryptText; text
' that is not Base64 cipher text (a plain user name) comes back unchanged.
' Friend: the namespace IXRERIA.Encoding must not hide System.Text.Encoding from other parts.
Namespace Global.IXRERIA.Encoding
    Friend NotInheritable Class Simple3Des
        Private ReadOnly TripleDes As New System.Security.Cryptography.TripleDESCryptoServiceProvider
        Private Shared Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
            Using sha As System.Security.Cryptography.SHA1 = System.Security.Cryptography.SHA1.Create()
                Dim hash() As Byte = sha.ComputeHash(System.Text.Encoding.Unicode.GetBytes(key))
                ReDim Preserve hash(length - 1)
                Return hash
            End Using
        End Function
        Public Sub New(ByVal key As String)
            TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
            TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
        End Sub
        Public Function DecryptText(ByVal Text As String) As String
            If String.IsNullOrEmpty(Text) Then Return Text
            Try
                Dim data() As Byte = Convert.FromBase64String(Text)
                Using dec As System.Security.Cryptography.ICryptoTransform = TripleDes.CreateDecryptor()
                    Return System.Text.Encoding.Unicode.GetString(dec.TransformFinalBlock(data, 0, data.Length))
                End Using
            Catch ex As Exception
                Return Text
            End Try
        End Function
    End Class
End Namespace
