' Appends timestamped messages to log.txt in the current working directory when logging is
' switched on in the user's program settings. Progress is raised for every message, whether or not
' it is written. The file is opened on the first logged message and stays open until Close.
Imports System.Io
Public Class Log
    Public Event Progress(ByVal Message As String)
    Private Const Filename As String = "log.txt"
    Private Const LogRegKey As String = "Log"
    Private bOpen As Boolean = False
    Private oStreamWriter As StreamWriter

    ''' <summary>
    ''' Calls made while the file is open do nothing. The header line marks each new session in the
    ''' appended file.
    ''' </summary>
    Public Sub Open()
        If bOpen Then Exit Sub
        If File.Exists(Filename) Then
            oStreamWriter = File.AppendText(Filename)
        Else
            oStreamWriter = File.CreateText(Filename)
        End If
        bOpen = True
        oStreamWriter.WriteLine("----- " & Application.ProductName & " " & Application.ProductVersion & " (.NET " & System.Environment.Version.ToString & ")")
    End Sub

    Public Sub Add(ByVal Message As String)
        If IsLoggingEnabled() Then
            Open()
            oStreamWriter.WriteLine(Now() & " " & Message)
        End If
        RaiseEvent Progress(Now() & " " & Message)
    End Sub

    Public Sub Close()
        If bOpen Then
            oStreamWriter.Close()
            oStreamWriter = Nothing
            bOpen = False
        End If
    End Sub

    Public Function IsLoggingEnabled() As Boolean
        ' A missing setting defaults to "0", so logging stays off until EnableLogging is called.
        Return ("1" = GetSetting("Zalmetra", "\", LogRegKey, "0"))
    End Function

    Public Sub EnableLogging()
        SaveSetting("Zalmetra", "\", LogRegKey, "1")
    End Sub

    Public Sub DisableLogging()
        SaveSetting("Zalmetra", "\", LogRegKey, "0")
    End Sub
End Class
