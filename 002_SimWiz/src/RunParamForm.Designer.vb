Partial Class RunParamForm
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
    Friend WithEvents TxtWarmUp As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtRepl As System.Windows.Forms.TextBox
    Friend WithEvents TxtRunL As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chbxDetailed As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TxtRunL = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtRepl = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtWarmUp = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.chbxDetailed = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'TxtRunL
        '
        Me.TxtRunL.Location = New System.Drawing.Point(8, 8)
        Me.TxtRunL.Name = "TxtRunL"
        Me.TxtRunL.Size = New System.Drawing.Size(64, 20)
        Me.TxtRunL.TabIndex = 1
        Me.TxtRunL.Text = "1000"
        Me.TxtRunL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(80, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "time units (= run length)"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(80, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(168, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "times (= number of replications)"
        '
        'TxtRepl
        '
        Me.TxtRepl.Location = New System.Drawing.Point(8, 32)
        Me.TxtRepl.Name = "TxtRepl"
        Me.TxtRepl.Size = New System.Drawing.Size(64, 20)
        Me.TxtRepl.TabIndex = 4
        Me.TxtRepl.Text = "1"
        Me.TxtRepl.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(200, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "throw away the observations of the first"
        '
        'TxtWarmUp
        '
        Me.TxtWarmUp.Location = New System.Drawing.Point(8, 72)
        Me.TxtWarmUp.Name = "TxtWarmUp"
        Me.TxtWarmUp.Size = New System.Drawing.Size(64, 20)
        Me.TxtWarmUp.TabIndex = 6
        Me.TxtWarmUp.Text = "0"
        Me.TxtWarmUp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(80, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 16)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "time units ( =warm-up)"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(8, 144)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(96, 24)
        Me.Button1.TabIndex = 8
        Me.Button1.Text = "Apply"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(128, 144)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(96, 24)
        Me.Button2.TabIndex = 9
        Me.Button2.Text = "Close"
        '
        'chbxDetailed
        '
        Me.chbxDetailed.Location = New System.Drawing.Point(8, 96)
        Me.chbxDetailed.Name = "chbxDetailed"
        Me.chbxDetailed.Size = New System.Drawing.Size(224, 40)
        Me.chbxDetailed.TabIndex = 10
        Me.chbxDetailed.Text = "Report results of each replication (Without checking here reports only the summar" & _
            "y results of all the replicaions)"
        '
        'RunParamForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(232, 182)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.chbxDetailed, Me.Button2, Me.Button1, Me.Label5, Me.TxtWarmUp, Me.Label4, Me.TxtRepl, Me.Label3, Me.Label2, Me.TxtRunL})
        Me.MaximizeBox = False
        Me.Name = "RunParamForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Run Options"
        Me.ResumeLayout(False)

    End Sub

End Class
