Imports System.IO
Imports System.Net

''' <summary>
''' Uploads files to an FTP server, from the folder given and the folders changed into after it.
''' </summary>
Public Class FTPUtil

    Private m_sServer As String
    Private m_sPath As String
    Private m_oCredentials As NetworkCredential
    Private m_nPort As Integer
    Private m_bBinary As Boolean = True

    Public Sub New(ByVal Server As String, ByVal RemotePath As String, ByVal UserName As String, ByVal Password As String, ByVal Port As Integer)
        m_sServer = Server
        m_sPath = Trim(Replace(RemotePath, "\", "/")).Trim("/"c)
        m_oCredentials = New NetworkCredential(UserName, Password)
        m_nPort = Port
    End Sub

    Private Function CreateRequest(ByVal Name As String, ByVal Method As String) As FtpWebRequest
        Dim sUri As String = "ftp://" & m_sServer & ":" & m_nPort & "/" & m_sPath
        If Name <> "" Then sUri = sUri.TrimEnd("/"c) & "/" & Name
        Dim Request As FtpWebRequest = CType(WebRequest.Create(sUri), FtpWebRequest)
        Request.Credentials = m_oCredentials
        Request.Method = Method
        Request.UseBinary = m_bBinary
        Request.UsePassive = True
        Request.KeepAlive = False
        Return Request
    End Function

    ''' <summary>
    ''' Logs in and lists the remote folder: False when the server refuses either.
    ''' </summary>
    Public Function Login() As Boolean
        Try
            CreateRequest("", WebRequestMethods.Ftp.ListDirectory).GetResponse().Close()
            Return True
        Catch ex As WebException
            Return False
        End Try
    End Function

    Public Sub SetBinaryMode(ByVal Binary As Boolean)
        m_bBinary = Binary
    End Sub

    Public Sub UploadFile(ByVal LocalFile As String)
        Dim Request As FtpWebRequest = CreateRequest(Path.GetFileName(LocalFile), WebRequestMethods.Ftp.UploadFile)
        Dim Data As Byte() = File.ReadAllBytes(LocalFile)
        Using Stream As Stream = Request.GetRequestStream()
            Stream.Write(Data, 0, Data.Length)
        End Using
        Request.GetResponse().Close()
    End Sub

    Public Sub CreateDirectory(ByVal Name As String)
        CreateRequest(Replace(Name, "\", "/"), WebRequestMethods.Ftp.MakeDirectory).GetResponse().Close()
    End Sub

    ''' <summary>
    ''' ".." goes up one folder; any other name goes down into it.
    ''' </summary>
    Public Sub ChangeDirectory(ByVal Name As String)
        If Name = ".." Then
            m_sPath = Left(m_sPath, Math.Max(m_sPath.LastIndexOf("/"c), 0))
        Else
            m_sPath = (m_sPath & "/" & Replace(Name, "\", "/")).Trim("/"c)
            CreateRequest("", WebRequestMethods.Ftp.ListDirectory).GetResponse().Close()
        End If
    End Sub

    ''' <summary>
    ''' Each request closes its own connection, so nothing is left open here.
    ''' </summary>
    Public Sub CloseConnection()
    End Sub

End Class
