<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Graph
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
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents tpgLocation As System.Windows.Forms.TabPage
    Friend WithEvents nudTable As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblTable As System.Windows.Forms.Label
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents txtHeight As System.Windows.Forms.TextBox
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblPosition As System.Windows.Forms.Label
    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents Chart1 As Dundas.Charting.WinControl.Chart
    Friend WithEvents tpgAppear As System.Windows.Forms.TabPage
    Friend WithEvents tpgData As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstSeries As System.Windows.Forms.ListBox
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboChartType As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblGraphName As System.Windows.Forms.Label
    Friend WithEvents txtGraphName As System.Windows.Forms.TextBox
    Friend WithEvents btnWizard As System.Windows.Forms.Button
    Friend WithEvents cboYType As System.Windows.Forms.ComboBox
    Friend WithEvents txtYCol As System.Windows.Forms.TextBox
    Friend WithEvents txtXCol As System.Windows.Forms.TextBox
    Friend WithEvents lblErrorSeries As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim ChartArea1 As Dundas.Charting.WinControl.ChartArea = New Dundas.Charting.WinControl.ChartArea()
        Dim Series1 As Dundas.Charting.WinControl.Series = New Dundas.Charting.WinControl.Series()
        Dim DataPoint4 As Dundas.Charting.WinControl.DataPoint = New Dundas.Charting.WinControl.DataPoint(0, 10)
        Dim DataPoint5 As Dundas.Charting.WinControl.DataPoint = New Dundas.Charting.WinControl.DataPoint(0, 15)
        Dim DataPoint6 As Dundas.Charting.WinControl.DataPoint = New Dundas.Charting.WinControl.DataPoint(0, 20)
        Dim Series2 As Dundas.Charting.WinControl.Series = New Dundas.Charting.WinControl.Series()
        Dim DataPoint1 As Dundas.Charting.WinControl.DataPoint = New Dundas.Charting.WinControl.DataPoint(0, 20)
        Dim DataPoint2 As Dundas.Charting.WinControl.DataPoint = New Dundas.Charting.WinControl.DataPoint(0, 30)
        Dim DataPoint3 As Dundas.Charting.WinControl.DataPoint = New Dundas.Charting.WinControl.DataPoint(0, 40)
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Graph))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpgLocation = New System.Windows.Forms.TabPage()
        Me.lblGraphName = New System.Windows.Forms.Label()
        Me.txtGraphName = New System.Windows.Forms.TextBox()
        Me.lblError = New System.Windows.Forms.Label()
        Me.lblWidth = New System.Windows.Forms.Label()
        Me.txtWidth = New System.Windows.Forms.TextBox()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.txtHeight = New System.Windows.Forms.TextBox()
        Me.nudTable = New System.Windows.Forms.NumericUpDown()
        Me.lblTable = New System.Windows.Forms.Label()
        Me.cboLocation = New System.Windows.Forms.ComboBox()
        Me.lblPosition = New System.Windows.Forms.Label()
        Me.tpgData = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.cboYType = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboChartType = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtYCol = New System.Windows.Forms.TextBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.lstSeries = New System.Windows.Forms.ListBox()
        Me.lblErrorSeries = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtXCol = New System.Windows.Forms.TextBox()
        Me.tpgAppear = New System.Windows.Forms.TabPage()
        Me.btnWizard = New System.Windows.Forms.Button()
        Me.Chart1 = New Dundas.Charting.WinControl.Chart()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.TabControl1.SuspendLayout()
        Me.tpgLocation.SuspendLayout()
        CType(Me.nudTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgData.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tpgAppear.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpgLocation)
        Me.TabControl1.Controls.Add(Me.tpgData)
        Me.TabControl1.Controls.Add(Me.tpgAppear)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(520, 360)
        Me.TabControl1.TabIndex = 0
        '
        'tpgLocation
        '
        Me.tpgLocation.Controls.Add(Me.lblGraphName)
        Me.tpgLocation.Controls.Add(Me.txtGraphName)
        Me.tpgLocation.Controls.Add(Me.lblError)
        Me.tpgLocation.Controls.Add(Me.lblWidth)
        Me.tpgLocation.Controls.Add(Me.txtWidth)
        Me.tpgLocation.Controls.Add(Me.lblHeight)
        Me.tpgLocation.Controls.Add(Me.txtHeight)
        Me.tpgLocation.Controls.Add(Me.nudTable)
        Me.tpgLocation.Controls.Add(Me.lblTable)
        Me.tpgLocation.Controls.Add(Me.cboLocation)
        Me.tpgLocation.Controls.Add(Me.lblPosition)
        Me.tpgLocation.Location = New System.Drawing.Point(4, 22)
        Me.tpgLocation.Name = "tpgLocation"
        Me.tpgLocation.Size = New System.Drawing.Size(512, 334)
        Me.tpgLocation.TabIndex = 0
        Me.tpgLocation.Text = "Position"
        '
        'lblGraphName
        '
        Me.lblGraphName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGraphName.Location = New System.Drawing.Point(80, 40)
        Me.lblGraphName.Name = "lblGraphName"
        Me.lblGraphName.Size = New System.Drawing.Size(120, 23)
        Me.lblGraphName.TabIndex = 1024
        Me.lblGraphName.Text = "Chart name:"
        '
        'txtGraphName
        '
        Me.HelpProvider1.SetHelpString(Me.txtGraphName, "")
        Me.txtGraphName.Location = New System.Drawing.Point(224, 40)
        Me.txtGraphName.Name = "txtGraphName"
        Me.HelpProvider1.SetShowHelp(Me.txtGraphName, True)
        Me.txtGraphName.Size = New System.Drawing.Size(216, 20)
        Me.txtGraphName.TabIndex = 1012
        Me.txtGraphName.Text = ""
        '
        'lblError
        '
        Me.lblError.ForeColor = System.Drawing.Color.Red
        Me.lblError.Location = New System.Drawing.Point(80, 16)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(360, 16)
        Me.lblError.TabIndex = 1022
        '
        'lblWidth
        '
        Me.lblWidth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWidth.Location = New System.Drawing.Point(80, 168)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(120, 23)
        Me.lblWidth.TabIndex = 1021
        Me.lblWidth.Text = "Width:"
        '
        'txtWidth
        '
        Me.HelpProvider1.SetHelpString(Me.txtWidth, "")
        Me.txtWidth.Location = New System.Drawing.Point(224, 168)
        Me.txtWidth.Name = "txtWidth"
        Me.HelpProvider1.SetShowHelp(Me.txtWidth, True)
        Me.txtWidth.Size = New System.Drawing.Size(64, 20)
        Me.txtWidth.TabIndex = 1020
        Me.txtWidth.Text = ""
        '
        'lblHeight
        '
        Me.lblHeight.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHeight.Location = New System.Drawing.Point(80, 136)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(120, 23)
        Me.lblHeight.TabIndex = 1019
        Me.lblHeight.Text = "Height:"
        '
        'txtHeight
        '
        Me.HelpProvider1.SetHelpString(Me.txtHeight, "")
        Me.txtHeight.Location = New System.Drawing.Point(224, 136)
        Me.txtHeight.Name = "txtHeight"
        Me.HelpProvider1.SetShowHelp(Me.txtHeight, True)
        Me.txtHeight.Size = New System.Drawing.Size(64, 20)
        Me.txtHeight.TabIndex = 1018
        Me.txtHeight.Text = ""
        '
        'nudTable
        '
        Me.nudTable.Location = New System.Drawing.Point(224, 72)
        Me.nudTable.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudTable.Name = "nudTable"
        Me.nudTable.Size = New System.Drawing.Size(64, 20)
        Me.nudTable.TabIndex = 1014
        Me.nudTable.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblTable
        '
        Me.lblTable.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTable.Location = New System.Drawing.Point(80, 72)
        Me.lblTable.Name = "lblTable"
        Me.lblTable.Size = New System.Drawing.Size(120, 23)
        Me.lblTable.TabIndex = 1016
        Me.lblTable.Text = "Data from table:"
        '
        'cboLocation
        '
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.Items.AddRange(New Object() {"left", "right", "top", "bottom"})
        Me.cboLocation.Location = New System.Drawing.Point(224, 104)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(216, 21)
        Me.cboLocation.TabIndex = 1016
        '
        'lblPosition
        '
        Me.lblPosition.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPosition.Location = New System.Drawing.Point(80, 104)
        Me.lblPosition.Name = "lblPosition"
        Me.lblPosition.Size = New System.Drawing.Size(120, 23)
        Me.lblPosition.TabIndex = 1015
        Me.lblPosition.Text = "Location relative to table:"
        '
        'tpgData
        '
        Me.tpgData.Controls.Add(Me.GroupBox1)
        Me.tpgData.Controls.Add(Me.btnDelete)
        Me.tpgData.Controls.Add(Me.btnEdit)
        Me.tpgData.Controls.Add(Me.lstSeries)
        Me.tpgData.Controls.Add(Me.lblErrorSeries)
        Me.tpgData.Controls.Add(Me.Label1)
        Me.tpgData.Controls.Add(Me.txtXCol)
        Me.tpgData.Location = New System.Drawing.Point(4, 22)
        Me.tpgData.Name = "tpgData"
        Me.tpgData.Size = New System.Drawing.Size(512, 334)
        Me.tpgData.TabIndex = 2
        Me.tpgData.Text = "Series"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnSave)
        Me.GroupBox1.Controls.Add(Me.cboYType)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cboChartType)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtYCol)
        Me.GroupBox1.Location = New System.Drawing.Point(24, 80)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 240)
        Me.GroupBox1.TabIndex = 1027
        Me.GroupBox1.TabStop = False
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Location = New System.Drawing.Point(96, 200)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(56, 24)
        Me.btnSave.TabIndex = 1028
        Me.btnSave.Text = "Save"
        '
        'cboYType
        '
        Me.cboYType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboYType.Items.AddRange(New Object() {"", "Primary", "Secondary"})
        Me.cboYType.Location = New System.Drawing.Point(16, 152)
        Me.cboYType.Name = "cboYType"
        Me.cboYType.Size = New System.Drawing.Size(208, 21)
        Me.cboYType.TabIndex = 1027
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(16, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 23)
        Me.Label5.TabIndex = 1026
        Me.Label5.Text = "Y axis type:"
        '
        'cboChartType
        '
        Me.cboChartType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChartType.Items.AddRange(New Object() {"", "100%StackedArea", "100%StackedBar", "100%StackedColumn", "Area", "Bar", "Bubble", "Candlestick", "Column", "Doughnut", "Line", "Pie", "Point", "Spline", "SplineArea", "StackedArea", "StackedBar", "StackedColumn", "StepLine", "Stock"})
        Me.cboChartType.Location = New System.Drawing.Point(16, 96)
        Me.cboChartType.Name = "cboChartType"
        Me.cboChartType.Size = New System.Drawing.Size(208, 21)
        Me.cboChartType.TabIndex = 1025
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(16, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 23)
        Me.Label4.TabIndex = 1024
        Me.Label4.Text = "Chart type:"
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(16, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 23)
        Me.Label3.TabIndex = 1023
        Me.Label3.Text = "Points based on column:"
        '
        'txtYCol
        '
        Me.HelpProvider1.SetHelpString(Me.txtYCol, "")
        Me.txtYCol.Location = New System.Drawing.Point(16, 40)
        Me.txtYCol.Name = "txtYCol"
        Me.HelpProvider1.SetShowHelp(Me.txtYCol, True)
        Me.txtYCol.Size = New System.Drawing.Size(208, 20)
        Me.txtYCol.TabIndex = 1022
        Me.txtYCol.Text = ""
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(432, 176)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(56, 24)
        Me.btnDelete.TabIndex = 1026
        Me.btnDelete.Text = "Delete"
        '
        'btnEdit
        '
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEdit.Location = New System.Drawing.Point(432, 144)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(56, 24)
        Me.btnEdit.TabIndex = 1025
        Me.btnEdit.Text = "Edit"
        '
        'lstSeries
        '
        Me.lstSeries.Location = New System.Drawing.Point(288, 128)
        Me.lstSeries.Name = "lstSeries"
        Me.lstSeries.Size = New System.Drawing.Size(120, 147)
        Me.lstSeries.TabIndex = 1024
        '
        'lblErrorSeries
        '
        Me.lblErrorSeries.ForeColor = System.Drawing.Color.Red
        Me.lblErrorSeries.Location = New System.Drawing.Point(80, 16)
        Me.lblErrorSeries.Name = "lblErrorSeries"
        Me.lblErrorSeries.Size = New System.Drawing.Size(360, 16)
        Me.lblErrorSeries.TabIndex = 1023
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(80, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 23)
        Me.Label1.TabIndex = 1021
        Me.Label1.Text = "X Axis based on column:"
        '
        'txtXCol
        '
        Me.HelpProvider1.SetHelpString(Me.txtXCol, "")
        Me.txtXCol.Location = New System.Drawing.Point(224, 40)
        Me.txtXCol.Name = "txtXCol"
        Me.HelpProvider1.SetShowHelp(Me.txtXCol, True)
        Me.txtXCol.Size = New System.Drawing.Size(216, 20)
        Me.txtXCol.TabIndex = 1020
        Me.txtXCol.Text = ""
        '
        'tpgAppear
        '
        Me.tpgAppear.Controls.Add(Me.btnWizard)
        Me.tpgAppear.Controls.Add(Me.Chart1)
        Me.tpgAppear.Location = New System.Drawing.Point(4, 22)
        Me.tpgAppear.Name = "tpgAppear"
        Me.tpgAppear.Size = New System.Drawing.Size(512, 334)
        Me.tpgAppear.TabIndex = 1
        Me.tpgAppear.Text = "Appearance"
        '
        'btnWizard
        '
        Me.btnWizard.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnWizard.Location = New System.Drawing.Point(192, 296)
        Me.btnWizard.Name = "btnWizard"
        Me.btnWizard.Size = New System.Drawing.Size(128, 23)
        Me.btnWizard.TabIndex = 5
        Me.btnWizard.Text = "Modify Appearance..."
        '
        'Chart1
        '
        Me.Chart1.BackColor = System.Drawing.SystemColors.Control
        Me.Chart1.BorderSkin.PageColor = System.Drawing.SystemColors.Control
        ChartArea1.Name = "Default"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.ChartData = ""
        Me.Chart1.Location = New System.Drawing.Point(8, 16)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Palette = CType(5, Dundas.Charting.WinControl.ChartColorPalette)
        Series1.BorderColor = System.Drawing.Color.FromArgb(CType(64, Byte), CType(64, Byte), CType(64, Byte))
        Series1.Name = "Series1"
        Series1.Points.Add(DataPoint4)
        Series1.Points.Add(DataPoint5)
        Series1.Points.Add(DataPoint6)
        Series1.ShadowOffset = 1
        Series2.BorderColor = System.Drawing.Color.FromArgb(CType(64, Byte), CType(64, Byte), CType(64, Byte))
        Series2.Name = "Series2"
        Series2.Points.Add(DataPoint1)
        Series2.Points.Add(DataPoint2)
        Series2.Points.Add(DataPoint3)
        Series2.ShadowOffset = 1
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Series.Add(Series2)
        Me.Chart1.Size = New System.Drawing.Size(496, 272)
        Me.Chart1.TabIndex = 0
        '
        'chkEnabled
        '
        Me.chkEnabled.Checked = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnabled.Location = New System.Drawing.Point(24, 384)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.TabIndex = 3
        Me.chkEnabled.Text = "Enabled"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(448, 384)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(360, 384)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        '
        'Graph
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(536, 422)
        Me.Controls.Add(Me.chkEnabled)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Graph"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Chart Properties"
        Me.TabControl1.ResumeLayout(False)
        Me.tpgLocation.ResumeLayout(False)
        CType(Me.nudTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgData.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.tpgAppear.ResumeLayout(False)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
