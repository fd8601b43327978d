' Windows Forms dialog for defining a chart: its name and location, an X column, and a list of Y
' series. The series are kept in two places at once, the m_oSeries array and the lstSeries list
' box, which stay aligned by index. Save adds a series or overwrites the one loaded by Edit,
' Delete removes one from both places, and OK checks the whole form. m_bEditMode and m_nEditIndex
' carry the Edit selection over to the next Save or Delete, and m_bSeriesChanged records that the
' series list was modified.
Option Strict Off
Option Explicit On
Public Class Graph

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Friend m_oDS As New DataWatchCore.NewDataSet
    Friend m_oEmail As DataWatchCore.NewDataSet.emailRow
    ''' <summary>
    ''' m_bEditMode and m_nEditIndex are set by Edit, read by Save to overwrite instead of append,
    ''' and adjusted by Delete when the list shifts.
    ''' </summary>
    Dim m_bEditMode As Boolean = False
    Dim m_nEditIndex As Integer
    Friend m_oSeries() As Series
    Private Sub Graph_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ActiveControl = Me.txtGraphName
    End Sub


    Private Sub btnWizard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWizard.Click
        Dim frmWizard As New Dundas.Charting.Wizard.DundasChartWizardForm
        ' The wizard is given the form's own Chart1 control and runs modally, so its changes apply
        ' to this form's chart.
        frmWizard.SetChartControl(Chart1, True)
        frmWizard.ShowDialog(Me)
    End Sub

    Friend m_bSeriesChanged As Boolean = False
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' btnOK sets DialogResult OK only when every check below passes (the designer leaves it
        ' None: Mono closes a modal form as soon as a button sets OK), so the form stays open until then.
        Me.DialogResult = Windows.Forms.DialogResult.None
        ' Checks run in order and stop at the first failure, which shows its message, clears the
        ' other tab's error label and opens the tab that holds the empty field.
        If Trim(txtGraphName.Text) = "" Then
            lblError.Text = "Chart name is required"
            lblErrorSeries.Text = ""
            TabControl1.SelectedTab = tpgLocation
            txtGraphName.Focus()
        ElseIf Trim(cboLocation.Text) = "" Then
            lblError.Text = "Location is required"
            lblErrorSeries.Text = ""
            TabControl1.SelectedTab = tpgLocation
            cboLocation.Focus()
        ElseIf Trim(txtXCol.Text) = "" Then
            lblError.Text = ""
            lblErrorSeries.Text = "X Axis Column is required"
            TabControl1.SelectedTab = tpgData
            txtXCol.Focus()
        ElseIf lstSeries.Items.Count = 0 Then
            lblError.Text = ""
            lblErrorSeries.Text = "At least 1 data series is required"
            TabControl1.SelectedTab = tpgData
            txtYCol.Focus()

        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub

    ''' <summary>
    ''' Holds the number of series, so index m_nSeriesCount - 1 is always the last element of
    ''' m_oSeries.
    ''' </summary>
    Friend m_nSeriesCount As Integer = 0
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Each of the three series fields must be filled before anything is stored; the first
        ' empty one gets the error and the focus.
        If txtYCol.Text = "" Then
            lblErrorSeries.Text = "Column name is required"
            txtYCol.Focus()
        ElseIf cboChartType.Text = "" Then
            lblErrorSeries.Text = "Chart Type is required"
            cboChartType.Focus()
        ElseIf cboYType.Text = "" Then
            lblErrorSeries.Text = "Y Axis Type is required"
            cboYType.Focus()

        Else
            Dim oSeries As Series
            If m_bEditMode Then
                ' The existing Series object is changed in place, and the list box entry at the
                ' same index is renamed to match.
                oSeries = m_oSeries(m_nEditIndex)

                oSeries.col = txtYCol.Text
                oSeries.chartType = cboChartType.Text
                oSeries.YaxisType = cboYType.Text

                oSeries = Nothing

                lstSeries.Items(m_nEditIndex) = txtYCol.Text
                m_bEditMode = False

            Else
                m_nSeriesCount += 1
                ' Worked example: with 2 series the count becomes 3 and ReDim Preserve
                ' m_oSeries(2) adds slot 2 while keeping slots 0 and 1.
                ReDim Preserve m_oSeries(m_nSeriesCount - 1)
                m_oSeries(m_nSeriesCount - 1) = New Series
                oSeries = m_oSeries(m_nSeriesCount - 1)
                oSeries.col = txtYCol.Text
                oSeries.chartType = cboChartType.Text
                oSeries.YaxisType = cboYType.Text
                oSeries = Nothing
                lstSeries.Items.Add(txtYCol.Text)

            End If
            ' Clearing the inputs prepares the form for the next new series.
            txtYCol.Text = ""
            cboChartType.Text = ""
            cboYType.Text = ""
            m_bSeriesChanged = True

        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim nIndex, nDeleteIndex As Integer
        Dim oSeries() As Series

        Try
            ' With no selection, SelectedIndex is -1 and RemoveAt throws, so the Catch block
            ' leaves both the list and the array unchanged.
            nDeleteIndex = lstSeries.SelectedIndex
            lstSeries.Items.RemoveAt(nDeleteIndex)

            ' Worked example: deleting index 1 from A, B, C builds a 2-slot array in which slot 0
            ' keeps A and slot 1 takes C from slot 2.
            ReDim oSeries(m_oSeries.Length - 2)
            For nIndex = 0 To m_oSeries.Length - 2
                If nIndex >= nDeleteIndex Then
                    oSeries(nIndex) = m_oSeries(nIndex + 1)
                Else
                    oSeries(nIndex) = m_oSeries(nIndex)
                End If
            Next
            m_oSeries = oSeries
            m_nSeriesCount -= 1
            ' A series in edit that is deleted leaves edit mode; one after the deleted series moves up.
            If nDeleteIndex = m_nEditIndex Then
                m_bEditMode = False
            ElseIf nDeleteIndex < m_nEditIndex Then
                m_nEditIndex -= 1
            End If

            m_bSeriesChanged = True
        Catch ex As Exception
            'do nothing.. if error.. no sweat
        End Try

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            m_nEditIndex = lstSeries.SelectedIndex
            ' The selected series' values are copied into the input fields; the next Save writes
            ' them back to the same index.
            txtYCol.Text = m_oSeries(m_nEditIndex).col
            cboChartType.Text = m_oSeries(m_nEditIndex).chartType
            cboYType.Text = m_oSeries(m_nEditIndex).YaxisType
            m_bEditMode = True
        Catch ex As Exception
            'do nothing... if fail, no sweat
        End Try

    End Sub


End Class
