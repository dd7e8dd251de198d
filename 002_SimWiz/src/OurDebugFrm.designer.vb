<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OurDebugFrm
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtTraceFinish = New System.Windows.Forms.TextBox
        Me.TxtTraceSart = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chbxEvents = New System.Windows.Forms.CheckBox
        Me.chbxVars = New System.Windows.Forms.CheckBox
        Me.chbxResources = New System.Windows.Forms.CheckBox
        Me.chbxDelays = New System.Windows.Forms.CheckBox
        Me.chbxEntityPath = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.TxtTraceFinish, Me.TxtTraceSart, Me.Label2})
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 40)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Period to trace (in time units):"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "from:"
        '
        'TxtTraceFinish
        '
        Me.TxtTraceFinish.Location = New System.Drawing.Point(176, 16)
        Me.TxtTraceFinish.Name = "TxtTraceFinish"
        Me.TxtTraceFinish.Size = New System.Drawing.Size(56, 20)
        Me.TxtTraceFinish.TabIndex = 4
        Me.TxtTraceFinish.Text = "999999"
        Me.TxtTraceFinish.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtTraceSart
        '
        Me.TxtTraceSart.Location = New System.Drawing.Point(40, 16)
        Me.TxtTraceSart.Name = "TxtTraceSart"
        Me.TxtTraceSart.Size = New System.Drawing.Size(56, 20)
        Me.TxtTraceSart.TabIndex = 3
        Me.TxtTraceSart.Text = "0"
        Me.TxtTraceSart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(152, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "to:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.AddRange(New System.Windows.Forms.Control() {Me.chbxEvents, Me.chbxVars, Me.chbxResources, Me.chbxDelays, Me.chbxEntityPath})
        Me.GroupBox3.Location = New System.Drawing.Point(8, 56)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(240, 104)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Trace:"
        '
        'chbxEvents
        '
        Me.chbxEvents.Location = New System.Drawing.Point(8, 16)
        Me.chbxEvents.Name = "chbxEvents"
        Me.chbxEvents.Size = New System.Drawing.Size(216, 16)
        Me.chbxEvents.TabIndex = 14
        Me.chbxEvents.Text = "Events: crosses of delay boundaries "
        '
        'chbxVars
        '
        Me.chbxVars.Location = New System.Drawing.Point(8, 80)
        Me.chbxVars.Name = "chbxVars"
        Me.chbxVars.Size = New System.Drawing.Size(216, 16)
        Me.chbxVars.TabIndex = 3
        Me.chbxVars.Text = "Values of variables"
        '
        'chbxResources
        '
        Me.chbxResources.Location = New System.Drawing.Point(8, 64)
        Me.chbxResources.Name = "chbxResources"
        Me.chbxResources.Size = New System.Drawing.Size(216, 16)
        Me.chbxResources.TabIndex = 2
        Me.chbxResources.Text = "Amount of used resources"
        '
        'chbxDelays
        '
        Me.chbxDelays.Location = New System.Drawing.Point(8, 48)
        Me.chbxDelays.Name = "chbxDelays"
        Me.chbxDelays.Size = New System.Drawing.Size(216, 16)
        Me.chbxDelays.TabIndex = 1
        Me.chbxDelays.Text = "Number of entities in delays"
        '
        'chbxEntityPath
        '
        Me.chbxEntityPath.Location = New System.Drawing.Point(8, 32)
        Me.chbxEntityPath.Name = "chbxEntityPath"
        Me.chbxEntityPath.Size = New System.Drawing.Size(216, 16)
        Me.chbxEntityPath.TabIndex = 0
        Me.chbxEntityPath.Text = "Non-zero times of entities in delays"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(184, 168)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(64, 24)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "Cancel"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(8, 168)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(64, 24)
        Me.Button2.TabIndex = 11
        Me.Button2.Text = "Apply"
        '
        'OurDebugFrm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(256, 198)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button2, Me.Button1, Me.GroupBox3, Me.GroupBox1})
        Me.Name = "OurDebugFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Trace Options"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents chbxEntityPath As System.Windows.Forms.CheckBox
    Friend WithEvents chbxDelays As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chbxResources As System.Windows.Forms.CheckBox
    Friend WithEvents chbxVars As System.Windows.Forms.CheckBox
    Friend WithEvents chbxEvents As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtTraceFinish As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TxtTraceSart As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
