Option Strict On
Public Class About

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblTitle.Text = Application.ProductName & " " & Application.ProductVersion
        ' Environment.Version reports the common language runtime version, so the text may not
        ' match the installed framework's product number.
        lblNET.Text = "Microsoft .NET Framework " & System.Environment.Version.ToString

        Dim lic As New DataWatchCore.License()
        ' The name is asked for only when the copy is registered.
        If lic.IsRegistered() Then

            lblRegistration.Text = "registered to " & lic.GetName()
        Else

            lblRegistration.Text = "unregistered copy"
        End If
        lic = Nothing

        lblWarning.Text = "Warning: This computer program is protected by copyright law.  Unauthorized reproduction or distribution of this program, or any portion of it, may result in severe civil and criminal penalties, and will be prosecuted to the maximum extent possible under the law."
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opens the address in the default browser through the desktop's opener.
        DataWatchCore.FileUtil.OpenWithDesktop("http://www.telnero.com")
    End Sub
End Class
