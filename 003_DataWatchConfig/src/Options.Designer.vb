Partial Class Options
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkLogging As System.Windows.Forms.CheckBox
    Friend WithEvents chkCSVHeader As System.Windows.Forms.CheckBox
    Friend WithEvents chkHyperlink As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.chkLogging = New System.Windows.Forms.CheckBox()
        Me.chkCSVHeader = New System.Windows.Forms.CheckBox()
        Me.chkHyperlink = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'chkLogging
        '
        Me.chkLogging.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkLogging.Location = New System.Drawing.Point(16, 16)
        Me.chkLogging.Name = "chkLogging"
        Me.chkLogging.Size = New System.Drawing.Size(280, 24)
        Me.chkLogging.TabIndex = 0
        Me.chkLogging.Text = "Write progress to log.txt"
        '
        'chkCSVHeader
        '
        Me.chkCSVHeader.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCSVHeader.Location = New System.Drawing.Point(16, 48)
        Me.chkCSVHeader.Name = "chkCSVHeader"
        Me.chkCSVHeader.Size = New System.Drawing.Size(280, 24)
        Me.chkCSVHeader.TabIndex = 1
        Me.chkCSVHeader.Text = "Column names as first row of CSV files"
        '
        'chkHyperlink
        '
        Me.chkHyperlink.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkHyperlink.Location = New System.Drawing.Point(16, 80)
        Me.chkHyperlink.Name = "chkHyperlink"
        Me.chkHyperlink.Size = New System.Drawing.Size(280, 24)
        Me.chkHyperlink.TabIndex = 2
        Me.chkHyperlink.Text = "Hyperlinks in HTML"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(136, 120)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(224, 120)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'Options
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(314, 160)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.chkHyperlink)
        Me.Controls.Add(Me.chkCSVHeader)
        Me.Controls.Add(Me.chkLogging)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Options"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.ResumeLayout(False)

    End Sub

End Class
