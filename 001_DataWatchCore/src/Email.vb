Imports System.Net
Imports System.Net.Mail

''' <summary>
''' Sends a report page over SMTP. The page's chart images travel inside the mail, so their
''' &lt;img src="file"&gt; links show.
''' </summary>
Public Class Email

    Public m_smtpPort As Integer = 25
    Public m_smtpUsername As String = ""
    Public m_smtpPassword As String = ""

    ''' <summary>
    ''' Attachments holds GadamiFiles and Charts GadamiCharts. Priority is a MailPriority value (0 is
    ''' normal).
    ''' </summary>
    Public Sub SendHTMLViaSMTP(ByVal Server As String, ByVal From As String, ByVal SendTo As String, ByVal Subject As String, ByVal HTML As String, ByVal Log As Log, ByVal Priority As Integer, ByVal Attachments As ArrayList, ByVal Charts As ArrayList)
        Using Message As New MailMessage(From, Replace(SendTo, ";", ","))
            Message.Subject = Subject
            Message.Priority = CType(Priority, MailPriority)
            Dim Body As String = HTML
            Dim Images As New List(Of LinkedResource)
            If Charts IsNot Nothing Then
                For Each Chart As GadamiChart In Charts
                    If InStr(Body, """" & Chart._Filename & """") > 0 Then
                        Body = Body.Replace("""" & Chart._Filename & """", """cid:" & Chart._Filename & """")
                        Dim Image As New LinkedResource(Chart._FullFilename, CStr(IIf(LCase(Right(Chart._Filename, 4)) = ".jpg", "image/jpeg", "image/png")))
                        Image.ContentId = Chart._Filename
                        Images.Add(Image)
                    End If
                Next
            End If
            Dim View As AlternateView = AlternateView.CreateAlternateViewFromString(Body, Nothing, "text/html")
            For Each Image As LinkedResource In Images
                View.LinkedResources.Add(Image)
            Next
            ' The page goes in as the body too: Mono's SmtpClient drops the linked images of a
            ' lone alternate view.
            Message.Body = Body
            Message.IsBodyHtml = True
            Message.AlternateViews.Add(View)
            If Attachments IsNot Nothing Then
                For Each File As GadamiFile In Attachments
                    Message.Attachments.Add(New Attachment(File._FullFilename))
                Next
            End If
            Dim Client As New SmtpClient(Server, m_smtpPort)
            If Trim(m_smtpUsername) <> "" Then Client.Credentials = New NetworkCredential(m_smtpUsername, m_smtpPassword)
            Client.Send(Message)
            Log.Add("Email sent to " & SendTo)
        End Using
    End Sub

    Public Function IsValidAddress(ByVal Address As String) As Boolean
        Try
            Return New MailAddress(Address).Address = Trim(Address)
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
