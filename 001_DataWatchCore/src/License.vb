' Keeps track of whether the user agreement was accepted, and of the registration name and key, in
' per-user program settings. Store encrypts the name and key through Crypt before writing them
' with RegUtil. IsRegistered and GetName read them back and decrypt them with the same fixed
' parameters. A key counts as valid when it equals MD5 text computed from the name.
Imports System
Imports System.Text
Imports System.Security.Cryptography

Public Class License

    ''' <summary>
    ''' The agreement counts as accepted only when the stored setting equals this exact marker.
    ''' </summary>
    Private Const AgreementAcceptedValue As String = "jopc1m"
    Private Const AgreementRegKey As String = "Agreement"
    Private Const RegNameLoc As String = "LicName"
    Private Const RegKeyLoc As String = "LicKey"
    'Cryptographic strings
    Private Const passPhrase As String = "dkLD&%@"        ' can be any string
    Private Const saltValue As String = "s@1tsdkd()*47"      ' can be any string
    Private Const hashAlgorithm As String = "SHA1"             ' can be "MD5"
    Private Const passwordIterations As Integer = 2                  ' can be any number
    Private Const initVector As String = "k8H5p0B3j7F4p8K4"      ' must be 16 bytes
    Private Const keySize As Integer = 256                ' can be 192 or 128

    Public Function IsAgreementAccepted() As Boolean
        Return GetSetting("Zalmetra", "\", AgreementRegKey, "") = AgreementAcceptedValue
    End Function

    Public Sub AcceptAgreement()
        SaveSetting("Zalmetra", "\", AgreementRegKey, AgreementAcceptedValue)
    End Sub

    Public Function ConvertStringToByteArray(ByVal s As String) As Byte()
        Dim encoding As New System.Text.UnicodeEncoding
        Return encoding.GetBytes(s)
    End Function

    ''' <summary>
    ''' Names containing any of three fixed words, matched without regard to case, are rejected.
    ''' Otherwise the name is wrapped in a fixed prefix and suffix, hashed as UTF-16 bytes with MD5,
    ''' and formatted by BitConverter as 16 upper-case hex pairs joined by hyphens, 47 characters in
    ''' all. Key must match this text exactly, including case.
    ''' </summary>
    Public Function IsKeyValid(ByVal s1 As String, ByVal Key As String) As Boolean

        If InStr(s1, "freeserials", CompareMethod.Text) > 0 Or _
        InStr(s1, "nitrous", CompareMethod.Text) > 0 Or _
        InStr(s1, "quartex", CompareMethod.Text) > 0 Then
            Return False
        End If
        Dim byteS1 As Byte() = Me.ConvertStringToByteArray("sollera123" & s1 & "059soft")
        Dim obj As HashAlgorithm = CType(CryptoConfig.CreateFromName("MD5"), HashAlgorithm)
        Dim byteMD5Hash As Byte() = obj.ComputeHash(byteS1)
        Dim MD5Hash As String = BitConverter.ToString(byteMD5Hash)
        Return MD5Hash = Key

    End Function

    Private Function Encrypt(ByVal plainText As String) As String
        Dim c As New Crypt

        Return c.Encrypt(plainText, License.passPhrase, License.saltValue, License.hashAlgorithm, License.passwordIterations, License.initVector, License.keySize)
    End Function

    Private Function Decrypt(ByVal cipherText As String) As String
        Dim c As New Crypt

        Return c.Decrypt(cipherText, License.passPhrase, License.saltValue, License.hashAlgorithm, License.passwordIterations, License.initVector, License.keySize)
    End Function

    Public Sub Store(ByVal name As String, ByVal key As String)

        Dim R As New RegUtil
        R.SetValue(Me.RegNameLoc, Encrypt(name))
        R.SetValue(Me.RegKeyLoc, Encrypt(key))
        R = Nothing
    End Sub

    Public Function IsRegistered() As Boolean

        Dim name As String, key As String
        Dim R As New RegUtil

        ' Any failure while reading or decrypting, such as values never stored, gives False
        ' instead of an exception.
        Try
            name = Me.Decrypt(R.GetValue(Me.RegNameLoc))
            key = Me.Decrypt(R.GetValue(Me.RegKeyLoc))
            Return IsKeyValid(name, key)
        Catch ex As System.Exception
            Return False
        End Try
        R = Nothing
    End Function

    Public Function GetName() As String
        Dim R As New RegUtil
        Try
            ' On failure the empty Catch falls through and the function returns Nothing.
            Return Me.Decrypt(R.GetValue(Me.RegNameLoc))
        Catch

        End Try
        R = Nothing
    End Function

    Friend Function IsProfessional() As Boolean
        Try
            ' Professional means a name ending in " PROF" plus a valid registration. And evaluates
            ' both sides, so the registration check always runs.
            Return (Right(GetName(), Len(" PROF")) = " PROF") And IsRegistered()
        Catch ex As System.Exception
            Return False
        End Try
    End Function

End Class
