Imports System.IO
Imports System.Xml
Imports DataWatchCore
Imports DataWatchConfig
Imports Xunit

''' <summary>
''' The configuration program's jobs (C1 to C9), through its window and dialogs as a user clicks
''' and types them.
''' </summary>
Public Class ConfigTests

    ''' <summary>
    ''' The emails.xml in the bin folder; OpenWindow or WriteEmailsXml writes it before each test,
    ''' and LoadXml reads back what the window saved there.
    ''' </summary>
    Private ReadOnly EmailsXml As String = New FileUtil().GetBinFolderFullFilename("emails.xml")

    ''' <summary>
    ''' The window as Startup.Main opens it, on an emails.xml with one ODBC connection named shop
    ''' whose DSN DataWatchTest reaches a new SQLite database.
    ''' </summary>
    Private Function OpenWindow(Optional ByVal emails As String = "") As Config
        Dim db As String = CreateDatabase()
        ' Turns each key=value pair of the database's connection string into one line of a DSN
        ' section; for example "a=1;b=2" becomes "[DataWatchTest]", "a=1" and "b=2" on separate
        ' lines.
        File.WriteAllText(Environment.GetEnvironmentVariable("ODBCINI"), "[DataWatchTest]" & vbLf & db.Replace(";", vbLf) & vbLf)
        ' Any tasks passed in are placed inside the shop connection, whose empty uid and pwd
        ' become visible in the saved connectString.
        WriteEmailsXml("<connection ID=""shop"" type=""odbc"" connectString=""dsn=DataWatchTest;uid=;pwd=;"">" & emails & "</connection>")
        Call New License().AcceptAgreement()
        Dim frm As New Config
        ' Startup.Main opens the window only when LoadMe returns True, so a False here means
        ' emails.xml could not be used.
        Assert.True(frm.LoadMe())
        ' Show rather than Application.Run returns at once, so the test can go on to click menus
        ' on the open window.
        frm.Show()
        Return frm
    End Function

    ''' <summary>
    ''' A left click on the node, which selects it for the menus.
    ''' </summary>
    Private Sub ClickNode(ByVal frm As Config, ByVal node As TreeNode)
        frm.TreeView1.SelectedNode = node
        ' Control.OnMouseDown raises MouseDown but is protected, so it is invoked through
        ' reflection with a left press two pixels inside the node's bounds, where the tree finds
        ' that node.
        Dim onMouseDown As Reflection.MethodInfo = GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        onMouseDown.Invoke(frm.TreeView1, New Object() {New MouseEventArgs(MouseButtons.Left, 1, node.Bounds.X + 2, node.Bounds.Y + 2, 0)})
    End Sub

    Private Sub CloseWithoutSaving(ByVal frm As Config)
        ' Answers the save prompt that may appear while closing with No, so the window does not
        ' write emails.xml.
        Answers.Enqueue(Sub(box) Press(box, "No"))
        WithDialogs(AddressOf frm.Close)
    End Sub

    <Fact>
    Public Sub FirstStartAsksForTheAgreementThenShowsTheTree()
        WriteEmailsXml("")
        ' Blanks the stored agreement so that the next start counts as a first use, which the
        ' assertion after the No answer confirms.
        SaveSetting("Zalmetra", "\", "Agreement", "")
        Answers.Enqueue(Sub(box) Press(box, "No"))
        ' After No, Main returns before building the window, so no timer is needed on this run.
        WithDialogs(AddressOf Startup.Main)
        Assert.Contains(Shown, Function(t) t.Contains("Do you accept the license agreement?"))
        Assert.False(New License().IsAgreementAccepted())
        Dim tree As String = ""
        ' Main blocks inside Application.Run until the window closes; the timer ticks inside that
        ' message loop after 500 ms, records the root node's text and child count, and closes the
        ' window so Main returns.
        Using closer As New Timer
            AddHandler closer.Tick, Sub()
                                        ' The list is copied first because closing a form removes
                                        ' it from Application.OpenForms while the loop would still
                                        ' be walking it.
                                        For Each f As Form In New ArrayList(Application.OpenForms)
                                            If TypeOf f Is Config Then tree = CType(f, Config).TreeView1.Nodes(0).Text & " " & CType(f, Config).TreeView1.Nodes(0).Nodes.Count : f.Close()
                                        Next
                                    End Sub
            closer.Interval = 500
            closer.Start()
            Answers.Enqueue(Sub(box) Press(box, "Yes"))
            WithDialogs(AddressOf Startup.Main)
        End Using
        Assert.True(New License().IsAgreementAccepted())
        ' The emails.xml written with no connection gives a root node named Main with no children.
        Assert.Equal("Main 0", tree)
        ' Unclosed elements make the file unreadable, so Main is expected to show the error and
        ' never run the window.
        File.WriteAllText(EmailsXml, "<connections><connection>")
        WithDialogs(AddressOf Startup.Main)
        Assert.Contains(Shown, Function(t) t.Contains("Unable to read emails.xml configuration file."))
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is Config)
    End Sub

    <Fact>
    Public Sub SmtpPropertiesAreSavedWithTheirPasswordEncrypted()
        ' A file task's empty To loads as null, and the saved file must still read.
        Dim frm As Config = OpenWindow("<email ID=""pub""><sql>SELECT customer FROM orders</sql><to type=""file""></to><pubPath>/tmp</pubPath></email>")
        Answers.Enqueue(Sub(f)
                            Dim dlg As RootNode = CType(f, RootNode)
                            dlg.txtFrom.Text = "reports@example.com"
                            dlg.txtServer.Text = "127.0.0.1"
                            dlg.txtPort.Text = "2525"
                            dlg.txtPassword.Text = "secret"
                            dlg.btnOK.PerformClick()
                        End Sub)
        ' The menu opens the RootNode dialog, which the queued handler fills and confirms.
        WithDialogs(AddressOf frm.mnuiSMTP.PerformClick)
        frm.mnuiSave.PerformClick()
        frm.Close()
        Dim root As XmlElement = LoadXml().DocumentElement
        Assert.Equal("connections", root.Name)
        Assert.Equal("reports@example.com", root.GetAttribute("emailsFrom"))
        Assert.Equal("2525", root.GetAttribute("smtpPort"))
        ' The stored password differs from the typed one but decrypts back to it, so it is
        ' reversible encryption, not a hash.
        Assert.NotEqual("secret", root.GetAttribute("smtpPassword"))
        Assert.Equal("secret", DataWatchConfig.CryptHelper.Decrypt(root.GetAttribute("smtpPassword")))
    End Sub

    Private Function LoadXml() As XmlDocument
        Dim doc As New XmlDocument
        ' The file is loaded afresh on each call, so assertions see what was saved on disk rather
        ' than what the window holds.
        doc.Load(EmailsXml)
        Return doc
    End Function

    <Fact>
    Public Sub ConnectionIsAddedTestedEditedAndDeleted()
        Dim frm As Config = OpenWindow()
        Dim lblError As String = ""
        ' The root node is selected so that Add Connection applies to it.
        ClickNode(frm, frm.TreeView1.Nodes(0))
        Answers.Enqueue(Sub(f)
                            Dim dlg As DataConn = CType(f, DataConn)
                            dlg.TabControl1.SelectedIndex = 2
                            ' OK with an empty name must leave the dialog open with an error,
                            ' which is captured before the fields are filled.
                            dlg.btnOK.PerformClick()
                            lblError = dlg.lblErrorODBC.Text
                            dlg.txtConnNameODBC.Text = "warehouse"
                            dlg.txtDSN.Text = "DataWatchTest"
                            dlg.txtPasswordODBC.Text = "pa=ss"
                            ' The DSN written by OpenWindow must be reachable, so a "Test
                            ' succeeded" box is expected among the shown messages.
                            dlg.btnTestODBC.PerformClick()
                            dlg.btnOK.PerformClick()
                        End Sub)
        WithDialogs(AddressOf frm.mnuiAddConn.PerformClick)
        Assert.Equal("Connection name is required", lblError)
        Assert.Contains(Shown, Function(t) t.Contains("Test succeeded"))
        ' The new connection comes after shop, so it is the second child of the root.
        Dim added As TreeNode = frm.TreeView1.Nodes(0).Nodes(1)
        Assert.Equal("warehouse", added.Text)
        ClickNode(frm, added)
        Answers.Enqueue(Sub(f)
                            CType(f, DataConn).txtConnNameODBC.Text = "stock"
                            CType(f, DataConn).btnOK.PerformClick()
                        End Sub)
        ' The node is still selected from the click above, so Edit opens the warehouse connection
        ' and renames it.
        WithDialogs(AddressOf frm.mnuiEditConn.PerformClick)
        Assert.Equal("stock", frm.TreeView1.Nodes(0).Nodes(1).Text)
        frm.mnuiSave.PerformClick()
        ' The password is kept verbatim after pwd=, even with its own equals sign, and the empty
        ' uid stays as uid=.
        Assert.Equal("dsn=DataWatchTest;uid=;pwd=pa=ss;", CType(LoadXml().SelectSingleNode("//connection[@ID='stock']"), XmlElement).GetAttribute("connectString"))
        Answers.Enqueue(Sub(box) Press(box, "Yes"))
        ' Delete acts on the still-selected stock node once the confirmation is answered Yes.
        WithDialogs(AddressOf frm.mnuiDelete.PerformClick)
        frm.mnuiSave.PerformClick()
        frm.Close()
        Dim ids As New List(Of String)
        For Each conn As XmlElement In LoadXml().SelectNodes("//connection")
            ids.Add(conn.GetAttribute("ID") & " " & conn.GetAttribute("connectString"))
        Next
        ' Each entry is the ID, a space and the connectString, so the internal connection, with no
        ' connectString, ends in a space; stock is gone and shop is unchanged.
        Assert.Equal(New String() {"@#$_internal_$#@ ", "shop dsn=DataWatchTest;uid=;pwd=;"}, ids.ToArray())
    End Sub

    <Fact>
    Public Sub DataTaskIsAddedWithItsQueryTestedThenEditedAndDeleted()
        Dim frm As Config = OpenWindow()
        Dim lblError As String = ""
        Dim previewRows As Integer
        ' The shop connection node is selected so the new task is added under it.
        ClickNode(frm, frm.TreeView1.Nodes(0).Nodes(0))
        Answers.Enqueue(Sub(f)
                            Dim dlg As DataWatchConfig.Email = CType(f, DataWatchConfig.Email)
                            dlg.btnOK.PerformClick()
                            lblError = dlg.lblError.Text
                            dlg.txtEmailName.Text = "daily"
                            dlg.txtSQL.Text = "SELECT customer, amount FROM orders"
                            ' Preview opens PreviewData while this handler is still running; the
                            ' next queued handler counts its rows and closes it, and only then
                            ' does this handler go on.
                            dlg.btnPreview.PerformClick()
                            dlg.txtTo.Text = "ann@example.com"
                            dlg.txtSubject.Text = "Daily orders"
                            dlg.txtFrequency.Text = "300"
                            dlg.cboFrequency.Text = "days"
                            ' 300 is outside the allowed 0 to 255, so OK fails and the error on
                            ' the advanced tab is appended to the first one.
                            dlg.btnOK.PerformClick()
                            lblError &= " / " & dlg.lblErrorAdvanced.Text
                            dlg.txtFrequency.Text = "2"
                            dlg.btnOK.PerformClick()
                        End Sub)
        Answers.Enqueue(Sub(f)
                            previewRows = CType(f, PreviewData).m_dsData.Tables(0).Rows.Count
                            f.Close()
                        End Sub)
        WithDialogs(AddressOf frm.mnuiAddEmail.PerformClick)
        ' The two captured errors, joined by " / ", show both refusals happened before the value 2
        ' was accepted.
        Assert.Equal("Data Task name is required / Frequency must be a whole number from 0 to 255", lblError)
        Assert.Equal(3, previewRows)
        Dim task As TreeNode = frm.TreeView1.Nodes(0).Nodes(0).Nodes(0)
        Assert.Equal("daily", task.Text)
        ClickNode(frm, task)
        Answers.Enqueue(Sub(f)
                            CType(f, DataWatchConfig.Email).txtSubject.Text = "Orders today"
                            ' An empty frequency must drop the frequency element from the saved
                            ' task, as asserted below.
                            CType(f, DataWatchConfig.Email).txtFrequency.Text = ""
                            CType(f, DataWatchConfig.Email).btnOK.PerformClick()
                        End Sub)
        WithDialogs(AddressOf frm.mnuiEditEmail.PerformClick)
        frm.mnuiSave.PerformClick()
        Dim email As XmlElement = CType(LoadXml().SelectSingleNode("//email"), XmlElement)
        Assert.Equal("daily", email.GetAttribute("ID"))
        Assert.Equal("Orders today", email.SelectSingleNode("subject").InnerText)
        ' A task saved with an email address in To gets a to element of type email.
        Assert.Equal("email", CType(email.SelectSingleNode("to"), XmlElement).GetAttribute("type"))
        Assert.Null(email.SelectSingleNode("frequency"))
        Answers.Enqueue(Sub(box) Press(box, "Yes"))
        WithDialogs(AddressOf frm.mnuiDelete.PerformClick)
        Assert.Empty(frm.TreeView1.Nodes(0).Nodes(0).Nodes)
        frm.mnuiSave.PerformClick()
        frm.Close()
        Assert.Null(LoadXml().SelectSingleNode("//email"))
    End Sub

    <Fact>
    Public Sub ChartIsAddedWithTwoSeriesAndItsAppearanceThenEditedAndDeleted()
        Dim frm As Config = OpenWindow("<email ID=""daily""><sql>SELECT customer, amount FROM orders</sql><to>ann@example.com</to><subject>s</subject></email>")
        ' The daily task node is selected so the chart is added under it.
        ClickNode(frm, frm.TreeView1.Nodes(0).Nodes(0).Nodes(0))
        Answers.Enqueue(Sub(f)
                            Dim dlg As Graph = CType(f, Graph)
                            dlg.txtGraphName.Text = "amounts"
                            dlg.cboLocation.Text = "bottom"
                            dlg.TabControl1.SelectedTab = dlg.tpgData
                            dlg.txtXCol.Text = "customer"
                            For Each column As String In New String() {"amount", "amount", "amount"}
                                dlg.txtYCol.Text = column
                                dlg.cboChartType.Text = "Column"
                                dlg.cboYType.Text = "Primary"
                                dlg.btnSave.PerformClick()
                            Next
                            ' Three series with column amount now exist; the third is loaded for
                            ' editing, the first deleted, and the next Save replaces the edited
                            ' one, so [amount, amount, amount] becomes [amount, customer], which
                            ' the asserts on two series and series(1) check.
                            dlg.lstSeries.SelectedIndex = 2
                            dlg.btnEdit.PerformClick()
                            dlg.lstSeries.SelectedIndex = 0
                            dlg.btnDelete.PerformClick()
                            dlg.txtYCol.Text = "customer"
                            dlg.btnSave.PerformClick()
                            dlg.TabControl1.SelectedTab = dlg.tpgAppear
                            ' The wizard is shown while this handler runs and is answered by the
                            ' next queued handler before OK is pressed.
                            dlg.btnWizard.PerformClick()
                            dlg.btnOK.PerformClick()
                        End Sub)
        Answers.Enqueue(Sub(wizard)
                            For Each c As Control In wizard.Controls
                                ' The title box is the wizard's only TextBox, so setting every
                                ' TextBox sets just the title.
                                If TypeOf c Is TextBox Then c.Text = "Orders chart"
                            Next
                            Press(wizard, "OK")
                        End Sub)
        WithDialogs(AddressOf frm.mnuiAddGraph.PerformClick)
        Dim chart As TreeNode = frm.TreeView1.Nodes(0).Nodes(0).Nodes(0).Nodes(0)
        Assert.Equal("amounts", chart.Text)
        ClickNode(frm, chart)
        Dim seriesShown As Integer
        Answers.Enqueue(Sub(f)
                            seriesShown = CType(f, Graph).lstSeries.Items.Count
                            CType(f, Graph).txtGraphName.Text = "totals"
                            CType(f, Graph).btnOK.PerformClick()
                        End Sub)
        WithDialogs(AddressOf frm.mnuiEditGraph.PerformClick)
        Assert.Equal(2, seriesShown)
        frm.mnuiSave.PerformClick()
        Dim graph As XmlElement = CType(LoadXml().SelectSingleNode("//graph"), XmlElement)
        Assert.Equal("totals", graph.GetAttribute("ID"))
        Assert.Equal("customer", CType(graph.SelectNodes("series")(1), XmlElement).GetAttribute("dataColumn"))
        ' The appearance chosen in the wizard is saved as XML text inside appearanceXML, and the
        ' title appears there as an attribute.
        Assert.Contains("title=""Orders chart""", graph.SelectSingleNode("appearanceXML").InnerText)
        Answers.Enqueue(Sub(box) Press(box, "Yes"))
        WithDialogs(AddressOf frm.mnuiDelete.PerformClick)
        Assert.Empty(frm.TreeView1.Nodes(0).Nodes(0).Nodes(0).Nodes)
        frm.mnuiSave.PerformClick()
        frm.Close()
        Assert.Null(LoadXml().SelectSingleNode("//graph"))
    End Sub

    <Fact>
    Public Sub ClosingAsksToSaveAndRunShowsProgress()
        ' A fresh GUID in the subject lets Mails find only the mail sent by this run.
        Dim s As String = "config run " & Guid.NewGuid().ToString("N")
        Dim frm As Config = OpenWindow("<email ID=""daily""><sql>SELECT customer FROM orders</sql><to>ann@example.com</to><subject>" & s & "</subject></email>")
        WithDialogs(AddressOf frm.mnuiRun.PerformClick)
        Assert.Contains(frm.lstProgress.Items.Cast(Of String)(), Function(line) line.EndsWith("Sending email"))
        Assert.Single(Mails(s))
        Answers.Enqueue(Sub(f)
                            CType(f, RootNode).txtFrom.Text = "changed@example.com"
                            CType(f, RootNode).btnOK.PerformClick()
                        End Sub)
        WithDialogs(AddressOf frm.mnuiSMTP.PerformClick)
        ' An unsaved change is expected to disable Run until the file is saved.
        Assert.False(frm.mnuiRun.Enabled)
        File.Delete(EmailsXml)
        ' A directory with the file's name makes the save on close fail.
        Directory.CreateDirectory(EmailsXml)
        Answers.Enqueue(Sub(box) Press(box, "Yes"))
        WithDialogs(AddressOf frm.Close)
        Directory.Delete(EmailsXml)
        Assert.Contains(Shown, Function(t) t.Contains("Error saving file"))
        ' A failed save must keep the window open, so the changes are not lost.
        Assert.True(frm.Visible)
        Answers.Enqueue(Sub(box) Press(box, "Yes"))
        ' With the directory gone, the second close saves successfully, and the changed sender
        ' reaches the file.
        WithDialogs(AddressOf frm.Close)
        Assert.Contains(Shown, Function(t) t.Contains("Do you want to save the changes?"))
        Assert.Equal("changed@example.com", LoadXml().DocumentElement.GetAttribute("emailsFrom"))
    End Sub

    <Fact>
    Public Sub PreviewsWriteHtmlXmlAndCsv()
        Dim frm As Config = OpenWindow("<email ID=""daily"" total=""yes"" average=""no""><sql>SELECT customer, amount FROM orders</sql><title>Preview</title>" &
            "<graph ID=""g"" tableNumber=""1"" location=""left"" xAxisColumn=""customer""><series dataColumn=""amount"" chartType=""Pie"" yAxisType=""Primary"" /></graph></email>")
        ClickNode(frm, frm.TreeView1.Nodes(0).Nodes(0).Nodes(0))
        ' Marks the start so Newest ignores preview files left by earlier runs.
        Dim started As Date = Now
        WithDialogs(AddressOf frm.mnuiPrevHTML.PerformClick)
        WithDialogs(AddressOf frm.mnuiPrevXML.PerformClick)
        WithDialogs(AddressOf frm.mnuiPrevCSV.PerformClick)
        ' No message box may appear during the three previews.
        Assert.Empty(Shown)
        CloseWithoutSaving(frm)
        Assert.Contains("<h3>Preview</h3>", Newest(".html", started))
        Assert.Matches("<img src=""dw\w+\.png""", Newest(".html", started))
        Assert.Contains("<customer>Bob</customer>", Newest(".xml", started))
        Assert.StartsWith("customer,amount", Newest(".csv", started))
    End Sub

    Private Function Newest(ByVal extension As String, ByVal since As Date) As String
        Dim found As String = Nothing
        For Each sFile As String In Directory.GetFiles(Path.GetTempPath(), "dw*" & extension)
            ' Keeps the most recently written dw file of that extension written no more than one
            ' second before since; if none matches, found stays Nothing and ReadAllText throws,
            ' which fails the test.
            If File.GetLastWriteTime(sFile) >= since.AddSeconds(-1) AndAlso (found Is Nothing OrElse File.GetLastWriteTime(sFile) > File.GetLastWriteTime(found)) Then found = sFile
        Next
        Return File.ReadAllText(found)
    End Function

    <Fact>
    Public Sub ValidateReportsAValidAndAnInvalidFile()
        Dim frm As Config = OpenWindow("<email ID=""daily""><sql>SELECT 1</sql><tableBorder>2</tableBorder></email>")
        frm.mnuiValidate.PerformClick()
        Dim valid As String() = frm.lstProgress.Items.Cast(Of String)().ToArray()
        ' A valid file is expected to give three progress lines, the first two being the start and
        ' finish of the validation.
        Assert.Equal(3, valid.Length)
        Assert.EndsWith("Start validation", valid(0))
        Assert.EndsWith("Finish validation", valid(1))
        ' The file on disk is edited rather than the window, so the second validation reads the
        ' text value two in tableBorder and is expected to report at least one extra line naming
        ' it.
        File.WriteAllText(EmailsXml, File.ReadAllText(EmailsXml).Replace("<tableBorder>2</tableBorder>", "<tableBorder>two</tableBorder>"))
        frm.lstProgress.Items.Clear()
        frm.mnuiValidate.PerformClick()
        Assert.True(frm.lstProgress.Items.Count > 3)
        Assert.Contains(frm.lstProgress.Items.Cast(Of String)(), Function(line) line.Contains("tableBorder"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub RegisterRefusesAWrongKeyAndAboutShowsAnUnregisteredCopy()
        Dim frm As Config = OpenWindow()
        Dim stillOpen As Boolean
        ' The queued answers are used in order: this one types a wrong key, the next dismisses the
        ' refusal box, and the third is expected to meet the same Register dialog still open.
        Answers.Enqueue(Sub(f)
                            CType(f, Register).txtName.Text = "Ann"
                            CType(f, Register).txtKey.Text = "00-11-22"
                            CType(f, Register).btnOK.PerformClick()
                        End Sub)
        Answers.Enqueue(Sub(box) Press(box, "OK"))
        Answers.Enqueue(Sub(f)
                            stillOpen = TypeOf f Is Register
                            CType(f, Register).btnCancel.PerformClick()
                        End Sub)
        WithDialogs(AddressOf frm.mnuiRegister.PerformClick)
        Assert.Contains(Shown, Function(t) t.Contains("The key is not valid for this name."))
        Assert.True(stillOpen)
        ' The refused key must leave nothing stored, so the copy stays unregistered.
        Assert.False(New License().IsRegistered())
        Dim registration As String = ""
        Answers.Enqueue(Sub(f)
                            registration = CType(f, About).lblRegistration.Text
                            f.Close()
                        End Sub)
        WithDialogs(AddressOf frm.mnuiAbout.PerformClick)
        Assert.Equal("unregistered copy", registration)
        frm.Close()
    End Sub

    <Fact>
    Public Sub OptionsAreSavedForTheRunnerAndReadmeShowsTheReadme()
        Dim frm As Config = OpenWindow()
        Answers.Enqueue(Sub(f)
                            CType(f, Options).chkLogging.Checked = True
                            CType(f, Options).chkCSVHeader.Checked = False
                            CType(f, Options).btnOK.PerformClick()
                        End Sub)
        WithDialogs(AddressOf frm.mnuiOptions.PerformClick)
        ' Both values are read and the settings put back before asserting, so a failing assertion
        ' cannot leave logging on or the CSV header off for other tests.
        Dim logging As Boolean = New Log().IsLoggingEnabled()
        Dim header As Boolean = CBool(Settings.CSVHeader)
        Call New Log().DisableLogging()
        Settings.CSVHeader = True
        Assert.True(logging)
        Assert.False(header)
        frm.mnuiReadme.PerformClick()
        Dim notepad As Process = Nothing
        For i As Integer = 1 To 50
            ' Arguments in /proc/<id>/cmdline are separated by NUL characters, so this matches a
            ' process started with notepad.exe followed directly by the argument readme.txt; the
            ' loop waits up to 50 tries of 100 ms.
            notepad = Array.Find(Process.GetProcesses(), Function(p) File.Exists("/proc/" & p.Id & "/cmdline") AndAlso File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains("notepad.exe" & vbNullChar & "readme.txt"))
            If notepad IsNot Nothing Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.NotNull(notepad)
        notepad.Kill()
        frm.mnuiExit.PerformClick()
        ' Exit is expected to close the window, leaving it invisible.
        Assert.False(frm.Visible)
    End Sub

End Class
