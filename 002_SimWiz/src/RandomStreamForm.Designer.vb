Partial Public Class RandomStreamForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnApply As System.Windows.Forms.Button
    Friend WithEvents lblSubStart As System.Windows.Forms.Label
    Friend WithEvents chbAntithetic As System.Windows.Forms.CheckBox
    Friend WithEvents txtSubStart As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtSubStart = New System.Windows.Forms.TextBox
        Me.lblSubStart = New System.Windows.Forms.Label
        Me.chbAntithetic = New System.Windows.Forms.CheckBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.BtnApply = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtSubStart
        '
        Me.txtSubStart.Location = New System.Drawing.Point(168, 24)
        Me.txtSubStart.Name = "txtSubStart"
        Me.txtSubStart.Size = New System.Drawing.Size(48, 20)
        Me.txtSubStart.TabIndex = 27
        Me.txtSubStart.Text = "0"
        Me.txtSubStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSubStart
        '
        Me.lblSubStart.Location = New System.Drawing.Point(8, 32)
        Me.lblSubStart.Name = "lblSubStart"
        Me.lblSubStart.Size = New System.Drawing.Size(168, 16)
        Me.lblSubStart.TabIndex = 26
        Me.lblSubStart.Text = "Start first substream at section #"
        '
        'chbAntithetic
        '
        Me.chbAntithetic.Location = New System.Drawing.Point(8, 8)
        Me.chbAntithetic.Name = "chbAntithetic"
        Me.chbAntithetic.Size = New System.Drawing.Size(208, 16)
        Me.chbAntithetic.TabIndex = 25
        Me.chbAntithetic.Text = "Use antithetic streams"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(120, 160)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 24
        Me.btnClose.Text = "Close"
        '
        'BtnApply
        '
        Me.BtnApply.Location = New System.Drawing.Point(8, 160)
        Me.BtnApply.Name = "BtnApply"
        Me.BtnApply.Size = New System.Drawing.Size(96, 24)
        Me.BtnApply.TabIndex = 23
        Me.BtnApply.Text = "Apply"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(0, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(240, 104)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Antithetic streams result better estimations (available only in registered edition" & _
        "s - refer to menu Help>Order). When comparing alternative systems, start with th" & _
        "e same section. When adding replications to a few existing replications, start w" & _
        "ith different substreams. More information is found in Appendix D of Tutorial."
        '
        'RandomStreamForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(224, 190)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtSubStart, Me.lblSubStart, Me.chbAntithetic, Me.btnClose, Me.BtnApply})
        Me.MaximizeBox = False
        Me.Name = "RandomStreamForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Randomization Options"
        Me.ResumeLayout(False)

    End Sub
End Class
