Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Encrypts and decrypts text with 128-bit AES. The key and IV are derived from the key argument;
''' the encrypted text is Base64.
''' </summary>
Public Class crypto

    ''' <summary>
    ''' One fixed salt for every call, so the same key string always derives the same key and IV.
    ''' </summary>
    Private Shared ReadOnly mabSalt As Byte() = Encoding.ASCII.GetBytes("bravaDorEditor")

    Private Shared Function oCreateAes(ByVal sKey As String) As Aes
        Dim oKey As New Rfc2898DeriveBytes(sKey, mabSalt, 1000)
        Dim oAes As Aes = Aes.Create()
        oAes.KeySize = 128
        ' Key and IV come from one PBKDF2 stream of 1000 iterations: the key takes the first 16
        ' bytes and the IV the next 16, so swapping these two lines changes both.
        oAes.Key = oKey.GetBytes(16)
        oAes.IV = oKey.GetBytes(16)
        Return oAes
    End Function

    Public Function EncryptString128Bit(ByVal sText As String, ByVal sKey As String) As String
        Using oAes As Aes = oCreateAes(sKey), oEncryptor As ICryptoTransform = oAes.CreateEncryptor()
            Dim abText As Byte() = Encoding.UTF8.GetBytes(sText)
            ' With the default PKCS7 padding, 5 UTF-8 bytes become one 16-byte block, which is 24
            ' Base64 characters; an empty string still yields one full block.
            Return Convert.ToBase64String(oEncryptor.TransformFinalBlock(abText, 0, abText.Length))
        End Using
    End Function

    Public Function DecryptString128Bit(ByVal sText As String, ByVal sKey As String) As String
        Using oAes As Aes = oCreateAes(sKey), oDecryptor As ICryptoTransform = oAes.CreateDecryptor()
            Dim abText As Byte() = Convert.FromBase64String(sText)
            Return Encoding.UTF8.GetString(oDecryptor.TransformFinalBlock(abText, 0, abText.Length))
        End Using
    End Function

End Class
