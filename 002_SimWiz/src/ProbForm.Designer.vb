Partial Public Class ProbForm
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents Text2 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl2 As System.Windows.Forms.Label
    Friend WithEvents TxtSum As System.Windows.Forms.TextBox
    Friend WithEvents Lbl1 As System.Windows.Forms.Label
    Friend WithEvents Txt1 As System.Windows.Forms.TextBox
    Friend WithEvents LblExplain As System.Windows.Forms.Label
    Friend WithEvents LblTaken As System.Windows.Forms.Label
    Friend WithEvents LblSum As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BtnApply As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.LblTaken = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Txt1 = New System.Windows.Forms.TextBox
        Me.Text2 = New System.Windows.Forms.TextBox
        Me.Lbl1 = New System.Windows.Forms.Label
        Me.Lbl2 = New System.Windows.Forms.Label
        Me.TxtSum = New System.Windows.Forms.TextBox
        Me.LblSum = New System.Windows.Forms.Label
        Me.LblExplain = New System.Windows.Forms.Label
        Me.BtnApply = New System.Windows.Forms.Button
        Me.BtnClose = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LblTaken
        '
        Me.LblTaken.Location = New System.Drawing.Point(8, 8)
        Me.LblTaken.Name = "LblTaken"
        Me.LblTaken.Size = New System.Drawing.Size(104, 16)
        Me.LblTaken.TabIndex = 1
        Me.LblTaken.Text = "Entity is taken from:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(112, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "with probability:"
        '
        'Txt1
        '
        Me.Txt1.Location = New System.Drawing.Point(128, 24)
        Me.Txt1.Name = "Txt1"
        Me.Txt1.Size = New System.Drawing.Size(48, 20)
        Me.Txt1.TabIndex = 3
        Me.Txt1.Text = "0.5"
        Me.Txt1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt1.Visible = False
        '
        'Text2
        '
        Me.Text2.Location = New System.Drawing.Point(128, 48)
        Me.Text2.Name = "Text2"
        Me.Text2.Size = New System.Drawing.Size(48, 20)
        Me.Text2.TabIndex = 4
        Me.Text2.Text = "0.5"
        Me.Text2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Text2.Visible = False
        '
        'Lbl1
        '
        Me.Lbl1.Location = New System.Drawing.Point(8, 24)
        Me.Lbl1.Name = "Lbl1"
        Me.Lbl1.Size = New System.Drawing.Size(112, 16)
        Me.Lbl1.TabIndex = 5
        Me.Lbl1.Text = "delay1"
        Me.Lbl1.Visible = False
        '
        'Lbl2
        '
        Me.Lbl2.Location = New System.Drawing.Point(8, 48)
        Me.Lbl2.Name = "Lbl2"
        Me.Lbl2.Size = New System.Drawing.Size(112, 16)
        Me.Lbl2.TabIndex = 6
        Me.Lbl2.Text = "delay2"
        Me.Lbl2.Visible = False
        '
        'TxtSum
        '
        Me.TxtSum.Location = New System.Drawing.Point(128, 72)
        Me.TxtSum.Name = "TxtSum"
        Me.TxtSum.ReadOnly = True
        Me.TxtSum.Size = New System.Drawing.Size(48, 20)
        Me.TxtSum.TabIndex = 7
        Me.TxtSum.Text = "1.00"
        Me.TxtSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblSum
        '
        Me.LblSum.Location = New System.Drawing.Point(8, 72)
        Me.LblSum.Name = "LblSum"
        Me.LblSum.Size = New System.Drawing.Size(72, 16)
        Me.LblSum.TabIndex = 8
        Me.LblSum.Text = "Sum"
        '
        'LblExplain
        '
        Me.LblExplain.Location = New System.Drawing.Point(8, 104)
        Me.LblExplain.Name = "LblExplain"
        Me.LblExplain.Size = New System.Drawing.Size(168, 40)
        Me.LblExplain.TabIndex = 9
        Me.LblExplain.Text = "Enter the probabilities, they must be positive and add up to 1.00"
        '
        'BtnApply
        '
        Me.BtnApply.Location = New System.Drawing.Point(8, 144)
        Me.BtnApply.Name = "BtnApply"
        Me.BtnApply.Size = New System.Drawing.Size(48, 24)
        Me.BtnApply.TabIndex = 10
        Me.BtnApply.Text = "Apply"
        '
        'BtnClose
        '
        Me.BtnClose.Location = New System.Drawing.Point(136, 144)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(48, 24)
        Me.BtnClose.TabIndex = 11
        Me.BtnClose.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(72, 144)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(48, 24)
        Me.btnHelp.TabIndex = 12
        Me.btnHelp.Text = "Help"
        '
        'ProbForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(192, 173)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnHelp, Me.BtnClose, Me.BtnApply, Me.LblExplain, Me.LblSum, Me.TxtSum, Me.Lbl2, Me.Lbl1, Me.Text2, Me.Txt1, Me.Label3, Me.LblTaken})
        Me.Name = "ProbForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Define Probabilities"
        Me.ResumeLayout(False)

    End Sub

End Class
