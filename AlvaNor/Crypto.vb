Imports System.Security.Cryptography

''' <summary>
''' Symmetric text encryption with a pass phrase: TripleDES (ECB) keyed by the MD5 hash of the
''' phrase, Base64 text out. The same input and phrase always give the same output.
''' </summary>
Public Class Crypto

    Private Shared Function NewTripleDES(ByVal pKey As String) As TripleDESCryptoServiceProvider
        Dim tdes As New TripleDESCryptoServiceProvider
        Using md5 As New MD5CryptoServiceProvider
            tdes.Key = md5.ComputeHash(System.Text.Encoding.UTF8.GetBytes(pKey))
        End Using
        tdes.Mode = CipherMode.ECB
        tdes.Padding = PaddingMode.PKCS7
        Return tdes
    End Function

    Public Shared Function Encrypt(ByVal pText As String, ByVal pKey As String) As String
        Using tdes As TripleDESCryptoServiceProvider = NewTripleDES(pKey)
            Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(pText)
            Return Convert.ToBase64String(tdes.CreateEncryptor().TransformFinalBlock(bytes, 0, bytes.Length))
        End Using
    End Function

    Public Shared Function Decrypt(ByVal pText As String, ByVal pKey As String) As String
        Using tdes As TripleDESCryptoServiceProvider = NewTripleDES(pKey)
            Dim bytes() As Byte = Convert.FromBase64String(pText)
            Return System.Text.Encoding.UTF8.GetString(tdes.CreateDecryptor().TransformFinalBlock(bytes, 0, bytes.Length))
        End Using
    End Function

End Class
