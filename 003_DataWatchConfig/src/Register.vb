''' <summary>
''' Name and key of a purchased licence. They are stored only when the licence accepts the key for
''' that name; otherwise the dialog says so and stays open.
''' </summary>
Public Class Register

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim oLic As New DataWatchCore.License
        If oLic.IsKeyValid(txtName.Text, txtKey.Text) Then
            oLic.Store(txtName.Text, txtKey.Text)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            MsgBox("The key is not valid for this name.", MsgBoxStyle.Exclamation)
            txtKey.Focus()
        End If
    End Sub

End Class
