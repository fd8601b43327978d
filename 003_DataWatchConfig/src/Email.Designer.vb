Partial Class Email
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Email))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.txtEmailName = New System.Windows.Forms.TextBox
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.txtSQL = New System.Windows.Forms.TextBox
        Me.txtConditionSQL = New System.Windows.Forms.TextBox
        Me.txtTransform = New System.Windows.Forms.TextBox
        Me.txtWidth = New System.Windows.Forms.TextBox
        Me.txtBorder = New System.Windows.Forms.TextBox
        Me.txtCellspacing = New System.Windows.Forms.TextBox
        Me.txtCellpadding = New System.Windows.Forms.TextBox
        Me.txtBGColor = New System.Windows.Forms.TextBox
        Me.txtOther = New System.Windows.Forms.TextBox
        Me.tabTable = New System.Windows.Forms.TabPage
        Me.lblTableTitles = New System.Windows.Forms.Label
        Me.txtTableTitles = New System.Windows.Forms.TextBox
        Me.btnBGColor = New System.Windows.Forms.Button
        Me.cboAlign = New System.Windows.Forms.ComboBox
        Me.lblOther = New System.Windows.Forms.Label
        Me.lblBGColor = New System.Windows.Forms.Label
        Me.lblAlign = New System.Windows.Forms.Label
        Me.lblCellPadding = New System.Windows.Forms.Label
        Me.lblCellSpacing = New System.Windows.Forms.Label
        Me.lblBorder = New System.Windows.Forms.Label
        Me.lblErrorTable = New System.Windows.Forms.Label
        Me.lblWidth = New System.Windows.Forms.Label
        Me.txtHeading = New System.Windows.Forms.TextBox
        Me.txtFooter = New System.Windows.Forms.TextBox
        Me.chkHTML = New System.Windows.Forms.CheckBox
        Me.chkXLS = New System.Windows.Forms.CheckBox
        Me.chkCSV = New System.Windows.Forms.CheckBox
        Me.chkXML = New System.Windows.Forms.CheckBox
        Me.txtPubServer = New System.Windows.Forms.TextBox
        Me.txtPubPort = New System.Windows.Forms.TextBox
        Me.txtPubUsername = New System.Windows.Forms.TextBox
        Me.txtPubPassword = New System.Windows.Forms.TextBox
        Me.txtPubPath = New System.Windows.Forms.TextBox
        Me.txtPubFilename = New System.Windows.Forms.TextBox
        Me.txtPubImagesPath = New System.Windows.Forms.TextBox
        Me.txtTo = New System.Windows.Forms.TextBox
        Me.txtSubject = New System.Windows.Forms.TextBox
        Me.lblEmailName = New System.Windows.Forms.Label
        Me.chkEnabled = New System.Windows.Forms.CheckBox
        Me.lblFormats = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblSQL = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabBasic = New System.Windows.Forms.TabPage
        Me.lblFooter = New System.Windows.Forms.Label
        Me.btnPreview = New System.Windows.Forms.Button
        Me.chkAverages = New System.Windows.Forms.CheckBox
        Me.lblInclude = New System.Windows.Forms.Label
        Me.chkTotals = New System.Windows.Forms.CheckBox
        Me.lblError = New System.Windows.Forms.Label
        Me.tabPub = New System.Windows.Forms.TabPage
        Me.lblSubject = New System.Windows.Forms.Label
        Me.lblSplit = New System.Windows.Forms.Label
        Me.chkSplit = New System.Windows.Forms.CheckBox
        Me.lblTo = New System.Windows.Forms.Label
        Me.cboToType = New System.Windows.Forms.ComboBox
        Me.lblPubImagesPath = New System.Windows.Forms.Label
        Me.lblPubFilename = New System.Windows.Forms.Label
        Me.lblPubPath = New System.Windows.Forms.Label
        Me.lblPubPassword = New System.Windows.Forms.Label
        Me.lblPubUsername = New System.Windows.Forms.Label
        Me.lblPubPort = New System.Windows.Forms.Label
        Me.lblPubType = New System.Windows.Forms.Label
        Me.lblErrorPub = New System.Windows.Forms.Label
        Me.lblPubServer = New System.Windows.Forms.Label
        Me.tabAdvanced = New System.Windows.Forms.TabPage
        Me.btnTemplate = New System.Windows.Forms.Button
        Me.lblHeading = New System.Windows.Forms.Label
        Me.btnTestCondition = New System.Windows.Forms.Button
        Me.btnPickTransform = New System.Windows.Forms.Button
        Me.lblTransform = New System.Windows.Forms.Label
        Me.lblErrorAdvanced = New System.Windows.Forms.Label
        Me.txtFrequency = New System.Windows.Forms.TextBox
        Me.cboFrequency = New System.Windows.Forms.ComboBox
        Me.lblFrequency = New System.Windows.Forms.Label
        Me.lblConditionSQL = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.tabTable.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabBasic.SuspendLayout()
        Me.tabPub.SuspendLayout()
        Me.tabAdvanced.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(304, 472)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(216, 472)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'txtEmailName
        '
        Me.HelpProvider1.SetHelpString(Me.txtEmailName, "")
        Me.txtEmailName.Location = New System.Drawing.Point(136, 40)
        Me.txtEmailName.Name = "txtEmailName"
        Me.HelpProvider1.SetShowHelp(Me.txtEmailName, True)
        Me.txtEmailName.Size = New System.Drawing.Size(216, 20)
        Me.txtEmailName.TabIndex = 0
        Me.txtEmailName.Text = ""
        '
        'txtTitle
        '
        Me.HelpProvider1.SetHelpString(Me.txtTitle, "This heading will appear at the top of the HTML output.  A value from the first re" & _
        "cord of data may be included in the title by including the field name delimited " & _
        "by double pound signs (E.g. ##region##).  This is particularly useful when combin" & _
        "ed with the bursting feature.")
        Me.txtTitle.Location = New System.Drawing.Point(136, 136)
        Me.txtTitle.Name = "txtTitle"
        Me.HelpProvider1.SetShowHelp(Me.txtTitle, True)
        Me.txtTitle.Size = New System.Drawing.Size(216, 20)
        Me.txtTitle.TabIndex = 8
        Me.txtTitle.Text = ""
        '
        'txtSQL
        '
        Me.HelpProvider1.SetHelpString(Me.txtSQL, "For SQL Server, multiple queries may be listed for a single email by separating q" & _
        "ueries with the "" GO "" keyword.  Calls to stored procedures may be used.  For " & _
        "OLE-DB sources where the provider does not natively support multiple queries in " & _
        "a batch, separate them with the semi-colon (;) and Zalmetra will process individua" & _
        "lly and combine so results appear in one email.")
        Me.txtSQL.Location = New System.Drawing.Point(136, 232)
        Me.txtSQL.Multiline = True
        Me.txtSQL.Name = "txtSQL"
        Me.txtSQL.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpProvider1.SetShowHelp(Me.txtSQL, True)
        Me.txtSQL.Size = New System.Drawing.Size(216, 168)
        Me.txtSQL.TabIndex = 12
        Me.txtSQL.Text = ""
        '
        'txtConditionSQL
        '
        Me.HelpProvider1.SetHelpString(Me.txtConditionSQL, "Specify a query to run to determine IF the email should be sent at all.  If one o" & _
        "r more rows returned from the conditionSql query, the condition has been met and" & _
        " the email qualifies to be sent.")
        Me.txtConditionSQL.Location = New System.Drawing.Point(136, 72)
        Me.txtConditionSQL.Multiline = True
        Me.txtConditionSQL.Name = "txtConditionSQL"
        Me.HelpProvider1.SetShowHelp(Me.txtConditionSQL, True)
        Me.txtConditionSQL.Size = New System.Drawing.Size(216, 104)
        Me.txtConditionSQL.TabIndex = 2
        Me.txtConditionSQL.Text = ""
        '
        'txtTransform
        '
        Me.HelpProvider1.SetHelpString(Me.txtTransform, "")
        Me.txtTransform.Location = New System.Drawing.Point(136, 288)
        Me.txtTransform.Name = "txtTransform"
        Me.HelpProvider1.SetShowHelp(Me.txtTransform, True)
        Me.txtTransform.Size = New System.Drawing.Size(184, 20)
        Me.txtTransform.TabIndex = 6
        Me.txtTransform.Text = ""
        '
        'txtWidth
        '
        Me.HelpProvider1.SetHelpString(Me.txtWidth, "Number of pixels or percentage of the horizontal or vertical space.  The value 50" & _
        "% means half the available space while 50 means 50 pixels.")
        Me.txtWidth.Location = New System.Drawing.Point(136, 40)
        Me.txtWidth.Name = "txtWidth"
        Me.HelpProvider1.SetShowHelp(Me.txtWidth, True)
        Me.txtWidth.Size = New System.Drawing.Size(216, 20)
        Me.txtWidth.TabIndex = 1003
        Me.txtWidth.Text = ""
        '
        'txtBorder
        '
        Me.HelpProvider1.SetHelpString(Me.txtBorder, "Border width in number of pixels")
        Me.txtBorder.Location = New System.Drawing.Point(136, 72)
        Me.txtBorder.Name = "txtBorder"
        Me.HelpProvider1.SetShowHelp(Me.txtBorder, True)
        Me.txtBorder.Size = New System.Drawing.Size(216, 20)
        Me.txtBorder.TabIndex = 1018
        Me.txtBorder.Text = ""
        '
        'txtCellspacing
        '
        Me.HelpProvider1.SetHelpString(Me.txtCellspacing, "Spacing between cells in number of pixels or percentage of the horizontal or verti" & _
        "cal space.  The value 50% means half the available space while 50 means 50 pixels.")
        Me.txtCellspacing.Location = New System.Drawing.Point(136, 104)
        Me.txtCellspacing.Name = "txtCellspacing"
        Me.HelpProvider1.SetShowHelp(Me.txtCellspacing, True)
        Me.txtCellspacing.Size = New System.Drawing.Size(216, 20)
        Me.txtCellspacing.TabIndex = 1020
        Me.txtCellspacing.Text = ""
        '
        'txtCellpadding
        '
        Me.HelpProvider1.SetHelpString(Me.txtCellpadding, "Spacing within cells in number of pixels or percentage of the horizontal or vert" & _
        "ical space.  The value 50% means half the available space while 50 means 50 pixe" & _
        "ls.")
        Me.txtCellpadding.Location = New System.Drawing.Point(136, 136)
        Me.txtCellpadding.Name = "txtCellpadding"
        Me.HelpProvider1.SetShowHelp(Me.txtCellpadding, True)
        Me.txtCellpadding.Size = New System.Drawing.Size(216, 20)
        Me.txtCellpadding.TabIndex = 1022
        Me.txtCellpadding.Text = ""
        '
        'txtBGColor
        '
        Me.HelpProvider1.SetHelpString(Me.txtBGColor, "Any hexadecimal number, specified according to the sRGB color space, or one of si" & _
        "xteen color names.  Hexadecimal numbers must be prefixed by a ""#"" character.")
        Me.txtBGColor.Location = New System.Drawing.Point(136, 200)
        Me.txtBGColor.Name = "txtBGColor"
        Me.HelpProvider1.SetShowHelp(Me.txtBGColor, True)
        Me.txtBGColor.Size = New System.Drawing.Size(160, 20)
        Me.txtBGColor.TabIndex = 1026
        Me.txtBGColor.Text = ""
        '
        'txtOther
        '
        Me.HelpProvider1.SetHelpString(Me.txtOther, "Specify any HTML Table element attributes as name=value pairs.  E.g.,  FRAME=[ vo" & _
        "id | above | below | hsides | lhs | rhs | vsides | box | border ] (outer border),  R" & _
        "ULES=[ none | groups | rows | cols | all ] (inner borders)")
        Me.txtOther.Location = New System.Drawing.Point(136, 232)
        Me.txtOther.Multiline = True
        Me.txtOther.Name = "txtOther"
        Me.HelpProvider1.SetShowHelp(Me.txtOther, True)
        Me.txtOther.Size = New System.Drawing.Size(216, 80)
        Me.txtOther.TabIndex = 1028
        Me.txtOther.Text = ""
        '
        'tabTable
        '
        Me.tabTable.Controls.Add(Me.lblTableTitles)
        Me.tabTable.Controls.Add(Me.txtTableTitles)
        Me.tabTable.Controls.Add(Me.btnBGColor)
        Me.tabTable.Controls.Add(Me.cboAlign)
        Me.tabTable.Controls.Add(Me.lblOther)
        Me.tabTable.Controls.Add(Me.txtOther)
        Me.tabTable.Controls.Add(Me.lblBGColor)
        Me.tabTable.Controls.Add(Me.txtBGColor)
        Me.tabTable.Controls.Add(Me.lblAlign)
        Me.tabTable.Controls.Add(Me.lblCellPadding)
        Me.tabTable.Controls.Add(Me.txtCellpadding)
        Me.tabTable.Controls.Add(Me.lblCellSpacing)
        Me.tabTable.Controls.Add(Me.txtCellspacing)
        Me.tabTable.Controls.Add(Me.lblBorder)
        Me.tabTable.Controls.Add(Me.txtBorder)
        Me.tabTable.Controls.Add(Me.lblErrorTable)
        Me.tabTable.Controls.Add(Me.lblWidth)
        Me.tabTable.Controls.Add(Me.txtWidth)
        Me.HelpProvider1.SetHelpString(Me.tabTable, "")
        Me.tabTable.Location = New System.Drawing.Point(4, 22)
        Me.tabTable.Name = "tabTable"
        Me.HelpProvider1.SetShowHelp(Me.tabTable, True)
        Me.tabTable.Size = New System.Drawing.Size(368, 422)
        Me.tabTable.TabIndex = 2
        Me.tabTable.Text = "Table"
        '
        'lblTableTitles
        '
        Me.lblTableTitles.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTableTitles.Location = New System.Drawing.Point(16, 320)
        Me.lblTableTitles.Name = "lblTableTitles"
        Me.lblTableTitles.Size = New System.Drawing.Size(100, 32)
        Me.lblTableTitles.TabIndex = 1031
        Me.lblTableTitles.Text = "Table Titles HTML:"
        '
        'txtTableTitles
        '
        Me.HelpProvider1.SetHelpKeyword(Me.txtTableTitles, "")
        Me.HelpProvider1.SetHelpString(Me.txtTableTitles, "Can include for each HTML table by delimiting with double pipes (||)")
        Me.txtTableTitles.Location = New System.Drawing.Point(136, 320)
        Me.txtTableTitles.Multiline = True
        Me.txtTableTitles.Name = "txtTableTitles"
        Me.txtTableTitles.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpProvider1.SetShowHelp(Me.txtTableTitles, True)
        Me.txtTableTitles.Size = New System.Drawing.Size(216, 80)
        Me.txtTableTitles.TabIndex = 1030
        Me.txtTableTitles.Text = ""
        '
        'btnBGColor
        '
        Me.btnBGColor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBGColor.Location = New System.Drawing.Point(304, 198)
        Me.btnBGColor.Name = "btnBGColor"
        Me.btnBGColor.Size = New System.Drawing.Size(48, 24)
        Me.btnBGColor.TabIndex = 1027
        Me.btnBGColor.Text = "Pick..."
        '
        'cboAlign
        '
        Me.cboAlign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlign.Items.AddRange(New Object() {"", "left", "center", "right"})
        Me.cboAlign.Location = New System.Drawing.Point(136, 168)
        Me.cboAlign.Name = "cboAlign"
        Me.cboAlign.Size = New System.Drawing.Size(216, 21)
        Me.cboAlign.TabIndex = 1024
        '
        'lblOther
        '
        Me.lblOther.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOther.Location = New System.Drawing.Point(16, 232)
        Me.lblOther.Name = "lblOther"
        Me.lblOther.TabIndex = 1029
        Me.lblOther.Text = "Other:"
        '
        'lblBGColor
        '
        Me.lblBGColor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBGColor.Location = New System.Drawing.Point(16, 200)
        Me.lblBGColor.Name = "lblBGColor"
        Me.lblBGColor.TabIndex = 1027
        Me.lblBGColor.Text = "Background Color:"
        '
        'lblAlign
        '
        Me.lblAlign.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAlign.Location = New System.Drawing.Point(16, 168)
        Me.lblAlign.Name = "lblAlign"
        Me.lblAlign.TabIndex = 1025
        Me.lblAlign.Text = "Alignment:"
        '
        'lblCellPadding
        '
        Me.lblCellPadding.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCellPadding.Location = New System.Drawing.Point(16, 136)
        Me.lblCellPadding.Name = "lblCellPadding"
        Me.lblCellPadding.TabIndex = 1023
        Me.lblCellPadding.Text = "Cell Padding:"
        '
        'lblCellSpacing
        '
        Me.lblCellSpacing.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCellSpacing.Location = New System.Drawing.Point(16, 104)
        Me.lblCellSpacing.Name = "lblCellSpacing"
        Me.lblCellSpacing.TabIndex = 1021
        Me.lblCellSpacing.Text = "Cell Spacing:"
        '
        'lblBorder
        '
        Me.lblBorder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBorder.Location = New System.Drawing.Point(16, 72)
        Me.lblBorder.Name = "lblBorder"
        Me.lblBorder.TabIndex = 1019
        Me.lblBorder.Text = "Border:"
        '
        'lblErrorTable
        '
        Me.lblErrorTable.ForeColor = System.Drawing.Color.Red
        Me.lblErrorTable.Location = New System.Drawing.Point(16, 16)
        Me.lblErrorTable.Name = "lblErrorTable"
        Me.lblErrorTable.Size = New System.Drawing.Size(336, 16)
        Me.lblErrorTable.TabIndex = 1017
        '
        'lblWidth
        '
        Me.lblWidth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWidth.Location = New System.Drawing.Point(16, 40)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.TabIndex = 1004
        Me.lblWidth.Text = "Width:"
        '
        'txtHeading
        '
        Me.HelpProvider1.SetHelpString(Me.txtHeading, "HTML to place in HEAD section - E.g. <STYLE type=""text/css""> BODY { background: w" & _
        "hite; color: black} </STYLE>")
        Me.txtHeading.Location = New System.Drawing.Point(136, 184)
        Me.txtHeading.Multiline = True
        Me.txtHeading.Name = "txtHeading"
        Me.HelpProvider1.SetShowHelp(Me.txtHeading, True)
        Me.txtHeading.Size = New System.Drawing.Size(216, 96)
        Me.txtHeading.TabIndex = 5
        Me.txtHeading.Text = ""
        '
        'txtFooter
        '
        Me.HelpProvider1.SetHelpString(Me.txtFooter, "")
        Me.txtFooter.Location = New System.Drawing.Point(136, 168)
        Me.txtFooter.Multiline = True
        Me.txtFooter.Name = "txtFooter"
        Me.txtFooter.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.HelpProvider1.SetShowHelp(Me.txtFooter, True)
        Me.txtFooter.Size = New System.Drawing.Size(216, 56)
        Me.txtFooter.TabIndex = 9
        Me.txtFooter.Text = ""
        '
        'chkHTML
        '
        Me.chkHTML.Checked = True
        Me.chkHTML.CheckState = System.Windows.Forms.CheckState.Checked
        Me.HelpProvider1.SetHelpString(Me.chkHTML, "Uncheck all for charts only")
        Me.chkHTML.Location = New System.Drawing.Point(136, 72)
        Me.chkHTML.Name = "chkHTML"
        Me.HelpProvider1.SetShowHelp(Me.chkHTML, True)
        Me.chkHTML.Size = New System.Drawing.Size(56, 24)
        Me.chkHTML.TabIndex = 1
        Me.chkHTML.Text = "HTML"
        '
        'chkXLS
        '
        Me.HelpProvider1.SetHelpString(Me.chkXLS, "Uncheck all for charts only")
        Me.chkXLS.Location = New System.Drawing.Point(200, 72)
        Me.chkXLS.Name = "chkXLS"
        Me.HelpProvider1.SetShowHelp(Me.chkXLS, True)
        Me.chkXLS.Size = New System.Drawing.Size(48, 24)
        Me.chkXLS.TabIndex = 2
        Me.chkXLS.Text = "XLS"
        '
        'chkCSV
        '
        Me.HelpProvider1.SetHelpString(Me.chkCSV, "Uncheck all for charts only")
        Me.chkCSV.Location = New System.Drawing.Point(312, 72)
        Me.chkCSV.Name = "chkCSV"
        Me.HelpProvider1.SetShowHelp(Me.chkCSV, True)
        Me.chkCSV.Size = New System.Drawing.Size(48, 24)
        Me.chkCSV.TabIndex = 4
        Me.chkCSV.Text = "CSV"
        '
        'chkXML
        '
        Me.HelpProvider1.SetHelpString(Me.chkXML, "Uncheck all for charts only")
        Me.chkXML.Location = New System.Drawing.Point(256, 72)
        Me.chkXML.Name = "chkXML"
        Me.HelpProvider1.SetShowHelp(Me.chkXML, True)
        Me.chkXML.Size = New System.Drawing.Size(48, 24)
        Me.chkXML.TabIndex = 3
        Me.chkXML.Text = "XML"
        '
        'txtPubServer
        '
        Me.HelpProvider1.SetHelpString(Me.txtPubServer, "")
        Me.txtPubServer.Location = New System.Drawing.Point(136, 168)
        Me.txtPubServer.Name = "txtPubServer"
        Me.HelpProvider1.SetShowHelp(Me.txtPubServer, True)
        Me.txtPubServer.Size = New System.Drawing.Size(216, 20)
        Me.txtPubServer.TabIndex = 1032
        Me.txtPubServer.Text = ""
        '
        'txtPubPort
        '
        Me.HelpProvider1.SetHelpString(Me.txtPubPort, "")
        Me.txtPubPort.Location = New System.Drawing.Point(136, 200)
        Me.txtPubPort.Name = "txtPubPort"
        Me.HelpProvider1.SetShowHelp(Me.txtPubPort, True)
        Me.txtPubPort.Size = New System.Drawing.Size(216, 20)
        Me.txtPubPort.TabIndex = 1034
        Me.txtPubPort.Text = ""
        '
        'txtPubUsername
        '
        Me.HelpProvider1.SetHelpString(Me.txtPubUsername, "")
        Me.txtPubUsername.Location = New System.Drawing.Point(136, 232)
        Me.txtPubUsername.Name = "txtPubUsername"
        Me.HelpProvider1.SetShowHelp(Me.txtPubUsername, True)
        Me.txtPubUsername.Size = New System.Drawing.Size(216, 20)
        Me.txtPubUsername.TabIndex = 1036
        Me.txtPubUsername.Text = ""
        '
        'txtPubPassword
        '
        Me.HelpProvider1.SetHelpString(Me.txtPubPassword, "")
        Me.txtPubPassword.Location = New System.Drawing.Point(136, 264)
        Me.txtPubPassword.Name = "txtPubPassword"
        Me.txtPubPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.HelpProvider1.SetShowHelp(Me.txtPubPassword, True)
        Me.txtPubPassword.Size = New System.Drawing.Size(216, 20)
        Me.txtPubPassword.TabIndex = 1038
        Me.txtPubPassword.Text = ""
        '
        'txtPubPath
        '
        Me.HelpProvider1.SetHelpString(Me.txtPubPath, "")
        Me.txtPubPath.Location = New System.Drawing.Point(136, 296)
        Me.txtPubPath.Name = "txtPubPath"
        Me.HelpProvider1.SetShowHelp(Me.txtPubPath, True)
        Me.txtPubPath.Size = New System.Drawing.Size(216, 20)
        Me.txtPubPath.TabIndex = 1040
        Me.txtPubPath.Text = ""
        '
        'txtPubFilename
        '
        Me.HelpProvider1.SetHelpString(Me.txtPubFilename, "")
        Me.txtPubFilename.Location = New System.Drawing.Point(136, 328)
        Me.txtPubFilename.Name = "txtPubFilename"
        Me.HelpProvider1.SetShowHelp(Me.txtPubFilename, True)
        Me.txtPubFilename.Size = New System.Drawing.Size(216, 20)
        Me.txtPubFilename.TabIndex = 1042
        Me.txtPubFilename.Text = ""
        '
        'txtPubImagesPath
        '
        Me.HelpProvider1.SetHelpString(Me.txtPubImagesPath, "")
        Me.txtPubImagesPath.Location = New System.Drawing.Point(136, 360)
        Me.txtPubImagesPath.Name = "txtPubImagesPath"
        Me.HelpProvider1.SetShowHelp(Me.txtPubImagesPath, True)
        Me.txtPubImagesPath.Size = New System.Drawing.Size(216, 20)
        Me.txtPubImagesPath.TabIndex = 1044
        Me.txtPubImagesPath.Text = ""
        '
        'txtTo
        '
        Me.HelpProvider1.SetHelpString(Me.txtTo, "For email addresses, separate multiple addresses with semi-colons.  For SQL, data" & _
        " returned in the first column of the query will be used as the email address.  F" & _
        "or Burst provide the column name that contains the email adddresses.")
        Me.txtTo.Location = New System.Drawing.Point(136, 72)
        Me.txtTo.Name = "txtTo"
        Me.HelpProvider1.SetShowHelp(Me.txtTo, True)
        Me.txtTo.Size = New System.Drawing.Size(216, 20)
        Me.txtTo.TabIndex = 1026
        Me.txtTo.Text = ""
        '
        'txtSubject
        '
        Me.HelpProvider1.SetHelpString(Me.txtSubject, "")
        Me.txtSubject.Location = New System.Drawing.Point(136, 136)
        Me.txtSubject.Name = "txtSubject"
        Me.HelpProvider1.SetShowHelp(Me.txtSubject, True)
        Me.txtSubject.Size = New System.Drawing.Size(216, 20)
        Me.txtSubject.TabIndex = 1030
        Me.txtSubject.Text = ""
        '
        'lblEmailName
        '
        Me.lblEmailName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmailName.Location = New System.Drawing.Point(16, 40)
        Me.lblEmailName.Name = "lblEmailName"
        Me.lblEmailName.TabIndex = 1002
        Me.lblEmailName.Text = "Data Task name:"
        '
        'chkEnabled
        '
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(24, 472)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.TabIndex = 0
        Me.chkEnabled.Text = "Enabled"
        '
        'lblFormats
        '
        Me.lblFormats.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFormats.Location = New System.Drawing.Point(16, 72)
        Me.lblFormats.Name = "lblFormats"
        Me.lblFormats.TabIndex = 1007
        Me.lblFormats.Text = "Formats:"
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(16, 136)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.TabIndex = 1011
        Me.lblTitle.Text = "Title HTML:"
        '
        'lblSQL
        '
        Me.lblSQL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQL.Location = New System.Drawing.Point(16, 240)
        Me.lblSQL.Name = "lblSQL"
        Me.lblSQL.TabIndex = 1015
        Me.lblSQL.Text = "SQL:"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabBasic)
        Me.TabControl1.Controls.Add(Me.tabPub)
        Me.TabControl1.Controls.Add(Me.tabAdvanced)
        Me.TabControl1.Controls.Add(Me.tabTable)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(376, 448)
        Me.TabControl1.TabIndex = 3
        '
        'tabBasic
        '
        Me.tabBasic.Controls.Add(Me.chkCSV)
        Me.tabBasic.Controls.Add(Me.chkXML)
        Me.tabBasic.Controls.Add(Me.lblFooter)
        Me.tabBasic.Controls.Add(Me.txtFooter)
        Me.tabBasic.Controls.Add(Me.btnPreview)
        Me.tabBasic.Controls.Add(Me.chkAverages)
        Me.tabBasic.Controls.Add(Me.lblInclude)
        Me.tabBasic.Controls.Add(Me.chkTotals)
        Me.tabBasic.Controls.Add(Me.lblError)
        Me.tabBasic.Controls.Add(Me.lblEmailName)
        Me.tabBasic.Controls.Add(Me.txtEmailName)
        Me.tabBasic.Controls.Add(Me.lblSQL)
        Me.tabBasic.Controls.Add(Me.txtSQL)
        Me.tabBasic.Controls.Add(Me.chkXLS)
        Me.tabBasic.Controls.Add(Me.lblFormats)
        Me.tabBasic.Controls.Add(Me.chkHTML)
        Me.tabBasic.Controls.Add(Me.lblTitle)
        Me.tabBasic.Controls.Add(Me.txtTitle)
        Me.tabBasic.Location = New System.Drawing.Point(4, 22)
        Me.tabBasic.Name = "tabBasic"
        Me.tabBasic.Size = New System.Drawing.Size(368, 422)
        Me.tabBasic.TabIndex = 0
        Me.tabBasic.Text = "Basic"
        '
        'lblFooter
        '
        Me.lblFooter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFooter.Location = New System.Drawing.Point(16, 168)
        Me.lblFooter.Name = "lblFooter"
        Me.lblFooter.TabIndex = 1022
        Me.lblFooter.Text = "Footer HTML:"
        '
        'btnPreview
        '
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPreview.Location = New System.Drawing.Point(16, 264)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(48, 20)
        Me.btnPreview.TabIndex = 1020
        Me.btnPreview.Text = "Test..."
        '
        'chkAverages
        '
        Me.chkAverages.Location = New System.Drawing.Point(200, 104)
        Me.chkAverages.Name = "chkAverages"
        Me.chkAverages.Size = New System.Drawing.Size(80, 24)
        Me.chkAverages.TabIndex = 6
        Me.chkAverages.Text = "Averages"
        '
        'lblInclude
        '
        Me.lblInclude.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInclude.Location = New System.Drawing.Point(16, 104)
        Me.lblInclude.Name = "lblInclude"
        Me.lblInclude.TabIndex = 1019
        Me.lblInclude.Text = "Include:"
        '
        'chkTotals
        '
        Me.chkTotals.Location = New System.Drawing.Point(136, 104)
        Me.chkTotals.Name = "chkTotals"
        Me.chkTotals.TabIndex = 5
        Me.chkTotals.Text = "Totals"
        '
        'lblError
        '
        Me.lblError.ForeColor = System.Drawing.Color.Red
        Me.lblError.Location = New System.Drawing.Point(16, 16)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(336, 16)
        Me.lblError.TabIndex = 1016
        '
        'tabPub
        '
        Me.tabPub.Controls.Add(Me.txtSubject)
        Me.tabPub.Controls.Add(Me.lblSubject)
        Me.tabPub.Controls.Add(Me.lblSplit)
        Me.tabPub.Controls.Add(Me.chkSplit)
        Me.tabPub.Controls.Add(Me.lblTo)
        Me.tabPub.Controls.Add(Me.txtTo)
        Me.tabPub.Controls.Add(Me.cboToType)
        Me.tabPub.Controls.Add(Me.lblPubImagesPath)
        Me.tabPub.Controls.Add(Me.txtPubImagesPath)
        Me.tabPub.Controls.Add(Me.lblPubFilename)
        Me.tabPub.Controls.Add(Me.txtPubFilename)
        Me.tabPub.Controls.Add(Me.lblPubPath)
        Me.tabPub.Controls.Add(Me.txtPubPath)
        Me.tabPub.Controls.Add(Me.lblPubPassword)
        Me.tabPub.Controls.Add(Me.txtPubPassword)
        Me.tabPub.Controls.Add(Me.lblPubUsername)
        Me.tabPub.Controls.Add(Me.txtPubUsername)
        Me.tabPub.Controls.Add(Me.lblPubPort)
        Me.tabPub.Controls.Add(Me.txtPubPort)
        Me.tabPub.Controls.Add(Me.lblPubType)
        Me.tabPub.Controls.Add(Me.lblErrorPub)
        Me.tabPub.Controls.Add(Me.lblPubServer)
        Me.tabPub.Controls.Add(Me.txtPubServer)
        Me.tabPub.Location = New System.Drawing.Point(4, 22)
        Me.tabPub.Name = "tabPub"
        Me.tabPub.Size = New System.Drawing.Size(368, 422)
        Me.tabPub.TabIndex = 3
        Me.tabPub.Text = "Publishing"
        '
        'lblSubject
        '
        Me.lblSubject.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSubject.Location = New System.Drawing.Point(16, 136)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.TabIndex = 1049
        Me.lblSubject.Text = "Subject:"
        '
        'lblSplit
        '
        Me.lblSplit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSplit.Location = New System.Drawing.Point(16, 108)
        Me.lblSplit.Name = "lblSplit"
        Me.lblSplit.TabIndex = 1047
        Me.lblSplit.Text = "Split TO Email List:"
        '
        'chkSplit
        '
        Me.chkSplit.Checked = True
        Me.chkSplit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSplit.Location = New System.Drawing.Point(136, 104)
        Me.chkSplit.Name = "chkSplit"
        Me.chkSplit.Size = New System.Drawing.Size(16, 24)
        Me.chkSplit.TabIndex = 1028
        '
        'lblTo
        '
        Me.lblTo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTo.Location = New System.Drawing.Point(16, 72)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(100, 32)
        Me.lblTo.TabIndex = 1045
        Me.lblTo.Text = "To:"
        '
        'cboToType
        '
        Me.cboToType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboToType.Items.AddRange(New Object() {"Email Addresses", "SQL", "Burst", "File", "FTP"})
        Me.cboToType.Location = New System.Drawing.Point(136, 40)
        Me.cboToType.Name = "cboToType"
        Me.cboToType.Size = New System.Drawing.Size(216, 21)
        Me.cboToType.TabIndex = 1024
        '
        'lblPubImagesPath
        '
        Me.lblPubImagesPath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPubImagesPath.Location = New System.Drawing.Point(16, 360)
        Me.lblPubImagesPath.Name = "lblPubImagesPath"
        Me.lblPubImagesPath.TabIndex = 1042
        Me.lblPubImagesPath.Text = "Images Folder:"
        '
        'lblPubFilename
        '
        Me.lblPubFilename.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPubFilename.Location = New System.Drawing.Point(16, 328)
        Me.lblPubFilename.Name = "lblPubFilename"
        Me.lblPubFilename.TabIndex = 1040
        Me.lblPubFilename.Text = "Base Filename:"
        '
        'lblPubPath
        '
        Me.lblPubPath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPubPath.Location = New System.Drawing.Point(16, 296)
        Me.lblPubPath.Name = "lblPubPath"
        Me.lblPubPath.TabIndex = 1038
        Me.lblPubPath.Text = "Path:"
        '
        'lblPubPassword
        '
        Me.lblPubPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPubPassword.Location = New System.Drawing.Point(16, 264)
        Me.lblPubPassword.Name = "lblPubPassword"
        Me.lblPubPassword.TabIndex = 1036
        Me.lblPubPassword.Text = "Password:"
        '
        'lblPubUsername
        '
        Me.lblPubUsername.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPubUsername.Location = New System.Drawing.Point(16, 232)
        Me.lblPubUsername.Name = "lblPubUsername"
        Me.lblPubUsername.TabIndex = 1034
        Me.lblPubUsername.Text = "Username:"
        '
        'lblPubPort
        '
        Me.lblPubPort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPubPort.Location = New System.Drawing.Point(16, 200)
        Me.lblPubPort.Name = "lblPubPort"
        Me.lblPubPort.TabIndex = 1032
        Me.lblPubPort.Text = "Port:"
        '
        'lblPubType
        '
        Me.lblPubType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPubType.Location = New System.Drawing.Point(16, 40)
        Me.lblPubType.Name = "lblPubType"
        Me.lblPubType.TabIndex = 1030
        Me.lblPubType.Text = "Type:"
        '
        'lblErrorPub
        '
        Me.lblErrorPub.ForeColor = System.Drawing.Color.Red
        Me.lblErrorPub.Location = New System.Drawing.Point(16, 16)
        Me.lblErrorPub.Name = "lblErrorPub"
        Me.lblErrorPub.Size = New System.Drawing.Size(336, 16)
        Me.lblErrorPub.TabIndex = 1028
        '
        'lblPubServer
        '
        Me.lblPubServer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPubServer.Location = New System.Drawing.Point(16, 168)
        Me.lblPubServer.Name = "lblPubServer"
        Me.lblPubServer.TabIndex = 1027
        Me.lblPubServer.Text = "Server:"
        '
        'tabAdvanced
        '
        Me.tabAdvanced.Controls.Add(Me.btnTemplate)
        Me.tabAdvanced.Controls.Add(Me.lblHeading)
        Me.tabAdvanced.Controls.Add(Me.txtHeading)
        Me.tabAdvanced.Controls.Add(Me.btnTestCondition)
        Me.tabAdvanced.Controls.Add(Me.btnPickTransform)
        Me.tabAdvanced.Controls.Add(Me.txtTransform)
        Me.tabAdvanced.Controls.Add(Me.lblTransform)
        Me.tabAdvanced.Controls.Add(Me.lblErrorAdvanced)
        Me.tabAdvanced.Controls.Add(Me.txtFrequency)
        Me.tabAdvanced.Controls.Add(Me.cboFrequency)
        Me.tabAdvanced.Controls.Add(Me.lblFrequency)
        Me.tabAdvanced.Controls.Add(Me.lblConditionSQL)
        Me.tabAdvanced.Controls.Add(Me.txtConditionSQL)
        Me.tabAdvanced.Location = New System.Drawing.Point(4, 22)
        Me.tabAdvanced.Name = "tabAdvanced"
        Me.tabAdvanced.Size = New System.Drawing.Size(368, 422)
        Me.tabAdvanced.TabIndex = 1
        Me.tabAdvanced.Text = "Advanced"
        '
        'btnTemplate
        '
        Me.btnTemplate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTemplate.Location = New System.Drawing.Point(16, 224)
        Me.btnTemplate.Name = "btnTemplate"
        Me.btnTemplate.Size = New System.Drawing.Size(88, 20)
        Me.btnTemplate.TabIndex = 1028
        Me.btnTemplate.Text = "Insert template"
        '
        'lblHeading
        '
        Me.lblHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeading.Location = New System.Drawing.Point(16, 184)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.Size = New System.Drawing.Size(100, 40)
        Me.lblHeading.TabIndex = 1027
        Me.lblHeading.Text = "Heading HTML: (E.g. Style)"
        '
        'btnTestCondition
        '
        Me.btnTestCondition.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTestCondition.Location = New System.Drawing.Point(16, 96)
        Me.btnTestCondition.Name = "btnTestCondition"
        Me.btnTestCondition.Size = New System.Drawing.Size(48, 20)
        Me.btnTestCondition.TabIndex = 3
        Me.btnTestCondition.Text = "Test..."
        '
        'btnPickTransform
        '
        Me.btnPickTransform.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPickTransform.Location = New System.Drawing.Point(328, 288)
        Me.btnPickTransform.Name = "btnPickTransform"
        Me.btnPickTransform.Size = New System.Drawing.Size(24, 23)
        Me.btnPickTransform.TabIndex = 7
        Me.btnPickTransform.Text = "..."
        '
        'lblTransform
        '
        Me.lblTransform.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTransform.Location = New System.Drawing.Point(16, 288)
        Me.lblTransform.Name = "lblTransform"
        Me.lblTransform.Size = New System.Drawing.Size(112, 23)
        Me.lblTransform.TabIndex = 1025
        Me.lblTransform.Text = "XSL Transform:"
        '
        'lblErrorAdvanced
        '
        Me.lblErrorAdvanced.ForeColor = System.Drawing.Color.Red
        Me.lblErrorAdvanced.Location = New System.Drawing.Point(16, 16)
        Me.lblErrorAdvanced.Name = "lblErrorAdvanced"
        Me.lblErrorAdvanced.Size = New System.Drawing.Size(336, 16)
        Me.lblErrorAdvanced.TabIndex = 1022
        '
        'txtFrequency
        '
        Me.txtFrequency.Location = New System.Drawing.Point(136, 40)
        Me.txtFrequency.Name = "txtFrequency"
        Me.txtFrequency.Size = New System.Drawing.Size(64, 20)
        Me.txtFrequency.TabIndex = 0
        Me.txtFrequency.Text = ""
        '
        'cboFrequency
        '
        Me.cboFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFrequency.Items.AddRange(New Object() {"<select>", "minutes", "hours", "days", "months"})
        Me.cboFrequency.Location = New System.Drawing.Point(208, 40)
        Me.cboFrequency.Name = "cboFrequency"
        Me.cboFrequency.Size = New System.Drawing.Size(144, 21)
        Me.cboFrequency.TabIndex = 1
        '
        'lblFrequency
        '
        Me.lblFrequency.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFrequency.Location = New System.Drawing.Point(16, 40)
        Me.lblFrequency.Name = "lblFrequency"
        Me.lblFrequency.TabIndex = 1018
        Me.lblFrequency.Text = "Only run once every:"
        '
        'lblConditionSQL
        '
        Me.lblConditionSQL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblConditionSQL.Location = New System.Drawing.Point(16, 72)
        Me.lblConditionSQL.Name = "lblConditionSQL"
        Me.lblConditionSQL.TabIndex = 1017
        Me.lblConditionSQL.Text = "Condition SQL:"
        '
        'Email
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(392, 512)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.chkEnabled)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Email"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Data Task Properties"
        Me.tabTable.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabBasic.ResumeLayout(False)
        Me.tabPub.ResumeLayout(False)
        Me.tabAdvanced.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblFooter As System.Windows.Forms.Label
    Friend WithEvents btnTemplate As System.Windows.Forms.Button
    Friend WithEvents lblOther As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtOther As System.Windows.Forms.TextBox
    Friend WithEvents txtHeading As System.Windows.Forms.TextBox
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    Friend WithEvents btnBGColor As System.Windows.Forms.Button
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents cboFrequency As System.Windows.Forms.ComboBox
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents chkSplit As System.Windows.Forms.CheckBox
    Friend WithEvents lblSplit As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtBGColor As System.Windows.Forms.TextBox
    Friend WithEvents chkXML As System.Windows.Forms.CheckBox
    Friend WithEvents lblFrequency As System.Windows.Forms.Label
    Friend WithEvents cboAlign As System.Windows.Forms.ComboBox
    Friend WithEvents lblErrorTable As System.Windows.Forms.Label
    Friend WithEvents lblBGColor As System.Windows.Forms.Label
    Friend WithEvents lblAlign As System.Windows.Forms.Label
    Friend WithEvents txtCellpadding As System.Windows.Forms.TextBox
    Friend WithEvents lblCellPadding As System.Windows.Forms.Label
    Friend WithEvents txtCellspacing As System.Windows.Forms.TextBox
    Friend WithEvents lblCellSpacing As System.Windows.Forms.Label
    Friend WithEvents txtBorder As System.Windows.Forms.TextBox
    Friend WithEvents lblBorder As System.Windows.Forms.Label
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents tabTable As System.Windows.Forms.TabPage
    Friend WithEvents btnTestCondition As System.Windows.Forms.Button
    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents txtConditionSQL As System.Windows.Forms.TextBox
    Friend WithEvents lblTransform As System.Windows.Forms.Label
    Friend WithEvents lblConditionSQL As System.Windows.Forms.Label
    Friend WithEvents txtTransform As System.Windows.Forms.TextBox
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Friend WithEvents cboToType As System.Windows.Forms.ComboBox
    Friend WithEvents lblPubImagesPath As System.Windows.Forms.Label
    Friend WithEvents btnPickTransform As System.Windows.Forms.Button
    Friend WithEvents txtPubImagesPath As System.Windows.Forms.TextBox
    Friend WithEvents txtPubFilename As System.Windows.Forms.TextBox
    Friend WithEvents lblPubFilename As System.Windows.Forms.Label
    Friend WithEvents txtPubPath As System.Windows.Forms.TextBox
    Friend WithEvents lblPubPath As System.Windows.Forms.Label
    Friend WithEvents txtPubPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPubPassword As System.Windows.Forms.Label
    Friend WithEvents txtPubUsername As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents txtEmailName As System.Windows.Forms.TextBox
    Friend WithEvents txtFrequency As System.Windows.Forms.TextBox
    Friend WithEvents tabAdvanced As System.Windows.Forms.TabPage
    Friend WithEvents lblErrorAdvanced As System.Windows.Forms.Label
    Friend WithEvents lblPubUsername As System.Windows.Forms.Label
    Friend WithEvents txtPubPort As System.Windows.Forms.TextBox
    Friend WithEvents lblPubPort As System.Windows.Forms.Label
    Friend WithEvents txtPubServer As System.Windows.Forms.TextBox
    Friend WithEvents tabBasic As System.Windows.Forms.TabPage
    Friend WithEvents chkAverages As System.Windows.Forms.CheckBox
    Friend WithEvents txtSQL As System.Windows.Forms.TextBox
    Friend WithEvents lblSQL As System.Windows.Forms.Label
    Friend WithEvents lblPubServer As System.Windows.Forms.Label
    Friend WithEvents lblErrorPub As System.Windows.Forms.Label
    Friend WithEvents lblPubType As System.Windows.Forms.Label
    Friend WithEvents tabPub As System.Windows.Forms.TabPage
    Friend WithEvents lblEmailName As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtFooter As System.Windows.Forms.TextBox
    Friend WithEvents lblFormats As System.Windows.Forms.Label
    Friend WithEvents lblInclude As System.Windows.Forms.Label
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents chkXLS As System.Windows.Forms.CheckBox
    Friend WithEvents chkHTML As System.Windows.Forms.CheckBox
    Friend WithEvents chkTotals As System.Windows.Forms.CheckBox
    Friend WithEvents txtTableTitles As System.Windows.Forms.TextBox
    Friend WithEvents lblTableTitles As System.Windows.Forms.Label
    Friend WithEvents chkCSV As System.Windows.Forms.CheckBox
End Class
