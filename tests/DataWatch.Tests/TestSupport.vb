Imports System.IO
Imports System.Data.Odbc
Imports DataWatchCore

''' <summary>
''' What the tests share: the SQLite database behind the ODBC tasks, emails.xml beside the
''' programs, a run of the engine as the runner starts it, and the mail and FTP folders of the
''' servers that tests/run starts.
''' </summary>
Module TestSupport

    Public ReadOnly TestDir As String = If(Environment.GetEnvironmentVariable("DW_TEST_DIR"), "/tmp/datawatch-test")
    Public ReadOnly FtpDir As String = Path.Combine(TestDir, "ftp")

    ''' <summary>
    ''' A new SQLite database with table orders (customer, email, amount, site, region), reached
    ''' through unixODBC's SQLite3 driver.
    ''' </summary>
    Public Function CreateDatabase() As String
        Dim sFile As String = Path.Combine(TestDir, "orders" & Guid.NewGuid().ToString("N") & ".db")
        Dim sConn As String = "Driver=SQLite3;Database=" & sFile
        Using cn As New OdbcConnection(sConn)
            cn.Open()
            For Each sql As String In New String() {
                "CREATE TABLE orders (customer TEXT, email TEXT, amount INTEGER, site TEXT, region TEXT)",
                "INSERT INTO orders VALUES ('Ann', 'ann@example.com', 10, 'http://ann.example.com', 'north')",
                "INSERT INTO orders VALUES ('Bob', 'bob@example.com', 20, 'http://bob.example.com', 'south')",
                "INSERT INTO orders VALUES ('Ann', 'ann@example.com', 30, 'http://ann.example.com', 'north')"}
                Dim cmd As New OdbcCommand(sql, cn)
                cmd.ExecuteNonQuery()
            Next
        End Using
        Return sConn
    End Function

    ''' <summary>
    ''' Writes emails.xml beside the programs: SMTP settings for the test server, then the given
    ''' connection elements.
    ''' </summary>
    Public Sub WriteEmailsXml(ByVal connections As String)
        Dim xml As String = "<?xml version=""1.0"" encoding=""utf-8"" ?>" & vbLf &
            "<connections emailsFrom=""reports@example.com"" smtpServer=""127.0.0.1"" smtpPort=""2525"" smtpUsername="""" smtpPassword="""">" & vbLf &
            "<connection ID=""@#$_internal_$#@"" type="""" connectString="""" />" & vbLf & connections & vbLf & "</connections>"
        File.WriteAllText(New FileUtil().GetBinFolderFullFilename("emails.xml"), xml)
    End Sub

    Public Function Connection(ByVal type As String, ByVal connectString As String, ByVal emails As String) As String
        Return "<connection ID=""db"" type=""" & type & """ connectString=""" & connectString & """>" & emails & "</connection>"
    End Function

    ''' <summary>
    ''' Runs the engine as DataWatch's Startup.Main does, with the agreement accepted unless told
    ''' otherwise, and answers the evaluation message box as a user would. Returns the progress
    ''' messages.
    ''' </summary>
    Public Function RunConductor(Optional ByVal accepted As Boolean = True) As String
        Dim oLicense As New License
        If accepted Then oLicense.AcceptAgreement() Else SaveSetting("Zalmetra", "\", "Agreement", "")
        Dim messages As New System.Text.StringBuilder
        Dim oConductor As New Conductor
        AddHandler oConductor.Progress, Sub(m) messages.AppendLine(m)
        WithDialogs(AddressOf oConductor.Run)
        Return messages.ToString()
    End Function

    ''' <summary>
    ''' The answers to the dialogs that open next, in turn: each fills and presses a dialog as a
    ''' user would. A dialog with no answer left gets its accept button. Shown keeps the text of
    ''' every dialog answered.
    ''' </summary>
    Public Answers As New Queue(Of Action(Of Form))
    Public Shown As New List(Of String)

    ''' <summary>
    ''' Does something that opens dialogs, answering them from Answers.
    ''' </summary>
    Public Sub WithDialogs(ByVal work As Action)
        Shown.Clear()
        Using answering As New Timer
            AddHandler answering.Tick, AddressOf AnswerDialog
            answering.Interval = 300
            answering.Start()
            work()
        End Using
        Answers.Clear()
    End Sub

    Private Sub AnswerDialog(ByVal sender As Object, ByVal e As EventArgs)
        Dim top As Form = Nothing
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.Visible Then top = f
        Next
        If top Is Nothing Then Return
        Dim text As New System.Text.StringBuilder(top.Text)
        For Each field As Reflection.FieldInfo In top.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If field.FieldType Is GetType(String) Then text.Append(" " & CStr(field.GetValue(top)))
        Next
        Shown.Add(text.ToString())
        ' A timer does not tick again while its handler runs: this one answers the dialogs that
        ' the answer opens.
        Using nested As New Timer
            AddHandler nested.Tick, AddressOf AnswerDialog
            nested.Interval = 300
            nested.Start()
            If Answers.Count > 0 Then
                Answers.Dequeue()(top)
            ElseIf top.AcceptButton IsNot Nothing Then
                top.AcceptButton.PerformClick()
            Else
                top.Close()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Clicks the button that shows this text.
    ''' </summary>
    Public Sub Press(ByVal parent As Control, ByVal text As String)
        For Each c As Control In parent.Controls
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = text Then
                CType(c, Button).PerformClick()
                Return
            End If
            Press(c, text)
        Next
    End Sub

    ''' <summary>
    ''' The raw messages the SMTP server stored whose text holds the marker (a subject).
    ''' </summary>
    Public Function Mails(ByVal marker As String) As List(Of String)
        Dim found As New List(Of String)
        For Each sFile As String In Directory.GetFiles(Path.Combine(TestDir, "mail"), "*", SearchOption.AllDirectories)
            Dim text As String = File.ReadAllText(sFile)
            If text.Contains(marker) Then found.Add(text.Replace("=" & vbCrLf, "").Replace("=" & vbLf, "").Replace("=3D", "="))
        Next
        Return found
    End Function

End Module
