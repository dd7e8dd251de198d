<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ResPriorFrm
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
        Me.Label2 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Lab1 = New System.Windows.Forms.Label
        Me.Lab2 = New System.Windows.Forms.Label
        Me.GB1 = New System.Windows.Forms.GroupBox
        Me.RB13 = New System.Windows.Forms.RadioButton
        Me.RB12 = New System.Windows.Forms.RadioButton
        Me.RB11 = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GB2 = New System.Windows.Forms.GroupBox
        Me.RB23 = New System.Windows.Forms.RadioButton
        Me.RB22 = New System.Windows.Forms.RadioButton
        Me.RB21 = New System.Windows.Forms.RadioButton
        Me.GB1.SuspendLayout()
        Me.GB2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 32)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Delays using this resource:"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(8, 120)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(48, 24)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Apply"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(144, 120)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(48, 24)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "Close"
        '
        'Lab1
        '
        Me.Lab1.Location = New System.Drawing.Point(8, 48)
        Me.Lab1.Name = "Lab1"
        Me.Lab1.Size = New System.Drawing.Size(96, 16)
        Me.Lab1.TabIndex = 6
        Me.Lab1.Text = "FirstDelay"
        '
        'Lab2
        '
        Me.Lab2.Location = New System.Drawing.Point(8, 88)
        Me.Lab2.Name = "Lab2"
        Me.Lab2.Size = New System.Drawing.Size(96, 16)
        Me.Lab2.TabIndex = 7
        Me.Lab2.Text = "SecondDelay"
        '
        'GB1
        '
        Me.GB1.Controls.AddRange(New System.Windows.Forms.Control() {Me.RB13, Me.RB12, Me.RB11})
        Me.GB1.Location = New System.Drawing.Point(112, 32)
        Me.GB1.Name = "GB1"
        Me.GB1.Size = New System.Drawing.Size(80, 40)
        Me.GB1.TabIndex = 8
        Me.GB1.TabStop = False
        '
        'RB13
        '
        Me.RB13.Location = New System.Drawing.Point(56, 16)
        Me.RB13.Name = "RB13"
        Me.RB13.Size = New System.Drawing.Size(16, 16)
        Me.RB13.TabIndex = 2
        '
        'RB12
        '
        Me.RB12.Checked = True
        Me.RB12.Location = New System.Drawing.Point(32, 16)
        Me.RB12.Name = "RB12"
        Me.RB12.Size = New System.Drawing.Size(16, 16)
        Me.RB12.TabIndex = 1
        Me.RB12.TabStop = True
        '
        'RB11
        '
        Me.RB11.Location = New System.Drawing.Point(8, 16)
        Me.RB11.Name = "RB11"
        Me.RB11.Size = New System.Drawing.Size(16, 16)
        Me.RB11.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(112, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Hi     Med    Lo"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(112, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Priority:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GB2
        '
        Me.GB2.Controls.AddRange(New System.Windows.Forms.Control() {Me.RB23, Me.RB22, Me.RB21})
        Me.GB2.Location = New System.Drawing.Point(112, 72)
        Me.GB2.Name = "GB2"
        Me.GB2.Size = New System.Drawing.Size(80, 40)
        Me.GB2.TabIndex = 11
        Me.GB2.TabStop = False
        '
        'RB23
        '
        Me.RB23.Location = New System.Drawing.Point(56, 16)
        Me.RB23.Name = "RB23"
        Me.RB23.Size = New System.Drawing.Size(16, 16)
        Me.RB23.TabIndex = 2
        '
        'RB22
        '
        Me.RB22.Checked = True
        Me.RB22.Location = New System.Drawing.Point(32, 16)
        Me.RB22.Name = "RB22"
        Me.RB22.Size = New System.Drawing.Size(16, 16)
        Me.RB22.TabIndex = 1
        Me.RB22.TabStop = True
        '
        'RB21
        '
        Me.RB21.Location = New System.Drawing.Point(8, 16)
        Me.RB21.Name = "RB21"
        Me.RB21.Size = New System.Drawing.Size(16, 16)
        Me.RB21.TabIndex = 0
        '
        'ResPriorFrm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(200, 149)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.GB2, Me.Label5, Me.Label4, Me.GB1, Me.Lab2, Me.Lab1, Me.Button2, Me.Button1, Me.Label2})
        Me.Name = "ResPriorFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Priority for resource"
        Me.GB1.ResumeLayout(False)
        Me.GB2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RB11 As System.Windows.Forms.RadioButton
    Friend WithEvents RB12 As System.Windows.Forms.RadioButton
    Friend WithEvents RB13 As System.Windows.Forms.RadioButton
    Friend WithEvents Lab2 As System.Windows.Forms.Label
    Friend WithEvents Lab1 As System.Windows.Forms.Label
    Friend WithEvents RB21 As System.Windows.Forms.RadioButton
    Friend WithEvents RB22 As System.Windows.Forms.RadioButton
    Friend WithEvents RB23 As System.Windows.Forms.RadioButton
    Friend WithEvents GB1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GB2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
