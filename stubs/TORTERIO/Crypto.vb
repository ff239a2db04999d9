' Stand-in for the host's crypto library: key derivation and AES-256 text encryption.
Imports System.Security.Cryptography
Imports System.Text

Namespace Crypto
    Public Class PasswordDeriveBytes
        ''' <summary>PBKDF2 over the password; the salt is hashed first, so short salts are valid too.</summary>
        Public Shared Function DeriveBytes(ByVal length As Integer, ByVal password As String, ByVal salt As String) As Byte()
            Dim saltBytes = SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes(salt))
            Using pbkdf2 As New Rfc2898DeriveBytes(password, saltBytes, 10000)
                Return pbkdf2.GetBytes(length)
            End Using
        End Function
    End Class

    ''' <summary>AES-256-CBC; the text is Base64 of a random IV followed by the cipher text.</summary>
    Public Class AESCrypto
        Public Shared Function Encrypt(ByVal text As String, ByVal base64Key As String) As String
            Using aes As Aes = Aes.Create()
                aes.Key = Convert.FromBase64String(base64Key)
                aes.GenerateIV()
                Dim plain = Encoding.UTF8.GetBytes(text)
                Dim cipher = aes.CreateEncryptor().TransformFinalBlock(plain, 0, plain.Length)
                Dim result(aes.IV.Length + cipher.Length - 1) As Byte
                aes.IV.CopyTo(result, 0)
                cipher.CopyTo(result, aes.IV.Length)
                Return Convert.ToBase64String(result)
            End Using
        End Function

        Public Shared Function Decrypt(ByVal text As String, ByVal base64Key As String) As String
            Dim data = Convert.FromBase64String(text)
            Using aes As Aes = Aes.Create()
                aes.Key = Convert.FromBase64String(base64Key)
                Dim iv(15) As Byte
                Array.Copy(data, iv, iv.Length)
                aes.IV = iv
                Return Encoding.UTF8.GetString(aes.CreateDecryptor().TransformFinalBlock(data, iv.Length, data.Length - iv.Length))
            End Using
        End Function
    End Class
End Namespace
