Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Encrypts and decrypts strings with AES (Rijndael with 128-bit blocks, 256-bit key, CBC,
''' PKCS7). Key and IV are derived from passPhrase and saltValue with PBKDF2 (Rfc2898DeriveBytes),
''' so the same pair always gives the same cipher. The text is UTF-8, the cipher Base64.
''' </summary>
Public Class RijndaelEnhanced
    Private c_Key As Byte()
    Private c_IV As Byte()

    Public Sub New(ByVal passPhrase As String, ByVal saltValue As String)
        ' Rfc2898DeriveBytes needs at least 8 salt bytes, so the salt text is hashed to 32 first.
        Dim bytSalt As Byte() = SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes(saltValue))
        Using pdbKey As New Rfc2898DeriveBytes(passPhrase, bytSalt, 1000)
            c_Key = pdbKey.GetBytes(32)
            c_IV = pdbKey.GetBytes(16)
        End Using
    End Sub

    Public Function Encrypt(ByVal plainText As String) As String
        Dim bytText As Byte() = Encoding.UTF8.GetBytes(plainText)
        Using objAes As Aes = Aes.Create(), objTransform As ICryptoTransform = objAes.CreateEncryptor(c_Key, c_IV)
            Return Convert.ToBase64String(objTransform.TransformFinalBlock(bytText, 0, bytText.Length))
        End Using
    End Function

    ''' <summary>
    ''' Text that is not Base64 throws FormatException; a cipher made with another passphrase or
    ''' salt throws CryptographicException.
    ''' </summary>
    Public Function Decrypt(ByVal cipherText As String) As String
        Dim bytCipher As Byte() = Convert.FromBase64String(cipherText)
        Using objAes As Aes = Aes.Create(), objTransform As ICryptoTransform = objAes.CreateDecryptor(c_Key, c_IV)
            Return Encoding.UTF8.GetString(objTransform.TransformFinalBlock(bytCipher, 0, bytCipher.Length))
        End Using
    End Function

End Class
