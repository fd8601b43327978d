' Reads and writes named string values under the local-machine registry path Software, then the
' application's company name, then a Zalmetra subkey. SetValue creates any missing keys on that
' path, while GetValue only opens existing ones.
Imports System
Imports Microsoft.Win32
Imports System.Windows.Forms

Public Class RegUtil

    Public Sub SetValue(ByVal Name As String, ByVal Data As String)
        Dim ApplicationKey As RegistryKey
        Dim OrgKey As RegistryKey
        Dim PubKey As RegistryKey
        OrgKey = Registry.LocalMachine.OpenSubKey("Software", True)
        ' CreateSubKey opens the key if it already exists, so repeated calls reuse the same path
        ' instead of failing.
        PubKey = OrgKey.CreateSubKey(Application.CompanyName)
        ApplicationKey = PubKey.CreateSubKey("Zalmetra")
        ApplicationKey.SetValue(Name, Data)
        ApplicationKey.Close()
        PubKey.Close()
        OrgKey.Close()
        ApplicationKey = Nothing
        OrgKey = Nothing
    End Sub

    Public Function GetValue(ByVal Name As String) As String
        Dim ApplicationKey As RegistryKey
        Dim OrgKey As RegistryKey
        Dim PubKey As RegistryKey
        ' The keys are opened read-only. A missing "Zalmetra" key returns Nothing.
        OrgKey = Registry.LocalMachine.OpenSubKey("Software")
        ' If the company key is absent, PubKey is Nothing and the next line throws, so this path
        ' must exist for reads to succeed.
        PubKey = OrgKey.OpenSubKey(Application.CompanyName)
        ApplicationKey = PubKey.OpenSubKey("Zalmetra")
        If Not ApplicationKey Is Nothing Then
            ' A name with no stored value gives Nothing, which is converted and returned as the
            ' result.
            GetValue = ApplicationKey.GetValue(Name)
            ApplicationKey.Close()
        End If
        PubKey.Close()
        OrgKey.Close()
        ApplicationKey = Nothing
        OrgKey = Nothing

    End Function

End Class
