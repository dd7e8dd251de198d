Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BugReportFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnReload = New System.Windows.Forms.Button
        Me.btnEmail = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnReload
        '
        Me.btnReload.Location = New System.Drawing.Point(8, 56)
        Me.btnReload.Name = "btnReload"
        Me.btnReload.Size = New System.Drawing.Size(120, 24)
        Me.btnReload.TabIndex = 0
        Me.btnReload.Text = "Reload latest version"
        '
        'btnEmail
        '
        Me.btnEmail.Location = New System.Drawing.Point(8, 152)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(120, 24)
        Me.btnEmail.TabIndex = 1
        Me.btnEmail.Text = "Send e-mail"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(144, 152)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(120, 24)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(272, 40)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Before reporting the bug, please, try to reload the latest version. It is possibl" & _
            "e that your version is older and in the latest version the bug is already correct" & _
            "ed."
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(272, 56)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "If the latest version also has the same bug, please send an e-mail to the author." & _
            " Be sure to include a short description of the problem as well as the model in wh" & _
            "ich it occured."
        '
        'BugReportFrm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(280, 182)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label2, Me.Label1, Me.btnClose, Me.btnEmail, Me.btnReload})
        Me.Name = "BugReportFrm"
        Me.Text = "Report bug"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnReload As System.Windows.Forms.Button
    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
