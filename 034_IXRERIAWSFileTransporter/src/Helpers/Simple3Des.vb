' Triple DES for short texts, for 029 Registration, 031, 033 and 034's WSFileClient: the key
' text is hashed (SHA1) into the key, the empty string's SHA1 into the IV. EncryptData gives Base64; DecryptData
' gives "" for text it cannot decrypt, which 029 and 031 take as plain text; DecryptText gives such text back
' unchanged (WSFileClient's plain user name). Built once, here in the lowest part that uses it (029 uses 034
' through 042 and 035), under the name that 029, 031 and 033 use.
Namespace Global.IXRERIA.Melvotix
    Public NotInheritable Class Simple3Des
        Private ReadOnly TripleDes As New System.Security.Cryptography.TripleDESCryptoServiceProvider

        ''' <summary>With no key, 029's Registration.stdKEY (which this lower part can't reference), as 031 needs it.</summary>
        Public Sub New()
            Me.New("<ENCRYPTION_KEY>")
        End Sub
        Public Sub New(ByVal key As String)
            TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
            TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
        End Sub
        Private Shared Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
            Using sha As System.Security.Cryptography.SHA1 = System.Security.Cryptography.SHA1.Create()
                Dim hash() As Byte = sha.ComputeHash(System.Text.Encoding.Unicode.GetBytes(key))
                ReDim Preserve hash(length - 1)
                Return hash
            End Using
        End Function
        Public Function EncryptData(ByVal plaintext As String) As String
            Dim data() As Byte = System.Text.Encoding.Unicode.GetBytes(plaintext)
            Return Convert.ToBase64String(TripleDes.CreateEncryptor().TransformFinalBlock(data, 0, data.Length))
        End Function
        Public Function DecryptData(ByVal encryptedtext As String) As String
            Try
                Dim data() As Byte = Convert.FromBase64String(encryptedtext)
                Return System.Text.Encoding.Unicode.GetString(TripleDes.CreateDecryptor().TransformFinalBlock(data, 0, data.Length))
            Catch ex As Exception
                Return ""
            End Try
        End Function
        Public Function DecryptText(ByVal Text As String) As String
            Dim plain As String = DecryptData(Text)
            Return If(plain.Length = 0, Text, plain)
        End Function
    End Class
End Namespace
