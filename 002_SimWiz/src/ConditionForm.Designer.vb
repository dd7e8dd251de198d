<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConditionForm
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BtnClose = New System.Windows.Forms.Button
        Me.BtnApply = New System.Windows.Forms.Button
        Me.Lbl2 = New System.Windows.Forms.Label
        Me.Lbl1 = New System.Windows.Forms.Label
        Me.Txt1 = New System.Windows.Forms.TextBox
        Me.LblTaken = New System.Windows.Forms.Label
        Me.LblIf = New System.Windows.Forms.Label
        Me.LblElse = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.LblExplain = New System.Windows.Forms.Label
        Me.TxtReorder = New System.Windows.Forms.TextBox
        Me.BtnReorder = New System.Windows.Forms.Button
        Me.BtnExBuild = New System.Windows.Forms.Button
        Me.GrpMark = New System.Windows.Forms.GroupBox
        Me.Rbtn1 = New System.Windows.Forms.RadioButton
        Me.btnAnnotate = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.GrpMark.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnClose
        '
        Me.BtnClose.Location = New System.Drawing.Point(335, 168)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(72, 24)
        Me.BtnClose.TabIndex = 22
        Me.BtnClose.Text = "Close"
        '
        'BtnApply
        '
        Me.BtnApply.Location = New System.Drawing.Point(8, 168)
        Me.BtnApply.Name = "BtnApply"
        Me.BtnApply.Size = New System.Drawing.Size(72, 24)
        Me.BtnApply.TabIndex = 21
        Me.BtnApply.Text = "Apply"
        '
        'Lbl2
        '
        Me.Lbl2.Location = New System.Drawing.Point(8, 40)
        Me.Lbl2.Name = "Lbl2"
        Me.Lbl2.Size = New System.Drawing.Size(112, 16)
        Me.Lbl2.TabIndex = 17
        Me.Lbl2.Text = "2. delay2"
        Me.Lbl2.Visible = False
        '
        'Lbl1
        '
        Me.Lbl1.Location = New System.Drawing.Point(8, 16)
        Me.Lbl1.Name = "Lbl1"
        Me.Lbl1.Size = New System.Drawing.Size(112, 16)
        Me.Lbl1.TabIndex = 16
        Me.Lbl1.Text = "1. delay1"
        Me.Lbl1.Visible = False
        '
        'Txt1
        '
        Me.Txt1.Location = New System.Drawing.Point(160, 16)
        Me.Txt1.Name = "Txt1"
        Me.Txt1.Size = New System.Drawing.Size(192, 20)
        Me.Txt1.TabIndex = 14
        Me.Txt1.Text = ""
        Me.Txt1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt1.Visible = False
        '
        'LblTaken
        '
        Me.LblTaken.Location = New System.Drawing.Point(8, 0)
        Me.LblTaken.Name = "LblTaken"
        Me.LblTaken.Size = New System.Drawing.Size(104, 16)
        Me.LblTaken.TabIndex = 12
        Me.LblTaken.Text = "to take entity from:"
        '
        'LblIf
        '
        Me.LblIf.Location = New System.Drawing.Point(120, 16)
        Me.LblIf.Name = "LblIf"
        Me.LblIf.Size = New System.Drawing.Size(40, 16)
        Me.LblIf.TabIndex = 23
        Me.LblIf.Text = "if"
        '
        'LblElse
        '
        Me.LblElse.Location = New System.Drawing.Point(120, 40)
        Me.LblElse.Name = "LblElse"
        Me.LblElse.Size = New System.Drawing.Size(40, 16)
        Me.LblElse.TabIndex = 24
        Me.LblElse.Text = "else"
        Me.LblElse.Visible = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(168, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(184, 16)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "if the following condition is satisfied:"
        '
        'LblExplain
        '
        Me.LblExplain.Location = New System.Drawing.Point(8, 80)
        Me.LblExplain.Name = "LblExplain"
        Me.LblExplain.Size = New System.Drawing.Size(408, 48)
        Me.LblExplain.TabIndex = 28
        Me.LblExplain.Text = "It is possible to change the order in which the delays are listed. Enter the desir" & _
            "ed order below. For example, ""3,1,2"" says the present 3rd delay will be the firs" & _
            "t (with ""if""), 1st will be listed after it (with ""else if"" and 2nd will be the l" & _
            "ast (with ""else""). The desired order is:"
        '
        'TxtReorder
        '
        Me.TxtReorder.Location = New System.Drawing.Point(8, 136)
        Me.TxtReorder.Name = "TxtReorder"
        Me.TxtReorder.Size = New System.Drawing.Size(280, 20)
        Me.TxtReorder.TabIndex = 29
        Me.TxtReorder.Text = ""
        '
        'BtnReorder
        '
        Me.BtnReorder.Location = New System.Drawing.Point(296, 136)
        Me.BtnReorder.Name = "BtnReorder"
        Me.BtnReorder.Size = New System.Drawing.Size(112, 24)
        Me.BtnReorder.TabIndex = 30
        Me.BtnReorder.Text = "Reorder the delays"
        '
        'BtnExBuild
        '
        Me.BtnExBuild.Location = New System.Drawing.Point(160, 48)
        Me.BtnExBuild.Name = "BtnExBuild"
        Me.BtnExBuild.Size = New System.Drawing.Size(248, 24)
        Me.BtnExBuild.TabIndex = 31
        Me.BtnExBuild.Text = "Use expression builder for the marked codition"
        '
        'GrpMark
        '
        Me.GrpMark.Controls.AddRange(New System.Windows.Forms.Control() {Me.Rbtn1})
        Me.GrpMark.Location = New System.Drawing.Point(360, 0)
        Me.GrpMark.Name = "GrpMark"
        Me.GrpMark.Size = New System.Drawing.Size(48, 48)
        Me.GrpMark.TabIndex = 32
        Me.GrpMark.TabStop = False
        Me.GrpMark.Text = "Mark"
        '
        'Rbtn1
        '
        Me.Rbtn1.Location = New System.Drawing.Point(8, 16)
        Me.Rbtn1.Name = "Rbtn1"
        Me.Rbtn1.Size = New System.Drawing.Size(32, 16)
        Me.Rbtn1.TabIndex = 0
        Me.Rbtn1.Visible = False
        '
        'btnAnnotate
        '
        Me.btnAnnotate.Location = New System.Drawing.Point(226, 168)
        Me.btnAnnotate.Name = "btnAnnotate"
        Me.btnAnnotate.Size = New System.Drawing.Size(72, 24)
        Me.btnAnnotate.TabIndex = 33
        Me.btnAnnotate.Text = "Annotate"
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(117, 168)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(72, 24)
        Me.btnHelp.TabIndex = 34
        Me.btnHelp.Text = "Help"
        '
        'ConditionForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(416, 197)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnHelp, Me.btnAnnotate, Me.GrpMark, Me.BtnExBuild, Me.BtnReorder, Me.TxtReorder, Me.LblExplain, Me.Label4, Me.LblElse, Me.LblIf, Me.BtnClose, Me.BtnApply, Me.Lbl2, Me.Lbl1, Me.Txt1, Me.LblTaken})
        Me.Name = "ConditionForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Define Conditions for Choice of Delay"
        Me.GrpMark.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LblIf As System.Windows.Forms.Label
    Friend WithEvents btnAnnotate As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BtnExBuild As System.Windows.Forms.Button
    Friend WithEvents BtnApply As System.Windows.Forms.Button
    Friend WithEvents Lbl2 As System.Windows.Forms.Label
    Friend WithEvents Lbl1 As System.Windows.Forms.Label
    Friend WithEvents Txt1 As System.Windows.Forms.TextBox
    Friend WithEvents BtnReorder As System.Windows.Forms.Button
    Friend WithEvents LblTaken As System.Windows.Forms.Label
    Friend WithEvents Rbtn1 As System.Windows.Forms.RadioButton
    Friend WithEvents LblElse As System.Windows.Forms.Label
    Friend WithEvents LblExplain As System.Windows.Forms.Label
    Friend WithEvents TxtReorder As System.Windows.Forms.TextBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents GrpMark As System.Windows.Forms.GroupBox

End Class
