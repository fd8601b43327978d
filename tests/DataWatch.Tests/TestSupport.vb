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
        MessageBoxes = 0
        Using closer As New Timer
            AddHandler closer.Tick, AddressOf CloseModalForms
            closer.Interval = 300
            closer.Start()
            oConductor.Run()
        End Using
        Return messages.ToString()
    End Function

    Public MessageBoxes As Integer

    ''' <summary>
    ''' Presses the default button of any modal form that is open, as a user answering it would.
    ''' </summary>
    Public Sub CloseModalForms(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In New ArrayList(Application.OpenForms)
            If f.Modal Then
                MessageBoxes += 1
                If f.AcceptButton IsNot Nothing Then f.AcceptButton.PerformClick() Else f.Close()
            End If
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
