Partial Class NotFinishedForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Me.lblSpecific = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkbxDontNudge = New System.Windows.Forms.CheckBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblSpecific
        '
        Me.lblSpecific.Location = New System.Drawing.Point(8, 8)
        Me.lblSpecific.Name = "lblSpecific"
        Me.lblSpecific.Size = New System.Drawing.Size(400, 56)
        Me.lblSpecific.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(400, 56)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "However, you do not have to finish all the chores now. Some details can be added " & _
            "later. The unfinished parts does not disturb in saving and recalling the model. B" & _
            "efore simulation every aspect is checked and if something is missing an appropri" & _
            "ate advice is given. "
        '
        'chkbxDontNudge
        '
        Me.chkbxDontNudge.Location = New System.Drawing.Point(8, 136)
        Me.chkbxDontNudge.Name = "chkbxDontNudge"
        Me.chkbxDontNudge.Size = New System.Drawing.Size(400, 56)
        Me.chkbxDontNudge.TabIndex = 2
        Me.chkbxDontNudge.Text = "Check here if you do not want to get this warning reminder each time. You always " & _
            "may renew it by selecting it via menu Options>Model Generation."
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(160, 208)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 24)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        '
        'NotFinishedForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(416, 246)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnClose, Me.chkbxDontNudge, Me.Label1, Me.lblSpecific})
        Me.Name = "NotFinishedForm"
        Me.Text = "Warning: not every detail has been set at this step."
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkbxDontNudge As System.Windows.Forms.CheckBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblSpecific As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
