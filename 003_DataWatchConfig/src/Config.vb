' Edits the configuration data set that XMLUtil loads, shown as a tree of connections, data tasks
' (email rows) and charts (graph rows), and saves it back through XMLUtil. LoadMe reads the file
' and builds the tree. A mouse press or a keyboard selection goes through TreeNodeSelectionChange,
' which records the selected row and its node type in form fields that the Add, Edit, Delete and
' Preview methods then act on. Those methods open a dialog, copy its values into typed rows, and
' then either rebuild the tree or rename or remove the selected node in place. RecalcButtons
' enables commands from the node type and from whether changes are pending, which is HasChanges on
' the data set or the m_bForceChanges flag.
Imports DataWatchCore.NewDataSet
Imports DataWatchCore
Imports System.ComponentModel

''' <summary>
''' Most methods below read m_oObjects and m_oConns directly, so they depend on LoadMe having
''' succeeded before the form is used.
''' </summary>
Public Class Config

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Text of the single root node that LoadTree adds; TreeNodeSelectionChange looks at the node's
    ''' Tag, not at this label.
    ''' </summary>
    Private Const MainTreeNodeLabel As String = "Main"

    ''' <summary>
    ''' Node kind codes kept in m_nCurrentNodeType; RecalcButtons, the toolbar Edit and Delete
    ''' buttons and the Delete menu item branch on them.
    ''' </summary>
    Private Const NodeTypeMain As Integer = 0
    Private Const NodeTypeConn As Integer = 1
    Private Const NodeTypeEmail As Integer = 2
    Private Const NodeTypeGraph As Integer = 3

    Private m_oConns As NewDataSet.connectionsRow   'This is the main parent row
    Private m_oCurrentConnNode As NewDataSet.connectionRow ' so if the user right-clicks a connection node, we know which one
    Private m_oCurrentEmailNode As NewDataSet.emailRow  ' so if the user right-clicks an email node, we know which one
    Private m_oCurrentGraphNode As NewDataSet.graphRow ' so if the user right-clicks a graph node, we know which one
    ''' <summary>
    ''' Starts as NodeTypeMain, so before anything is selected RecalcButtons offers Add Connection
    ''' and the Edit/Delete dispatch matches no case. The m_oCurrent fields above are not cleared
    ''' when a different kind is selected, so this code, not those fields, says which row is
    ''' current.
    ''' </summary>
    Private m_nCurrentNodeType As Integer = NodeTypeMain
    Private m_bForceChanges As Boolean ' so if the tree is populated without any JIT changes, the Save button remains active

    ''' <summary>
    ''' The whole configuration data set; it stays Nothing if LoadFile fails, which Config_Closing
    ''' checks before offering to save.
    ''' </summary>
    Private m_oObjects As NewDataSet

    ''' <summary>
    ''' Declared WithEvents so Conductor's Progress events reach the Progress handler; Run assigns
    ''' it only for the length of one run.
    ''' </summary>
    Private WithEvents moConductor As Conductor

    ''' <summary>
    ''' Declared WithEvents so Progress events raised during validation reach ProgressValidate; it
    ''' is set only inside mnuiValidate_Click.
    ''' </summary>
    Private WithEvents moXML As XMLUtil

#Region " Anomalous code dealing with XML file version transition for 1.1 "

    ''' <summary>
    ''' Returns True when the root row's SMTP password, port and username columns can all be read,
    ''' and False when reading any of them throws, as a typed row does for a null column.
    ''' </summary>
    Private Function Is11XMLFileVersion() As Boolean

        'This is an anomolous function that previously existed to deal with a version change.
        'It is not needed anymore, but is left around to deal with potential version changes in the future

        Try
            ' The concatenation only touches the three columns; the resulting string is discarded.
            Dim sPW As String = m_oConns.smtpPassword & m_oConns.smtpPort & m_oConns.smtpUsername
        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

#End Region


    ''' <summary>
    ''' Reads the configuration into m_oObjects and points m_oConns at its root row. On a read error
    ''' it shows the message and returns False without touching m_oConns, so LoadMe skips building
    ''' the tree.
    ''' </summary>
    Private Function LoadFile() As Boolean

        Dim bProblem As Boolean = False

        ' A local XMLUtil, not the WithEvents field moXML, so Progress events raised while loading
        ' never reach ProgressValidate.
        Dim oXML As New XMLUtil

        Try
            ' Any exception from XMLUtil.LoadFile, not just an I/O error, lands in the Catch
            ' below.
            m_oObjects = oXML.LoadFile()
        Catch exIO As Exception
            Dim sMsg As String = "Unable to read emails.xml configuration file.  Details of error are below.  Either manually fix file or overwrite with pristine copy."
            sMsg &= vbCrLf & exIO.Message
            MsgBox(sMsg, MsgBoxStyle.Critical)
            bProblem = True
        End Try

        ' When the load worked, the first row of the connections table becomes m_oConns, the
        ' parent of every connection row. That indexing sits outside the Try, so a file with an
        ' empty connections table raises to the caller instead of showing the message above.
        If bProblem Then
            Return False
        End If

        ' get a single connsSet object (which is the XML root - it is a paret object anyway - it is only the main structure.) 

        m_oConns = m_oObjects.connections(0)

        Return True

    End Function

    ''' <summary>
    ''' Rebuilds the whole tree from m_oConns: a root node, one node per connection, one per email
    ''' row under it and one per graph row under that. Each node's Tag holds its row for
    ''' TreeNodeSelectionChange. The result stays at its default False unless a connection with the
    ''' internal marker ID is met, and LoadMe reports False as a file that is not version 1.1
    ''' compatible. It ends with AcceptChanges, which is why callers that changed data pass True to
    ''' RecalcButtons afterwards.
    ''' </summary>
    Private Function LoadTree(ByRef myTreeView As TreeView) As Boolean

        Dim bInternalConnection As Boolean

        ' Clearing first lets the Add and Delete handlers call this again after a change without
        ' duplicating nodes.
        myTreeView.Nodes.Clear()

        Dim rootTreeNode As TreeNode = myTreeView.Nodes.Add(MainTreeNodeLabel)
        ' Tagging the root with the connections row is how TreeNodeSelectionChange recognises a
        ' press on the root.
        rootTreeNode.Tag = m_oConns

        Dim connTreeNode As TreeNode
        Dim emailTreeNode As TreeNode
        Dim graphTreeNode As TreeNode
        Dim nConnCount As Integer
        Dim nEmailCount As Integer
        Dim nGraphCount As Integer

        Dim sName As String

        Dim oConn As connectionRow
        ' The counters work per level. nConnCount runs over the whole file, while nEmailCount and
        ' nGraphCount restart for each parent, so fallback names read "email 1", "email 2" again
        ' under every connection.
        For Each oConn In m_oConns.GetconnectionRows

            nConnCount += 1

            ' Reading ID throws when the column is null, so a missing ID falls back to an empty
            ' name and counts as an ordinary connection.
            Try
                sName = oConn.ID
                bInternalConnection = (sName = "@#$_internal_$#@")
            Catch ex As Exception
                sName = ""
                bInternalConnection = False
            End Try

            ' A blank or whitespace-only ID gets a positional label; for example, the third
            ' connection shown, with no ID, appears as "conn 3".
            If Trim(sName) = "" Then
                sName = "conn " & nConnCount
            End If

            ' The internal connection gets no node, and neither do its email and graph rows. The
            ' counter is stepped back so it uses up no number: with rows internal, unnamed,
            ' unnamed, the visible nodes are "conn 1" and "conn 2".
            If bInternalConnection Then
                nConnCount -= 1
                LoadTree = True
            Else
                connTreeNode = rootTreeNode.Nodes.Add(sName)
                connTreeNode.Tag = oConn
                ' ImageIndex and SelectedImageIndex point at the same image list entry, so the
                ' icon does not change when the node is selected.
                connTreeNode.ImageIndex = 6
                connTreeNode.SelectedImageIndex = 6

                Dim oEmail As emailRow
                nEmailCount = 0
                For Each oEmail In oConn.GetemailRows

                    nEmailCount += 1

                    Try
                        sName = oEmail.ID
                    Catch ex As Exception
                        sName = ""
                    End Try

                    If Trim(sName) = "" Then
                        sName = "email " & nEmailCount
                    End If

                    emailTreeNode = connTreeNode.Nodes.Add(sName)
                    emailTreeNode.Tag = oEmail
                    emailTreeNode.ImageIndex = 4
                    emailTreeNode.SelectedImageIndex = 4

                    Dim oGraph As NewDataSet.graphRow
                    nGraphCount = 0
                    For Each oGraph In oEmail.GetgraphRows

                        nGraphCount += 1

                        Try
                            sName = oGraph.ID
                        Catch ex As Exception
                            sName = ""
                        End Try

                        If Trim(sName) = "" Then
                            sName = "graph " & nGraphCount
                        End If

                        graphTreeNode = emailTreeNode.Nodes.Add(sName)
                        graphTreeNode.Tag = oGraph
                        graphTreeNode.ImageIndex = 11
                        graphTreeNode.SelectedImageIndex = 11

                    Next

                Next

            End If

        Next

        ' Expanded so every email and graph node is visible after a rebuild.
        myTreeView.ExpandAll()

        ' Marks every row Unchanged, so building the tree, and the Add or Delete edit that led to
        ' a rebuild, no longer show in HasChanges. In the latter case m_bForceChanges is what
        ' keeps Save enabled.
        m_oObjects.AcceptChanges()

    End Function

#Region " Tree handler "

    ''' <summary>
    ''' Only keyboard navigation is handled here. Mouse selection goes through MouseDown, so
    ''' handling it here as well would process a click twice.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try
            If e.Action = TreeViewAction.ByKeyboard Then
                TreeNodeSelectionChange(e.Node)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' GetNodeAt returns Nothing for a press on empty space. Reading Tag on it then throws inside
    ''' TreeNodeSelectionChange, and the empty Catch drops the exception, so the previous selection
    ''' state stays in force.
    ''' </summary>
    Private Sub TreeView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseDown
        Try
            TreeNodeSelectionChange(TreeView1.GetNodeAt(e.X, e.Y), e.X, e.Y)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets m_nCurrentNodeType and the matching m_oCurrent field from the type name of the node's
    ''' Tag, opens the context menu on a right-button press, and refreshes the command states. X and
    ''' Y are client coordinates in the tree; the -1 defaults from the keyboard path matter only if
    ''' the right button is down.
    ''' </summary>
    Private Sub TreeNodeSelectionChange(ByRef node As TreeNode, Optional ByVal X As Integer = -1, Optional ByVal Y As Integer = -1)

        ' Matching is a case-insensitive substring test on the type name, so the order of tests
        ' matters. A connectionsRow type name also contains "connection", and testing
        ' "connections" first keeps the root from being taken for a connection.
        If InStr(node.Tag.GetType.ToString, "connections", CompareMethod.Text) > 0 Then

            m_nCurrentNodeType = NodeTypeMain
            ' MouseButtons reads the buttons held at this moment, so a left press only selects,
            ' while a right press also opens the menu.
            If MouseButtons = Windows.Forms.MouseButtons.Right Then LoadMainMenu(ContextMenu1, node, X, Y) ' Create context menu based on the tag data type

        ElseIf InStr(node.Tag.GetType.ToString, "connection", CompareMethod.Text) > 0 Then

            m_nCurrentNodeType = NodeTypeConn
            m_oCurrentConnNode = node.Tag
            If MouseButtons = Windows.Forms.MouseButtons.Right Then LoadConnMenu(ContextMenu1, node, X, Y) ' Create context menu based on the tag data type

        ElseIf InStr(node.Tag.GetType.ToString, "email", CompareMethod.Text) > 0 Then

            m_nCurrentNodeType = NodeTypeEmail
            m_oCurrentEmailNode = node.Tag
            If MouseButtons = Windows.Forms.MouseButtons.Right Then LoadEmailMenu(ContextMenu1, node, X, Y) ' Create context menu based on the tag data type

        ElseIf InStr(node.Tag.GetType.ToString, "graph", CompareMethod.Text) > 0 Then

            m_nCurrentNodeType = NodeTypeGraph
            m_oCurrentGraphNode = node.Tag
            If MouseButtons = Windows.Forms.MouseButtons.Right Then LoadGraphMenu(ContextMenu1, node, X, Y) ' Create context menu based on the tag data type

        End If

        ' Runs for every kind of node, so toolbar and menu states follow the selection.
        RecalcButtons()


    End Sub

#End Region

#Region " Msg Nodes "

    ''' <summary>
    ''' The four menu builders clear the shared context menu, fill it with the commands for their
    ''' node kind and show it at the press point.
    ''' </summary>
    Public Sub LoadMainMenu(ByRef myContextMenu As ContextMenu, ByRef MainNode As TreeNode, ByVal X As Integer, ByVal Y As Integer)
        ' Selecting the node first matters: EditConn, EditEmail, EditGraph, DelEmail and DelGraph
        ' act on TreeView1.SelectedNode, which must be the node that was right-clicked.
        MainNode.TreeView.SelectedNode = MainNode
        With myContextMenu
            ' Clearing removes items left over from the menu of a different node kind.
            .MenuItems.Clear()
            .MenuItems.Add("Edit SMTP Properties...", AddressOf EditMainHandler)
            .MenuItems.Add("Add Connection...", AddressOf AddConnHandler)
            .Show(MainNode.TreeView, New Point(X, Y))
        End With
    End Sub

    Public Sub LoadConnMenu(ByRef myContextMenu As ContextMenu, ByRef ConnNode As TreeNode, ByVal X As Integer, ByVal Y As Integer)
        ConnNode.TreeView.SelectedNode = ConnNode
        With myContextMenu
            .MenuItems.Clear()
            .MenuItems.Add("Edit Connection...", AddressOf EditConnHandler)
            .MenuItems.Add("Add Data Task...", AddressOf AddEmailHandler)
            .MenuItems.Add("Delete Connection", AddressOf DelConnHandler)
            .Show(ConnNode.TreeView, New Point(X, Y))
        End With
    End Sub

    ''' <summary>
    ''' The toolbar has no XML or CSV preview button, so this menu and the main menu items are where
    ''' those two previews start; the "-" entry is a separator.
    ''' </summary>
    Public Sub LoadEmailMenu(ByRef myContextMenu As ContextMenu, ByRef EmailNode As TreeNode, ByVal X As Integer, ByVal Y As Integer)
        EmailNode.TreeView.SelectedNode = EmailNode
        With myContextMenu
            .MenuItems.Clear()
            .MenuItems.Add("Edit Data Task...", AddressOf EditEmailHandler)
            .MenuItems.Add("Add Chart...", AddressOf AddGraphHandler)
            .MenuItems.Add("Delete Data Task", AddressOf DelEmailHandler)
            .MenuItems.Add("-")
            .MenuItems.Add("Preview HTML", AddressOf PreviewHTMLHandler)
            .MenuItems.Add("Preview Excel", AddressOf PreviewExcelHandler)
            .MenuItems.Add("Preview XML", AddressOf PreviewXMLHandler)
            .MenuItems.Add("Preview CSV", AddressOf PreviewCSVHandler)
            .Show(EmailNode.TreeView, New Point(X, Y))
        End With
    End Sub

    Public Sub LoadGraphMenu(ByRef myContextMenu As ContextMenu, ByRef GraphNode As TreeNode, ByVal X As Integer, ByVal Y As Integer)
        GraphNode.TreeView.SelectedNode = GraphNode
        With myContextMenu
            .MenuItems.Clear()
            .MenuItems.Add("Edit Chart...", AddressOf EditGraphHandler)
            .MenuItems.Add("Delete Chart", AddressOf DelGraphHandler)
            .Show(GraphNode.TreeView, New Point(X, Y))
        End With
    End Sub

    Private Sub EditMainHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        EditMain()
    End Sub

    ''' <summary>
    ''' Edits the SMTP settings on the root row. The password is stored encrypted, so the dialog
    ''' shows the decrypted text, and the result is encrypted again before comparison and storage.
    ''' </summary>
    Private Sub EditMain()
        Dim frmRoot As New RootNode()
        With frmRoot
            .txtFrom.Text = m_oConns.emailsFrom
            .txtServer.Text = m_oConns.smtpServer
            .txtPort.Text = m_oConns.smtpPort
            .txtUsername.Text = m_oConns.smtpUsername
            ' If the stored password cannot be decrypted, the box stays empty. Accepting the
            ' dialog then clears the stored password, since an empty box means no password below.
            Try
                .txtPassword.Text = CryptHelper.Decrypt(m_oConns.smtpPassword) ' encrypted
            Catch exDec As Exception
            End Try
            ' Cancelling leaves the row untouched.
            If .ShowDialog() = DialogResult.OK Then

                ' Each field is written only when it differs from the dialog, so fields left as
                ' they were are not assigned.
                If m_oConns.emailsFrom <> .txtFrom.Text Then m_oConns.emailsFrom = .txtFrom.Text
                If m_oConns.smtpServer <> .txtServer.Text Then m_oConns.smtpServer = .txtServer.Text
                If m_oConns.smtpPort <> .txtPort.Text Then m_oConns.smtpPort = .txtPort.Text
                If m_oConns.smtpUsername <> .txtUsername.Text Then m_oConns.smtpUsername = .txtUsername.Text

                ' A blank or whitespace-only entry clears the password. Otherwise the new
                ' ciphertext replaces the stored one when the two differ, which detects an
                ' unchanged password only if Encrypt gives the same output for the same input.
                If Trim(.txtPassword.Text) = "" Then
                    If m_oConns.smtpPassword <> "" Then
                        m_oConns.smtpPassword = ""
                    End If
                ElseIf m_oConns.smtpPassword <> CryptHelper.Encrypt(.txtPassword.Text) Then
                    m_oConns.smtpPassword = CryptHelper.Encrypt(.txtPassword.Text) ' encrypted
                End If

                ' No ForceChanges here: the tree is not rebuilt, so edits to an existing row stay
                ' visible to HasChanges.
                RecalcButtons()

            End If
        End With
    End Sub

#End Region

#Region " Conn Nodes "

    Private Sub AddConnHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        AddConn()
    End Sub

    ''' <summary>
    ''' Adds a connection row under the root from the DataConn dialog. The dialog's m_sConn, m_sType
    ''' and m_sConnName fields carry the connect string, type and name back, and nothing is added if
    ''' the dialog is cancelled.
    ''' </summary>
    Private Sub AddConn()

        Dim frmConn As New DataConn()
        With frmConn
            If .ShowDialog() = DialogResult.OK Then

                Dim oTable As NewDataSet.connectionDataTable = m_oObjects.connection
                Dim oRow As NewDataSet.connectionRow = oTable.NewconnectionRow

                oRow.connectString = .m_sConn
                oRow.type = .m_sType
                oRow.ID = .m_sConnName
                ' Setting connectionsRow links the new row to the root, so GetconnectionRows, and
                ' therefore LoadTree, finds it.
                oRow.connectionsRow = m_oConns

                oTable.AddconnectionRow(oRow)

                ' Rebuilding the tree shows the new node. Because LoadTree accepts all changes,
                ' ForceChanges is passed to keep Save enabled.
                LoadTree(TreeView1)
                RecalcButtons(True)

            End If
        End With
    End Sub

    Private Sub EditConnHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        EditConn()
    End Sub

    ''' <summary>
    ''' Edits the current connection row through DataConn, with the dialog filled from the row. The
    ''' row is written only when something differs, and the selected node is renamed in place
    ''' instead of rebuilding the tree.
    ''' </summary>
    Private Sub EditConn()
        Dim bChanged As Boolean
        Dim frmConn As New DataConn()
        With m_oCurrentConnNode
            frmConn.m_sConn = .connectString
            frmConn.m_sType = .type
            ' A null ID throws on read, and the name box is then left at the dialog's default.
            Try
                frmConn.m_sConnName = .ID
            Catch ex As Exception
            End Try
            If frmConn.ShowDialog() = DialogResult.OK Then

                ' Connect string and type are compared first. The ID comparison is separate
                ' because reading a null ID throws, and that case counts as a change.
                bChanged = (.connectString <> frmConn.m_sConn) Or (.type <> frmConn.m_sType)

                If Not bChanged Then
                    Try
                        bChanged = .ID <> frmConn.m_sConnName
                    Catch ex As Exception
                        bChanged = True
                    End Try
                End If

                If bChanged Then
                    .connectString = frmConn.m_sConn
                    .type = frmConn.m_sType
                    ' All three columns are written together once any of them differs.
                    .ID = frmConn.m_sConnName
                    ' SelectedNode is the connection node, selected when this connection became
                    ' current.
                    TreeView1.SelectedNode.Text = frmConn.m_sConnName
                    RecalcButtons()
                End If

            End If
        End With
    End Sub

    Private Sub DelConnHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        DelConn()
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then marks the connection's email rows and the connection itself as
    ''' Deleted and rebuilds the tree.
    ''' </summary>
    Private Sub DelConn()
        Dim sLabel As String
        ' The label uses the ID when it can be read; a null ID throws and the generic wording is
        ' used.
        Try
            sLabel = "connection " & m_oCurrentConnNode.ID
        Catch ex As Exception
            sLabel = "that connection"
        End Try
        Dim sPrompt As String = "Are you sure you want to delete " & sLabel & "?"
        If MsgBox(sPrompt, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Dim oEmail As NewDataSet.emailRow
            ' Email rows are deleted before their parent connection row.
            For Each oEmail In m_oCurrentConnNode.GetemailRows
                oEmail.Delete()
            Next
            m_oCurrentConnNode.Delete()
            ' LoadTree ends with AcceptChanges, which removes rows marked Deleted from the data
            ' set, so ForceChanges is what keeps Save enabled afterwards.
            LoadTree(TreeView1)
            RecalcButtons(True)
        End If
    End Sub

#End Region

#Region " Email Nodes "

    Private Sub AddEmailHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        AddEmail()
    End Sub

    ''' <summary>
    ''' Creates a data task (email row) under the current connection from the Email dialog. It also
    ''' adds one recipient (_to) row and, when the frequency box is filled, one frequency row, then
    ''' rebuilds the tree.
    ''' </summary>
    Private Sub AddEmail()

        Dim frmEmail As New Email()
        With frmEmail
            ' The dialog receives the connection row the new task will belong to.
            .m_oConn = m_oCurrentConnNode

            If .ShowDialog() = DialogResult.OK Then

                Dim oEmailTable As NewDataSet.emailDataTable = m_oObjects.email
                Dim oEmailRow As NewDataSet.emailRow = oEmailTable.NewemailRow

                oEmailRow.connectionRow = m_oCurrentConnNode

                ' Flags are stored as the strings "yes" and "no". EditEmail and PreviewHTML read
                ' them back by comparing the lower-cased value.
                oEmailRow.average = IIf(.chkAverages.Checked, "yes", "no")
                oEmailRow.conditionSql = .txtConditionSQL.Text
                oEmailRow.CSV = IIf(.chkCSV.Checked, "yes", "no")
                oEmailRow.enabled = IIf(.chkEnabled.Checked, "yes", "no")
                oEmailRow.heading = .txtHeading.Text
                oEmailRow.HTML = IIf(.chkHTML.Checked, "yes", "no")
                oEmailRow.ID = .txtEmailName.Text
                oEmailRow.sql = .txtSQL.Text
                oEmailRow.subject = .txtSubject.Text
                oEmailRow.title = .txtTitle.Text
                oEmailRow.footer = .txtFooter.Text
                oEmailRow.total = IIf(.chkTotals.Checked, "yes", "no")
                oEmailRow.transform = .txtTransform.Text
                oEmailRow.XLS = IIf(.chkXLS.Checked, "yes", "no")
                oEmailRow.XML = IIf(.chkXML.Checked, "yes", "no")
                oEmailRow.pubFilename = .txtPubFilename.Text
                oEmailRow.pubImagesPath = .txtPubImagesPath.Text
                ' The publishing password is stored encrypted, even when it is blank.
                oEmailRow.pubPassword = CryptHelper.Encrypt(.txtPubPassword.Text)
                oEmailRow.pubPath = .txtPubPath.Text
                oEmailRow.pubPort = .txtPubPort.Text
                oEmailRow.pubServer = .txtPubServer.Text
                oEmailRow.pubUsername = .txtPubUsername.Text

                ' With no alignment chosen, SelectedItem is Nothing and ToString throws, so the
                ' column is set to null instead.
                Try
                    oEmailRow.tableAlign = .cboAlign.SelectedItem.ToString
                Catch ex As Exception
                    oEmailRow.SettableAlignNull()
                End Try

                oEmailRow.tableBGColor = .txtBGColor.Text

                ' Border text that CLng cannot convert, blank included, stores null; "2" stores 2.
                Try
                    oEmailRow.tableBorder = CLng(.txtBorder.Text)
                Catch ex As Exception
                    oEmailRow.SettableBorderNull()
                End Try

                oEmailRow.tableCellPadding = .txtCellpadding.Text
                oEmailRow.tableCellSpacing = .txtCellspacing.Text
                oEmailRow.tableOther = .txtOther.Text
                oEmailRow.tableWidth = .txtWidth.Text
                oEmailRow.tableTitles = .txtTableTitles.Text

                ' The email row is added before the _to and frequency rows that name it as their
                ' parent.
                oEmailTable.AddemailRow(oEmailRow)

                ' New to-table here
                Dim oToTable As NewDataSet._toDataTable = m_oObjects._to
                ' Exactly one recipient row is created for each new task. EditEmail later reads
                ' and writes only the first one.
                Dim oToRow As NewDataSet._toRow = oToTable.New_toRow
                oToRow.emailRow = oEmailRow ' set the email parent
                oToRow.to_text = .txtTo.Text
                oToRow.type = .m_sToTypeCode
                oToRow.split = IIf(.chkSplit.Checked, "yes", "no")

                oToTable.Add_toRow(oToRow)

                ' now keeping things cool here with the frequency row (there can be only one)

                If Trim(frmEmail.txtFrequency.Text) <> "" Then

                    Dim oFreqTable As NewDataSet.frequencyDataTable = m_oObjects.frequency
                    Dim oFreqRow As NewDataSet.frequencyRow = oFreqTable.NewfrequencyRow

                    ' The frequency count and the dialog's frequency code go on a single row tied
                    ' to this task.
                    oFreqRow.emailRow = oEmailRow ' set the parents

                    oFreqRow.frequency_text = CByte(.txtFrequency.Text)
                    oFreqRow.type = .m_sFreqCode

                    oFreqTable.AddfrequencyRow(oFreqRow)

                End If

                ' The rebuild shows the new node; ForceChanges keeps Save enabled after LoadTree's
                ' AcceptChanges.
                LoadTree(TreeView1)
                RecalcButtons(True)

            End If
        End With
    End Sub

#End Region

#Region " Graph Nodes "

    Private Sub AddGraphHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        AddGraph()
    End Sub

    ''' <summary>
    ''' Creates a graph row under the current email row from the Graph dialog. It captures the
    ''' chart's appearance as XML through ChartUtil and writes the dialog's series list as series
    ''' rows.
    ''' </summary>
    Private Sub AddGraph()

        Dim frmGraph As New Graph()
        Dim oGraphUtil As New ChartUtil
        With frmGraph
            ' Hands the dialog the email row the chart will belong to.
            .m_oEmail = m_oCurrentEmailNode

            If .ShowDialog() = DialogResult.OK Then

                Dim oGraphTable As NewDataSet.graphDataTable = m_oObjects.graph
                Dim oGraphRow As NewDataSet.graphRow = oGraphTable.NewgraphRow

                oGraphRow.emailRow = m_oCurrentEmailNode

                oGraphRow.enabled = IIf(.chkEnabled.Checked, "yes", "no")
                oGraphRow.ID = .txtGraphName.Text
                ' The Decimal value of the numeric up-down is converted to a 64-bit integer for
                ' tableNumber.
                oGraphRow.tableNumber = Convert.ToInt64(.nudTable.Value)
                oGraphRow.location = .cboLocation.Text
                oGraphRow.height = .txtHeight.Text
                oGraphRow.width = .txtWidth.Text
                oGraphRow.xAxisColumn = .txtXCol.Text
                ' The appearance is read from the dialog's chart control after the dialog closes,
                ' so any styling done there is kept as XML in the row.
                oGraphRow.appearanceXML = oGraphUtil.GetChartAppearance(frmGraph.Chart1)

                oGraphTable.AddgraphRow(oGraphRow)

                ' ResyncSeries runs after the graph row is in its table, so the series rows it
                ' adds hang off a row already in the data set.
                ResyncSeries(frmGraph, oGraphRow)

                LoadTree(TreeView1)
                RecalcButtons(True)

            End If
        End With
    End Sub

    Private Sub EditEmailHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        EditEmail()
    End Sub

    ''' <summary>
    ''' Edits the current email row and its first _to and frequency rows. It fills the Email dialog
    ''' from the row and, after OK, compares every control with the stored value to set bChanged.
    ''' Only then does it write the whole row back; a read that throws, such as one on a null
    ''' column, counts as a change. The node is renamed in place without rebuilding the tree, so
    ''' HasChanges is what enables Save.
    ''' </summary>
    Private Sub EditEmail()

        Dim bChanged As Boolean

        Dim frmEmail As New Email()

        Dim oFreq As frequencyRow

        With m_oCurrentEmailNode

            ' Each control is filled in its own Try, so a null column leaves only that one control
            ' at the dialog's default.
            Try
                frmEmail.chkAverages.Checked = LCase(.average) = "yes"
            Catch ex As Exception
            End Try
            Try
                frmEmail.txtConditionSQL.Text = .conditionSql
            Catch ex As Exception
            End Try
            Try
                ' Two defaults are in use. Enabled, HTML and split are checked unless the value is
                ' "no", while averages, totals, XLS, XML and CSV are checked only on "yes". A
                ' stored "" therefore gives enabled checked and averages unchecked.
                frmEmail.chkEnabled.Checked = LCase(.enabled) <> "no"
            Catch ex As Exception
            End Try
            Try
                frmEmail.txtHeading.Text = .heading
            Catch ex As Exception
            End Try
            Try
                frmEmail.chkHTML.Checked = LCase(.HTML) <> "no"
            Catch ex As Exception
            End Try
            Try
                frmEmail.txtSQL.Text = .sql
            Catch ex As Exception
            End Try
            Try
                frmEmail.txtSubject.Text = .subject
            Catch ex As Exception
            End Try
            Try
                frmEmail.txtTitle.Text = .title
            Catch ex As Exception
            End Try
            Try
                frmEmail.txtFooter.Text = .footer
            Catch ex As Exception
            End Try
            Try
                frmEmail.chkTotals.Checked = LCase(.total) = "yes"
            Catch ex As Exception
            End Try
            Try
                frmEmail.txtTransform.Text = .transform
            Catch ex As Exception
            End Try
            Try
                frmEmail.chkXLS.Checked = LCase(.XLS) = "yes"
            Catch ex As Exception
            End Try
            Try
                frmEmail.txtEmailName.Text = .ID
            Catch ex As Exception
            End Try
            Try
                frmEmail.chkXML.Checked = LCase(.XML) = "yes"
            Catch ex As Exception
            End Try
            Try
                frmEmail.chkCSV.Checked = LCase(.CSV) = "yes"
            Catch ex As Exception
            End Try
            Try
                frmEmail.cboAlign.SelectedItem = .tableAlign
            Catch ex As Exception
            End Try
            Try
                frmEmail.txtBGColor.Text = .tableBGColor
            Catch ex As Exception
            End Try
            Try
                frmEmail.txtBorder.Text = .tableBorder
            Catch ex As Exception
            End Try
            Try
                frmEmail.txtCellpadding.Text = .tableCellPadding
            Catch ex As Exception
            End Try
            Try
                frmEmail.txtCellspacing.Text = .tableCellSpacing
            Catch ex As Exception
            End Try
            Try
                frmEmail.txtOther.Text = .tableOther
            Catch ex As Exception
            End Try
            Try
                frmEmail.txtWidth.Text = .tableWidth
            Catch ex As Exception
            End Try
            Try
                frmEmail.txtTableTitles.Text = .tableTitles
            Catch ex As Exception
            End Try
            Try
                frmEmail.txtPubFilename.Text = .pubFilename
            Catch ex As Exception
            End Try
            Try
                frmEmail.txtPubImagesPath.Text = .pubImagesPath
            Catch ex As Exception
            End Try
            Try
                ' The stored publishing password is decrypted for display; if decryption throws,
                ' the box stays empty.
                frmEmail.txtPubPassword.Text = CryptHelper.Decrypt(.pubPassword)
            Catch ex As Exception
            End Try
            Try
                frmEmail.txtPubPath.Text = .pubPath
            Catch ex As Exception
            End Try
            Try
                frmEmail.txtPubPort.Text = .pubPort
            Catch ex As Exception
            End Try
            Try
                frmEmail.txtPubServer.Text = .pubServer
            Catch ex As Exception
            End Try
            Try
                frmEmail.txtPubUsername.Text = .pubUsername
            Catch ex As Exception
            End Try

            ' Only the first frequency row is shown; Exit For stops after it.
            For Each oFreq In .GetfrequencyRows
                Try
                    frmEmail.txtFrequency.Text = oFreq.frequency_text
                Catch ex As Exception
                End Try
                Try
                    frmEmail.m_sFreqCode = oFreq.type
                Catch ex As Exception
                End Try
                Exit For
            Next

            Dim nodTo As NewDataSet._toRow

            ' Likewise, only the first recipient row is shown.
            For Each nodTo In .GettoRows
                Try
                    frmEmail.txtTo.Text = nodTo.to_text
                Catch ex As Exception
                End Try
                Try
                    frmEmail.m_sToTypeCode = nodTo.type
                Catch ex As Exception
                End Try
                Try
                    frmEmail.chkSplit.Checked = LCase(nodTo.split) <> "no"
                Catch ex As Exception
                End Try
                Exit For
            Next

            ' The dialog gets the task's parent connection.
            frmEmail.m_oConn = m_oCurrentEmailNode.connectionRow

            ' The comparisons below repeat the defaults used when filling the dialog. A control
            ' left as it was therefore compares equal, even when the stored value was, for
            ' example, "" for enabled.
            If frmEmail.ShowDialog() = DialogResult.OK Then

                Try
                    bChanged = bChanged Or (frmEmail.chkAverages.Checked <> (LCase(.average) = "yes"))
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.txtConditionSQL.Text <> .conditionSql)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.chkEnabled.Checked <> (LCase(.enabled) <> "no"))
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.txtHeading.Text <> .heading)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.chkHTML.Checked <> (LCase(.HTML) <> "no"))
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.txtSQL.Text <> .sql)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.txtSubject.Text <> .subject)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.txtTitle.Text <> .title)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.txtFooter.Text <> .footer)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.chkTotals.Checked <> (LCase(.total) = "yes"))
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.txtTransform.Text <> .transform)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.chkXLS.Checked <> (LCase(.XLS) = "yes"))
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.txtEmailName.Text <> .ID)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.chkXML.Checked <> (LCase(.XML) = "yes"))
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.chkCSV.Checked <> (LCase(.CSV) = "yes"))
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    ' With no alignment selected, the stored value is not compared, so an empty
                    ' combo box alone does not count as a change.
                    If frmEmail.cboAlign.SelectedIndex > -1 Then
                        bChanged = bChanged Or (frmEmail.cboAlign.SelectedItem.ToString <> .tableAlign)
                    End If
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.txtBGColor.Text <> .tableBGColor)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    ' The border is skipped when the column is null and the box is blank.
                    ' Otherwise the text goes through CDbl: a stored 1 with "1" is equal, "2" is a
                    ' change, and text CDbl rejects, including a blank box with a stored value,
                    ' throws and counts as a change.
                    If Not (.IstableBorderNull And Trim(frmEmail.txtBorder.Text) = "") Then
                        bChanged = bChanged Or (CDbl(frmEmail.txtBorder.Text) <> .tableBorder)
                    End If
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.txtCellpadding.Text <> .tableCellPadding)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.txtCellspacing.Text <> .tableCellSpacing)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.txtOther.Text <> .tableOther)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.txtWidth.Text <> .tableWidth)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.txtTableTitles.Text <> .tableTitles)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.txtPubFilename.Text <> .pubFilename)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.txtPubImagesPath.Text <> .pubImagesPath)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    ' The box text is encrypted and compared with the stored ciphertext. This
                    ' matches an unchanged password only when Encrypt gives the same output for
                    ' the same input.
                    bChanged = bChanged Or (CryptHelper.Encrypt(frmEmail.txtPubPassword.Text) <> .pubPassword)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.txtPubPath.Text <> .pubPath)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.txtPubPort.Text <> .pubPort)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.txtPubServer.Text <> .pubServer)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmEmail.txtPubUsername.Text <> .pubUsername)
                Catch ex As Exception
                    bChanged = True
                End Try

                ' Only the first recipient row is compared, against the same controls that were
                ' filled from it.
                For Each nodTo In .GettoRows
                    Try
                        bChanged = bChanged Or (nodTo.to_text <> frmEmail.txtTo.Text)
                    Catch ex As Exception
                        bChanged = True
                    End Try
                    Try
                        bChanged = bChanged Or (nodTo.type <> frmEmail.m_sToTypeCode)
                    Catch ex As Exception
                        bChanged = True
                    End Try
                    Try
                        bChanged = bChanged Or (nodTo.split <> IIf(frmEmail.chkSplit.Checked, "yes", "no"))
                    Catch ex As Exception
                        bChanged = True
                    End Try

                    Exit For

                Next

                ' bFreqFound separates a task that already had a frequency row from one that did
                ' not.
                Dim bFreqFound As Boolean

                For Each oFreq In .GetfrequencyRows
                    bFreqFound = True
                    Try
                        ' Frequency is compared numerically. A blank or non-numeric box makes CDbl
                        ' throw and counts as a change, which is how clearing the box reaches the
                        ' delete branch further down.
                        bChanged = bChanged Or (oFreq.frequency_text <> CDbl(frmEmail.txtFrequency.Text))
                    Catch ex As Exception
                        bChanged = True
                    End Try
                    Try
                        bChanged = bChanged Or (oFreq.type <> frmEmail.m_sFreqCode)
                    Catch ex As Exception
                        bChanged = True
                    End Try
                    Exit For
                Next

                ' if a new frequency entry has been added, then insert that
                If Not bFreqFound And frmEmail.txtFrequency.Text <> "" Then
                    ' A task without a frequency row gets one when the box is filled. The new row
                    ' is attached empty and gets its values in the write-back loop below, which
                    ' finds it among GetfrequencyRows because bChanged is now True.
                    bChanged = True ' new frequency added
                    Dim oFreqTable As NewDataSet.frequencyDataTable = m_oObjects.frequency
                    oFreq = oFreqTable.NewfrequencyRow

                    oFreq.emailRow = m_oCurrentEmailNode ' set the parent

                    oFreqTable.AddfrequencyRow(oFreq)
                End If

                ' All columns are rewritten together, whichever subset changed.
                If bChanged Then

                    .average = IIf(frmEmail.chkAverages.Checked, "yes", "no")
                    .conditionSql = frmEmail.txtConditionSQL.Text
                    .CSV = IIf(frmEmail.chkCSV.Checked, "yes", "no")
                    .enabled = IIf(frmEmail.chkEnabled.Checked, "yes", "no")
                    .heading = frmEmail.txtHeading.Text
                    .HTML = IIf(frmEmail.chkHTML.Checked, "yes", "no")
                    .ID = frmEmail.txtEmailName.Text
                    .sql = frmEmail.txtSQL.Text
                    .subject = frmEmail.txtSubject.Text
                    .title = frmEmail.txtTitle.Text
                    .footer = frmEmail.txtFooter.Text
                    .total = IIf(frmEmail.chkTotals.Checked, "yes", "no")
                    .transform = frmEmail.txtTransform.Text
                    .XLS = IIf(frmEmail.chkXLS.Checked, "yes", "no")
                    .XML = IIf(frmEmail.chkXML.Checked, "yes", "no")
                    ' Same conversions as AddEmail: no alignment selected, or a border CLng
                    ' rejects, stores null.
                    Try
                        .tableAlign = frmEmail.cboAlign.SelectedItem.ToString
                    Catch ex As Exception
                        .SettableAlignNull()
                    End Try
                    .tableBGColor = frmEmail.txtBGColor.Text
                    Try
                        .tableBorder = CLng(frmEmail.txtBorder.Text)
                    Catch ex As Exception
                        .SettableBorderNull()
                    End Try
                    .tableCellPadding = frmEmail.txtCellpadding.Text
                    .tableCellSpacing = frmEmail.txtCellspacing.Text
                    .tableOther = frmEmail.txtOther.Text
                    .tableWidth = frmEmail.txtWidth.Text
                    .tableTitles = frmEmail.txtTableTitles.Text
                    .pubFilename = frmEmail.txtPubFilename.Text
                    .pubImagesPath = frmEmail.txtPubImagesPath.Text
                    .pubPassword = CryptHelper.Encrypt(frmEmail.txtPubPassword.Text)
                    .pubPath = frmEmail.txtPubPath.Text
                    .pubPort = frmEmail.txtPubPort.Text
                    .pubServer = frmEmail.txtPubServer.Text
                    .pubUsername = frmEmail.txtPubUsername.Text

                    Dim nodTo2 As NewDataSet._toRow

                    ' Only the first recipient row is updated; a task with no _to row keeps none.
                    For Each nodTo2 In .GettoRows
                        nodTo2.to_text = frmEmail.txtTo.Text
                        nodTo2.type = frmEmail.m_sToTypeCode
                        nodTo2.split = IIf(frmEmail.chkSplit.Checked, "yes", "no")
                        Exit For
                    Next

                    Dim oFreq2 As NewDataSet.frequencyRow
                    For Each oFreq2 In .GetfrequencyRows
                        ' The dialog lets through only values from 0 to 255, which CByte takes. A
                        ' cleared box removes the frequency, so the task runs every time.
                        If Trim(frmEmail.txtFrequency.Text) = "" Then
                            oFreq2.Delete()
                        Else
                            oFreq2.frequency_text = CByte(frmEmail.txtFrequency.Text)
                            oFreq2.type = frmEmail.m_sFreqCode
                        End If
                        Exit For
                    Next

                    ' The selected node is the email node chosen when this task became current;
                    ' its label follows the new name without a rebuild.
                    TreeView1.SelectedNode.Text = frmEmail.txtEmailName.Text
                    RecalcButtons()

                End If

            End If

        End With

    End Sub

    Private Sub EditGraphHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        EditGraph()
    End Sub

    ''' <summary>
    ''' Edits the current graph row through the Graph dialog. It copies the row and its series rows
    ''' into the dialog and restores the chart look from the stored appearance XML. After OK, it
    ''' compares the fields, the dialog's series-changed flag and freshly generated appearance XML
    ''' to decide whether to rewrite the row and resync its series.
    ''' </summary>
    Private Sub EditGraph()

        Dim bChanged As Boolean
        Dim oGraphUtil As New ChartUtil

        Dim frmGraph As New Graph()

        With m_oCurrentGraphNode

            Try
                frmGraph.chkEnabled.Checked = LCase(.enabled) <> "no"
            Catch ex As Exception
            End Try
            Try
                frmGraph.txtGraphName.Text = .ID
            Catch ex As Exception
            End Try
            Try
                ' Assigning a value outside the up-down's range throws, and the control keeps its
                ' default.
                frmGraph.nudTable.Value = .tableNumber
            Catch ex As Exception
            End Try
            Try
                frmGraph.cboLocation.Text = .location
            Catch ex As Exception
            End Try
            Try
                frmGraph.txtHeight.Text = .height
            Catch ex As Exception
            End Try
            Try
                frmGraph.txtWidth.Text = .width
            Catch ex As Exception
            End Try
            Try
                frmGraph.txtXCol.Text = .xAxisColumn
            Catch ex As Exception
            End Try


            If .GetseriesRows.Length > 0 Then
                ' ReDim takes the upper bound, hence the length minus one: 3 rows give indexes 0
                ' to 2. lstSeries gets each data column in the same order as the array.
                ReDim frmGraph.m_oSeries(.GetseriesRows.Length - 1)
                Dim nCount As Integer = 0
                For Each oSeriesRow As NewDataSet.seriesRow In .GetseriesRows
                    frmGraph.m_oSeries(nCount) = New Series()
                    frmGraph.m_oSeries(nCount).chartType = oSeriesRow.chartType
                    frmGraph.m_oSeries(nCount).col = oSeriesRow.dataColumn
                    frmGraph.m_oSeries(nCount).YaxisType = oSeriesRow.yAxisType
                    frmGraph.lstSeries.Items.Add(oSeriesRow.dataColumn)
                    nCount += 1
                Next
                ' m_nSeriesCount tells the dialog how many array slots are in use; with no series
                ' rows it is left unchanged.
                frmGraph.m_nSeriesCount = .GetseriesRows.Length

            End If

            Try
                ' A null or unreadable appearance column leaves the chart at its default look.
                oGraphUtil.RestoreChartAppearance(frmGraph.Chart1, .appearanceXML)
            Catch ex As Exception
            End Try

            frmGraph.m_oEmail = m_oCurrentGraphNode.emailRow

            If frmGraph.ShowDialog() = DialogResult.OK Then

                Try
                    bChanged = bChanged Or (frmGraph.chkEnabled.Checked <> (LCase(.enabled) <> "no"))
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmGraph.txtGraphName.Text <> .ID)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    ' The up-down's Decimal value is compared with the stored 64-bit number.
                    bChanged = bChanged Or (frmGraph.nudTable.Value <> .tableNumber)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    ' Location is compared only when an item is selected, while the write-back
                    ' below uses the combo box Text.
                    If frmGraph.cboLocation.SelectedIndex > -1 Then
                        bChanged = bChanged Or frmGraph.cboLocation.SelectedItem.ToString <> .location
                    End If
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmGraph.txtHeight.Text <> .height)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmGraph.txtWidth.Text <> .width)
                Catch ex As Exception
                    bChanged = True
                End Try
                Try
                    bChanged = bChanged Or (frmGraph.txtXCol.Text <> .xAxisColumn)
                Catch ex As Exception
                    bChanged = True
                End Try

                ' Series edits are reported by the dialog's flag rather than compared row by row.
                If frmGraph.m_bSeriesChanged Then
                    bChanged = True
                End If


                Try
                    ' The appearance XML generated from the chart now is compared as a string with
                    ' the stored XML, so any difference in the generated text counts as a change.
                    bChanged = bChanged Or (oGraphUtil.GetChartAppearance(frmGraph.Chart1) <> .appearanceXML)
                Catch ex As Exception
                    bChanged = True
                End Try


                If bChanged Then

                    .enabled = IIf(frmGraph.chkEnabled.Checked, "yes", "no")
                    .ID = frmGraph.txtGraphName.Text
                    .tableNumber = frmGraph.nudTable.Value
                    .location = frmGraph.cboLocation.Text
                    .height = frmGraph.txtHeight.Text
                    .width = frmGraph.txtWidth.Text
                    .xAxisColumn = frmGraph.txtXCol.Text

                    ' Series rows are replaced wholesale from the dialog's array.
                    ResyncSeries(frmGraph, m_oCurrentGraphNode)

                    .appearanceXML = oGraphUtil.GetChartAppearance(frmGraph.Chart1)

                    ' Renamed in place, as in EditEmail.
                    TreeView1.SelectedNode.Text = frmGraph.txtGraphName.Text
                    RecalcButtons()

                End If

            End If
        End With

    End Sub

    ''' <summary>
    ''' Replaces every series row of oGraphRow with rows built from oGraphForm.m_oSeries, taking the
    ''' first m_nSeriesCount slots in order. For example, with three old rows and a count of 2, the
    ''' three rows are marked Deleted and two new rows are added from slots 0 and 1; a count of 0
    ''' leaves the graph with no series rows.
    ''' </summary>
    Private Sub ResyncSeries(ByRef oGraphForm As Graph, ByRef oGraphRow As NewDataSet.graphRow)
        Dim nCount As Integer

        For Each oOldSeriesRow As NewDataSet.seriesRow In oGraphRow.GetseriesRows
            oOldSeriesRow.Delete()
        Next

        If oGraphForm.m_nSeriesCount > 0 Then
            ' The loop counts from 1, so nCount - 1 turns it into the zero-based array index.
            For nCount = 1 To oGraphForm.m_nSeriesCount
                Dim oSeriesRow As NewDataSet.seriesRow = m_oObjects.series.NewseriesRow
                oSeriesRow.dataColumn = oGraphForm.m_oSeries(nCount - 1).col
                oSeriesRow.chartType = oGraphForm.m_oSeries(nCount - 1).chartType
                oSeriesRow.yAxisType = oGraphForm.m_oSeries(nCount - 1).YaxisType
                ' Setting graphRow makes the new row a child of oGraphRow before it is added to
                ' the series table.
                oSeriesRow.graphRow = oGraphRow
                m_oObjects.series.AddseriesRow(oSeriesRow)
            Next
        End If
    End Sub

    Private Sub DelEmailHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        DelEmail()

    End Sub

    ''' <summary>
    ''' Asks for confirmation, marks the email's graph rows and then the email row as Deleted, and
    ''' removes the tree node directly instead of rebuilding.
    ''' </summary>
    Private Sub DelEmail()
        Dim sLabel As String
        Try
            ' A null ID throws on read, and the generic label is used instead.
            sLabel = "email " & m_oCurrentEmailNode.ID
        Catch ex As Exception
            sLabel = "that email"
        End Try
        Dim sPrompt As String = "Are you sure you want to delete " & sLabel & "?"
        If MsgBox(sPrompt, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            For Each oGraph As NewDataSet.graphRow In m_oCurrentEmailNode.GetgraphRows
                oGraph.Delete()
            Next

            m_oCurrentEmailNode.Delete()
            ' SelectedNode is the email node chosen by the context menu or the click; removing it
            ' takes its chart nodes with it.
            TreeView1.SelectedNode.Remove()
            RecalcButtons(True)
        End If
    End Sub

    Private Sub DelGraphHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        DelGraph()
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then marks the current graph row Deleted and removes its node from
    ''' the tree.
    ''' </summary>
    Private Sub DelGraph()
        Dim sLabel As String

        Try
            sLabel = "chart " & m_oCurrentGraphNode.ID
        Catch ex As Exception
            sLabel = "that chart"
        End Try

        Dim sPrompt As String = "Are you sure you want to delete " & sLabel & "?"
        If MsgBox(sPrompt, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            m_oCurrentGraphNode.Delete()
            TreeView1.SelectedNode.Remove()
            RecalcButtons(True)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Writes m_oObjects through XMLUtil. After a successful save, the data set is marked unchanged
    ''' and the force flag is cleared, so RecalcButtons disables Save and enables Run. A failure
    ''' shows the message and returns False with the pending state intact, which Config_Closing uses
    ''' to keep the form open.
    ''' </summary>
    Private Function SaveFile() As Boolean

        Dim oXML As New XMLUtil

        Try
            oXML.SaveFile(m_oObjects)
            m_oObjects.AcceptChanges()
            m_bForceChanges = False
            RecalcButtons()
            Return True
        Catch exSave As Exception
            MsgBox("Error saving file: " & exSave.Message)
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Sets the Enabled state of matching menu items and toolbar buttons. Save and Run are
    ''' opposites: while changes are pending Save is on and Run off, so Run is available only when
    ''' nothing is pending. Passing True sets m_bForceChanges, which stays set until SaveFile clears
    ''' it.
    ''' </summary>
    Private Sub RecalcButtons(Optional ByVal ForceChanges As Boolean = False)

        If ForceChanges Then
            m_bForceChanges = True
        End If

        If m_oObjects.HasChanges Or m_bForceChanges Then
            mnuiSave.Enabled = True
            tbbSave.Enabled = True
            mnuiRun.Enabled = False
            tbbRun.Enabled = False
        Else
            mnuiSave.Enabled = False
            tbbSave.Enabled = False
            mnuiRun.Enabled = True
            tbbRun.Enabled = True
        End If

        ' Node commands follow the current kind. The root enables only Add Connection. A
        ' connection enables Add Data Task, Delete and Edit Connection. An email node enables Add
        ' Chart, Delete, Edit Data Task and the previews. A chart enables Delete and Edit Chart.
        Select Case m_nCurrentNodeType

            Case NodeTypeMain

                mnuiAddConn.Enabled = True
                tbbAddConn.Enabled = True
                mnuiAddEmail.Enabled = False
                tbbAddEmail.Enabled = False
                mnuiAddGraph.Enabled = False
                tbbAddGraph.Enabled = False

                tbbDelete.Enabled = False
                mnuiDelete.Enabled = False
                tbbEdit.Enabled = False
                mnuiEditConn.Enabled = False
                mnuiEditEmail.Enabled = False
                mnuiEditGraph.Enabled = False

                tbbPrevHTML.Enabled = False
                tbbPrevExcel.Enabled = False
                mnuiPrevHTML.Enabled = False
                mnuiPrevExcel.Enabled = False
                mnuiPrevXML.Enabled = False
                mnuiPrevCSV.Enabled = False

            Case NodeTypeConn

                mnuiAddConn.Enabled = False
                tbbAddConn.Enabled = False
                mnuiAddEmail.Enabled = True
                tbbAddEmail.Enabled = True
                mnuiAddGraph.Enabled = False
                tbbAddGraph.Enabled = False

                tbbDelete.Enabled = True
                mnuiDelete.Enabled = True
                tbbEdit.Enabled = True
                mnuiEditConn.Enabled = True
                mnuiEditEmail.Enabled = False
                mnuiEditGraph.Enabled = False

                tbbPrevHTML.Enabled = False
                tbbPrevExcel.Enabled = False
                mnuiPrevHTML.Enabled = False
                mnuiPrevExcel.Enabled = False
                mnuiPrevXML.Enabled = False
                mnuiPrevCSV.Enabled = False

            Case NodeTypeEmail

                mnuiAddConn.Enabled = False
                tbbAddConn.Enabled = False
                mnuiAddEmail.Enabled = False
                tbbAddEmail.Enabled = False
                mnuiAddGraph.Enabled = True
                tbbAddGraph.Enabled = True

                tbbDelete.Enabled = True
                mnuiDelete.Enabled = True
                tbbEdit.Enabled = True
                mnuiEditConn.Enabled = False
                mnuiEditEmail.Enabled = True
                mnuiEditGraph.Enabled = False

                tbbPrevHTML.Enabled = True
                tbbPrevExcel.Enabled = True
                mnuiPrevHTML.Enabled = True
                mnuiPrevExcel.Enabled = True
                mnuiPrevXML.Enabled = True
                mnuiPrevCSV.Enabled = True

            Case NodeTypeGraph

                mnuiAddConn.Enabled = False
                tbbAddConn.Enabled = False
                mnuiAddEmail.Enabled = False
                tbbAddEmail.Enabled = False
                mnuiAddGraph.Enabled = False
                tbbAddGraph.Enabled = False

                tbbDelete.Enabled = True
                mnuiDelete.Enabled = True
                tbbEdit.Enabled = True
                mnuiEditConn.Enabled = False
                mnuiEditEmail.Enabled = False
                mnuiEditGraph.Enabled = True

                tbbPrevHTML.Enabled = False
                tbbPrevExcel.Enabled = False
                mnuiPrevHTML.Enabled = False
                mnuiPrevExcel.Enabled = False
                mnuiPrevXML.Enabled = False
                mnuiPrevCSV.Enabled = False

        End Select

    End Sub

#Region " Conductor Stuff "

    Private Sub PreviewExcelHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        PreviewExcel()
    End Sub

    ''' <summary>
    ''' Runs the current task's query through Conductor, turns the resulting DataSet into a
    ''' spreadsheet with OLEDBHelper, and opens it.
    ''' </summary>
    Private Sub PreviewExcel()
        Dim oConductor As New Conductor
        Dim oDS As DataSet
        Dim oEmail As NewDataSet.emailRow = m_oCurrentEmailNode
        Dim sError As String
        ' GetDataSet reports failures through sError, and an exception is folded into the same
        ' variable, so one test below decides success. An sError left unset compares equal to ""
        ' in Visual Basic and counts as success.
        Try
            oDS = oConductor.GetDataSet(oEmail, sError)
        Catch ex As Exception
            sError = ex.Message
        End Try
        If sError = "" Then
            Dim oLog As New Log
            Dim sExcelFilename As String
            Try
                ' OpenWithDesktop opens whatever file name the call leaves in sExcelFilename, using
                ' the application the desktop associates with it.
                OLEDBHelper.GenerateSpreadsheet(oDS, sExcelFilename, oLog)
                FileUtil.OpenWithDesktop(sExcelFilename)
            Catch ex As Exception
                ' Errors from spreadsheet generation and from opening the file share this one
                ' message.
                MsgBox("Error generating spreadsheet: " & ex.Message)
            End Try
        Else
            MsgBox("Error running query: " & sError)
        End If
    End Sub

    Private Sub PreviewCSVHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        PreviewCSV()
    End Sub

    ''' <summary>
    ''' CSV preview: GenerateCSV fills aZalmetraFiles with file entries, after the same query step
    ''' as the other previews.
    ''' </summary>
    Private Sub PreviewCSV()
        Dim oConductor As New Conductor
        Dim oDS As DataSet
        Dim oEmail As NewDataSet.emailRow = m_oCurrentEmailNode
        Dim sError As String
        Try
            oDS = oConductor.GetDataSet(oEmail, sError)
        Catch ex As Exception
            sError = ex.Message
        End Try
        If sError = "" Then
            Dim oLog As New Log
            Try
                Dim aZalmetraFiles As New ArrayList
                ' Every file collected in aZalmetraFiles is opened in turn.
                FileUtil.GenerateCSV(oDS, oLog, aZalmetraFiles)

                ' The ArrayList is untyped, so each entry is cast to GadamiFile as the loop reads
                ' it; an entry of another type would throw and land in the Catch.
                For Each oFile As GadamiFile In aZalmetraFiles
                    FileUtil.OpenWithDesktop(oFile._FullFilename)
                Next

            Catch ex As Exception
                MsgBox("Error generating CSV: " & ex.Message)
            End Try

        Else
            MsgBox("Error running query: " & sError)
        End If
    End Sub

    Private Sub PreviewXMLHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        PreviewXML()
    End Sub

    ''' <summary>
    ''' Same flow as PreviewExcel, with XMLUtil.GenerateXML writing the output file.
    ''' </summary>
    Private Sub PreviewXML()
        Dim oConductor As New Conductor
        Dim oDS As DataSet
        Dim oEmail As NewDataSet.emailRow = m_oCurrentEmailNode
        Dim sError As String
        Try
            oDS = oConductor.GetDataSet(oEmail, sError)
        Catch ex As Exception
            sError = ex.Message
        End Try
        If sError = "" Then
            Dim oLog As New Log
            Dim sFilename As String
            Try
                XMLUtil.GenerateXML(oDS, sFilename, oLog)
                FileUtil.OpenWithDesktop(sFilename)
            Catch ex As Exception
                MsgBox("Error generating XML: " & ex.Message)
            End Try
        Else
            MsgBox("Error running query: " & sError)
        End If
    End Sub

    Private Sub PreviewHTMLHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        PreviewHTML()
    End Sub

    ''' <summary>
    ''' Renders the current task's result as HTML and opens it from a temporary file. With no XSLT
    ''' in the transform column, ChartUtil.GenerateGraphs builds charts from the email row and data,
    ''' and DataSettoHTML lays out the tables using the row's totals, averages, page and table
    ''' settings. With an XSLT, XMLUtil.Transform produces the HTML and no charts are generated
    ''' here.
    ''' </summary>
    Private Sub PreviewHTML()
        Dim oChartUtil As New ChartUtil
        Dim oConductor As New Conductor
        Dim oDS As DataSet
        Dim oEmail As NewDataSet.emailRow = m_oCurrentEmailNode
        Dim oLog As New Log
        Dim sError As String
        Try
            oDS = oConductor.GetDataSet(oEmail, sError)
        Catch ex As Exception
            sError = ex.Message
        End Try
        If sError = "" Then
            Dim sHTMLFilename As String
            Dim oUtil As New HTMLUtil
            Dim oFileUtil As New FileUtil
            Dim oXMLUtil As New XMLUtil

            Try
                Dim sHTML As String
                Dim sXSLTDoc As String = ""

                ' A null transform column throws on read, and the empty default then selects the
                ' built-in layout.
                Try
                    sXSLTDoc = oEmail.transform
                Catch ex As Exception
                End Try

                If sXSLTDoc = "" Then

                    Dim oGraphs As ArrayList = oChartUtil.GenerateGraphs(oEmail, oDS, oLog)
                    ' Totals and averages are on only when the stored flag is "yes", in any letter
                    ' case.
                    sHTML = oUtil.DataSettoHTML(oDS, LCase(oEmail.total) = "yes", LCase(oEmail.average) = "yes", New PageProperties(oEmail), New TableProperties(oEmail), oGraphs)

                Else

                    sHTML = oXMLUtil.Transform(oDS, oEmail.transform, oLog)

                End If

                ' The ".html" extension decides which application opens the file.
                sHTMLFilename = oFileUtil.GetTempFilename(".html")
                oFileUtil.WriteFile(sHTMLFilename, sHTML)
                FileUtil.OpenWithDesktop(sHTMLFilename)
            Catch ex As Exception
                MsgBox("Error generating HTML: " & ex.Message)
            End Try
        Else
            MsgBox("Error running query: " & sError)
        End If
    End Sub
#End Region

    Private Sub Config_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        ' Cancel keeps the form open, Yes saves before closing (a failed save keeps it open), and No
        ' closes without saving. A file that never loaded has nothing to save.
        If m_oObjects IsNot Nothing AndAlso (m_oObjects.HasChanges Or m_bForceChanges) Then
            Select Case MsgBox("Do you want to save the changes?", MsgBoxStyle.YesNoCancel)
                Case MsgBoxResult.Cancel
                    e.Cancel = True
                Case MsgBoxResult.Yes
                    e.Cancel = Not SaveFile()
                Case Else
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Runs Conductor through the WithEvents field, so its Progress messages appear in lstProgress
    ''' while it works. The field is cleared afterwards, so later events are not handled.
    ''' </summary>
    Private Sub Run()
        moConductor = New Conductor
        moConductor.Run()
        moConductor = Nothing
    End Sub

    ''' <summary>
    ''' Set by LoadMe once the file has been read, so Config_Load does not read it again when LoadMe
    ''' was called before the form was shown.
    ''' </summary>
    Private m_bLoaded As Boolean

    ''' <summary>
    ''' Loads the file and builds the tree, returning False when either step fails. m_bLoaded is set
    ''' whenever the file loaded, even if the tree check failed.
    ''' </summary>
    Friend Function LoadMe() As Boolean

        Dim bReturn As Boolean = True

        If LoadFile() Then
            ' LoadTree returns True only when the internal connection was found; its absence is
            ' what this message reports.
            If Not LoadTree(TreeView1) Then
                MsgBox("Emails.xml file is not version 1.1 compatible.")
                bReturn = False
            End If
            m_bLoaded = True
        Else
            bReturn = False
        End If

        Return bReturn

    End Function

    Private Sub Config_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' A caller may run LoadMe before showing the form; otherwise it runs here, and a failure
        ' closes the form.
        If Not m_bLoaded Then
            If Not LoadMe() Then
                ' Close raises Closing. At this point m_oObjects is Nothing or freshly accepted,
                ' so no save prompt appears.
                Me.Close()
                Return
            End If
        End If

        ' Sets the initial enabled states, with the root as the current kind.
        RecalcButtons()


    End Sub

    ''' <summary>
    ''' Appends each Conductor message, selects the newest line so the list scrolls to it, and
    ''' repaints at once.
    ''' </summary>
    Private Sub Progress(ByVal Message As String) Handles moConductor.Progress
        With lstProgress
            .Items.Add(Message)
            .SelectedIndex = .Items.Count - 1
            .Refresh()
        End With
    End Sub

    Private Sub mnuiValidate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuiValidate.Click
        ' A fresh XMLUtil is held in the WithEvents field during validation, so its Progress
        ' events reach ProgressValidate.
        moXML = New XMLUtil
        Try
            ' Both file names are relative, so they resolve against the current working directory.
            moXML.ValidateAgainstXSD("emails.xml", "emails.xsd")
        Catch ex As Exception
            ' Exceptions go to the same progress list, prefixed with "Error".
            ProgressValidate("Error " & ex.Message)
        End Try
        moXML = Nothing
    End Sub

    ''' <summary>
    ''' Works like Progress, but each line starts with the current date and time.
    ''' </summary>
    Private Sub ProgressValidate(ByVal Message As String) Handles moXML.Progress

        With lstProgress
            .Items.Add(Now & " " & Message)
            .SelectedIndex = .Items.Count - 1
            .Refresh()
        End With

    End Sub

    ''' <summary>
    ''' Index of the item whose text was last set as the tooltip.
    ''' </summary>
    Dim nLastTooltipIndex As Integer

    ''' <summary>
    ''' Shows the full text of the item under the pointer as the list's tooltip, so long progress
    ''' lines can be read.
    ''' </summary>
    Private Sub lstProgress_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstProgress.MouseMove
        'Purpose: Display List Items as Tooltip
        Dim mousePos As Point
        Dim index As Integer
        Try
            mousePos = System.Windows.Forms.Cursor.Position
            mousePos = lstProgress.PointToClient(mousePos)
            ' IndexFromPoint returns -1 when the point is below the last item.
            index = lstProgress.IndexFromPoint(mousePos)
            ' The tooltip is reset only when the pointer reaches a different item.
            If index > -1 And index <> nLastTooltipIndex Then
                ToolTip1.SetToolTip(lstProgress, CType(lstProgress.Items(index), String))
                ToolTip1.ShowAlways = True
                nLastTooltipIndex = index ' keeps tooltip from flickering
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub mnuiExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuiExit.Click
        ' Close goes through Config_Closing, so pending changes prompt for a save first.
        Me.Close()
    End Sub

    Private Sub mnuiRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuiRun.Click
        Run()
    End Sub

    Private Sub mnuiRegister_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuiRegister.Click
        Dim frmRegister As New Register
        frmRegister.ShowDialog()
        frmRegister = Nothing
    End Sub

    Private Sub mnuiReadme_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuiReadme.Click
        ' readme.txt is opened in Notepad by a relative path, resolved against the working
        ' directory.
        Process.Start("notepad.exe", "readme.txt")
    End Sub

    Private Sub mnuiOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuiOptions.Click
        Dim frmOptions As New Options
        frmOptions.ShowDialog()
        frmOptions = Nothing
    End Sub

    Private Sub mnuiAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuiAbout.Click
        Dim frmAbout As New About
        frmAbout.ShowDialog()
        frmAbout = Nothing
    End Sub

#Region " Toolbar controls "

    ''' <summary>
    ''' Dispatches toolbar clicks by comparing the clicked button with each known button. Edit and
    ''' Delete branch on m_nCurrentNodeType, so with the root selected they do nothing; the SMTP
    ''' button opens EditMain whatever is selected.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        If e.Button Is tbbRun Then
            Run()
        ElseIf e.Button Is tbbSave Then
            SaveFile()
        ElseIf e.Button Is tbbSMTP Then
            EditMain()
        ElseIf e.Button Is tbbAddConn Then
            AddConn()
        ElseIf e.Button Is tbbAddEmail Then
            AddEmail()
        ElseIf e.Button Is tbbAddGraph Then
            AddGraph()
        ElseIf e.Button Is tbbEdit Then
            Select Case m_nCurrentNodeType
                Case NodeTypeConn
                    EditConn()
                Case NodeTypeEmail
                    EditEmail()
                Case NodeTypeGraph
                    EditGraph()
            End Select
        ElseIf e.Button Is tbbDelete Then
            Select Case m_nCurrentNodeType
                Case NodeTypeConn
                    DelConn()
                Case NodeTypeEmail
                    DelEmail()
                Case NodeTypeGraph
                    DelGraph()
            End Select
        ElseIf e.Button Is tbbPrevExcel Then
            PreviewExcel()
        ElseIf e.Button Is tbbPrevHTML Then
            PreviewHTML()
        End If


    End Sub

#End Region

#Region " Menu controls "
    Private Sub mnuiSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuiSave.Click
        SaveFile()
    End Sub

    Private Sub mnuiSMTP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuiSMTP.Click
        EditMain()
    End Sub

    Private Sub mnuiAddConn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuiAddConn.Click
        AddConn()
    End Sub

    Private Sub mnuiPrevHTML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuiPrevHTML.Click
        PreviewHTML()
    End Sub

    Private Sub mnuiPrevExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuiPrevExcel.Click
        PreviewExcel()
    End Sub

    Private Sub mnuiPrevXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuiPrevXML.Click
        PreviewXML()
    End Sub

    Private Sub mnuiPrevCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuiPrevCSV.Click
        PreviewCSV()
    End Sub

    Private Sub mnuiAddEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuiAddEmail.Click
        AddEmail()
    End Sub

    Private Sub mnuiAddGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuiAddGraph.Click
        AddGraph()
    End Sub

    Private Sub mnuiEditConn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuiEditConn.Click
        EditConn()
    End Sub

    Private Sub mnuiEditEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuiEditEmail.Click
        EditEmail()
    End Sub

    Private Sub mnuiEditGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuiEditGraph.Click
        EditGraph()
    End Sub

    ''' <summary>
    ''' Same dispatch as the toolbar Delete button; the root has no delete case.
    ''' </summary>
    Private Sub mnuiDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuiDelete.Click
        Select Case m_nCurrentNodeType
            Case NodeTypeConn
                DelConn()
            Case NodeTypeEmail
                DelEmail()
            Case NodeTypeGraph
                DelGraph()
        End Select
    End Sub
#End Region

End Class
