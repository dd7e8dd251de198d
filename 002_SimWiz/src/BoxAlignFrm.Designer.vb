Partial Public Class BoxAlignFrm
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
    Friend WithEvents lstAllDelays As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lst2beAligned As System.Windows.Forms.ListBox
    Friend WithEvents btn2Right As System.Windows.Forms.Button
    Friend WithEvents btn2Left As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblAlign As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnResize As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdioVertical As System.Windows.Forms.RadioButton
    Friend WithEvents radioHorizontal As System.Windows.Forms.RadioButton
    Friend WithEvents btnClear As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lstAllDelays = New System.Windows.Forms.ListBox
        Me.lst2beAligned = New System.Windows.Forms.ListBox
        Me.btn2Right = New System.Windows.Forms.Button
        Me.btn2Left = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblAlign = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnResize = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.radioHorizontal = New System.Windows.Forms.RadioButton
        Me.rdioVertical = New System.Windows.Forms.RadioButton
        Me.btnClear = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstAllDelays
        '
        Me.lstAllDelays.Location = New System.Drawing.Point(8, 24)
        Me.lstAllDelays.Name = "lstAllDelays"
        Me.lstAllDelays.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstAllDelays.Size = New System.Drawing.Size(112, 121)
        Me.lstAllDelays.TabIndex = 0
        '
        'lst2beAligned
        '
        Me.lst2beAligned.Location = New System.Drawing.Point(168, 24)
        Me.lst2beAligned.Name = "lst2beAligned"
        Me.lst2beAligned.Size = New System.Drawing.Size(112, 121)
        Me.lst2beAligned.TabIndex = 1
        '
        'btn2Right
        '
        Me.btn2Right.Location = New System.Drawing.Point(128, 48)
        Me.btn2Right.Name = "btn2Right"
        Me.btn2Right.Size = New System.Drawing.Size(32, 22)
        Me.btn2Right.TabIndex = 2
        Me.btn2Right.Text = "=>"
        '
        'btn2Left
        '
        Me.btn2Left.Location = New System.Drawing.Point(128, 80)
        Me.btn2Left.Name = "btn2Left"
        Me.btn2Left.Size = New System.Drawing.Size(32, 22)
        Me.btn2Left.TabIndex = 3
        Me.btn2Left.Text = "<="
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "From the following delays:"
        '
        'lblAlign
        '
        Me.lblAlign.Location = New System.Drawing.Point(168, 8)
        Me.lblAlign.Name = "lblAlign"
        Me.lblAlign.Size = New System.Drawing.Size(128, 16)
        Me.lblAlign.TabIndex = 5
        Me.lblAlign.Text = "Align only:"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(200, 232)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(80, 24)
        Me.btnExit.TabIndex = 10
        Me.btnExit.Text = "Exit"
        '
        'btnResize
        '
        Me.btnResize.Location = New System.Drawing.Point(8, 232)
        Me.btnResize.Name = "btnResize"
        Me.btnResize.Size = New System.Drawing.Size(80, 24)
        Me.btnResize.TabIndex = 8
        Me.btnResize.Text = "Do align"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 192)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(272, 32)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Select the delay on the right list to which all the other delays are aligned "
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.radioHorizontal, Me.rdioVertical})
        Me.GroupBox1.Location = New System.Drawing.Point(8, 152)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(272, 40)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Alignment is"
        '
        'radioHorizontal
        '
        Me.radioHorizontal.Location = New System.Drawing.Point(168, 16)
        Me.radioHorizontal.Name = "radioHorizontal"
        Me.radioHorizontal.Size = New System.Drawing.Size(72, 16)
        Me.radioHorizontal.TabIndex = 1
        Me.radioHorizontal.Text = "horizontal"
        '
        'rdioVertical
        '
        Me.rdioVertical.Checked = True
        Me.rdioVertical.Location = New System.Drawing.Point(8, 16)
        Me.rdioVertical.Name = "rdioVertical"
        Me.rdioVertical.Size = New System.Drawing.Size(112, 16)
        Me.rdioVertical.TabIndex = 0
        Me.rdioVertical.TabStop = True
        Me.rdioVertical.Text = "vertical to left"
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(96, 232)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 24)
        Me.btnClear.TabIndex = 13
        Me.btnClear.Text = "Clear right list"
        '
        'BoxAlignFrm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(288, 262)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnClear, Me.GroupBox1, Me.Label2, Me.btnExit, Me.btnResize, Me.lblAlign, Me.Label1, Me.btn2Left, Me.btn2Right, Me.lst2beAligned, Me.lstAllDelays})
        Me.Name = "BoxAlignFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Align Delay Boxes"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
