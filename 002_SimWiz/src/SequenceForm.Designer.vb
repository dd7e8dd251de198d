<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SequenceForm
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.SequencesRB = New System.Windows.Forms.RadioButton
        Me.OneRB = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.EntityListBox = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.DelayTextBox = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.SequenceTextBox = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.SequencesRB, Me.OneRB})
        Me.GroupBox1.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(256, 56)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sequences of passing through delays"
        '
        'SequencesRB
        '
        Me.SequencesRB.Location = New System.Drawing.Point(8, 32)
        Me.SequencesRB.Name = "SequencesRB"
        Me.SequencesRB.Size = New System.Drawing.Size(184, 16)
        Me.SequencesRB.TabIndex = 1
        Me.SequencesRB.Text = "Sequences for each entity types"
        '
        'OneRB
        '
        Me.OneRB.Checked = True
        Me.OneRB.Location = New System.Drawing.Point(8, 16)
        Me.OneRB.Name = "OneRB"
        Me.OneRB.Size = New System.Drawing.Size(176, 16)
        Me.OneRB.TabIndex = 0
        Me.OneRB.TabStop = True
        Me.OneRB.Text = "One sequence for each entity"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Delays:"
        '
        'EntityListBox
        '
        Me.EntityListBox.Enabled = False
        Me.EntityListBox.Location = New System.Drawing.Point(160, 72)
        Me.EntityListBox.Name = "EntityListBox"
        Me.EntityListBox.Size = New System.Drawing.Size(104, 108)
        Me.EntityListBox.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(160, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Select entity:"
        '
        'DelayTextBox
        '
        Me.DelayTextBox.Location = New System.Drawing.Point(8, 72)
        Me.DelayTextBox.Multiline = True
        Me.DelayTextBox.Name = "DelayTextBox"
        Me.DelayTextBox.ReadOnly = True
        Me.DelayTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DelayTextBox.Size = New System.Drawing.Size(144, 112)
        Me.DelayTextBox.TabIndex = 6
        Me.DelayTextBox.Text = "TextBox1"
        Me.DelayTextBox.WordWrap = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 184)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(256, 80)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Enter below the indeces of the delays in the order of passing through them, separ" & _
        "ated by commas. Passing through in only one of several alternative delays is ind" & _
        "icated by brackets. For example        ""3,(7,2),6"" means the sequence is 3 t" & _
        "hen 7, then 6. If 7 is busy 2 may be an alternative to 7."
        '
        'SequenceTextBox
        '
        Me.SequenceTextBox.Location = New System.Drawing.Point(8, 264)
        Me.SequenceTextBox.Multiline = True
        Me.SequenceTextBox.Name = "SequenceTextBox"
        Me.SequenceTextBox.Size = New System.Drawing.Size(256, 32)
        Me.SequenceTextBox.TabIndex = 8
        Me.SequenceTextBox.Text = "1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(8, 304)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 24)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "Apply"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(184, 304)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 24)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(96, 304)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(80, 24)
        Me.btnHelp.TabIndex = 11
        Me.btnHelp.Text = "Help"
        '
        'SequenceForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(272, 333)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnHelp, Me.Button2, Me.Button1, Me.SequenceTextBox, Me.Label3, Me.DelayTextBox, Me.Label2, Me.EntityListBox, Me.Label1, Me.GroupBox1})
        Me.Name = "SequenceForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Sequence Definition"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DelayTextBox As System.Windows.Forms.TextBox
    Friend WithEvents EntityListBox As System.Windows.Forms.ListBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SequenceTextBox As System.Windows.Forms.TextBox
    Friend WithEvents OneRB As System.Windows.Forms.RadioButton
    Friend WithEvents SequencesRB As System.Windows.Forms.RadioButton
    Friend WithEvents btnHelp As System.Windows.Forms.Button
End Class
