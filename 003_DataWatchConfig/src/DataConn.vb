' A Windows Forms dialog for editing one database connection string of type SQL Server, OLE DB or
' ODBC, with one tab for each type. Load reads m_sConn, m_sConnName and m_sType, so the caller
' must set them before the form is shown. Load first fills the OLE DB provider combo. Deserialize
' then splits the string into the matching tab's boxes and keeps the pieces it does not map in
' m_sAdvanced. On OK, the visible tab is validated and its Serialize function rebuilds the string,
' appending m_sAdvanced and writing all three Friend fields back. The test buttons and the
' database drop-down serialize the current boxes and pass the result to the DataWatchCore helpers.
Imports DataWatchCore
Imports DataWatchCore.SqlHelper
Imports DataWatchCore.OLEDBHelper
Imports DataWatchCore.ODBCHelper
Imports System.Data
Imports Microsoft.Win32

Public Class DataConn

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Holds the connection-string pieces that have no box of their own. Each Serialize function
    ''' appends it as is, and AdvancedHandler edits it. One field serves all three tabs.
    ''' </summary>
    Dim m_sAdvanced As String
    Friend m_sConn As String
    Friend m_sConnName As String
    ''' <summary>
    ''' Becomes True after the first database-list fetch, whether or not it succeeded.
    ''' txtServer_LostFocus clears it when the server text has changed.
    ''' </summary>
    Dim m_bDBloaded As Boolean
    ''' <summary>
    ''' Holds the server text captured on GotFocus, so that LostFocus can tell whether the user
    ''' changed it.
    ''' </summary>
    Dim m_sPrevServer As String
    ''' <summary>
    ''' Chooses the tab shown on Load and the Deserialize branch that runs. btnOK_Click sets it to
    ''' "sql", "odbc" or "oledb".
    ''' </summary>
    Friend m_sType As String = "sql"

    ''' <summary>
    ''' Provider code/name pairs, filled in the same order as the first combo items. Index i here
    ''' therefore matches combo item i. It stays Nothing if loading the providers throws.
    ''' </summary>
    Private m_OleDBProviders As DictionaryEntry()
    Private Sub DataConn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This must run before Deserialize, because the provider branch selects combo items by
        ' their index into m_OleDBProviders.
        LoadOLEDBTypes()

        ' The tab order is 0 for SQL, 1 for OLE DB and 2 for ODBC, as btnOK_Click also assumes.
        ' Any type other than "sql" or "odbc" opens the OLE DB tab.
        Select Case LCase(m_sType)
            Case "sql"
                Deserialize(m_sType)
                Me.ActiveControl = txtConnName
            Case "odbc"
                Deserialize(m_sType)
                Me.TabControl1.SelectedTab = Me.TabControl1.TabPages.Item(2)
                Me.ActiveControl = txtConnNameODBC
            Case Else
                Deserialize(m_sType)
                Me.TabControl1.SelectedTab = Me.TabControl1.TabPages.Item(1)
        End Select
    End Sub

    Private Function SerializeSQL() As String
        Dim tmpConn As String
        ' Values are joined without quoting, so Deserialize reads a value back correctly only
        ' while it contains no ';'. Example: server "db1", database "Sales", Windows auth, no user
        ' gives "server=db1;database=Sales;trusted_connection=yes;".
        tmpConn = "server=" & txtServer.Text & ";"
        tmpConn &= "database=" & cboDatabase.Text & ";"
        tmpConn &= "trusted_connection="
        If radNT.Checked Then
            tmpConn &= "yes;"
        Else
            tmpConn &= "no;"
        End If

        ' User id and password are written whenever they are non-blank, even with Windows
        ' authentication checked.
        If Trim(txtUser.Text) <> "" Then
            tmpConn &= "user id=" & txtUser.Text & ";"
        End If

        If Trim(txtPassword.Text) <> "" Then
            tmpConn &= "password=" & txtPassword.Text & ";"
        End If
        ' The fixed part always ends in ';', so the advanced options follow it directly.
        tmpConn &= Trim(m_sAdvanced)
        Return tmpConn
    End Function

    Private Function SerializeOLEDB() As String
        Dim tmpConn As String
        tmpConn = "provider=" & txtProviderOLEDB.Text & ";"
        tmpConn &= "data source=" & txtFilenameOLEDB.Text & ";"

        If Trim(txtUserOLEDB.Text) <> "" Then
            tmpConn &= "user id=" & txtUserOLEDB.Text & ";"
        End If

        ' An empty password is written as "password=;" only when the blank box is checked. This
        ' keeps an explicit empty password distinct from no password at all. Deserialize checks
        ' the box again when it reads one back.
        If Trim(txtPasswordOLEDB.Text) <> "" Or chkBlankOLEDB.Checked Then
            tmpConn &= "password=" & txtPasswordOLEDB.Text & ";"
        End If
        tmpConn &= Trim(m_sAdvanced)
        Return tmpConn
    End Function
    Private Function SerializeODBC() As String
        Dim tmpConn As String
        ' DSN, uid and pwd are always written, even when empty. A bare DSN "X" becomes
        ' "dsn=X;uid=;pwd=;".
        tmpConn = "dsn=" & txtDSN.Text & ";"
        tmpConn &= "uid=" & txtUserODBC.Text & ";"
        tmpConn &= "pwd=" & txtPasswordODBC.Text & ";"
        tmpConn &= Trim(m_sAdvanced)
        Return tmpConn
    End Function

    ''' <summary>
    ''' Branches on m_sType, fills one tab's boxes and rebuilds m_sAdvanced from whatever is left
    ''' over.
    ''' </summary>
    Private Sub Deserialize(ByVal type As String)
        Dim sAdvanced As String
        Try
            ' Each value is taken as the text after the first '='. Pieces with no '=' go to
            ' the advanced options. This includes the empty piece after a final ';', so a
            ' non-empty advanced string ends with an extra ';'. A Nothing m_sConn throws,
            ' and the catch leaves the designer defaults in place.
            Dim sPairs() As String = m_sConn.Split(";")
            Dim sPair As String
            Dim sKeyValue() As String
            For Each sPair In sPairs
                sKeyValue = sPair.Split(New Char() {"="c}, 2)
                If sKeyValue.Length > 1 Then
                    ' The branch follows m_sType. Keys that have no box of their own are kept
                    ' as advanced options. For an unknown type, every key=value pair is dropped.
                    Select Case LCase(m_sType)
                        Case "sql"
                            ' The name box is filled inside the loop, so it stays empty when the
                            ' string holds no key=value pair at all.
                            txtConnName.Text = m_sConnName
                            Select Case LCase(sKeyValue(0))
                                Case "server"
                                    txtServer.Text = sKeyValue(1)
                                Case "database"
                                    cboDatabase.Text = sKeyValue(1)
                                Case "trusted_connection", "integrated security"
                                    ' Only a value other than true/yes/sspi changes anything. For
                                    ' "no", checking radNonNT fires its handler, which enables the
                                    ' user and password boxes. A true-like value leaves the
                                    ' designer's default radio button in place.
                                    Select Case LCase(sKeyValue(1))
                                        Case "true", "yes", "sspi"
                                        Case Else
                                            radNonNT.Checked = True
                                    End Select
                                Case "user id"
                                    txtUser.Text = sKeyValue(1)
                                ' Both "password" and "pwd" are read, but SerializeSQL always
                                ' writes the key back as "password".
                                Case "password", "pwd"
                                    txtPassword.Text = sKeyValue(1)
                                Case Else
                                    sAdvanced &= IIf(sAdvanced = "", "", ";") & sPair
                            End Select
                        Case "odbc"
                            txtConnNameODBC.Text = m_sConnName
                            Select Case LCase(sKeyValue(0))
                                Case "dsn"
                                    txtDSN.Text = sKeyValue(1)
                                Case "uid"
                                    txtUserODBC.Text = sKeyValue(1)
                                Case "pwd"
                                    txtPasswordODBC.Text = sKeyValue(1)
                                Case Else
                                    sAdvanced &= IIf(sAdvanced = "", "", ";") & sPair
                            End Select
                        Case "oledb"
                            txtConnNameOLEDB.Text = m_sConnName
                            Select Case LCase(sKeyValue(0))
                                Case "provider"
                                    txtProviderOLEDB.Text = sKeyValue(1)
                                    ' An empty provider selects the last combo item, "Other".
                                    ' Changing SelectedIndex raises SelectedValueChanged, so
                                    ' RecalcControls runs and unlocks or locks txtProviderOLEDB.
                                    Select Case LCase(sKeyValue(1))
                                        Case ""
                                            cboTypeOLEDB.SelectedIndex = cboTypeOLEDB.Items.Count - 1
                                        Case Else
                                            Dim i As Integer
                                            Dim bFound As Boolean = False
                                            'Select the correct type in the combo
                                            Try
                                                ' The comparison ignores case. When m_OleDBProviders
                                                ' is Nothing, the Try swallows the error, bFound
                                                ' stays False, and "Other" is selected below.
                                                For i = 1 To m_OleDBProviders.Length
                                                    If LCase(m_OleDBProviders(i - 1).Key) = LCase(sKeyValue(1)) Then
                                                        cboTypeOLEDB.SelectedIndex = i - 1
                                                        bFound = True
                                                        Exit For
                                                    End If
                                                Next
                                            Catch ex As Exception

                                            End Try
                                            If Not bFound Then
                                                cboTypeOLEDB.SelectedIndex = cboTypeOLEDB.Items.Count - 1
                                            End If
                                    End Select

                                Case "data source"
                                    txtFilenameOLEDB.Text = sKeyValue(1)
                                Case "user id"
                                    txtUserOLEDB.Text = sKeyValue(1)
                                Case "password"
                                    txtPasswordOLEDB.Text = sKeyValue(1)
                                    ' An explicit "password=" with no value is shown by checking
                                    ' the blank box, which clears and disables the password field.
                                    If sKeyValue(1) = "" Then
                                        chkBlankOLEDB.Checked = True
                                    End If
                                Case Else
                                    sAdvanced &= IIf(sAdvanced = "", "", ";") & sPair
                            End Select

                    End Select
                Else
                    ' Pieces without '=' are kept here, and so is the empty piece after a trailing
                    ' ';'.
                    sAdvanced &= IIf(sAdvanced = "", "", ";") & sPair
                End If
            Next
            'deal with advanced
            m_sAdvanced = sAdvanced

        Catch e As Exception
            'default to nt security
        End Try
    End Sub

    ''' <summary>
    ''' The two radio handlers split the work. This one enables the credential boxes, and radNT's
    ''' handler disables them whenever radNonNT is not checked.
    ''' </summary>
    Private Sub radNonNT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radNonNT.CheckedChanged
        If radNonNT.Checked Then
            txtUser.Enabled = True
            txtPassword.Enabled = True
        End If
    End Sub
    Private Sub radNT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radNT.CheckedChanged
        If Not radNonNT.Checked Then
            txtUser.Enabled = False
            txtPassword.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' btnOK has no DialogResult of its own (Mono closes a modal form as soon as a button sets
    ''' OK): a passed check sets OK, and a failed one leaves None, which keeps the dialog open. The tab
    ''' that is showing decides which type is saved; fields on the other tabs are ignored.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Each branch reports only the first failed check, in its tab's own error label, and moves
        ' focus to the field at fault.
        If Me.TabControl1.SelectedTab Is Me.TabControl1.TabPages.Item(0) Then 'SQL Server
            If Trim(txtConnName.Text) = "" Then
                lblError.Text = "Connection name is required"
                Me.DialogResult = Windows.Forms.DialogResult.None
                txtConnName.Focus()
            ElseIf Trim(txtServer.Text) = "" Then
                lblError.Text = "Server name is required"
                Me.DialogResult = Windows.Forms.DialogResult.None
                txtServer.Focus()
            ElseIf radNonNT.Checked And Trim(txtUser.Text) = "" Then
                lblError.Text = "User name is required for chosen authentication method"
                Me.DialogResult = Windows.Forms.DialogResult.None
                txtUser.Focus()
            Else
                ' Writing the three Friend fields is how the result reaches the caller once the
                ' dialog closes with OK.
                m_sConn = SerializeSQL()
                m_sType = "sql"
                m_sConnName = txtConnName.Text
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        ElseIf Me.TabControl1.SelectedTab Is Me.TabControl1.TabPages.Item(2) Then 'ODBC
            If Trim(txtConnNameODBC.Text) = "" Then
                lblErrorODBC.Text = "Connection name is required"
                Me.DialogResult = Windows.Forms.DialogResult.None
                txtConnNameODBC.Focus()
            Else

                m_sConn = SerializeODBC()
                m_sType = "odbc"
                m_sConnName = txtConnNameODBC.Text
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        Else ' OLE-DB
            If Trim(txtConnNameOLEDB.Text) = "" Then
                lblErrorOLEDB.Text = "Connection name is required"
                Me.DialogResult = Windows.Forms.DialogResult.None
                txtConnNameOLEDB.Focus()
            ElseIf Trim(txtProviderOLEDB.Text) = "" Then
                lblErrorOLEDB.Text = "Provider is required"
                Me.DialogResult = Windows.Forms.DialogResult.None
                txtProviderOLEDB.Focus()
            ElseIf Trim(txtFilenameOLEDB.Text) = "" And txtProviderOLEDB.Text = "microsoft.jet.oledb.4.0" Then
                lblErrorOLEDB.Text = "Filename is required for Jet"
                Me.DialogResult = Windows.Forms.DialogResult.None
                txtFilenameOLEDB.Focus()
            Else
                m_sConn = SerializeOLEDB()
                m_sType = "oledb"
                m_sConnName = txtConnNameOLEDB.Text
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        End If

    End Sub


    Private Sub btnTestSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestSQL.Click
        ' Refresh repaints the "testing" label at once, because the connection call below blocks
        ' the UI thread.
        Me.lblTestSQL.Visible = True
        Me.lblTestSQL.Refresh()

        Dim bError As Boolean
        Dim sConn As String
        sConn = SerializeSQL()

        ' The string comes from the current boxes, not the saved m_sConn, so unsaved edits are
        ' tested. SqlException is caught first so that it gets its own message.
        Try
            'tries same approach as wizard does
            DataWatchCore.SqlHelper.ExecuteNonQuery(sConn, CommandType.Text, "SELECT @@VERSION")
        Catch ex As SqlClient.SqlException
            bError = True
            Me.lblTestSQL.Visible = False
            MsgBox("SQL Error connecting: " & ex.Message, MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation)
        Catch ex As Exception
            bError = True
            Me.lblTestSQL.Visible = False
            MsgBox("Error connecting: " & ex.Message, MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation)
        End Try

        If Not bError Then
            MsgBox("Test succeeded", MsgBoxStyle.OKOnly Or MsgBoxStyle.Information)
        End If
        ' The label is hidden on every path, including success.
        Me.lblTestSQL.Visible = False

    End Sub


    Private Sub btnAdvancedOLEDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvancedOLEDB.Click
        AdvancedHandler()
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the SQL test, but with the OLE DB string and helper.
    ''' </summary>
    Private Sub btnTestOLEDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestOLEDB.Click
        Me.lblTestOLEDB.Visible = True
        Me.lblTestOLEDB.Refresh()

        Dim bError As Boolean
        Dim sConn As String
        sConn = SerializeOLEDB()

        Try
            DataWatchCore.OLEDBHelper.TestConnection(sConn)
        Catch ex As OleDb.OleDbException
            bError = True
            Me.lblTestOLEDB.Visible = False
            MsgBox("Error connecting: " & ex.Message, MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation)
        Catch ex As Exception
            bError = True
            Me.lblTestOLEDB.Visible = False
            MsgBox("Error connecting: " & ex.Message, MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation)
        End Try

        If Not bError Then
            MsgBox("Test succeeded", MsgBoxStyle.OKOnly Or MsgBoxStyle.Information)
        End If
        Me.lblTestOLEDB.Visible = False
    End Sub

    ''' <summary>
    ''' Adds one combo item per provider, then an "Other" item with an empty code. "Other" is
    ''' therefore always last, which Deserialize relies on through Items.Count - 1. If the provider
    ''' list fails to load, "Other" is the only item.
    ''' </summary>
    Private Sub LoadOLEDBTypes()
        Dim bOLEDBWorks As Boolean = False
        Dim i As Integer

        Try
            m_OleDBProviders = OLEDBHelper.GetAllOleDbProviders()
            bOLEDBWorks = True
        Catch ex As Exception
            'something bad happened loading the providers.
        End Try

        With cboTypeOLEDB
            ' BeginUpdate and EndUpdate hold back repainting while the items are added.
            .BeginUpdate()
            .DisplayMember = "Name"

            If bOLEDBWorks Then
                For i = 0 To m_OleDBProviders.Length - 1
                    .Items.Add(New OLEDBProvider(CType(m_OleDBProviders(i).Key, String), CType(m_OleDBProviders(i).Value, String)))
                Next
            End If
            .Items.Add(New OLEDBProvider("", "Other"))

            .EndUpdate()
        End With

    End Sub


    Private Sub cboTypeOLEDB_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTypeOLEDB.SelectedValueChanged
        RecalcControls()
    End Sub
    ''' <summary>
    ''' Unlocks the OLE DB boxes, then locks or unlocks the provider box to match the selected item.
    ''' An empty code means "Other", so the provider can be typed freely. Any other code is copied
    ''' into the box and the box is locked.
    ''' </summary>
    Public Sub RecalcControls()
        btnPickName.Enabled = True
        txtFilenameOLEDB.Enabled = True
        txtUserOLEDB.Enabled = True
        txtPasswordOLEDB.Enabled = True
        chkBlankOLEDB.Enabled = True
        Try
            ' SelectedItem is accessed late-bound here. When nothing is selected it is Nothing,
            ' the access throws, and the catch ignores it.
            If cboTypeOLEDB.SelectedItem.code = "" Then
                txtProviderOLEDB.Enabled = True
            Else
                txtProviderOLEDB.Enabled = False
                txtProviderOLEDB.Text = cboTypeOLEDB.SelectedItem.code
            End If
        Catch ex As Exception
            'clear error
        End Try

    End Sub

    Private Sub btnPickName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPickName.Click
        Try
            ' Starts the file dialog at the current filename. If assigning it throws, an empty
            ' name is used instead.
            OpenFileDialog1.FileName = txtFilenameOLEDB.Text
        Catch
            OpenFileDialog1.FileName = ""
        End Try
        OpenFileDialog1.Filter = "Access Files (*.mdb)|*.mdb|Excel Files (*.xls)|*.xls|All Files (*.*)|*.*"
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtFilenameOLEDB.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub chkBlankOLEDB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBlankOLEDB.CheckedChanged
        ' Checking the box clears the password and locks it, so that SerializeOLEDB writes
        ' "password=;".
        If chkBlankOLEDB.Checked Then
            txtPasswordOLEDB.Text = ""
            txtPasswordOLEDB.Enabled = False
        Else
            txtPasswordOLEDB.Enabled = True
        End If
    End Sub

    Private Sub btnAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        AdvancedHandler()
    End Sub
    ''' <summary>
    ''' Both Advanced buttons share this handler and the single m_sAdvanced. Edits are kept only
    ''' when the sub-dialog returns OK. The form is disposed afterwards because a dialog shown with
    ''' ShowDialog is not disposed when it closes.
    ''' </summary>
    Public Sub AdvancedHandler()
        Dim frmAdvanced As Advanced = New Advanced
        With frmAdvanced
            .txtAdvanced.Text = m_sAdvanced
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                m_sAdvanced = .txtAdvanced.Text
            End If
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Fills the database list at most once per server value. It uses the current SQL boxes, so
    ''' credentials must be entered before the list is opened. The list comes from the sp_Databases
    ''' procedure's DATABASE_NAME column.
    ''' </summary>
    Private Sub cboDatabase_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDatabase.DropDown
        Dim bError As Boolean
        If Not m_bDBloaded Then
            Dim ds As New DataSet
            Dim sDB As String
            Dim sConn As String
            ' Binding a DataSource replaces the combo's text, so the typed database name is saved
            ' here and restored afterwards.
            sDB = cboDatabase.Text
            sConn = SerializeSQL()
            Try
                'connects to the server and gets all of the dbs
                ds = SqlHelper.ExecuteDataset(sConn, CommandType.StoredProcedure, "sp_Databases")
            Catch ex As SqlClient.SqlException
                bError = True
                MsgBox("SQL Error connecting: " & ex.Message, MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation)
            Catch ex As Exception
                bError = True
                MsgBox("Error connecting: " & ex.Message, MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation)
            End Try
            If bError Then
                ' After an error the list is unbound and left empty.
                cboDatabase.DisplayMember = Nothing
                cboDatabase.DataSource = Nothing
            Else

                cboDatabase.DataSource = ds.Tables(0)
                cboDatabase.DisplayMember = "DATABASE_NAME"
            End If
            cboDatabase.Text = sDB
            ' This is set even after an error, so no retry happens until the server text changes.
            m_bDBloaded = True

        End If

    End Sub

    Private Sub txtServer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtServer.GotFocus
        m_sPrevServer = Me.txtServer.Text
    End Sub

    Private Sub txtServer_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtServer.LostFocus
        ' Only a real change in the server text forces the database list to be fetched again on
        ' the next drop-down.
        If Me.txtServer.Text <> m_sPrevServer Then
            m_bDBloaded = False
        End If
    End Sub

    ''' <summary>
    ''' Tests the current ODBC boxes through the helper and reports the result the same way as the
    ''' other test buttons.
    ''' </summary>
    Private Sub btnTestODBC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestODBC.Click
        Me.lblTestODBC.Visible = True
        Me.lblTestODBC.Refresh()

        Dim bError As Boolean
        Dim sConn As String
        sConn = SerializeODBC()

        Try
            DataWatchCore.ODBCHelper.TestConnection(sConn)
        Catch ex As Odbc.OdbcException
            bError = True
            Me.lblTestODBC.Visible = False
            MsgBox("Error connecting: " & ex.Message, MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation)
        Catch ex As Exception
            bError = True
            Me.lblTestODBC.Visible = False
            MsgBox("Error connecting: " & ex.Message, MsgBoxStyle.OKOnly Or MsgBoxStyle.Exclamation)
        End Try

        If Not bError Then
            MsgBox("Test succeeded", MsgBoxStyle.OKOnly Or MsgBoxStyle.Information)
        End If
        Me.lblTestODBC.Visible = False

    End Sub
End Class
