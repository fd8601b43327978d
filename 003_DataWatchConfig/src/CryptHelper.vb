Imports System.Security.Cryptography
''' <summary>
''' Wraps DataWatchCore.Crypt so strings are encrypted and decrypted with one fixed parameter set;
''' Encrypt and Decrypt pass identical arguments, so they stay symmetric.
''' </summary>
Public Class CryptHelper
    Private Const passPhrase As String = "PASSPHRASE_PLACEHOLDER"
    Private Const hashAlgorithm As String = "SHA1"
    Private Const passwordIterations As Integer = 2
    Private Const initVector As String = "PLACEHOLDER_IV16"
    Private Const keySize As Integer = 256

    ''' <summary>
    ''' The salt is the computer's name, so both calls receive matching parameters only under the
    ''' same machine name.
    ''' </summary>
    Private Shared Function SaltValue() As String
        Return System.Environment.MachineName
    End Function

    ''' <summary>
    ''' A new Crypt is created per call, so no state is shared between calls.
    ''' </summary>
    Friend Shared Function Encrypt(ByVal plainText As String) As String

        Dim obj As New DataWatchCore.Crypt()
        Return obj.Encrypt(plainText, passPhrase, SaltValue(), hashAlgorithm, passwordIterations, initVector, keySize)

    End Function

    Friend Shared Function Decrypt(ByVal cipherText As String) As String

        Dim obj As New DataWatchCore.Crypt()
        Return obj.Decrypt(cipherText, passPhrase, SaltValue(), hashAlgorithm, passwordIterations, initVector, keySize)

    End Function

End Class
