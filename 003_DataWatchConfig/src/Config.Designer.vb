Imports DataWatchCore.NewDataSet
Imports DataWatchCore
Imports System.ComponentModel

Partial Class Config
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
    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents mitmTools As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiAbout As System.Windows.Forms.MenuItem
    Friend WithEvents lstProgress As System.Windows.Forms.ListBox
    Friend WithEvents mnuiRegister As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiReadme As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents tbbSMTP As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tbbEdit As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbRun As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbSep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents sbbSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbSep1a As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuiPrevExcel As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiPrevHTML As System.Windows.Forms.MenuItem
    Friend WithEvents tbbSep2a As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents tbbSep4a As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbSep4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbPrevExcel As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbPrevHTML As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbAddEmail As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbAddConn As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuiAddEmail As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiAddConn As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiEditEmail As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiDelete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiEditConn As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiSMTP As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiSave As System.Windows.Forms.MenuItem
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents mnuiOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiRun As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiFile As System.Windows.Forms.MenuItem
    Friend WithEvents tbbSep3a As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbSep3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents tbbDelete As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents tbbAddGraph As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuiEditGraph As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiAddGraph As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiPrevXML As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiPrevCSV As System.Windows.Forms.MenuItem
    Friend WithEvents mnuiValidate As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Config))
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.mnuiFile = New System.Windows.Forms.MenuItem
        Me.mnuiNew = New System.Windows.Forms.MenuItem
        Me.mnuiAddConn = New System.Windows.Forms.MenuItem
        Me.mnuiAddEmail = New System.Windows.Forms.MenuItem
        Me.mnuiAddGraph = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuiSave = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuiPrevHTML = New System.Windows.Forms.MenuItem
        Me.mnuiPrevExcel = New System.Windows.Forms.MenuItem
        Me.mnuiPrevXML = New System.Windows.Forms.MenuItem
        Me.mnuiPrevCSV = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuiRun = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuiExit = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuiSMTP = New System.Windows.Forms.MenuItem
        Me.mnuiEditConn = New System.Windows.Forms.MenuItem
        Me.mnuiEditEmail = New System.Windows.Forms.MenuItem
        Me.mnuiEditGraph = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.mnuiDelete = New System.Windows.Forms.MenuItem
        Me.mitmTools = New System.Windows.Forms.MenuItem
        Me.mnuiOptions = New System.Windows.Forms.MenuItem
        Me.mnuiValidate = New System.Windows.Forms.MenuItem
        Me.mnuiHelp = New System.Windows.Forms.MenuItem
        Me.mnuiRegister = New System.Windows.Forms.MenuItem
        Me.mnuiReadme = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuiAbout = New System.Windows.Forms.MenuItem
        Me.lstProgress = New System.Windows.Forms.ListBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.tbbSave = New System.Windows.Forms.ToolBarButton
        Me.sbbSep1 = New System.Windows.Forms.ToolBarButton
        Me.tbbSep1a = New System.Windows.Forms.ToolBarButton
        Me.tbbSMTP = New System.Windows.Forms.ToolBarButton
        Me.tbbAddConn = New System.Windows.Forms.ToolBarButton
        Me.tbbAddEmail = New System.Windows.Forms.ToolBarButton
        Me.tbbAddGraph = New System.Windows.Forms.ToolBarButton
        Me.tbbSep2 = New System.Windows.Forms.ToolBarButton
        Me.tbbSep2a = New System.Windows.Forms.ToolBarButton
        Me.tbbEdit = New System.Windows.Forms.ToolBarButton
        Me.tbbDelete = New System.Windows.Forms.ToolBarButton
        Me.tbbSep3 = New System.Windows.Forms.ToolBarButton
        Me.tbbSep3a = New System.Windows.Forms.ToolBarButton
        Me.tbbPrevHTML = New System.Windows.Forms.ToolBarButton
        Me.tbbPrevExcel = New System.Windows.Forms.ToolBarButton
        Me.tbbSep4 = New System.Windows.Forms.ToolBarButton
        Me.tbbSep4a = New System.Windows.Forms.ToolBarButton
        Me.tbbRun = New System.Windows.Forms.ToolBarButton
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuiFile, Me.MenuItem1, Me.mitmTools, Me.mnuiHelp})
        '
        'mnuiFile
        '
        Me.mnuiFile.Index = 0
        Me.mnuiFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuiNew, Me.MenuItem6, Me.mnuiSave, Me.MenuItem2, Me.mnuiPrevHTML, Me.mnuiPrevExcel, Me.mnuiPrevXML, Me.mnuiPrevCSV, Me.MenuItem4, Me.mnuiRun, Me.MenuItem5, Me.mnuiExit})
        Me.mnuiFile.Text = "File"
        '
        'mnuiNew
        '
        Me.mnuiNew.Index = 0
        Me.mnuiNew.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuiAddConn, Me.mnuiAddEmail, Me.mnuiAddGraph})
        Me.mnuiNew.Text = "New"
        '
        'mnuiAddConn
        '
        Me.mnuiAddConn.Index = 0
        Me.mnuiAddConn.Text = "Connection..."
        '
        'mnuiAddEmail
        '
        Me.mnuiAddEmail.Index = 1
        Me.mnuiAddEmail.Text = "Data Task..."
        '
        'mnuiAddGraph
        '
        Me.mnuiAddGraph.Index = 2
        Me.mnuiAddGraph.Text = "Chart..."
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 1
        Me.MenuItem6.Text = "-"
        '
        'mnuiSave
        '
        Me.mnuiSave.Index = 2
        Me.mnuiSave.Text = "Save"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 3
        Me.MenuItem2.Text = "-"
        '
        'mnuiPrevHTML
        '
        Me.mnuiPrevHTML.Index = 4
        Me.mnuiPrevHTML.Text = "Preview HTML"
        '
        'mnuiPrevExcel
        '
        Me.mnuiPrevExcel.Index = 5
        Me.mnuiPrevExcel.Text = "Preview Excel"
        '
        'mnuiPrevXML
        '
        Me.mnuiPrevXML.Index = 6
        Me.mnuiPrevXML.Text = "Preview XML"
        '
        'mnuiPrevCSV
        '
        Me.mnuiPrevCSV.Index = 7
        Me.mnuiPrevCSV.Text = "Preview CSV"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 8
        Me.MenuItem4.Text = "-"
        '
        'mnuiRun
        '
        Me.mnuiRun.Index = 9
        Me.mnuiRun.Text = "Run"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 10
        Me.MenuItem5.Text = "-"
        '
        'mnuiExit
        '
        Me.mnuiExit.Index = 11
        Me.mnuiExit.Text = "Exit"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuiSMTP, Me.mnuiEditConn, Me.mnuiEditEmail, Me.mnuiEditGraph, Me.MenuItem7, Me.mnuiDelete})
        Me.MenuItem1.Text = "Edit"
        '
        'mnuiSMTP
        '
        Me.mnuiSMTP.Index = 0
        Me.mnuiSMTP.Text = "SMTP Properties..."
        '
        'mnuiEditConn
        '
        Me.mnuiEditConn.Index = 1
        Me.mnuiEditConn.Text = "Edit Connection..."
        '
        'mnuiEditEmail
        '
        Me.mnuiEditEmail.Index = 2
        Me.mnuiEditEmail.Text = "Edit Data Task..."
        '
        'mnuiEditGraph
        '
        Me.mnuiEditGraph.Index = 3
        Me.mnuiEditGraph.Text = "Edit Chart..."
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 4
        Me.MenuItem7.Text = "-"
        '
        'mnuiDelete
        '
        Me.mnuiDelete.Index = 5
        Me.mnuiDelete.Text = "Delete"
        '
        'mitmTools
        '
        Me.mitmTools.Index = 2
        Me.mitmTools.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuiOptions, Me.mnuiValidate})
        Me.mitmTools.Text = "Tools"
        '
        'mnuiOptions
        '
        Me.mnuiOptions.Index = 0
        Me.mnuiOptions.Text = "Options..."
        '
        'mnuiValidate
        '
        Me.mnuiValidate.Index = 1
        Me.mnuiValidate.Text = "Validate emails.xml"
        '
        'mnuiHelp
        '
        Me.mnuiHelp.Index = 3
        Me.mnuiHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuiRegister, Me.mnuiReadme, Me.MenuItem3, Me.mnuiAbout})
        Me.mnuiHelp.Text = "Help"
        '
        'mnuiRegister
        '
        Me.mnuiRegister.Index = 0
        Me.mnuiRegister.Text = "Register..."
        '
        'mnuiReadme
        '
        Me.mnuiReadme.Index = 1
        Me.mnuiReadme.Text = "Readme..."
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'mnuiAbout
        '
        Me.mnuiAbout.Index = 3
        Me.mnuiAbout.Text = "About..."
        '
        'lstProgress
        '
        Me.lstProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstProgress.Location = New System.Drawing.Point(240, 64)
        Me.lstProgress.Name = "lstProgress"
        Me.lstProgress.Size = New System.Drawing.Size(472, 316)
        Me.lstProgress.TabIndex = 6
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.ImageIndex = 1
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Location = New System.Drawing.Point(16, 64)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.SelectedImageIndex = 1
        Me.TreeView1.Size = New System.Drawing.Size(208, 320)
        Me.TreeView1.TabIndex = 7
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ToolBar1
        '
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbSave, Me.sbbSep1, Me.tbbSep1a, Me.tbbSMTP, Me.tbbAddConn, Me.tbbAddEmail, Me.tbbAddGraph, Me.tbbSep2, Me.tbbSep2a, Me.tbbEdit, Me.tbbDelete, Me.tbbSep3, Me.tbbSep3a, Me.tbbPrevHTML, Me.tbbPrevExcel, Me.tbbSep4, Me.tbbSep4a, Me.tbbRun})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(728, 28)
        Me.ToolBar1.TabIndex = 9
        '
        'tbbSave
        '
        Me.tbbSave.ImageIndex = 3
        Me.tbbSave.ToolTipText = "Save"
        '
        'sbbSep1
        '
        Me.sbbSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbSep1a
        '
        Me.tbbSep1a.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbSMTP
        '
        Me.tbbSMTP.ImageIndex = 1
        Me.tbbSMTP.ToolTipText = "SMTP Properties"
        '
        'tbbAddConn
        '
        Me.tbbAddConn.ImageIndex = 6
        Me.tbbAddConn.ToolTipText = "Add Connection"
        '
        'tbbAddEmail
        '
        Me.tbbAddEmail.ImageIndex = 4
        Me.tbbAddEmail.ToolTipText = "Add Data Task"
        '
        'tbbAddGraph
        '
        Me.tbbAddGraph.ImageIndex = 11
        Me.tbbAddGraph.ToolTipText = "Add Chart"
        '
        'tbbSep2
        '
        Me.tbbSep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbSep2a
        '
        Me.tbbSep2a.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbEdit
        '
        Me.tbbEdit.ImageIndex = 0
        Me.tbbEdit.ToolTipText = "Edit"
        '
        'tbbDelete
        '
        Me.tbbDelete.ImageIndex = 7
        Me.tbbDelete.ToolTipText = "Delete"
        '
        'tbbSep3
        '
        Me.tbbSep3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbSep3a
        '
        Me.tbbSep3a.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbPrevHTML
        '
        Me.tbbPrevHTML.ImageIndex = 9
        Me.tbbPrevHTML.ToolTipText = "Preview HTML"
        '
        'tbbPrevExcel
        '
        Me.tbbPrevExcel.ImageIndex = 10
        Me.tbbPrevExcel.ToolTipText = "Preview Excel"
        '
        'tbbSep4
        '
        Me.tbbSep4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbSep4a
        '
        Me.tbbSep4a.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbRun
        '
        Me.tbbRun.ImageIndex = 5
        Me.tbbRun.ToolTipText = "Run"
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(648, 88)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Hidden Close"
        Me.btnClose.Visible = False
        '
        'Config
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(728, 425)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.lstProgress)
        Me.Menu = Me.mnuMain
        Me.Name = "Config"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Zalmetra Configuration"
        Me.ResumeLayout(False)

    End Sub

End Class
