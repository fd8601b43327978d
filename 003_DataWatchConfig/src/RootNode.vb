''' <summary>
''' SMTP settings of the connections element. The caller fills the text boxes, shows the dialog and
''' reads them back after OK.
''' </summary>
Public Class RootNode

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
