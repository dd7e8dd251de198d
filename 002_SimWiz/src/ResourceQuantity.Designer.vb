<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ResourceQuantity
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
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Lbl1lines = New System.Windows.Forms.Label
        Me.txtBxRes1 = New System.Windows.Forms.TextBox
        Me.LblRes1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.BtnClose = New System.Windows.Forms.Button
        Me.txtDuration = New System.Windows.Forms.TextBox
        Me.BtnDuration = New System.Windows.Forms.Button
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.BtnFile = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.BtnCloseNoSave = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.ChBx1 = New System.Windows.Forms.CheckBox
        Me.grpFile = New System.Windows.Forms.GroupBox
        Me.rbtnRewind = New System.Windows.Forms.RadioButton
        Me.rbtnStop = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbtnFile = New System.Windows.Forms.RadioButton
        Me.rbtExpression = New System.Windows.Forms.RadioButton
        Me.btnHelp = New System.Windows.Forms.Button
        Me.grpFile.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lbl1lines
        '
        Me.Lbl1lines.Location = New System.Drawing.Point(8, 184)
        Me.Lbl1lines.Name = "Lbl1lines"
        Me.Lbl1lines.Size = New System.Drawing.Size(224, 24)
        Me.Lbl1lines.TabIndex = 0
        Me.Lbl1lines.Text = "In Process1 for processing a single entity we need - "
        '
        'txtBxRes1
        '
        Me.txtBxRes1.Location = New System.Drawing.Point(184, 232)
        Me.txtBxRes1.Name = "txtBxRes1"
        Me.txtBxRes1.Size = New System.Drawing.Size(56, 20)
        Me.txtBxRes1.TabIndex = 1
        Me.txtBxRes1.Text = "1"
        Me.txtBxRes1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblRes1
        '
        Me.LblRes1.Location = New System.Drawing.Point(8, 232)
        Me.LblRes1.Name = "LblRes1"
        Me.LblRes1.Size = New System.Drawing.Size(168, 16)
        Me.LblRes1.TabIndex = 2
        Me.LblRes1.Text = "Resource1"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 216)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "from resource:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(192, 216)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "quantity:"
        '
        'BtnClose
        '
        Me.BtnClose.Location = New System.Drawing.Point(8, 256)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(56, 24)
        Me.BtnClose.TabIndex = 5
        Me.BtnClose.Text = "Apply"
        '
        'txtDuration
        '
        Me.txtDuration.Location = New System.Drawing.Point(8, 56)
        Me.txtDuration.Name = "txtDuration"
        Me.txtDuration.Size = New System.Drawing.Size(152, 20)
        Me.txtDuration.TabIndex = 7
        Me.txtDuration.Text = "1"
        Me.txtDuration.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BtnDuration
        '
        Me.BtnDuration.Location = New System.Drawing.Point(168, 56)
        Me.BtnDuration.Name = "BtnDuration"
        Me.BtnDuration.Size = New System.Drawing.Size(120, 24)
        Me.BtnDuration.TabIndex = 8
        Me.BtnDuration.Text = "Expression Builder..."
        '
        'txtFile
        '
        Me.txtFile.Enabled = False
        Me.txtFile.Location = New System.Drawing.Point(8, 88)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(200, 20)
        Me.txtFile.TabIndex = 10
        Me.txtFile.Text = "Enter here the file name"
        '
        'BtnFile
        '
        Me.BtnFile.Enabled = False
        Me.BtnFile.Location = New System.Drawing.Point(216, 88)
        Me.BtnFile.Name = "BtnFile"
        Me.BtnFile.Size = New System.Drawing.Size(72, 24)
        Me.BtnFile.TabIndex = 11
        Me.BtnFile.Text = "Browse..."
        '
        'BtnCloseNoSave
        '
        Me.BtnCloseNoSave.Location = New System.Drawing.Point(232, 256)
        Me.BtnCloseNoSave.Name = "BtnCloseNoSave"
        Me.BtnCloseNoSave.Size = New System.Drawing.Size(56, 24)
        Me.BtnCloseNoSave.TabIndex = 12
        Me.BtnCloseNoSave.Text = "Close"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(240, 184)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 24)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Release at End"
        '
        'ChBx1
        '
        Me.ChBx1.Checked = True
        Me.ChBx1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChBx1.Location = New System.Drawing.Point(264, 232)
        Me.ChBx1.Name = "ChBx1"
        Me.ChBx1.Size = New System.Drawing.Size(24, 16)
        Me.ChBx1.TabIndex = 14
        '
        'grpFile
        '
        Me.grpFile.Controls.AddRange(New System.Windows.Forms.Control() {Me.rbtnRewind, Me.rbtnStop})
        Me.grpFile.Enabled = False
        Me.grpFile.Location = New System.Drawing.Point(8, 112)
        Me.grpFile.Name = "grpFile"
        Me.grpFile.Size = New System.Drawing.Size(152, 64)
        Me.grpFile.TabIndex = 15
        Me.grpFile.TabStop = False
        Me.grpFile.Text = "On end of file:"
        '
        'rbtnRewind
        '
        Me.rbtnRewind.Location = New System.Drawing.Point(8, 40)
        Me.rbtnRewind.Name = "rbtnRewind"
        Me.rbtnRewind.Size = New System.Drawing.Size(136, 16)
        Me.rbtnRewind.TabIndex = 1
        Me.rbtnRewind.Text = "reread data from start"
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
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(168, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 64)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Time  file is supposed to contain only the processing times. Each line must have " & _
            "exactly one number."
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.rbtnFile, Me.rbtExpression})
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(280, 40)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Duration of processing"
        '
        'rbtnFile
        '
        Me.rbtnFile.Location = New System.Drawing.Point(160, 16)
        Me.rbtnFile.Name = "rbtnFile"
        Me.rbtnFile.Size = New System.Drawing.Size(112, 16)
        Me.rbtnFile.TabIndex = 1
        Me.rbtnFile.Text = "is read from a file"
        '
        'rbtExpression
        '
        Me.rbtExpression.Checked = True
        Me.rbtExpression.Location = New System.Drawing.Point(8, 16)
        Me.rbtExpression.Name = "rbtExpression"
        Me.rbtExpression.Size = New System.Drawing.Size(152, 16)
        Me.rbtExpression.TabIndex = 0
        Me.rbtExpression.TabStop = True
        Me.rbtExpression.Text = "is given by an expression"
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(120, 256)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(56, 24)
        Me.btnHelp.TabIndex = 18
        Me.btnHelp.Text = "Help"
        '
        'ResourceQuantity
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(296, 286)
        Me.ControlBox = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnHelp, Me.GroupBox2, Me.Label6, Me.grpFile, Me.ChBx1, Me.Label5, Me.BtnCloseNoSave, Me.BtnFile, Me.txtFile, Me.BtnClose, Me.Label4, Me.Label3, Me.LblRes1, Me.txtBxRes1, Me.Lbl1lines, Me.txtDuration, Me.BtnDuration})
        Me.Name = "ResourceQuantity"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Quantities and Times"
        Me.grpFile.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents ChBx1 As System.Windows.Forms.CheckBox
    Friend WithEvents BtnDuration As System.Windows.Forms.Button
    Friend WithEvents txtBxRes1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents BtnFile As System.Windows.Forms.Button
    Friend WithEvents grpFile As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BtnCloseNoSave As System.Windows.Forms.Button
    Friend WithEvents LblRes1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents rbtnStop As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents rbtnRewind As System.Windows.Forms.RadioButton
    Friend WithEvents Lbl1lines As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents rbtExpression As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnFile As System.Windows.Forms.RadioButton
    Friend WithEvents txtDuration As System.Windows.Forms.TextBox
End Class
