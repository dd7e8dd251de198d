<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HelpExampleFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblC0 = New System.Windows.Forms.Label
        Me.lblH0 = New System.Windows.Forms.Label
        Me.lblI0 = New System.Windows.Forms.Label
        Me.lblJ0 = New System.Windows.Forms.Label
        Me.lblS0 = New System.Windows.Forms.Label
        Me.lblR0 = New System.Windows.Forms.Label
        Me.lblTo0 = New System.Windows.Forms.Label
        Me.lblTr0 = New System.Windows.Forms.Label
        Me.lblC1 = New System.Windows.Forms.Label
        Me.lblI1 = New System.Windows.Forms.Label
        Me.lblH1 = New System.Windows.Forms.Label
        Me.lblS1 = New System.Windows.Forms.Label
        Me.lblR1 = New System.Windows.Forms.Label
        Me.lblJ1 = New System.Windows.Forms.Label
        Me.lblTo1 = New System.Windows.Forms.Label
        Me.lblTr1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Model"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(80, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(208, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "About"
        '
        'lblC0
        '
        Me.lblC0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblC0.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblC0.Location = New System.Drawing.Point(0, 304)
        Me.lblC0.Name = "lblC0"
        Me.lblC0.Size = New System.Drawing.Size(64, 16)
        Me.lblC0.TabIndex = 2
        Me.lblC0.Text = "Label3"
        '
        'lblH0
        '
        Me.lblH0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblH0.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblH0.Location = New System.Drawing.Point(0, 120)
        Me.lblH0.Name = "lblH0"
        Me.lblH0.Size = New System.Drawing.Size(88, 16)
        Me.lblH0.TabIndex = 3
        Me.lblH0.Text = "Label4"
        '
        'lblI0
        '
        Me.lblI0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblI0.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblI0.Location = New System.Drawing.Point(0, 160)
        Me.lblI0.Name = "lblI0"
        Me.lblI0.Size = New System.Drawing.Size(88, 16)
        Me.lblI0.TabIndex = 4
        Me.lblI0.Text = "Label5"
        '
        'lblJ0
        '
        Me.lblJ0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJ0.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblJ0.Location = New System.Drawing.Point(0, 256)
        Me.lblJ0.Name = "lblJ0"
        Me.lblJ0.Size = New System.Drawing.Size(88, 16)
        Me.lblJ0.TabIndex = 5
        Me.lblJ0.Text = "Label6"
        '
        'lblS0
        '
        Me.lblS0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS0.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblS0.Location = New System.Drawing.Point(0, 80)
        Me.lblS0.Name = "lblS0"
        Me.lblS0.Size = New System.Drawing.Size(88, 16)
        Me.lblS0.TabIndex = 6
        Me.lblS0.Text = "Label7"
        '
        'lblR0
        '
        Me.lblR0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR0.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblR0.Location = New System.Drawing.Point(0, 272)
        Me.lblR0.Name = "lblR0"
        Me.lblR0.Size = New System.Drawing.Size(88, 16)
        Me.lblR0.TabIndex = 7
        Me.lblR0.Text = "Label8"
        '
        'lblTo0
        '
        Me.lblTo0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTo0.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblTo0.Location = New System.Drawing.Point(0, 192)
        Me.lblTo0.Name = "lblTo0"
        Me.lblTo0.Size = New System.Drawing.Size(88, 16)
        Me.lblTo0.TabIndex = 8
        Me.lblTo0.Text = "Label9"
        '
        'lblTr0
        '
        Me.lblTr0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTr0.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblTr0.Location = New System.Drawing.Point(0, 224)
        Me.lblTr0.Name = "lblTr0"
        Me.lblTr0.Size = New System.Drawing.Size(88, 16)
        Me.lblTr0.TabIndex = 9
        Me.lblTr0.Text = "Label10"
        '
        'lblC1
        '
        Me.lblC1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblC1.Location = New System.Drawing.Point(72, 304)
        Me.lblC1.Name = "lblC1"
        Me.lblC1.Size = New System.Drawing.Size(216, 32)
        Me.lblC1.TabIndex = 10
        Me.lblC1.Text = "About"
        '
        'lblI1
        '
        Me.lblI1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblI1.Location = New System.Drawing.Point(72, 160)
        Me.lblI1.Name = "lblI1"
        Me.lblI1.Size = New System.Drawing.Size(216, 40)
        Me.lblI1.TabIndex = 11
        Me.lblI1.Text = "About"
        '
        'lblH1
        '
        Me.lblH1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblH1.Location = New System.Drawing.Point(72, 120)
        Me.lblH1.Name = "lblH1"
        Me.lblH1.Size = New System.Drawing.Size(216, 40)
        Me.lblH1.TabIndex = 12
        Me.lblH1.Text = "About"
        '
        'lblS1
        '
        Me.lblS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblS1.Location = New System.Drawing.Point(72, 80)
        Me.lblS1.Name = "lblS1"
        Me.lblS1.Size = New System.Drawing.Size(216, 40)
        Me.lblS1.TabIndex = 13
        Me.lblS1.Text = "About"
        '
        'lblR1
        '
        Me.lblR1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblR1.Location = New System.Drawing.Point(72, 272)
        Me.lblR1.Name = "lblR1"
        Me.lblR1.Size = New System.Drawing.Size(216, 32)
        Me.lblR1.TabIndex = 14
        Me.lblR1.Text = "About"
        '
        'lblJ1
        '
        Me.lblJ1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJ1.Location = New System.Drawing.Point(72, 256)
        Me.lblJ1.Name = "lblJ1"
        Me.lblJ1.Size = New System.Drawing.Size(216, 16)
        Me.lblJ1.TabIndex = 15
        Me.lblJ1.Text = "About"
        '
        'lblTo1
        '
        Me.lblTo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTo1.Location = New System.Drawing.Point(72, 192)
        Me.lblTo1.Name = "lblTo1"
        Me.lblTo1.Size = New System.Drawing.Size(216, 32)
        Me.lblTo1.TabIndex = 16
        Me.lblTo1.Text = "About"
        '
        'lblTr1
        '
        Me.lblTr1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTr1.Location = New System.Drawing.Point(72, 224)
        Me.lblTr1.Name = "lblTr1"
        Me.lblTr1.Size = New System.Drawing.Size(216, 32)
        Me.lblTr1.TabIndex = 17
        Me.lblTr1.Text = "About"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(288, 56)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "The following examples are fully described in Tutorial. Clicking on the Model loa" & _
            "ds them to SimWiz, ready for inspection and run. They are listed by increasing c" & _
            "omplexity."
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(96, 336)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(72, 24)
        Me.btnClose.TabIndex = 19
        Me.btnClose.Text = "Close"
        '
        'HelpExampleFrm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(288, 366)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnClose, Me.Label3, Me.lblTr1, Me.lblTo1, Me.lblJ1, Me.lblR1, Me.lblS1, Me.lblH1, Me.lblI1, Me.lblC1, Me.lblTr0, Me.lblTo0, Me.lblR0, Me.lblS0, Me.lblJ0, Me.lblI0, Me.lblH0, Me.lblC0, Me.Label2, Me.Label1})
        Me.MaximizeBox = False
        Me.Name = "HelpExampleFrm"
        Me.Text = "Example Models"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblC0 As System.Windows.Forms.Label
    Friend WithEvents lblH0 As System.Windows.Forms.Label
    Friend WithEvents lblI0 As System.Windows.Forms.Label
    Friend WithEvents lblJ0 As System.Windows.Forms.Label
    Friend WithEvents lblC1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblH1 As System.Windows.Forms.Label
    Friend WithEvents lblJ1 As System.Windows.Forms.Label
    Friend WithEvents lblS0 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblR0 As System.Windows.Forms.Label
    Friend WithEvents lblTo0 As System.Windows.Forms.Label
    Friend WithEvents lblI1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblS1 As System.Windows.Forms.Label
    Friend WithEvents lblR1 As System.Windows.Forms.Label
    Friend WithEvents lblTo1 As System.Windows.Forms.Label
    Friend WithEvents lblTr0 As System.Windows.Forms.Label
    Friend WithEvents lblTr1 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
