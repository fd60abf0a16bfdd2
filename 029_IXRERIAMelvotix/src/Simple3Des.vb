''' <summary>
''' Triple DES for the short texts kept in the registry (SQL user, password, connection string),
''' written from its callers (029 Registration, 031, 033). The key text is hashed (SHA1) into the
''' key and IV. EncryptData gives Base64; DecryptData gives "" for text it cannot decrypt, which
''' the callers take as plain text. Without a key, Registration.stdKEY is used.
''' </summary>
Public NotInheritable Class Simple3Des
    Private ReadOnly TripleDes As New TripleDESCryptoServiceProvider

    Public Sub New()
        Me.New(Registration.stdKEY)
    End Sub
    Public Sub New(ByVal key As String)
        TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
        TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
    End Sub
    Private Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
        Dim hash() As Byte = New SHA1CryptoServiceProvider().ComputeHash(System.Text.Encoding.Unicode.GetBytes(key))
        ReDim Preserve hash(length - 1)
        Return hash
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
End Class
