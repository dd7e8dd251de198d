Partial Class ControlLevelsFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtLo0 As System.Windows.Forms.TextBox
    Friend WithEvents txtHi0 As System.Windows.Forms.TextBox
    Friend WithEvents chbx0 As System.Windows.Forms.CheckBox
    Friend WithEvents lblVar0 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblVar1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chbx1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtHi1 As System.Windows.Forms.TextBox
    Friend WithEvents txtLo1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblVar2 As System.Windows.Forms.Label
    Friend WithEvents chbx2 As System.Windows.Forms.CheckBox
    Friend WithEvents txtHi2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLo2 As System.Windows.Forms.TextBox
    Friend WithEvents lblVar3 As System.Windows.Forms.Label
    Friend WithEvents chbx3 As System.Windows.Forms.CheckBox
    Friend WithEvents txtHi3 As System.Windows.Forms.TextBox
    Friend WithEvents txtLo3 As System.Windows.Forms.TextBox
    Friend WithEvents lblVar4 As System.Windows.Forms.Label
    Friend WithEvents chbx4 As System.Windows.Forms.CheckBox
    Friend WithEvents txtHi4 As System.Windows.Forms.TextBox
    Friend WithEvents txtLo4 As System.Windows.Forms.TextBox
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents lblVar5 As System.Windows.Forms.Label
    Friend WithEvents chbx5 As System.Windows.Forms.CheckBox
    Friend WithEvents txtHi5 As System.Windows.Forms.TextBox
    Friend WithEvents lblResponse As System.Windows.Forms.Label
    Friend WithEvents txtLo5 As System.Windows.Forms.TextBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblResponse = New System.Windows.Forms.Label
        Me.txtLo0 = New System.Windows.Forms.TextBox
        Me.txtHi0 = New System.Windows.Forms.TextBox
        Me.chbx0 = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblVar0 = New System.Windows.Forms.Label
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.lblVar1 = New System.Windows.Forms.Label
        Me.chbx1 = New System.Windows.Forms.CheckBox
        Me.txtHi1 = New System.Windows.Forms.TextBox
        Me.txtLo1 = New System.Windows.Forms.TextBox
        Me.lblVar2 = New System.Windows.Forms.Label
        Me.chbx2 = New System.Windows.Forms.CheckBox
        Me.txtHi2 = New System.Windows.Forms.TextBox
        Me.txtLo2 = New System.Windows.Forms.TextBox
        Me.lblVar3 = New System.Windows.Forms.Label
        Me.chbx3 = New System.Windows.Forms.CheckBox
        Me.txtHi3 = New System.Windows.Forms.TextBox
        Me.txtLo3 = New System.Windows.Forms.TextBox
        Me.lblVar4 = New System.Windows.Forms.Label
        Me.chbx4 = New System.Windows.Forms.CheckBox
        Me.txtHi4 = New System.Windows.Forms.TextBox
        Me.txtLo4 = New System.Windows.Forms.TextBox
        Me.lblVar5 = New System.Windows.Forms.Label
        Me.chbx5 = New System.Windows.Forms.CheckBox
        Me.txtHi5 = New System.Windows.Forms.TextBox
        Me.txtLo5 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'lblResponse
        '
        Me.lblResponse.Location = New System.Drawing.Point(4, 8)
        Me.lblResponse.Name = "lblResponse"
        Me.lblResponse.Size = New System.Drawing.Size(288, 16)
        Me.lblResponse.TabIndex = 3
        Me.lblResponse.Text = "Response: not yet set"
        '
        'txtLo0
        '
        Me.txtLo0.Location = New System.Drawing.Point(136, 48)
        Me.txtLo0.Name = "txtLo0"
        Me.txtLo0.Size = New System.Drawing.Size(48, 20)
        Me.txtLo0.TabIndex = 4
        Me.txtLo0.Text = ""
        Me.txtLo0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHi0
        '
        Me.txtHi0.Location = New System.Drawing.Point(192, 48)
        Me.txtHi0.Name = "txtHi0"
        Me.txtHi0.Size = New System.Drawing.Size(48, 20)
        Me.txtHi0.TabIndex = 5
        Me.txtHi0.Text = ""
        Me.txtHi0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chbx0
        '
        Me.chbx0.Location = New System.Drawing.Point(264, 52)
        Me.chbx0.Name = "chbx0"
        Me.chbx0.Size = New System.Drawing.Size(16, 16)
        Me.chbx0.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(248, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Discrete?"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(192, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "High"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(136, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Low"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Control Parameter"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVar0
        '
        Me.lblVar0.Location = New System.Drawing.Point(8, 52)
        Me.lblVar0.Name = "lblVar0"
        Me.lblVar0.Size = New System.Drawing.Size(120, 16)
        Me.lblVar0.TabIndex = 11
        Me.lblVar0.Text = "Var"
        Me.lblVar0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(8, 192)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(72, 24)
        Me.btnApply.TabIndex = 13
        Me.btnApply.Text = "Apply"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(216, 192)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(72, 24)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(112, 192)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(72, 24)
        Me.btnBack.TabIndex = 14
        Me.btnBack.Text = "Back"
        '
        'lblVar1
        '
        Me.lblVar1.Location = New System.Drawing.Point(8, 75)
        Me.lblVar1.Name = "lblVar1"
        Me.lblVar1.Size = New System.Drawing.Size(120, 16)
        Me.lblVar1.TabIndex = 18
        Me.lblVar1.Text = "Var"
        Me.lblVar1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chbx1
        '
        Me.chbx1.Location = New System.Drawing.Point(264, 74)
        Me.chbx1.Name = "chbx1"
        Me.chbx1.Size = New System.Drawing.Size(16, 16)
        Me.chbx1.TabIndex = 17
        '
        'txtHi1
        '
        Me.txtHi1.Location = New System.Drawing.Point(192, 70)
        Me.txtHi1.Name = "txtHi1"
        Me.txtHi1.Size = New System.Drawing.Size(48, 20)
        Me.txtHi1.TabIndex = 16
        Me.txtHi1.Text = ""
        Me.txtHi1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLo1
        '
        Me.txtLo1.Location = New System.Drawing.Point(136, 70)
        Me.txtLo1.Name = "txtLo1"
        Me.txtLo1.Size = New System.Drawing.Size(48, 20)
        Me.txtLo1.TabIndex = 15
        Me.txtLo1.Text = ""
        Me.txtLo1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVar2
        '
        Me.lblVar2.Location = New System.Drawing.Point(8, 98)
        Me.lblVar2.Name = "lblVar2"
        Me.lblVar2.Size = New System.Drawing.Size(120, 16)
        Me.lblVar2.TabIndex = 22
        Me.lblVar2.Text = "Var"
        Me.lblVar2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chbx2
        '
        Me.chbx2.Location = New System.Drawing.Point(264, 96)
        Me.chbx2.Name = "chbx2"
        Me.chbx2.Size = New System.Drawing.Size(16, 16)
        Me.chbx2.TabIndex = 21
        '
        'txtHi2
        '
        Me.txtHi2.Location = New System.Drawing.Point(192, 92)
        Me.txtHi2.Name = "txtHi2"
        Me.txtHi2.Size = New System.Drawing.Size(48, 20)
        Me.txtHi2.TabIndex = 20
        Me.txtHi2.Text = ""
        Me.txtHi2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLo2
        '
        Me.txtLo2.Location = New System.Drawing.Point(136, 92)
        Me.txtLo2.Name = "txtLo2"
        Me.txtLo2.Size = New System.Drawing.Size(48, 20)
        Me.txtLo2.TabIndex = 19
        Me.txtLo2.Text = ""
        Me.txtLo2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVar3
        '
        Me.lblVar3.Location = New System.Drawing.Point(8, 121)
        Me.lblVar3.Name = "lblVar3"
        Me.lblVar3.Size = New System.Drawing.Size(120, 16)
        Me.lblVar3.TabIndex = 26
        Me.lblVar3.Text = "Var"
        Me.lblVar3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chbx3
        '
        Me.chbx3.Location = New System.Drawing.Point(264, 118)
        Me.chbx3.Name = "chbx3"
        Me.chbx3.Size = New System.Drawing.Size(16, 16)
        Me.chbx3.TabIndex = 25
        '
        'txtHi3
        '
        Me.txtHi3.Location = New System.Drawing.Point(192, 114)
        Me.txtHi3.Name = "txtHi3"
        Me.txtHi3.Size = New System.Drawing.Size(48, 20)
        Me.txtHi3.TabIndex = 24
        Me.txtHi3.Text = ""
        Me.txtHi3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLo3
        '
        Me.txtLo3.Location = New System.Drawing.Point(136, 114)
        Me.txtLo3.Name = "txtLo3"
        Me.txtLo3.Size = New System.Drawing.Size(48, 20)
        Me.txtLo3.TabIndex = 23
        Me.txtLo3.Text = ""
        Me.txtLo3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVar4
        '
        Me.lblVar4.Location = New System.Drawing.Point(8, 144)
        Me.lblVar4.Name = "lblVar4"
        Me.lblVar4.Size = New System.Drawing.Size(120, 16)
        Me.lblVar4.TabIndex = 30
        Me.lblVar4.Text = "Var"
        Me.lblVar4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chbx4
        '
        Me.chbx4.Location = New System.Drawing.Point(264, 140)
        Me.chbx4.Name = "chbx4"
        Me.chbx4.Size = New System.Drawing.Size(16, 16)
        Me.chbx4.TabIndex = 29
        '
        'txtHi4
        '
        Me.txtHi4.Location = New System.Drawing.Point(192, 136)
        Me.txtHi4.Name = "txtHi4"
        Me.txtHi4.Size = New System.Drawing.Size(48, 20)
        Me.txtHi4.TabIndex = 28
        Me.txtHi4.Text = ""
        Me.txtHi4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLo4
        '
        Me.txtLo4.Location = New System.Drawing.Point(136, 136)
        Me.txtLo4.Name = "txtLo4"
        Me.txtLo4.Size = New System.Drawing.Size(48, 20)
        Me.txtLo4.TabIndex = 27
        Me.txtLo4.Text = ""
        Me.txtLo4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVar5
        '
        Me.lblVar5.Location = New System.Drawing.Point(8, 167)
        Me.lblVar5.Name = "lblVar5"
        Me.lblVar5.Size = New System.Drawing.Size(120, 16)
        Me.lblVar5.TabIndex = 34
        Me.lblVar5.Text = "Var"
        Me.lblVar5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chbx5
        '
        Me.chbx5.Location = New System.Drawing.Point(264, 162)
        Me.chbx5.Name = "chbx5"
        Me.chbx5.Size = New System.Drawing.Size(16, 16)
        Me.chbx5.TabIndex = 33
        '
        'txtHi5
        '
        Me.txtHi5.Location = New System.Drawing.Point(192, 158)
        Me.txtHi5.Name = "txtHi5"
        Me.txtHi5.Size = New System.Drawing.Size(48, 20)
        Me.txtHi5.TabIndex = 32
        Me.txtHi5.Text = ""
        Me.txtHi5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLo5
        '
        Me.txtLo5.Location = New System.Drawing.Point(136, 158)
        Me.txtLo5.Name = "txtLo5"
        Me.txtLo5.Size = New System.Drawing.Size(48, 20)
        Me.txtLo5.TabIndex = 31
        Me.txtLo5.Text = ""
        Me.txtLo5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ControlLevelsFrm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(296, 222)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblVar5, Me.chbx5, Me.txtHi5, Me.txtLo5, Me.lblVar4, Me.chbx4, Me.txtHi4, Me.txtLo4, Me.lblVar3, Me.chbx3, Me.txtHi3, Me.txtLo3, Me.lblVar2, Me.chbx2, Me.txtHi2, Me.txtLo2, Me.lblVar1, Me.chbx1, Me.txtHi1, Me.txtLo1, Me.btnBack, Me.btnApply, Me.btnClose, Me.lblVar0, Me.Label4, Me.Label3, Me.Label2, Me.Label1, Me.chbx0, Me.txtHi0, Me.txtLo0, Me.lblResponse})
        Me.Name = "ControlLevelsFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Levels of Control Parameters"
        Me.ResumeLayout(False)

    End Sub

End Class
