Partial Public Class RouteByEntityFrm
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents DelayTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SequenceTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents EntityTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.SequenceTextBox = New System.Windows.Forms.TextBox
        Me.DelayTextBox = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.EntityTextBox = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(200, 216)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 24)
        Me.Button2.TabIndex = 18
        Me.Button2.Text = "Close"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(18, 216)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 24)
        Me.Button1.TabIndex = 17
        Me.Button1.Text = "Apply"
        '
        'SequenceTextBox
        '
        Me.SequenceTextBox.Location = New System.Drawing.Point(18, 184)
        Me.SequenceTextBox.Multiline = True
        Me.SequenceTextBox.Name = "SequenceTextBox"
        Me.SequenceTextBox.Size = New System.Drawing.Size(262, 24)
        Me.SequenceTextBox.TabIndex = 16
        Me.SequenceTextBox.Text = "1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2"
        '
        'DelayTextBox
        '
        Me.DelayTextBox.Location = New System.Drawing.Point(18, 16)
        Me.DelayTextBox.Multiline = True
        Me.DelayTextBox.Name = "DelayTextBox"
        Me.DelayTextBox.ReadOnly = True
        Me.DelayTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DelayTextBox.Size = New System.Drawing.Size(126, 112)
        Me.DelayTextBox.TabIndex = 14
        Me.DelayTextBox.Text = "TextBox1"
        Me.DelayTextBox.WordWrap = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(152, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Entity types:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(18, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Delays:"
        '
        'EntityTextBox
        '
        Me.EntityTextBox.Location = New System.Drawing.Point(152, 16)
        Me.EntityTextBox.Multiline = True
        Me.EntityTextBox.Name = "EntityTextBox"
        Me.EntityTextBox.ReadOnly = True
        Me.EntityTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.EntityTextBox.Size = New System.Drawing.Size(126, 112)
        Me.EntityTextBox.TabIndex = 19
        Me.EntityTextBox.Text = "TextBox1"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(18, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(256, 56)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "List entity indeces below separated by commas. For example, if 1st type goes to 3r" & _
        "d delay, 2nd type to 1st delay and 3rd type to 2nd delay, the list is ""2,3,1"""
        '
        'RouteByEntityFrm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 245)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.EntityTextBox, Me.Button2, Me.Button1, Me.SequenceTextBox, Me.Label3, Me.DelayTextBox, Me.Label2, Me.Label1})
        Me.Name = "RouteByEntityFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Route by Entity Types"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
