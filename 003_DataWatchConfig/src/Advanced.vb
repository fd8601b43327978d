Option Strict On
''' <summary>
''' OK and Cancel set DialogResult, so the caller reads txtAdvanced after ShowDialog returns.
''' </summary>
Public Class Advanced

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

End Class
