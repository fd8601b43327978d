' Dialog for editing a data task: the caller fills the Friend fields with a frequency code, a
' destination type code and a connection row, and Load turns those codes into combo box text and
' enables the publishing fields for the chosen destination. btnOK runs its checks in a fixed order
' across the tabs and stops at the first failure. Only when every check passes does it set the
' result to OK and write the combo selections back into the code fields, so the caller should read
' them after ShowDialog returns OK. The preview buttons run SQL against the stored connection and
' show the rows in PreviewData.
Option Strict On
Option Explicit On 
Public Class Email

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Properties "
    ''' <summary>
    ''' Frequency interval code: "n" minutes, "h" hours, "d" days, "m" months, or "" for none;
    ''' FreqCodeToName and FreqNameToCode convert it to and from the combo text.
    ''' </summary>
    Friend m_sFreqCode As String
    ''' <summary>
    ''' Destination code "email", "sql" or "burst"; any other value is shown as the combo text as it
    ''' stands and read back unchanged, and "" is shown as email addresses.
    ''' </summary>
    Friend m_sToTypeCode As String
    ''' <summary>
    ''' TestQuery reads its type and connectString with no Nothing check, so the caller must set it
    ''' before either preview button is used.
    ''' </summary>
    Friend m_oConn As DataWatchCore.NewDataSet.connectionRow
#End Region

    ''' <summary>
    ''' Read from the license on Load; RecalcPub uses it to block publishing types beyond index 2
    ''' when unregistered.
    ''' </summary>
    Private m_bRegistered As Boolean

#Region " Code for event handles "

    ''' <summary>
    ''' The license is read before RecalcPub because RecalcPub reads m_bRegistered, and the
    ''' code-to-name conversions run first so RecalcPub and RecalcFormats see the loaded selections.
    ''' </summary>
    Private Sub Email_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oLic As New DataWatchCore.License
        m_bRegistered = oLic.IsRegistered
        Me.ActiveControl = Me.txtEmailName
        Me.FreqCodeToName()
        Me.ToTypeCodeToName()
        RecalcPub()
        RecalcFormats()
    End Sub

#End Region

    ''' <summary>
    ''' LCase makes the match case-insensitive, so "SQL" and "sql" both show "SQL"; an unrecognised
    ''' code such as "ftp" becomes the combo text unchanged.
    ''' </summary>
    Private Sub ToTypeCodeToName()
        Select Case LCase(m_sToTypeCode)
            Case "sql"
                Me.cboToType.Text = "SQL"
            Case "burst"
                Me.cboToType.Text = "Burst"
            Case "email", ""
                Me.cboToType.Text = "Email Addresses"
            Case Else
                Me.cboToType.Text = m_sToTypeCode
        End Select
    End Sub
    ''' <summary>
    ''' The match here is exact and case-sensitive; a round trip turns an empty code into "email",
    ''' since "" loads as "Email Addresses".
    ''' </summary>
    Private Sub ToTypeNameToCode()
        Select Case Me.cboToType.Text
            Case "Email Addresses"
                m_sToTypeCode = "email"
            Case "SQL"
                m_sToTypeCode = "sql"
            Case "Burst"
                m_sToTypeCode = "burst"
            Case Else
                m_sToTypeCode = Me.cboToType.Text
        End Select
    End Sub
    ''' <summary>
    ''' A code matching no case, such as "w", leaves the combo with whatever text it already had.
    ''' </summary>
    Private Sub FreqCodeToName()
        Select Case LCase(m_sFreqCode)
            Case "n"
                Me.cboFrequency.Text = "minutes"
            Case "h"
                Me.cboFrequency.Text = "hours"
            Case "d"
                Me.cboFrequency.Text = "days"
            Case "m"
                Me.cboFrequency.Text = "months"
            Case ""
                Me.cboFrequency.Text = "<select>"
        End Select
    End Sub
    ''' <summary>
    ''' Combo text outside these five values leaves m_sFreqCode as it was.
    ''' </summary>
    Private Sub FreqNameToCode()
        Select Case Me.cboFrequency.Text
            Case "minutes"
                m_sFreqCode = "n"
            Case "hours"
                m_sFreqCode = "h"
            Case "days"
                m_sFreqCode = "d"
            Case "months"
                m_sFreqCode = "m"
            Case "<select>"
                m_sFreqCode = ""
        End Select
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Stays True unless a branch reaching the publishing checks clears it; only the first
        ' failing check is reported and its tab selected.
        Dim bError As Boolean = True
        ' btnOK sets DialogResult OK only when every check passes (the designer leaves it None:
        ' Mono closes a modal form as soon as a button sets OK), so a failed check keeps the dialog open.
        Me.DialogResult = Windows.Forms.DialogResult.None
        'Check data
        If Trim(Me.txtEmailName.Text) = "" Then
            Me.lblError.Text = "Data Task name is required"
            Me.TabControl1.SelectedTab = Me.tabBasic
            Me.txtEmailName.Focus()
        ElseIf LCase(Me.cboToType.Text) = "burst" And Not Me.chkHTML.Checked Then
            Me.lblError.Text = "Must include HTML format when bursting"
            Me.TabControl1.SelectedTab = Me.tabBasic
        ElseIf Trim(Me.txtSQL.Text) = "" Then
            Me.lblError.Text = "SQL is required"
            Me.TabControl1.SelectedTab = Me.tabBasic
            Me.txtSQL.Focus()
        ElseIf Trim(Me.txtFrequency.Text) <> "" And Not Byte.TryParse(Me.txtFrequency.Text, New Byte) Then
            Me.lblErrorAdvanced.Text = "Frequency must be a whole number from 0 to 255"
            Me.TabControl1.SelectedTab = Me.tabAdvanced
            Me.txtFrequency.Focus()
        ElseIf Trim(Me.txtFrequency.Text) <> "" And Me.cboFrequency.Text = "<select>" Then
            Me.lblErrorAdvanced.Text = "Missing frequency interval"
            Me.TabControl1.SelectedTab = Me.tabAdvanced
            Me.cboFrequency.Focus()
        ElseIf Trim(Me.txtTransform.Text) <> "" And Not System.IO.File.Exists(Me.txtTransform.Text) Then
            Me.lblErrorAdvanced.Text = "Could not find XSLT file"
            Me.TabControl1.SelectedTab = Me.tabAdvanced
            Me.txtTransform.Focus()
        ElseIf Trim(Me.txtBorder.Text) <> "" And Not IsNumeric(Me.txtBorder.Text) Then
            Me.lblErrorTable.Text = "Border must be a number"
            Me.TabControl1.SelectedTab = Me.tabTable
            Me.txtBorder.Focus()
        Else
            ' Checks depend on the selected index: 0 to 2 need To and Subject, 3 needs a path, 4
            ' needs a server; any other index matches no case, leaving bError True with no message
            ' shown.
            Select Case Me.cboToType.SelectedIndex
                Case 0, 1, 2
                    If Trim(Me.txtTo.Text) = "" Then
                        Me.lblErrorPub.Text = "To is required"
                        Me.TabControl1.SelectedTab = Me.tabPub
                        Me.txtTo.Focus()
                    ElseIf Trim(Me.txtSubject.Text) = "" Then
                        Me.lblErrorPub.Text = "Subject is required"
                        Me.TabControl1.SelectedTab = Me.tabPub
                        Me.txtSubject.Focus()
                    Else
                        bError = False
                    End If
                Case 3
                    If Trim(Me.txtPubPath.Text) = "" Then
                        Me.lblErrorPub.Text = "Path is required"
                        Me.TabControl1.SelectedTab = Me.tabPub
                        Me.txtPubPath.Focus()
                    Else
                        bError = False
                    End If
                Case 4
                    If Trim(Me.txtPubServer.Text) = "" Then
                        Me.lblErrorPub.Text = "Server is required"
                        Me.TabControl1.SelectedTab = Me.tabPub
                        Me.txtPubServer.Focus()
                    Else
                        bError = False
                    End If
            End Select
        End If
        ' Codes are written back only here, so a dialog closed without passing the checks leaves
        ' the caller's codes as they were passed in.
        If Not bError Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.FreqNameToCode()
            Me.ToTypeNameToCode()
        End If

    End Sub

    Private Sub btnPickTransform_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPickTransform.Click
        ' If assigning the current text as the dialog's file name throws, the dialog starts with
        ' an empty file name instead.
        Try
            Me.OpenFileDialog1.FileName = Me.txtTransform.Text
        Catch
            Me.OpenFileDialog1.FileName = ""
        End Try
        ' The filter offers .xsl, then .xslt, then all files.
        Me.OpenFileDialog1.Filter = "XSL Files (*.xsl)|*.xsl|XSLT Files (*.xslt)|*.xslt|All Files (*.*)|*.*"
        If Me.OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Me.txtTransform.Text = Me.OpenFileDialog1.FileName
        End If
    End Sub
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Me.TestQuery(Me.txtSQL.Text)
    End Sub
    Private Sub btnTestCondition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestCondition.Click
        Me.TestQuery(Me.txtConditionSQL.Text)
    End Sub
    ''' <summary>
    ''' The connection type, case-insensitive, picks the helper; any exception's message is kept in
    ''' sError instead of propagating. sError starts as Nothing, and VB's = treats Nothing as equal
    ''' to "", so a run without an exception opens the preview. An unsupported type shows a message
    ''' and returns before any preview.
    ''' </summary>
    Private Sub TestQuery(ByVal Query As String)
        Dim oData As System.Data.DataSet
        Dim sError As String
        Select Case LCase(m_oConn.type)
            Case "oledb"
                Try
                    oData = DataWatchCore.OLEDBHelper.ExecuteDataSet(m_oConn.connectString, Query)
                Catch oEx As System.Data.OleDb.OleDbException
                    sError = oEx.Message
                Catch oEx As System.Exception
                    sError = oEx.Message
                End Try
            Case "odbc"
                Try
                    oData = DataWatchCore.ODBCHelper.ExecuteDataSet(m_oConn.connectString, Query)
                Catch oEx As System.Data.Odbc.OdbcException
                    sError = oEx.Message
                Catch oEx As System.Exception
                    sError = oEx.Message
                End Try
            Case "sql"
                Try
                    oData = DataWatchCore.SqlHelper.ExecuteDataset(m_oConn.connectString, System.Data.CommandType.Text, Query)
                Catch oEx As System.Data.SqlClient.SqlException
                    sError = oEx.Message
                Catch oEx As System.Exception
                    sError = oEx.Message
                End Try
            Case Else
                MsgBox("Test not available for this connection type")
                Return
        End Select
        If sError = "" Then
            Dim frmPreview As New PreviewData
            frmPreview.m_dsData = oData
            frmPreview.ShowDialog()
        Else
            MsgBox("Error running query: " & vbCrLf & sError)
        End If
    End Sub

    Private Sub btnBGColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBGColor.Click
        If Me.ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Each channel is turned to hex and padded to two digits, so R=10, G=255, B=0 gives
            ' "#0AFF00".
            Me.txtBGColor.Text = "#" & Hex(Me.ColorDialog1.Color.R).PadLeft(2, "0"c) & Hex(Me.ColorDialog1.Color.G).PadLeft(2, "0"c) & Hex(Me.ColorDialog1.Color.B).PadLeft(2, "0"c)
        End If
    End Sub

    Private Sub btnTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTemplate.Click
        ' Replaces the heading text with a CSS block defining body, header-cell and
        ' .alternatingRow colours.
        Me.txtHeading.Text = "<STYLE type=""text/css"">" & vbCrLf & "BODY { background: white; color: black}" & vbCrLf & "TH { background: black; color: white}" & vbCrLf & ".alternatingRow { background: yellow; color: black}" & vbCrLf & "</STYLE>"
    End Sub

    Private Sub cboPubType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.RecalcPub()
    End Sub
    ''' <summary>
    ''' Enables only the fields for the chosen index: 0 to 2 use To, Subject and the split option; 3
    ''' uses filename, images path and path; 4 adds server, port, username and password. The To
    ''' label is reset first, so indexes 3 and 4 show "To:".
    ''' </summary>
    Private Sub RecalcPub()
        Me.lblTo.Text = "To:"
        Select Case cboToType.SelectedIndex
            Case 0, 1, 2 'Email
                Me.txtPubFilename.Enabled = False
                Me.txtPubImagesPath.Enabled = False
                Me.txtPubPassword.Enabled = False
                Me.txtPubPath.Enabled = False
                Me.txtPubPort.Enabled = False
                Me.txtPubServer.Enabled = False
                Me.txtPubUsername.Enabled = False
                Me.txtTo.Enabled = True
                Me.txtSubject.Enabled = True
                Me.chkSplit.Enabled = True
                Select Case cboToType.SelectedIndex
                    Case 0
                        Me.lblTo.Text = "Email addresses:"
                    Case 1
                        Me.lblTo.Text = "SQL containing email addresses:"
                    Case 2
                        Me.lblTo.Text = "Column containing email addresses:"
                End Select
            Case 3 'File
                Me.txtPubFilename.Enabled = True
                Me.txtPubImagesPath.Enabled = True
                Me.txtPubPassword.Enabled = False
                Me.txtPubPath.Enabled = True
                Me.txtPubPort.Enabled = False
                Me.txtPubServer.Enabled = False
                Me.txtPubUsername.Enabled = False
                Me.txtTo.Enabled = False
                Me.txtSubject.Enabled = False
                Me.chkSplit.Enabled = False
            Case 4 'FTP
                Me.txtPubFilename.Enabled = True
                Me.txtPubImagesPath.Enabled = True
                Me.txtPubPassword.Enabled = True
                Me.txtPubPath.Enabled = True
                Me.txtPubPort.Enabled = True
                Me.txtPubServer.Enabled = True
                Me.txtPubUsername.Enabled = True
                Me.txtTo.Enabled = False
                Me.txtSubject.Enabled = False
                Me.chkSplit.Enabled = False
        End Select
        ' When unregistered, indexes 3 and 4 disable OK. The other branch clears lblErrorPub,
        ' which also removes any earlier validation message shown there.
        If Not m_bRegistered And Me.cboToType.SelectedIndex > 2 Then
            Me.lblErrorPub.Text = "Please register to use this publishing type."
            Me.btnOK.Enabled = False
        Else
            Me.lblErrorPub.Text = ""
            Me.btnOK.Enabled = True
        End If
    End Sub

    Private Sub cboToType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboToType.SelectedIndexChanged
        RecalcPub()
    End Sub

    Private Sub chkHTML_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHTML.CheckedChanged
        RecalcFormats()
    End Sub
    ''' <summary>
    ''' Totals and averages can only be chosen when HTML output is checked; their checked state is
    ''' left as it is.
    ''' </summary>
    Private Sub RecalcFormats()
        If Me.chkHTML.Checked Then
            Me.chkTotals.Enabled = True
            Me.chkAverages.Enabled = True
        Else
            Me.chkTotals.Enabled = False
            Me.chkAverages.Enabled = False
        End If
    End Sub
End Class
