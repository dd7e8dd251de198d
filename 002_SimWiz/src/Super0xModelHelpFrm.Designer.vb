Partial Class Super0xModelHelpFrm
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
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lbl00 As System.Windows.Forms.Label
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents lbl05 As System.Windows.Forms.Label
    Friend WithEvents lbl04 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lbl06 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lbl00 = New System.Windows.Forms.Label
        Me.lbl01 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lbl02 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lbl05 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lbl04 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lbl03 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lbl06 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(288, 56)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "There are 7 version starting from the simplest and gradually adding more features" & _
        ". Clicking on numbers loads them to SimWiz ready to inspect and run. The version" & _
        "s are:"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = " #"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(56, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(240, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Additional features:"
        '
        'lbl0
        '
        Me.lbl0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl0.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lbl0.Location = New System.Drawing.Point(8, 80)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(32, 16)
        Me.lbl0.TabIndex = 3
        Me.lbl0.Text = "0"
        '
        'lbl00
        '
        Me.lbl00.Location = New System.Drawing.Point(56, 80)
        Me.lbl00.Name = "lbl00"
        Me.lbl00.Size = New System.Drawing.Size(240, 16)
        Me.lbl00.TabIndex = 4
        Me.lbl00.Text = "Label5"
        '
        'lbl01
        '
        Me.lbl01.Location = New System.Drawing.Point(56, 96)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(240, 16)
        Me.lbl01.TabIndex = 6
        Me.lbl01.Text = "Label5"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label5.Location = New System.Drawing.Point(8, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 16)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "1"
        '
        'lbl02
        '
        Me.lbl02.Location = New System.Drawing.Point(56, 112)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(240, 16)
        Me.lbl02.TabIndex = 8
        Me.lbl02.Text = "Label5"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label7.Location = New System.Drawing.Point(8, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 16)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "2"
        '
        'lbl05
        '
        Me.lbl05.Location = New System.Drawing.Point(56, 160)
        Me.lbl05.Name = "lbl05"
        Me.lbl05.Size = New System.Drawing.Size(240, 16)
        Me.lbl05.TabIndex = 10
        Me.lbl05.Text = "Label5"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label9.Location = New System.Drawing.Point(8, 160)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 16)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "5"
        '
        'lbl04
        '
        Me.lbl04.Location = New System.Drawing.Point(56, 144)
        Me.lbl04.Name = "lbl04"
        Me.lbl04.Size = New System.Drawing.Size(240, 16)
        Me.lbl04.TabIndex = 12
        Me.lbl04.Text = "Label5"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label11.Location = New System.Drawing.Point(8, 144)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 16)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "4"
        '
        'lbl03
        '
        Me.lbl03.Location = New System.Drawing.Point(56, 128)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(240, 16)
        Me.lbl03.TabIndex = 14
        Me.lbl03.Text = "Label5"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label13.Location = New System.Drawing.Point(8, 128)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(32, 16)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "3"
        '
        'lbl06
        '
        Me.lbl06.Location = New System.Drawing.Point(56, 176)
        Me.lbl06.Name = "lbl06"
        Me.lbl06.Size = New System.Drawing.Size(240, 16)
        Me.lbl06.TabIndex = 16
        Me.lbl06.Text = "Label5"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label15.Location = New System.Drawing.Point(8, 176)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(32, 16)
        Me.Label15.TabIndex = 15
        Me.Label15.Text = "6"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(104, 192)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(72, 24)
        Me.btnClose.TabIndex = 17
        Me.btnClose.Text = "Close"
        '
        'Super0xModelHelpFrm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(296, 222)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnClose, Me.lbl06, Me.Label15, Me.lbl03, Me.Label13, Me.lbl04, Me.Label11, Me.lbl05, Me.Label9, Me.lbl02, Me.Label7, Me.lbl01, Me.Label5, Me.lbl00, Me.lbl0, Me.Label3, Me.Label2, Me.Label1})
        Me.Name = "Super0xModelHelpFrm"
        Me.Text = "Versions of Supermarket Models"
        Me.ResumeLayout(False)

    End Sub
End Class
