Partial Class DataConn
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabSql As System.Windows.Forms.TabPage
    Friend WithEvents tabOther As System.Windows.Forms.TabPage
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblServer As System.Windows.Forms.Label
    Friend WithEvents txtServer As System.Windows.Forms.TextBox
    Friend WithEvents radNT As System.Windows.Forms.RadioButton
    Friend WithEvents lblLogOn As System.Windows.Forms.Label
    Friend WithEvents radNonNT As System.Windows.Forms.RadioButton
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents lblDatabase As System.Windows.Forms.Label
    Friend WithEvents btnTestSQL As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents lblProvider As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblErrorOLEDB As System.Windows.Forms.Label
    Friend WithEvents btnPickName As System.Windows.Forms.Button
    Friend WithEvents txtPasswordOLEDB As System.Windows.Forms.TextBox
    Friend WithEvents lblPasswordOLEDB As System.Windows.Forms.Label
    Friend WithEvents txtUserOLEDB As System.Windows.Forms.TextBox
    Friend WithEvents lblUserOLEDB As System.Windows.Forms.Label
    Friend WithEvents chkBlankOLEDB As System.Windows.Forms.CheckBox
    Friend WithEvents lblTestSQL As System.Windows.Forms.Label
    Friend WithEvents lblTestOLEDB As System.Windows.Forms.Label
    Friend WithEvents btnTestOLEDB As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtFilenameOLEDB As System.Windows.Forms.TextBox
    Friend WithEvents cboTypeOLEDB As System.Windows.Forms.ComboBox
    Friend WithEvents txtProviderOLEDB As System.Windows.Forms.TextBox
    Friend WithEvents btnAdvancedOLEDB As System.Windows.Forms.Button
    Friend WithEvents btnAdvanced As System.Windows.Forms.Button
    Friend WithEvents txtConnName As System.Windows.Forms.TextBox
    Friend WithEvents lblConnName As System.Windows.Forms.Label
    Friend WithEvents lblConnNameOLEDB As System.Windows.Forms.Label
    Friend WithEvents txtConnNameOLEDB As System.Windows.Forms.TextBox
    Friend WithEvents cboDatabase As System.Windows.Forms.ComboBox
    Friend WithEvents tabODBC As System.Windows.Forms.TabPage
    Friend WithEvents lblConnNameODBC As System.Windows.Forms.Label
    Friend WithEvents txtConnNameODBC As System.Windows.Forms.TextBox
    Friend WithEvents lblTestODBC As System.Windows.Forms.Label
    Friend WithEvents btnTestODBC As System.Windows.Forms.Button
    Friend WithEvents lblDSN As System.Windows.Forms.Label
    Friend WithEvents txtDSN As System.Windows.Forms.TextBox
    Friend WithEvents txtPasswordODBC As System.Windows.Forms.TextBox
    Friend WithEvents lblPasswordODBC As System.Windows.Forms.Label
    Friend WithEvents txtUserODBC As System.Windows.Forms.TextBox
    Friend WithEvents lblUserODBC As System.Windows.Forms.Label
    Friend WithEvents lblErrorODBC As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(DataConn))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabSql = New System.Windows.Forms.TabPage
        Me.cboDatabase = New System.Windows.Forms.ComboBox
        Me.btnAdvanced = New System.Windows.Forms.Button
        Me.lblTestSQL = New System.Windows.Forms.Label
        Me.lblError = New System.Windows.Forms.Label
        Me.btnTestSQL = New System.Windows.Forms.Button
        Me.lblDatabase = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.lblUser = New System.Windows.Forms.Label
        Me.radNonNT = New System.Windows.Forms.RadioButton
        Me.lblLogOn = New System.Windows.Forms.Label
        Me.radNT = New System.Windows.Forms.RadioButton
        Me.txtServer = New System.Windows.Forms.TextBox
        Me.lblServer = New System.Windows.Forms.Label
        Me.lblConnName = New System.Windows.Forms.Label
        Me.txtConnName = New System.Windows.Forms.TextBox
        Me.tabOther = New System.Windows.Forms.TabPage
        Me.lblConnNameOLEDB = New System.Windows.Forms.Label
        Me.txtConnNameOLEDB = New System.Windows.Forms.TextBox
        Me.lblTestOLEDB = New System.Windows.Forms.Label
        Me.btnTestOLEDB = New System.Windows.Forms.Button
        Me.chkBlankOLEDB = New System.Windows.Forms.CheckBox
        Me.txtPasswordOLEDB = New System.Windows.Forms.TextBox
        Me.lblPasswordOLEDB = New System.Windows.Forms.Label
        Me.txtUserOLEDB = New System.Windows.Forms.TextBox
        Me.lblUserOLEDB = New System.Windows.Forms.Label
        Me.btnPickName = New System.Windows.Forms.Button
        Me.txtFilenameOLEDB = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.lblType = New System.Windows.Forms.Label
        Me.lblErrorOLEDB = New System.Windows.Forms.Label
        Me.cboTypeOLEDB = New System.Windows.Forms.ComboBox
        Me.txtProviderOLEDB = New System.Windows.Forms.TextBox
        Me.lblProvider = New System.Windows.Forms.Label
        Me.btnAdvancedOLEDB = New System.Windows.Forms.Button
        Me.tabODBC = New System.Windows.Forms.TabPage
        Me.txtPasswordODBC = New System.Windows.Forms.TextBox
        Me.lblPasswordODBC = New System.Windows.Forms.Label
        Me.txtUserODBC = New System.Windows.Forms.TextBox
        Me.lblUserODBC = New System.Windows.Forms.Label
        Me.lblDSN = New System.Windows.Forms.Label
        Me.txtDSN = New System.Windows.Forms.TextBox
        Me.lblConnNameODBC = New System.Windows.Forms.Label
        Me.txtConnNameODBC = New System.Windows.Forms.TextBox
        Me.lblTestODBC = New System.Windows.Forms.Label
        Me.btnTestODBC = New System.Windows.Forms.Button
        Me.lblErrorODBC = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.TabControl1.SuspendLayout()
        Me.tabSql.SuspendLayout()
        Me.tabOther.SuspendLayout()
        Me.tabODBC.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabSql)
        Me.TabControl1.Controls.Add(Me.tabOther)
        Me.TabControl1.Controls.Add(Me.tabODBC)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(456, 384)
        Me.TabControl1.TabIndex = 999
        '
        'tabSql
        '
        Me.tabSql.Controls.Add(Me.cboDatabase)
        Me.tabSql.Controls.Add(Me.btnAdvanced)
        Me.tabSql.Controls.Add(Me.lblTestSQL)
        Me.tabSql.Controls.Add(Me.lblError)
        Me.tabSql.Controls.Add(Me.btnTestSQL)
        Me.tabSql.Controls.Add(Me.lblDatabase)
        Me.tabSql.Controls.Add(Me.txtPassword)
        Me.tabSql.Controls.Add(Me.lblPassword)
        Me.tabSql.Controls.Add(Me.txtUser)
        Me.tabSql.Controls.Add(Me.lblUser)
        Me.tabSql.Controls.Add(Me.radNonNT)
        Me.tabSql.Controls.Add(Me.lblLogOn)
        Me.tabSql.Controls.Add(Me.radNT)
        Me.tabSql.Controls.Add(Me.txtServer)
        Me.tabSql.Controls.Add(Me.lblServer)
        Me.tabSql.Controls.Add(Me.lblConnName)
        Me.tabSql.Controls.Add(Me.txtConnName)
        Me.tabSql.Location = New System.Drawing.Point(4, 22)
        Me.tabSql.Name = "tabSql"
        Me.tabSql.Size = New System.Drawing.Size(448, 358)
        Me.tabSql.TabIndex = 0
        Me.tabSql.Text = "SQL Server"
        '
        'cboDatabase
        '
        Me.cboDatabase.Location = New System.Drawing.Point(160, 256)
        Me.cboDatabase.Name = "cboDatabase"
        Me.cboDatabase.Size = New System.Drawing.Size(192, 21)
        Me.cboDatabase.TabIndex = 10
        '
        'btnAdvanced
        '
        Me.btnAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdvanced.Location = New System.Drawing.Point(16, 320)
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.Size = New System.Drawing.Size(88, 23)
        Me.btnAdvanced.TabIndex = 998
        Me.btnAdvanced.Text = "Advanced..."
        '
        'lblTestSQL
        '
        Me.lblTestSQL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTestSQL.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTestSQL.Location = New System.Drawing.Point(328, 304)
        Me.lblTestSQL.Name = "lblTestSQL"
        Me.lblTestSQL.Size = New System.Drawing.Size(100, 16)
        Me.lblTestSQL.TabIndex = 13
        Me.lblTestSQL.Text = "Testing..."
        Me.lblTestSQL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTestSQL.Visible = False
        '
        'lblError
        '
        Me.lblError.ForeColor = System.Drawing.Color.Red
        Me.lblError.Location = New System.Drawing.Point(16, 16)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(416, 16)
        Me.lblError.TabIndex = 12
        '
        'btnTestSQL
        '
        Me.btnTestSQL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTestSQL.Location = New System.Drawing.Point(328, 320)
        Me.btnTestSQL.Name = "btnTestSQL"
        Me.btnTestSQL.Size = New System.Drawing.Size(104, 23)
        Me.btnTestSQL.TabIndex = 11
        Me.btnTestSQL.Text = "Test Connection"
        '
        'lblDatabase
        '
        Me.lblDatabase.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDatabase.Location = New System.Drawing.Point(16, 256)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.TabIndex = 9
        Me.lblDatabase.Text = "Database:"
        '
        'txtPassword
        '
        Me.txtPassword.Enabled = False
        Me.txtPassword.Location = New System.Drawing.Point(160, 216)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(192, 20)
        Me.txtPassword.TabIndex = 8
        Me.txtPassword.Text = ""
        '
        'lblPassword
        '
        Me.lblPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPassword.Location = New System.Drawing.Point(72, 216)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(88, 23)
        Me.lblPassword.TabIndex = 7
        Me.lblPassword.Text = "Password:"
        '
        'txtUser
        '
        Me.txtUser.Enabled = False
        Me.txtUser.Location = New System.Drawing.Point(160, 192)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(192, 20)
        Me.txtUser.TabIndex = 6
        Me.txtUser.Text = ""
        '
        'lblUser
        '
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUser.Location = New System.Drawing.Point(72, 192)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(88, 23)
        Me.lblUser.TabIndex = 5
        Me.lblUser.Text = "User name:"
        '
        'radNonNT
        '
        Me.radNonNT.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.HelpProvider1.SetHelpString(Me.radNonNT, "Integrated security is recommended instead")
        Me.radNonNT.Location = New System.Drawing.Point(48, 160)
        Me.radNonNT.Name = "radNonNT"
        Me.HelpProvider1.SetShowHelp(Me.radNonNT, True)
        Me.radNonNT.Size = New System.Drawing.Size(232, 24)
        Me.radNonNT.TabIndex = 4
        Me.radNonNT.Text = "Use a specific user name and password"
        '
        'lblLogOn
        '
        Me.lblLogOn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLogOn.Location = New System.Drawing.Point(16, 112)
        Me.lblLogOn.Name = "lblLogOn"
        Me.lblLogOn.Size = New System.Drawing.Size(104, 23)
        Me.lblLogOn.TabIndex = 3
        Me.lblLogOn.Text = "Log on information:"
        '
        'radNT
        '
        Me.radNT.Checked = True
        Me.radNT.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radNT.Location = New System.Drawing.Point(48, 136)
        Me.radNT.Name = "radNT"
        Me.radNT.Size = New System.Drawing.Size(224, 24)
        Me.radNT.TabIndex = 2
        Me.radNT.TabStop = True
        Me.radNT.Text = "Use Windows NT Integrated security"
        '
        'txtServer
        '
        Me.HelpProvider1.SetHelpString(Me.txtServer, "Use ""(local)"" for local machine")
        Me.txtServer.Location = New System.Drawing.Point(136, 72)
        Me.txtServer.Name = "txtServer"
        Me.HelpProvider1.SetShowHelp(Me.txtServer, True)
        Me.txtServer.Size = New System.Drawing.Size(296, 20)
        Me.txtServer.TabIndex = 1
        Me.txtServer.Text = ""
        '
        'lblServer
        '
        Me.lblServer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblServer.Location = New System.Drawing.Point(16, 72)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.TabIndex = 0
        Me.lblServer.Text = "Server name:"
        '
        'lblConnName
        '
        Me.lblConnName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblConnName.Location = New System.Drawing.Point(16, 40)
        Me.lblConnName.Name = "lblConnName"
        Me.lblConnName.TabIndex = 1000
        Me.lblConnName.Text = "Connection name:"
        '
        'txtConnName
        '
        Me.HelpProvider1.SetHelpString(Me.txtConnName, "")
        Me.txtConnName.Location = New System.Drawing.Point(136, 40)
        Me.txtConnName.Name = "txtConnName"
        Me.HelpProvider1.SetShowHelp(Me.txtConnName, True)
        Me.txtConnName.Size = New System.Drawing.Size(296, 20)
        Me.txtConnName.TabIndex = 0
        Me.txtConnName.Text = ""
        '
        'tabOther
        '
        Me.tabOther.Controls.Add(Me.lblConnNameOLEDB)
        Me.tabOther.Controls.Add(Me.txtConnNameOLEDB)
        Me.tabOther.Controls.Add(Me.lblTestOLEDB)
        Me.tabOther.Controls.Add(Me.btnTestOLEDB)
        Me.tabOther.Controls.Add(Me.chkBlankOLEDB)
        Me.tabOther.Controls.Add(Me.txtPasswordOLEDB)
        Me.tabOther.Controls.Add(Me.lblPasswordOLEDB)
        Me.tabOther.Controls.Add(Me.txtUserOLEDB)
        Me.tabOther.Controls.Add(Me.lblUserOLEDB)
        Me.tabOther.Controls.Add(Me.btnPickName)
        Me.tabOther.Controls.Add(Me.txtFilenameOLEDB)
        Me.tabOther.Controls.Add(Me.lblName)
        Me.tabOther.Controls.Add(Me.lblType)
        Me.tabOther.Controls.Add(Me.lblErrorOLEDB)
        Me.tabOther.Controls.Add(Me.cboTypeOLEDB)
        Me.tabOther.Controls.Add(Me.txtProviderOLEDB)
        Me.tabOther.Controls.Add(Me.lblProvider)
        Me.tabOther.Controls.Add(Me.btnAdvancedOLEDB)
        Me.tabOther.Location = New System.Drawing.Point(4, 22)
        Me.tabOther.Name = "tabOther"
        Me.tabOther.Size = New System.Drawing.Size(448, 358)
        Me.tabOther.TabIndex = 1
        Me.tabOther.Text = "OLE-DB"
        '
        'lblConnNameOLEDB
        '
        Me.lblConnNameOLEDB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblConnNameOLEDB.Location = New System.Drawing.Point(16, 40)
        Me.lblConnNameOLEDB.Name = "lblConnNameOLEDB"
        Me.lblConnNameOLEDB.TabIndex = 1002
        Me.lblConnNameOLEDB.Text = "Connection name:"
        '
        'txtConnNameOLEDB
        '
        Me.HelpProvider1.SetHelpString(Me.txtConnNameOLEDB, "")
        Me.txtConnNameOLEDB.Location = New System.Drawing.Point(136, 40)
        Me.txtConnNameOLEDB.Name = "txtConnNameOLEDB"
        Me.HelpProvider1.SetShowHelp(Me.txtConnNameOLEDB, True)
        Me.txtConnNameOLEDB.Size = New System.Drawing.Size(296, 20)
        Me.txtConnNameOLEDB.TabIndex = 0
        Me.txtConnNameOLEDB.Text = ""
        '
        'lblTestOLEDB
        '
        Me.lblTestOLEDB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTestOLEDB.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTestOLEDB.Location = New System.Drawing.Point(328, 304)
        Me.lblTestOLEDB.Name = "lblTestOLEDB"
        Me.lblTestOLEDB.Size = New System.Drawing.Size(100, 16)
        Me.lblTestOLEDB.TabIndex = 25
        Me.lblTestOLEDB.Text = "Testing..."
        Me.lblTestOLEDB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTestOLEDB.Visible = False
        '
        'btnTestOLEDB
        '
        Me.btnTestOLEDB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTestOLEDB.Location = New System.Drawing.Point(328, 320)
        Me.btnTestOLEDB.Name = "btnTestOLEDB"
        Me.btnTestOLEDB.Size = New System.Drawing.Size(104, 23)
        Me.btnTestOLEDB.TabIndex = 24
        Me.btnTestOLEDB.Text = "Test Connection"
        '
        'chkBlankOLEDB
        '
        Me.chkBlankOLEDB.Enabled = False
        Me.chkBlankOLEDB.Location = New System.Drawing.Point(136, 232)
        Me.chkBlankOLEDB.Name = "chkBlankOLEDB"
        Me.chkBlankOLEDB.TabIndex = 23
        Me.chkBlankOLEDB.Text = "Blank Password"
        '
        'txtPasswordOLEDB
        '
        Me.txtPasswordOLEDB.Enabled = False
        Me.txtPasswordOLEDB.Location = New System.Drawing.Point(136, 200)
        Me.txtPasswordOLEDB.Name = "txtPasswordOLEDB"
        Me.txtPasswordOLEDB.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPasswordOLEDB.Size = New System.Drawing.Size(296, 20)
        Me.txtPasswordOLEDB.TabIndex = 22
        Me.txtPasswordOLEDB.Text = ""
        '
        'lblPasswordOLEDB
        '
        Me.lblPasswordOLEDB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPasswordOLEDB.Location = New System.Drawing.Point(16, 200)
        Me.lblPasswordOLEDB.Name = "lblPasswordOLEDB"
        Me.lblPasswordOLEDB.Size = New System.Drawing.Size(88, 23)
        Me.lblPasswordOLEDB.TabIndex = 21
        Me.lblPasswordOLEDB.Text = "Password:"
        '
        'txtUserOLEDB
        '
        Me.txtUserOLEDB.Enabled = False
        Me.txtUserOLEDB.Location = New System.Drawing.Point(136, 168)
        Me.txtUserOLEDB.Name = "txtUserOLEDB"
        Me.txtUserOLEDB.Size = New System.Drawing.Size(296, 20)
        Me.txtUserOLEDB.TabIndex = 20
        Me.txtUserOLEDB.Text = ""
        '
        'lblUserOLEDB
        '
        Me.lblUserOLEDB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUserOLEDB.Location = New System.Drawing.Point(16, 168)
        Me.lblUserOLEDB.Name = "lblUserOLEDB"
        Me.lblUserOLEDB.Size = New System.Drawing.Size(88, 23)
        Me.lblUserOLEDB.TabIndex = 19
        Me.lblUserOLEDB.Text = "User name:"
        '
        'btnPickName
        '
        Me.btnPickName.Enabled = False
        Me.btnPickName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPickName.Location = New System.Drawing.Point(408, 136)
        Me.btnPickName.Name = "btnPickName"
        Me.btnPickName.Size = New System.Drawing.Size(24, 23)
        Me.btnPickName.TabIndex = 17
        Me.btnPickName.Text = "..."
        '
        'txtFilenameOLEDB
        '
        Me.txtFilenameOLEDB.Enabled = False
        Me.HelpProvider1.SetHelpString(Me.txtFilenameOLEDB, "")
        Me.txtFilenameOLEDB.Location = New System.Drawing.Point(136, 136)
        Me.txtFilenameOLEDB.Name = "txtFilenameOLEDB"
        Me.HelpProvider1.SetShowHelp(Me.txtFilenameOLEDB, True)
        Me.txtFilenameOLEDB.Size = New System.Drawing.Size(264, 20)
        Me.txtFilenameOLEDB.TabIndex = 16
        Me.txtFilenameOLEDB.Text = ""
        '
        'lblName
        '
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Location = New System.Drawing.Point(16, 136)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(112, 23)
        Me.lblName.TabIndex = 15
        Me.lblName.Text = "DB Name or Filename:"
        '
        'lblType
        '
        Me.lblType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblType.Location = New System.Drawing.Point(16, 72)
        Me.lblType.Name = "lblType"
        Me.lblType.TabIndex = 14
        Me.lblType.Text = "Type:"
        '
        'lblErrorOLEDB
        '
        Me.lblErrorOLEDB.ForeColor = System.Drawing.Color.Red
        Me.lblErrorOLEDB.Location = New System.Drawing.Point(16, 16)
        Me.lblErrorOLEDB.Name = "lblErrorOLEDB"
        Me.lblErrorOLEDB.Size = New System.Drawing.Size(416, 16)
        Me.lblErrorOLEDB.TabIndex = 13
        '
        'cboTypeOLEDB
        '
        Me.cboTypeOLEDB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider1.SetHelpString(Me.cboTypeOLEDB, "For Access, Excel, or text files, select 'Microsoft Jet 4.0 OLE DB Provider'")
        Me.cboTypeOLEDB.Location = New System.Drawing.Point(136, 72)
        Me.cboTypeOLEDB.Name = "cboTypeOLEDB"
        Me.HelpProvider1.SetShowHelp(Me.cboTypeOLEDB, True)
        Me.cboTypeOLEDB.Size = New System.Drawing.Size(296, 21)
        Me.cboTypeOLEDB.TabIndex = 1
        '
        'txtProviderOLEDB
        '
        Me.txtProviderOLEDB.Enabled = False
        Me.HelpProvider1.SetHelpString(Me.txtProviderOLEDB, "")
        Me.txtProviderOLEDB.Location = New System.Drawing.Point(136, 104)
        Me.txtProviderOLEDB.Name = "txtProviderOLEDB"
        Me.HelpProvider1.SetShowHelp(Me.txtProviderOLEDB, True)
        Me.txtProviderOLEDB.Size = New System.Drawing.Size(296, 20)
        Me.txtProviderOLEDB.TabIndex = 3
        Me.txtProviderOLEDB.Text = ""
        '
        'lblProvider
        '
        Me.lblProvider.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProvider.Location = New System.Drawing.Point(16, 104)
        Me.lblProvider.Name = "lblProvider"
        Me.lblProvider.TabIndex = 1
        Me.lblProvider.Text = "Provider:"
        '
        'btnAdvancedOLEDB
        '
        Me.btnAdvancedOLEDB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdvancedOLEDB.Location = New System.Drawing.Point(16, 320)
        Me.btnAdvancedOLEDB.Name = "btnAdvancedOLEDB"
        Me.btnAdvancedOLEDB.Size = New System.Drawing.Size(88, 23)
        Me.btnAdvancedOLEDB.TabIndex = 997
        Me.btnAdvancedOLEDB.Text = "Advanced..."
        '
        'tabODBC
        '
        Me.tabODBC.Controls.Add(Me.txtPasswordODBC)
        Me.tabODBC.Controls.Add(Me.lblPasswordODBC)
        Me.tabODBC.Controls.Add(Me.txtUserODBC)
        Me.tabODBC.Controls.Add(Me.lblUserODBC)
        Me.tabODBC.Controls.Add(Me.lblDSN)
        Me.tabODBC.Controls.Add(Me.txtDSN)
        Me.tabODBC.Controls.Add(Me.lblConnNameODBC)
        Me.tabODBC.Controls.Add(Me.txtConnNameODBC)
        Me.tabODBC.Controls.Add(Me.lblTestODBC)
        Me.tabODBC.Controls.Add(Me.btnTestODBC)
        Me.tabODBC.Controls.Add(Me.lblErrorODBC)
        Me.tabODBC.Location = New System.Drawing.Point(4, 22)
        Me.tabODBC.Name = "tabODBC"
        Me.tabODBC.Size = New System.Drawing.Size(448, 358)
        Me.tabODBC.TabIndex = 2
        Me.tabODBC.Text = "ODBC"
        '
        'txtPasswordODBC
        '
        Me.txtPasswordODBC.Location = New System.Drawing.Point(136, 136)
        Me.txtPasswordODBC.Name = "txtPasswordODBC"
        Me.txtPasswordODBC.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPasswordODBC.Size = New System.Drawing.Size(296, 20)
        Me.txtPasswordODBC.TabIndex = 1006
        Me.txtPasswordODBC.Text = ""
        '
        'lblPasswordODBC
        '
        Me.lblPasswordODBC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPasswordODBC.Location = New System.Drawing.Point(16, 136)
        Me.lblPasswordODBC.Name = "lblPasswordODBC"
        Me.lblPasswordODBC.Size = New System.Drawing.Size(88, 23)
        Me.lblPasswordODBC.TabIndex = 1012
        Me.lblPasswordODBC.Text = "Password:"
        '
        'txtUserODBC
        '
        Me.txtUserODBC.Location = New System.Drawing.Point(136, 104)
        Me.txtUserODBC.Name = "txtUserODBC"
        Me.txtUserODBC.Size = New System.Drawing.Size(296, 20)
        Me.txtUserODBC.TabIndex = 1005
        Me.txtUserODBC.Text = ""
        '
        'lblUserODBC
        '
        Me.lblUserODBC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUserODBC.Location = New System.Drawing.Point(16, 104)
        Me.lblUserODBC.Name = "lblUserODBC"
        Me.lblUserODBC.Size = New System.Drawing.Size(88, 23)
        Me.lblUserODBC.TabIndex = 1010
        Me.lblUserODBC.Text = "User name:"
        '
        'lblDSN
        '
        Me.lblDSN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDSN.Location = New System.Drawing.Point(16, 72)
        Me.lblDSN.Name = "lblDSN"
        Me.lblDSN.TabIndex = 1009
        Me.lblDSN.Text = "DSN Name:"
        '
        'txtDSN
        '
        Me.HelpProvider1.SetHelpString(Me.txtDSN, "")
        Me.txtDSN.Location = New System.Drawing.Point(136, 72)
        Me.txtDSN.Name = "txtDSN"
        Me.HelpProvider1.SetShowHelp(Me.txtDSN, True)
        Me.txtDSN.Size = New System.Drawing.Size(296, 20)
        Me.txtDSN.TabIndex = 1004
        Me.txtDSN.Text = ""
        '
        'lblConnNameODBC
        '
        Me.lblConnNameODBC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblConnNameODBC.Location = New System.Drawing.Point(16, 40)
        Me.lblConnNameODBC.Name = "lblConnNameODBC"
        Me.lblConnNameODBC.TabIndex = 1007
        Me.lblConnNameODBC.Text = "Connection name:"
        '
        'txtConnNameODBC
        '
        Me.HelpProvider1.SetHelpString(Me.txtConnNameODBC, "")
        Me.txtConnNameODBC.Location = New System.Drawing.Point(136, 40)
        Me.txtConnNameODBC.Name = "txtConnNameODBC"
        Me.HelpProvider1.SetShowHelp(Me.txtConnNameODBC, True)
        Me.txtConnNameODBC.Size = New System.Drawing.Size(296, 20)
        Me.txtConnNameODBC.TabIndex = 1003
        Me.txtConnNameODBC.Text = ""
        '
        'lblTestODBC
        '
        Me.lblTestODBC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTestODBC.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTestODBC.Location = New System.Drawing.Point(328, 304)
        Me.lblTestODBC.Name = "lblTestODBC"
        Me.lblTestODBC.Size = New System.Drawing.Size(100, 16)
        Me.lblTestODBC.TabIndex = 1006
        Me.lblTestODBC.Text = "Testing..."
        Me.lblTestODBC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTestODBC.Visible = False
        '
        'btnTestODBC
        '
        Me.btnTestODBC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTestODBC.Location = New System.Drawing.Point(328, 320)
        Me.btnTestODBC.Name = "btnTestODBC"
        Me.btnTestODBC.Size = New System.Drawing.Size(104, 23)
        Me.btnTestODBC.TabIndex = 1007
        Me.btnTestODBC.Text = "Test Connection"
        '
        'lblErrorODBC
        '
        Me.lblErrorODBC.ForeColor = System.Drawing.Color.Red
        Me.lblErrorODBC.Location = New System.Drawing.Point(16, 16)
        Me.lblErrorODBC.Name = "lblErrorODBC"
        Me.lblErrorODBC.Size = New System.Drawing.Size(416, 16)
        Me.lblErrorODBC.TabIndex = 1004
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(384, 408)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 999
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(296, 408)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 998
        Me.btnOK.Text = "OK"
        '
        'DataConn
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(474, 446)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DataConn"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Connection Properties"
        Me.TabControl1.ResumeLayout(False)
        Me.tabSql.ResumeLayout(False)
        Me.tabOther.ResumeLayout(False)
        Me.tabODBC.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
