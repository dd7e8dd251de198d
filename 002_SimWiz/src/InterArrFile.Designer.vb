Partial Public Class InterArrFile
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

    Friend WithEvents Rreread As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents rbtnRewind As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rbtnStop As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblArenaName As System.Windows.Forms.Label
    Friend WithEvents Tperarr As System.Windows.Forms.TextBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Tmaxarr As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents T1stcreat As System.Windows.Forms.TextBox
    Friend WithEvents Tholding As System.Windows.Forms.TextBox
    Friend WithEvents Bperarr As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Bmaxarr As System.Windows.Forms.Button
    Friend WithEvents B1stcreat As System.Windows.Forms.Button
    Friend WithEvents btnColor As System.Windows.Forms.Button
    Friend WithEvents btnPicture As System.Windows.Forms.Button
    Friend WithEvents Bapply As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Battrval As System.Windows.Forms.Button
    Friend WithEvents Bcancel As System.Windows.Forms.Button
    Friend WithEvents Tattrval As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Rclosed As System.Windows.Forms.RadioButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Tperarr = New System.Windows.Forms.TextBox
        Me.Tmaxarr = New System.Windows.Forms.TextBox
        Me.T1stcreat = New System.Windows.Forms.TextBox
        Me.Tholding = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Bperarr = New System.Windows.Forms.Button
        Me.Bmaxarr = New System.Windows.Forms.Button
        Me.B1stcreat = New System.Windows.Forms.Button
        Me.Bapply = New System.Windows.Forms.Button
        Me.Bcancel = New System.Windows.Forms.Button
        Me.Tattrval = New System.Windows.Forms.TextBox
        Me.Battrval = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rbtnRewind = New System.Windows.Forms.RadioButton
        Me.rbtnStop = New System.Windows.Forms.RadioButton
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnColor = New System.Windows.Forms.Button
        Me.btnPicture = New System.Windows.Forms.Button
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.lblArenaName = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 136)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Entities per arrival:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 160)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Maximum arrivals:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Time of first arrival:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 184)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Holding cost per time unit:"
        '
        'Tperarr
        '
        Me.Tperarr.Location = New System.Drawing.Point(224, 136)
        Me.Tperarr.Name = "Tperarr"
        Me.Tperarr.Size = New System.Drawing.Size(104, 20)
        Me.Tperarr.TabIndex = 4
        Me.Tperarr.Text = "1"
        Me.Tperarr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Tmaxarr
        '
        Me.Tmaxarr.Location = New System.Drawing.Point(224, 160)
        Me.Tmaxarr.Name = "Tmaxarr"
        Me.Tmaxarr.Size = New System.Drawing.Size(104, 20)
        Me.Tmaxarr.TabIndex = 5
        Me.Tmaxarr.Text = ""
        Me.Tmaxarr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'T1stcreat
        '
        Me.T1stcreat.Location = New System.Drawing.Point(224, 112)
        Me.T1stcreat.Name = "T1stcreat"
        Me.T1stcreat.Size = New System.Drawing.Size(104, 20)
        Me.T1stcreat.TabIndex = 6
        Me.T1stcreat.Text = "0"
        Me.T1stcreat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Tholding
        '
        Me.Tholding.Location = New System.Drawing.Point(224, 184)
        Me.Tholding.Name = "Tholding"
        Me.Tholding.Size = New System.Drawing.Size(104, 20)
        Me.Tholding.TabIndex = 7
        Me.Tholding.Text = "0"
        Me.Tholding.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(160, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 24)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Use Expression Builder?"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Bperarr
        '
        Me.Bperarr.Location = New System.Drawing.Point(184, 136)
        Me.Bperarr.Name = "Bperarr"
        Me.Bperarr.Size = New System.Drawing.Size(32, 22)
        Me.Bperarr.TabIndex = 9
        Me.Bperarr.Text = "Yes"
        '
        'Bmaxarr
        '
        Me.Bmaxarr.Location = New System.Drawing.Point(184, 160)
        Me.Bmaxarr.Name = "Bmaxarr"
        Me.Bmaxarr.Size = New System.Drawing.Size(32, 22)
        Me.Bmaxarr.TabIndex = 10
        Me.Bmaxarr.Text = "Yes"
        '
        'B1stcreat
        '
        Me.B1stcreat.Location = New System.Drawing.Point(184, 112)
        Me.B1stcreat.Name = "B1stcreat"
        Me.B1stcreat.Size = New System.Drawing.Size(32, 22)
        Me.B1stcreat.TabIndex = 11
        Me.B1stcreat.Text = "Yes"
        '
        'Bapply
        '
        Me.Bapply.Location = New System.Drawing.Point(8, 320)
        Me.Bapply.Name = "Bapply"
        Me.Bapply.Size = New System.Drawing.Size(56, 24)
        Me.Bapply.TabIndex = 20
        Me.Bapply.Text = "Apply"
        '
        'Bcancel
        '
        Me.Bcancel.Location = New System.Drawing.Point(264, 320)
        Me.Bcancel.Name = "Bcancel"
        Me.Bcancel.Size = New System.Drawing.Size(56, 24)
        Me.Bcancel.TabIndex = 21
        Me.Bcancel.Text = "Close"
        '
        'Tattrval
        '
        Me.Tattrval.Location = New System.Drawing.Point(64, 8)
        Me.Tattrval.Name = "Tattrval"
        Me.Tattrval.Size = New System.Drawing.Size(192, 20)
        Me.Tattrval.TabIndex = 18
        Me.Tattrval.Text = ""
        Me.Tattrval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Battrval
        '
        Me.Battrval.Location = New System.Drawing.Point(264, 8)
        Me.Battrval.Name = "Battrval"
        Me.Battrval.Size = New System.Drawing.Size(64, 22)
        Me.Battrval.TabIndex = 17
        Me.Battrval.Text = "Browse..."
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Time file:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 208)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(320, 40)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Time  file is supposed to contain only the time between successive arrivals. Each" & _
            " line must hae exactly one number."
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.AddRange(New System.Windows.Forms.Control() {Me.rbtnRewind, Me.rbtnStop})
        Me.GroupBox3.Location = New System.Drawing.Point(16, 40)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(312, 40)
        Me.GroupBox3.TabIndex = 29
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "On end of file:"
        '
        'rbtnRewind
        '
        Me.rbtnRewind.Location = New System.Drawing.Point(128, 16)
        Me.rbtnRewind.Name = "rbtnRewind"
        Me.rbtnRewind.Size = New System.Drawing.Size(160, 16)
        Me.rbtnRewind.TabIndex = 1
        Me.rbtnRewind.Text = "reread data from from start"
        '
        'rbtnStop
        '
        Me.rbtnStop.Checked = True
        Me.rbtnStop.Location = New System.Drawing.Point(8, 16)
        Me.rbtnStop.Name = "rbtnStop"
        Me.rbtnStop.Size = New System.Drawing.Size(104, 16)
        Me.rbtnStop.TabIndex = 0
        Me.rbtnStop.TabStop = True
        Me.rbtnStop.Text = "stop simulation"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(264, 248)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(56, 72)
        Me.PictureBox1.TabIndex = 30
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(184, 248)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 56)
        Me.Label8.TabIndex = 31
        Me.Label8.Text = "Arena picture representing an entity:"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 248)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 48)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "Color of square representing an entity in in-built simulation:"
        '
        'btnColor
        '
        Me.btnColor.Location = New System.Drawing.Point(128, 264)
        Me.btnColor.Name = "btnColor"
        Me.btnColor.Size = New System.Drawing.Size(48, 24)
        Me.btnColor.TabIndex = 33
        Me.btnColor.Text = "color"
        '
        'btnPicture
        '
        Me.btnPicture.Location = New System.Drawing.Point(128, 288)
        Me.btnPicture.Name = "btnPicture"
        Me.btnPicture.Size = New System.Drawing.Size(48, 24)
        Me.btnPicture.TabIndex = 34
        Me.btnPicture.Text = "picture"
        '
        'lblArenaName
        '
        Me.lblArenaName.Location = New System.Drawing.Point(256, 248)
        Me.lblArenaName.Name = "lblArenaName"
        Me.lblArenaName.Size = New System.Drawing.Size(64, 56)
        Me.lblArenaName.TabIndex = 41
        Me.lblArenaName.Text = "default"
        Me.lblArenaName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(136, 320)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(56, 24)
        Me.btnHelp.TabIndex = 42
        Me.btnHelp.Text = "Help"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(136, 248)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 16)
        Me.Label10.TabIndex = 43
        Me.Label10.Text = "Change:"
        '
        'InterArrFile
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(336, 350)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label10, Me.btnHelp, Me.lblArenaName, Me.btnPicture, Me.btnColor, Me.Label9, Me.Label8, Me.PictureBox1, Me.GroupBox3, Me.Label7, Me.Bcancel, Me.Bapply, Me.Tattrval, Me.Battrval, Me.Label6, Me.B1stcreat, Me.Bmaxarr, Me.Bperarr, Me.Label5, Me.Tholding, Me.T1stcreat, Me.Tmaxarr, Me.Tperarr, Me.Label4, Me.Label3, Me.Label2, Me.Label1})
        Me.MaximizeBox = False
        Me.Name = "InterArrFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Entity Parameters"
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
