''' <summary>
''' Shows the rows of a test query. The caller sets m_dsData before ShowDialog.
''' </summary>
Public Class PreviewData

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Friend m_dsData As DataSet

    Private Sub PreviewData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The grid opens on the first result table.
        DataGrid1.SetDataBinding(m_dsData, m_dsData.Tables(0).TableName)
    End Sub

End Class
