Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

''' <summary>
''' Symmetric encryption of short texts: the key is derived from the pass phrase and the salt, the
''' cipher is Rijndael (AES) in CBC mode, and the cipher text travels as base64.
''' </summary>
Public Class Crypt

    ''' <summary>
    ''' Encrypt and Decrypt must receive the same pass phrase, salt, hash name, iteration count,
    ''' vector and key size, because the key is derived again from them on each call; the text's
    ''' UTF-8 bytes go through one TransformFinalBlock, which also adds the padding.
    ''' </summary>
    Public Function Encrypt(ByVal plainText As String, ByVal passPhrase As String, ByVal saltValue As String, ByVal hashAlgorithm As String, ByVal passwordIterations As Integer, ByVal initVector As String, ByVal keySize As Integer) As String
        Dim encryptor As ICryptoTransform = CreateCipher(passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize).CreateEncryptor()
        Dim plainBytes As Byte() = Encoding.UTF8.GetBytes(plainText)
        Return Convert.ToBase64String(encryptor.TransformFinalBlock(plainBytes, 0, plainBytes.Length))
    End Function

    Public Function Decrypt(ByVal cipherText As String, ByVal passPhrase As String, ByVal saltValue As String, ByVal hashAlgorithm As String, ByVal passwordIterations As Integer, ByVal initVector As String, ByVal keySize As Integer) As String
        Dim decryptor As ICryptoTransform = CreateCipher(passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize).CreateDecryptor()
        Dim cipherBytes As Byte() = Convert.FromBase64String(cipherText)
        Return Encoding.UTF8.GetString(decryptor.TransformFinalBlock(cipherBytes, 0, cipherBytes.Length))
    End Function

    Private Function CreateCipher(ByVal passPhrase As String, ByVal saltValue As String, ByVal hashAlgorithm As String, ByVal passwordIterations As Integer, ByVal initVector As String, ByVal keySize As Integer) As RijndaelManaged
        ' A new deriver is made on every call because GetBytes carries on from where the previous
        ' call on the same instance stopped, so a shared one would hand out different keys.
        Dim password As New PasswordDeriveBytes(passPhrase, Encoding.ASCII.GetBytes(saltValue), hashAlgorithm, passwordIterations)
        Dim cipher As New RijndaelManaged
        cipher.Mode = CipherMode.CBC
        ' keySize is in bits and must be a size Rijndael accepts: 256 gives keySize \ 8 = 32 key
        ' bytes.
        cipher.Key = password.GetBytes(keySize \ 8)
        ' The vector has to fill the 16-byte block, so initVector needs exactly 16 characters or
        ' this assignment throws.
        cipher.IV = Encoding.ASCII.GetBytes(initVector)
        Return cipher
    End Function

End Class
