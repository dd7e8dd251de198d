<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OutputOptionsForm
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
        Me.txtMaxLen = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.chbxErrRepFile = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.chkbxWarningReminder = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'txtMaxLen
        '
        Me.txtMaxLen.Location = New System.Drawing.Point(192, 64)
        Me.txtMaxLen.Name = "txtMaxLen"
        Me.txtMaxLen.Size = New System.Drawing.Size(40, 20)
        Me.txtMaxLen.TabIndex = 18
        Me.txtMaxLen.Text = "59"
        Me.txtMaxLen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(168, 16)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Maximal line length of model file:"
        '
        'chbxErrRepFile
        '
        Me.chbxErrRepFile.Location = New System.Drawing.Point(16, 40)
        Me.chbxErrRepFile.Name = "chbxErrRepFile"
        Me.chbxErrRepFile.Size = New System.Drawing.Size(224, 16)
        Me.chbxErrRepFile.TabIndex = 16
        Me.chbxErrRepFile.Text = "Report errors during reading model file"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(0, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(256, 104)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Limiting maximal length is very useful while sendig model inside the body of an e" & _
            "-mail - a highly recommened practice, as it cannot spread viruses or the like. So" & _
            "me e-mail software breaks long lines automatically and such lines will not be rec" & _
            "ognized by SimWiz later. To remedy it, let SimWiz limit the length and break the" & _
            " line (by putting and underline at braked positions)."
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(152, 200)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 21
        Me.btnClose.Text = "Close"
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(8, 200)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(96, 24)
        Me.btnApply.TabIndex = 20
        Me.btnApply.Text = "Apply"
        '
        'chkbxWarningReminder
        '
        Me.chkbxWarningReminder.Checked = True
        Me.chkbxWarningReminder.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkbxWarningReminder.Location = New System.Drawing.Point(16, 8)
        Me.chkbxWarningReminder.Name = "chkbxWarningReminder"
        Me.chkbxWarningReminder.Size = New System.Drawing.Size(224, 32)
        Me.chkbxWarningReminder.TabIndex = 22
        Me.chkbxWarningReminder.Text = "Warn if not every detail is filled out in a step"
        '
        'OutputOptionsForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(256, 230)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkbxWarningReminder, Me.btnClose, Me.btnApply, Me.Label1, Me.txtMaxLen, Me.Label6, Me.chbxErrRepFile})
        Me.MaximizeBox = False
        Me.Name = "OutputOptionsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Model Generation Options"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents txtMaxLen As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents chkbxWarningReminder As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chbxErrRepFile As System.Windows.Forms.CheckBox
End Class
