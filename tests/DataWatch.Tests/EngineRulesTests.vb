Imports System.IO
Imports DataWatchCore
Imports Xunit

''' <summary>
''' The rules and error paths that the runner's jobs rest on.
''' </summary>
Public Class EngineRulesTests

    <Fact>
    Public Sub GetDataSetRunsTheTaskSqlOrNamesAnUnknownType()
        Dim db As String = CreateDatabase()
        ' Two connections: task a on the SQLite database runs two statements joined by a
        ' semicolon, and task b sits under a connection of type xyz, which GetDataSet has no
        ' handling for.
        WriteEmailsXml(Connection("odbc", db, "<email ID=""a""><sql>SELECT * FROM orders;SELECT COUNT(*) AS n FROM orders</sql></email>") &
                       "<connection ID=""b"" type=""xyz"" connectString=""""><email ID=""b""><sql>SELECT 1</sql></email></connection>")
        Dim objects As NewDataSet = New XMLUtil().LoadFile()
        Dim oConductor As New Conductor
        Dim errmsg As String = ""
        ' The email rows keep document order, so row 0 is task a. Each statement gives its own
        ' table, so there are 2 tables, and the first holds the 3 rows that CreateDatabase
        ' inserts.
        Dim ds As DataSet = oConductor.GetDataSet(CType(objects.email.Rows(0), NewDataSet.emailRow), errmsg)
        Assert.Equal("", errmsg)
        Assert.Equal(2, ds.Tables.Count)
        Assert.Equal(3, ds.Tables(0).Rows.Count)
        ' For the unknown type, GetDataSet returns Nothing and errmsg carries the type name.
        Assert.Null(oConductor.GetDataSet(CType(objects.email.Rows(1), NewDataSet.emailRow), errmsg))
        Assert.Equal("Feature not available for this connection type (xyz)", errmsg)
    End Sub

    <Fact>
    Public Sub RunMarkerHoldsATaskForItsInterval()
        ' A name with no saved marker is ready at once, whatever the interval.
        Assert.True(Conductor.IsReadyToRun("never run", 1, "d"))
        ' Sets the last run to five minutes ago. Each check below compares that age with the
        ' interval, whose unit is the DateAdd code: n for minutes, h for hours, d for days.
        SaveSetting("Gadami", "Activity", "marker", CStr(DateAdd(DateInterval.Minute, -5, Now)))
        ' Five minutes is under 30 minutes, so the task is held. It is over 3 minutes, so it runs,
        ' and it is under 2 days, so it is held.
        Assert.False(Conductor.IsReadyToRun("marker", 30, "n"))
        Assert.True(Conductor.IsReadyToRun("marker", 3, "n"))
        Assert.False(Conductor.IsReadyToRun("marker", 2, "d"))
        SaveSetting("Gadami", "Activity", "marker", CStr(DateAdd(DateInterval.Hour, -3, Now)))
        Assert.True(Conductor.IsReadyToRun("marker", 2, "h"))
    End Sub

    <Fact>
    Public Sub BurstRefusesAttachmentsAndFtpLoginFailureIsLogged()
        ' The subject is unique, so Mails only finds messages from this test in the shared mail
        ' folder.
        Dim s As String = "refused " & Guid.NewGuid().ToString("N")
        ' Task bx asks for XML output with burst recipients. Task nf publishes by FTP to port 1 on
        ' localhost, where the login fails.
        WriteEmailsXml(Connection("odbc", CreateDatabase(),
            "<email ID=""bx"" XML=""yes""><sql>SELECT customer, email FROM orders</sql><to type=""burst"">email</to><subject>" & s & "</subject></email>" &
            "<email ID=""nf""><sql>SELECT customer FROM orders</sql><to type=""ftp"" /><pubServer>127.0.0.1</pubServer><pubPort>1</pubPort></email>"))
        Dim log As String = RunConductor()
        Assert.Contains("Burst not supported for XML", log)
        ' The refused burst sends nothing at all.
        Assert.Empty(Mails(s))
        Assert.Contains("Error FTP'ing files: Could not login to FTP server", log)
    End Sub

    <Fact>
    Public Sub XslTransformMakesTheReport()
        Dim s As String = "xsl " & Guid.NewGuid().ToString("N")
        ' The stylesheet writes one paragraph per Table element in the dataset's XML.
        Dim xsl As String = Path.Combine(TestDir, "report.xsl")
        File.WriteAllText(xsl, "<xsl:stylesheet version=""1.0"" xmlns:xsl=""http://www.w3.org/1999/XSL/Transform""><xsl:template match=""/"">" &
            "<html><body><xsl:for-each select=""//Table""><p>customer <xsl:value-of select=""customer"" /></p></xsl:for-each></body></html></xsl:template></xsl:stylesheet>")
        WriteEmailsXml(Connection("odbc", CreateDatabase(),
            "<email ID=""x""><sql>SELECT customer FROM orders</sql><to>x@example.com</to><subject>" & s & "</subject><transform>" & xsl & "</transform></email>"))
        RunConductor()
        Dim mail As String = Mails(s)(0)
        Assert.Contains("<p>customer Bob</p>", mail)
        ' No table markup shows that the transform's output replaced the default HTML table.
        Assert.DoesNotContain("<table", mail)
    End Sub

    <Fact>
    Public Sub OptionsTurnOffTheCsvHeaderAndHyperlinks()
        Dim ds As New DataSet
        Dim t As DataTable = ds.Tables.Add("Table")
        t.Columns.Add("email")
        t.Columns.Add("site")
        t.Rows.Add("ann@example.com", "http://ann.example.com")
        Dim pp As New PageProperties
        pp.ShowTables = True
        ' Settings are shared state, so Finally restores the defaults even when an assert fails.
        Try
            Settings.CSVHeader = False
            Settings.Hyperlink = False
            Dim files As New ArrayList
            FileUtil.GenerateCSV(ds, New Log, files)
            ' With no header, the file holds only the one data row.
            Assert.Equal("ann@example.com,http://ann.example.com" & Environment.NewLine, File.ReadAllText(CType(files(0), GadamiFile)._FullFilename))
            Dim html As String = New HTMLUtil().DataSettoHTML(ds, False, False, pp, New TableProperties)
            Assert.DoesNotContain("<a href=""http://ann", html)
        Finally
            Settings.CSVHeader = True
            Settings.Hyperlink = True
        End Try
        ' With the defaults restored, the email becomes a mailto link and the URL becomes a plain
        ' link.
        Dim linked As String = New HTMLUtil().DataSettoHTML(ds, False, False, pp, New TableProperties)
        Assert.Contains("<a href=""mailto:ann@example.com"">", linked)
        Assert.Contains("<a href=""http://ann.example.com"">", linked)
    End Sub

End Class
