''' <summary>
''' The start of the configuration program: the licence agreement on first use, then emails.xml is
''' loaded and checked before the window shows.
''' </summary>
Module Startup

    Sub Main()
        Dim oLicense As New DataWatchCore.License

        If Not oLicense.IsAgreementAccepted Then
            Dim sAgreement As String = "License agreement" & vbCrLf & vbCrLf & _
                "This program is protected by copyright law. You may install and use it under the terms of its license; " & _
                "you may not sell, rent or distribute it without permission. It is provided as is, without warranty of any kind." & _
                vbCrLf & vbCrLf & "Do you accept the license agreement?"
            If MsgBox(sAgreement, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Application.ProductName) <> MsgBoxResult.Yes Then
                Return
            End If
            oLicense.AcceptAgreement()
        End If

        Dim frmConfig As New Config
        If frmConfig.LoadMe() Then
            Application.Run(frmConfig)
        End If
    End Sub

End Module
