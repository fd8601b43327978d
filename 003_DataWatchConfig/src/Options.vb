''' <summary>
''' Logging, the CSV header row and hyperlinks in HTML: read from the settings when the dialog opens
''' and written back on OK.
''' </summary>
Public Class Options

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub Options_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oLog As New DataWatchCore.Log
        chkLogging.Checked = oLog.IsLoggingEnabled()
        ' The settings hold True by default, else the stored text such as "False".
        chkCSVHeader.Checked = CBool(DataWatchCore.Settings.CSVHeader)
        chkHyperlink.Checked = CBool(DataWatchCore.Settings.Hyperlink)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim oLog As New DataWatchCore.Log
        If chkLogging.Checked Then
            oLog.EnableLogging()
        Else
            oLog.DisableLogging()
        End If
        DataWatchCore.Settings.CSVHeader = chkCSVHeader.Checked
        DataWatchCore.Settings.Hyperlink = chkHyperlink.Checked
    End Sub

End Class
