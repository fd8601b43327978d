' Stand-in for Windows Notepad (notepad.exe), which can't be had here: shows the text file named on its command line.
Public Class Notepad
    Inherits System.Windows.Forms.Form

    Private txtText As New System.Windows.Forms.TextBox

    Public Sub New(ByVal fileName As String)
        txtText.Multiline = True
        txtText.ReadOnly = True
        txtText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        txtText.WordWrap = False
        txtText.Font = New System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 9)
        txtText.Dock = System.Windows.Forms.DockStyle.Fill
        txtText.Text = System.IO.File.ReadAllText(fileName).Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
        Me.Controls.Add(txtText)
        Me.ClientSize = New System.Drawing.Size(760, 520)
        Me.Text = System.IO.Path.GetFileName(fileName) & " - Notepad"
    End Sub

    Private Sub Notepad_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Opens with the caret at the top and nothing selected.
        txtText.Select(0, 0)
    End Sub

    Shared Sub Main(ByVal args() As String)
        System.Windows.Forms.Application.Run(New Notepad(args(0)))
    End Sub

End Class
