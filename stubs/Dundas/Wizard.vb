' Stand-in for the outside Dundas chart library: the chart wizard, a small dialog that changes a chart's appearance.
Imports Dundas.Charting.WinControl

Namespace Wizard

    ''' <summary>
    ''' Shows the chart's palette, back colour, title, legend and 3D setting beside a live preview
    ''' of its series. OK copies the settings to the chart when SetChartControl was told to apply them.
    ''' </summary>
    Public Class DundasChartWizardForm
        Inherits Form

        Private m_oChart As Chart
        Private m_bApply As Boolean
        Private ReadOnly m_oPreview As New Chart
        Private ReadOnly cboPalette As New ComboBox
        Private ReadOnly btnBackColor As New Button
        Private ReadOnly txtTitle As New TextBox
        Private ReadOnly chkLegend As New CheckBox
        Private ReadOnly chk3D As New CheckBox
        Private ReadOnly btnOK As New Button
        Private ReadOnly btnCancel As New Button

        Public Sub New()
            Text = "Chart Wizard"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(560, 340)
            AddLabel("Palette:", 12)
            cboPalette.DropDownStyle = ComboBoxStyle.DropDownList
            cboPalette.Items.AddRange([Enum].GetNames(GetType(ChartColorPalette)))
            cboPalette.SetBounds(12, 32, 160, 21)
            AddLabel("Back colour:", 64)
            btnBackColor.Text = "Choose..."
            btnBackColor.SetBounds(12, 84, 160, 23)
            AddLabel("Title:", 118)
            txtTitle.SetBounds(12, 138, 160, 20)
            chkLegend.Text = "Show legend"
            chkLegend.SetBounds(12, 172, 160, 20)
            chk3D.Text = "3D"
            chk3D.SetBounds(12, 198, 160, 20)
            m_oPreview.SetBounds(188, 12, 360, 280)
            m_oPreview.ChartAreas.Add(New ChartArea)
            btnOK.Text = "OK"
            btnOK.DialogResult = DialogResult.OK
            btnOK.SetBounds(388, 304, 75, 23)
            btnCancel.Text = "Cancel"
            btnCancel.DialogResult = DialogResult.Cancel
            btnCancel.SetBounds(473, 304, 75, 23)
            AcceptButton = btnOK
            CancelButton = btnCancel
            Controls.AddRange(New Control() {cboPalette, btnBackColor, txtTitle, chkLegend, chk3D, m_oPreview, btnOK, btnCancel})
            AddHandler cboPalette.SelectedIndexChanged, AddressOf Changed
            AddHandler txtTitle.TextChanged, AddressOf Changed
            AddHandler chkLegend.CheckedChanged, AddressOf Changed
            AddHandler chk3D.CheckedChanged, AddressOf Changed
            AddHandler btnBackColor.Click, AddressOf btnBackColor_Click
            AddHandler btnOK.Click, AddressOf btnOK_Click
        End Sub

        Private Sub AddLabel(ByVal text As String, ByVal top As Integer)
            Dim lbl As New Label
            lbl.Text = text
            lbl.SetBounds(12, top, 160, 18)
            Controls.Add(lbl)
        End Sub

        ' The preview draws the chart's own series with the settings shown.
        Public Sub SetChartControl(ByVal chart As Chart, ByVal applyChanges As Boolean)
            m_oChart = chart
            m_bApply = applyChanges
            m_oPreview.Series.Clear()
            m_oPreview.Series.AddRange(chart.Series)
            btnBackColor.BackColor = chart.BackColor
            cboPalette.SelectedItem = chart.Palette.ToString
            If chart.Titles.Count > 0 Then txtTitle.Text = chart.Titles(0).Text
            chkLegend.Checked = chart.Legends.Count > 0 AndAlso chart.Legends(0).Enabled
            chk3D.Checked = chart.ChartAreas.Count > 0 AndAlso chart.ChartAreas(0).Area3DStyle.Enable3D
            ApplyTo(m_oPreview)
        End Sub

        Private Sub ApplyTo(ByVal chart As Chart)
            If cboPalette.SelectedIndex >= 0 Then chart.Palette = [Enum].Parse(GetType(ChartColorPalette), cboPalette.SelectedItem)
            chart.BackColor = btnBackColor.BackColor
            chart.Titles.Clear()
            If txtTitle.Text <> "" Then chart.Titles.Add(New Title(txtTitle.Text))
            If chart.Legends.Count > 0 Then chart.Legends(0).Enabled = chkLegend.Checked
            If chart.ChartAreas.Count > 0 Then chart.ChartAreas(0).Area3DStyle.Enable3D = chk3D.Checked
            chart.Invalidate()
        End Sub

        Private Sub Changed(ByVal sender As Object, ByVal e As EventArgs)
            ApplyTo(m_oPreview)
        End Sub

        Private Sub btnBackColor_Click(ByVal sender As Object, ByVal e As EventArgs)
            Using dlg As New ColorDialog
                dlg.Color = btnBackColor.BackColor
                If dlg.ShowDialog(Me) = DialogResult.OK Then
                    btnBackColor.BackColor = dlg.Color
                    ApplyTo(m_oPreview)
                End If
            End Using
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs)
            If m_bApply And Not m_oChart Is Nothing Then ApplyTo(m_oChart)
        End Sub

    End Class

End Namespace
