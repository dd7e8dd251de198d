Partial Class AdvEntity
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components) Is Nothing Then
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
        Me.BtnScehdule = New System.Windows.Forms.Button
        Me.btnPicture = New System.Windows.Forms.Button
        Me.btnColor = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.lblArenaName = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Entities per arrival:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Maximum arrivals:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Time of first arrival:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Holding cost per time unit:"
        '
        'Tperarr
        '
        Me.Tperarr.Location = New System.Drawing.Point(224, 80)
        Me.Tperarr.Name = "Tperarr"
        Me.Tperarr.Size = New System.Drawing.Size(104, 20)
        Me.Tperarr.TabIndex = 4
        Me.Tperarr.Text = "1"
        Me.Tperarr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Tmaxarr
        '
        Me.Tmaxarr.Location = New System.Drawing.Point(224, 104)
        Me.Tmaxarr.Name = "Tmaxarr"
        Me.Tmaxarr.Size = New System.Drawing.Size(104, 20)
        Me.Tmaxarr.TabIndex = 5
        Me.Tmaxarr.Text = ""
        Me.Tmaxarr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'T1stcreat
        '
        Me.T1stcreat.Location = New System.Drawing.Point(224, 56)
        Me.T1stcreat.Name = "T1stcreat"
        Me.T1stcreat.Size = New System.Drawing.Size(104, 20)
        Me.T1stcreat.TabIndex = 6
        Me.T1stcreat.Text = "0"
        Me.T1stcreat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Tholding
        '
        Me.Tholding.Location = New System.Drawing.Point(224, 128)
        Me.Tholding.Name = "Tholding"
        Me.Tholding.Size = New System.Drawing.Size(104, 20)
        Me.Tholding.TabIndex = 7
        Me.Tholding.Text = "0"
        Me.Tholding.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(160, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 24)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Use Expression Builder?"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Bperarr
        '
        Me.Bperarr.Location = New System.Drawing.Point(184, 80)
        Me.Bperarr.Name = "Bperarr"
        Me.Bperarr.Size = New System.Drawing.Size(32, 22)
        Me.Bperarr.TabIndex = 9
        Me.Bperarr.Text = "Yes"
        '
        'Bmaxarr
        '
        Me.Bmaxarr.Location = New System.Drawing.Point(184, 104)
        Me.Bmaxarr.Name = "Bmaxarr"
        Me.Bmaxarr.Size = New System.Drawing.Size(32, 22)
        Me.Bmaxarr.TabIndex = 10
        Me.Bmaxarr.Text = "Yes"
        '
        'B1stcreat
        '
        Me.B1stcreat.Location = New System.Drawing.Point(184, 56)
        Me.B1stcreat.Name = "B1stcreat"
        Me.B1stcreat.Size = New System.Drawing.Size(32, 22)
        Me.B1stcreat.TabIndex = 11
        Me.B1stcreat.Text = "Yes"
        '
        'Bapply
        '
        Me.Bapply.Location = New System.Drawing.Point(8, 280)
        Me.Bapply.Name = "Bapply"
        Me.Bapply.Size = New System.Drawing.Size(56, 24)
        Me.Bapply.TabIndex = 20
        Me.Bapply.Text = "Apply"
        '
        'Bcancel
        '
        Me.Bcancel.Location = New System.Drawing.Point(272, 280)
        Me.Bcancel.Name = "Bcancel"
        Me.Bcancel.Size = New System.Drawing.Size(56, 24)
        Me.Bcancel.TabIndex = 21
        Me.Bcancel.Text = "Close"
        '
        'Tattrval
        '
        Me.Tattrval.Location = New System.Drawing.Point(224, 32)
        Me.Tattrval.Name = "Tattrval"
        Me.Tattrval.Size = New System.Drawing.Size(104, 20)
        Me.Tattrval.TabIndex = 18
        Me.Tattrval.Text = "1"
        Me.Tattrval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Battrval
        '
        Me.Battrval.Location = New System.Drawing.Point(184, 32)
        Me.Battrval.Name = "Battrval"
        Me.Battrval.Size = New System.Drawing.Size(32, 22)
        Me.Battrval.TabIndex = 17
        Me.Battrval.Text = "Yes"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(184, 16)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Time between successive arrivals:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 152)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(320, 56)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Time between successive arrivals may be constant, a random variable or a function" & _
        ". Random variables and functions are easily entered by the expression builder. N" & _
        "ote that arguments of random variables can also be functions."
        '
        'BtnScehdule
        '
        Me.BtnScehdule.Location = New System.Drawing.Point(8, 0)
        Me.BtnScehdule.Name = "BtnScehdule"
        Me.BtnScehdule.Size = New System.Drawing.Size(320, 24)
        Me.BtnScehdule.TabIndex = 26
        Me.BtnScehdule.Text = "Open window to enter average arrivals to time slots"
        Me.BtnScehdule.Visible = False
        '
        'btnPicture
        '
        Me.btnPicture.Location = New System.Drawing.Point(136, 248)
        Me.btnPicture.Name = "btnPicture"
        Me.btnPicture.Size = New System.Drawing.Size(48, 24)
        Me.btnPicture.TabIndex = 39
        Me.btnPicture.Text = "picture"
        '
        'btnColor
        '
        Me.btnColor.Location = New System.Drawing.Point(136, 224)
        Me.btnColor.Name = "btnColor"
        Me.btnColor.Size = New System.Drawing.Size(48, 24)
        Me.btnColor.TabIndex = 38
        Me.btnColor.Text = "color"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 208)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 48)
        Me.Label9.TabIndex = 37
        Me.Label9.Text = "Color of square representing an entity in in-built simulation:"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(192, 208)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 56)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "Arena picture representing an entity:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(272, 208)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(56, 72)
        Me.PictureBox1.TabIndex = 35
        Me.PictureBox1.TabStop = False
        '
        'lblArenaName
        '
        Me.lblArenaName.Location = New System.Drawing.Point(264, 208)
        Me.lblArenaName.Name = "lblArenaName"
        Me.lblArenaName.Size = New System.Drawing.Size(64, 56)
        Me.lblArenaName.TabIndex = 40
        Me.lblArenaName.Text = "default"
        Me.lblArenaName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(136, 280)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(56, 24)
        Me.btnHelp.TabIndex = 41
        Me.btnHelp.Text = "Help"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(144, 208)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 16)
        Me.Label8.TabIndex = 42
        Me.Label8.Text = "Change:"
        '
        'AdvEntity
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(336, 310)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label8, Me.btnHelp, Me.lblArenaName, Me.btnPicture, Me.btnColor, Me.Label9, Me.Label10, Me.PictureBox1, Me.BtnScehdule, Me.Label7, Me.Bcancel, Me.Bapply, Me.Tattrval, Me.Battrval, Me.Label6, Me.B1stcreat, Me.Bmaxarr, Me.Bperarr, Me.Label5, Me.Tholding, Me.T1stcreat, Me.Tmaxarr, Me.Tperarr, Me.Label4, Me.Label3, Me.Label2, Me.Label1})
        Me.Name = "AdvEntity"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Entity Parameters"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Bapply As System.Windows.Forms.Button
    Friend WithEvents B1stcreat As System.Windows.Forms.Button
    Friend WithEvents Bcancel As System.Windows.Forms.Button
    Friend WithEvents Tattrval As System.Windows.Forms.TextBox
    Friend WithEvents Battrval As System.Windows.Forms.Button
    Friend WithEvents Bmaxarr As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents BtnScehdule As System.Windows.Forms.Button
    Friend WithEvents Bperarr As System.Windows.Forms.Button
    Friend WithEvents btnPicture As System.Windows.Forms.Button
    Friend WithEvents btnColor As System.Windows.Forms.Button
    Friend WithEvents Tholding As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents T1stcreat As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Tmaxarr As System.Windows.Forms.TextBox
    Friend WithEvents lblArenaName As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Tperarr As System.Windows.Forms.TextBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
