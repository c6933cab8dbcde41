Imports System.Security.Cryptography

''' <summary>
''' TripleDES with a key and IV cut from SHA1 hashes; the cipher text is Base64. Text that is not
''' such a cipher makes DecryptData throw a CryptographicException.
''' </summary>
Public NotInheritable Class simple3des
    Private TripleDes As New TripleDESCryptoServiceProvider

    Public Sub New(ByVal key As String)
        TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
        TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
    End Sub

    Private Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
        Dim hash() As Byte = New SHA1CryptoServiceProvider().ComputeHash(Text.Encoding.Unicode.GetBytes(key))
        ReDim Preserve hash(length - 1)
        Return hash
    End Function

    Public Function EncryptData(ByVal plaintext As String) As String
        Dim plaintextBytes() As Byte = Text.Encoding.Unicode.GetBytes(plaintext)
        Dim encrypted() As Byte = TripleDes.CreateEncryptor().TransformFinalBlock(plaintextBytes, 0, plaintextBytes.Length)
        Return Convert.ToBase64String(encrypted)
    End Function

    Public Function DecryptData(ByVal encryptedtext As String) As String
        ' Bad Base64, and under Mono a length that is no whole block, throw other exceptions.
        Try
            Dim encryptedBytes() As Byte = Convert.FromBase64String(encryptedtext)
            Dim plaintext() As Byte = TripleDes.CreateDecryptor().TransformFinalBlock(encryptedBytes, 0, encryptedBytes.Length)
            Return Text.Encoding.Unicode.GetString(plaintext)
        Catch ex As Exception When Not TypeOf ex Is CryptographicException
            Throw New CryptographicException(ex.Message, ex)
        End Try
    End Function
End Class
