Partial Class Form1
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

    Friend WithEvents lblParam3 As System.Windows.Forms.Label
    Friend WithEvents txtParam3 As System.Windows.Forms.TextBox
    Friend WithEvents txtParam2 As System.Windows.Forms.TextBox
    Friend WithEvents lblParam2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtParam1 As System.Windows.Forms.TextBox
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents lblParam1 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.lblParam1 = New System.Windows.Forms.Label
        Me.txtParam1 = New System.Windows.Forms.TextBox
        Me.txtParam3 = New System.Windows.Forms.TextBox
        Me.lblParam3 = New System.Windows.Forms.Label
        Me.txtParam2 = New System.Windows.Forms.TextBox
        Me.lblParam2 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblStart = New System.Windows.Forms.Label
        Me.lblEnd = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.Items.AddRange(New Object() {"Beta", "Erlang", "Exponential", "Gamma", "Log-Normal", "Normal", "Triangular", "Weibull"})
        Me.ListBox1.Location = New System.Drawing.Point(8, 8)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(72, 108)
        Me.ListBox1.TabIndex = 0
        '
        'lblParam1
        '
        Me.lblParam1.Location = New System.Drawing.Point(88, 8)
        Me.lblParam1.Name = "lblParam1"
        Me.lblParam1.Size = New System.Drawing.Size(160, 16)
        Me.lblParam1.TabIndex = 1
        Me.lblParam1.Visible = False
        '
        'txtParam1
        '
        Me.txtParam1.Location = New System.Drawing.Point(88, 24)
        Me.txtParam1.Name = "txtParam1"
        Me.txtParam1.Size = New System.Drawing.Size(56, 20)
        Me.txtParam1.TabIndex = 2
        Me.txtParam1.Text = "1"
        Me.txtParam1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtParam1.Visible = False
        '
        'txtParam3
        '
        Me.txtParam3.Location = New System.Drawing.Point(88, 120)
        Me.txtParam3.Name = "txtParam3"
        Me.txtParam3.Size = New System.Drawing.Size(56, 20)
        Me.txtParam3.TabIndex = 4
        Me.txtParam3.Text = "3"
        Me.txtParam3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtParam3.Visible = False
        '
        'lblParam3
        '
        Me.lblParam3.Location = New System.Drawing.Point(88, 104)
        Me.lblParam3.Name = "lblParam3"
        Me.lblParam3.Size = New System.Drawing.Size(160, 16)
        Me.lblParam3.TabIndex = 3
        Me.lblParam3.Text = "Label2"
        Me.lblParam3.Visible = False
        '
        'txtParam2
        '
        Me.txtParam2.Location = New System.Drawing.Point(88, 72)
        Me.txtParam2.Name = "txtParam2"
        Me.txtParam2.Size = New System.Drawing.Size(56, 20)
        Me.txtParam2.TabIndex = 6
        Me.txtParam2.Text = "2"
        Me.txtParam2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtParam2.Visible = False
        '
        'lblParam2
        '
        Me.lblParam2.Location = New System.Drawing.Point(88, 56)
        Me.lblParam2.Name = "lblParam2"
        Me.lblParam2.Size = New System.Drawing.Size(160, 16)
        Me.lblParam2.TabIndex = 5
        Me.lblParam2.Text = "Label3"
        Me.lblParam2.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Button1.Location = New System.Drawing.Point(8, 144)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(256, 24)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Draw probability density function"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 176)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(264, 136)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        '
        'lblStart
        '
        Me.lblStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStart.Location = New System.Drawing.Point(0, 320)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(64, 20)
        Me.lblStart.TabIndex = 9
        '
        'lblEnd
        '
        Me.lblEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnd.Location = New System.Drawing.Point(216, 320)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(64, 20)
        Me.lblEnd.TabIndex = 10
        Me.lblEnd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(280, 342)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblEnd, Me.lblStart, Me.Label1, Me.Button1, Me.txtParam2, Me.lblParam2, Me.txtParam3, Me.lblParam3, Me.txtParam1, Me.lblParam1, Me.ListBox1})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "Select Distributions and Draw"
        Me.ResumeLayout(False)

    End Sub

End Class
