Partial Class ArenaPics
    Inherits System.Windows.Forms.Form

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Bchoose As System.Windows.Forms.Button
    Friend WithEvents Bcancel As System.Windows.Forms.Button
    Friend WithEvents lblArenaRight As System.Windows.Forms.Label

#Region " Windows Form Designer generated code "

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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Bchoose = New System.Windows.Forms.Button
        Me.Bcancel = New System.Windows.Forms.Button
        Me.lblArenaRight = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(120, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(80, 64)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.Location = New System.Drawing.Point(8, 24)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(104, 160)
        Me.ListBox1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "List of entity pictures:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(128, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Looks:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Bchoose
        '
        Me.Bchoose.Location = New System.Drawing.Point(120, 96)
        Me.Bchoose.Name = "Bchoose"
        Me.Bchoose.Size = New System.Drawing.Size(80, 24)
        Me.Bchoose.TabIndex = 4
        Me.Bchoose.Text = "Select"
        '
        'Bcancel
        '
        Me.Bcancel.Location = New System.Drawing.Point(120, 160)
        Me.Bcancel.Name = "Bcancel"
        Me.Bcancel.Size = New System.Drawing.Size(80, 24)
        Me.Bcancel.TabIndex = 5
        Me.Bcancel.Text = "Close"
        '
        'lblArenaRight
        '
        Me.lblArenaRight.Location = New System.Drawing.Point(120, 24)
        Me.lblArenaRight.Name = "lblArenaRight"
        Me.lblArenaRight.Size = New System.Drawing.Size(80, 64)
        Me.lblArenaRight.TabIndex = 6
        Me.lblArenaRight.Text = "Cannot be shown due to being IP of Rockwell Software"
        Me.lblArenaRight.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ArenaPics
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(208, 189)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblArenaRight, Me.Bcancel, Me.Bchoose, Me.Label2, Me.Label1, Me.ListBox1, Me.PictureBox1})
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ArenaPics"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Select a picture:"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
