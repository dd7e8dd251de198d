Partial Class ExpressionBuilder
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
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.Label1 = New System.Windows.Forms.Label
        Me.attrL1 = New System.Windows.Forms.Label
        Me.attrT1 = New System.Windows.Forms.TextBox
        Me.attrL2 = New System.Windows.Forms.Label
        Me.attrT2 = New System.Windows.Forms.TextBox
        Me.attrL3 = New System.Windows.Forms.Label
        Me.attrT3 = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Bok = New System.Windows.Forms.Button
        Me.BinsertFunction = New System.Windows.Forms.Button
        Me.attrL0 = New System.Windows.Forms.Label
        Me.expLab = New System.Windows.Forms.Label
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.ImageIndex = -1
        Me.TreeView1.Location = New System.Drawing.Point(8, 16)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Random Distributions", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Beta"), New System.Windows.Forms.TreeNode("Empiric continous"), New System.Windows.Forms.TreeNode("Empiric discrete"), New System.Windows.Forms.TreeNode("Erlang"), New System.Windows.Forms.TreeNode("Exponential"), New System.Windows.Forms.TreeNode("Gamma"), New System.Windows.Forms.TreeNode("Lognormal"), New System.Windows.Forms.TreeNode("Normal"), New System.Windows.Forms.TreeNode("Poisson"), New System.Windows.Forms.TreeNode("Triangular"), New System.Windows.Forms.TreeNode("Uniform"), New System.Windows.Forms.TreeNode("Weibull")}), New System.Windows.Forms.TreeNode("Mathematical Functions", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Absolute Value"), New System.Windows.Forms.TreeNode("Truncate"), New System.Windows.Forms.TreeNode("Reminder"), New System.Windows.Forms.TreeNode("Round"), New System.Windows.Forms.TreeNode("Exponentiate"), New System.Windows.Forms.TreeNode("Minimum"), New System.Windows.Forms.TreeNode("Maximum"), New System.Windows.Forms.TreeNode("Natural Logarithm"), New System.Windows.Forms.TreeNode("Square Root"), New System.Windows.Forms.TreeNode("Index of minimal value"), New System.Windows.Forms.TreeNode("Index of maximal value")}), New System.Windows.Forms.TreeNode("Trigonometric Functions", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Arctangent"), New System.Windows.Forms.TreeNode("Cosine"), New System.Windows.Forms.TreeNode("Sine"), New System.Windows.Forms.TreeNode("Tangent")}), New System.Windows.Forms.TreeNode("Logical Functions", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Not"), New System.Windows.Forms.TreeNode("And"), New System.Windows.Forms.TreeNode("Or"), New System.Windows.Forms.TreeNode("If")}), New System.Windows.Forms.TreeNode("Current Quantities in Simulation", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Simulated time"), New System.Windows.Forms.TreeNode("Number of entities in a delay"), New System.Windows.Forms.TreeNode("Number of busy resources"), New System.Windows.Forms.TreeNode("Resource capacity"), New System.Windows.Forms.TreeNode("Rank of entity with minimal value"), New System.Windows.Forms.TreeNode("Rank of entity with maximal value"), New System.Windows.Forms.TreeNode("Position X of resource"), New System.Windows.Forms.TreeNode("Position Y of resource"), New System.Windows.Forms.TreeNode("Current delay"), New System.Windows.Forms.TreeNode("Current resource"), New System.Windows.Forms.TreeNode("Current entity type")}), New System.Windows.Forms.TreeNode("User Defined Objects", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Delays"), New System.Windows.Forms.TreeNode("Entity types"), New System.Windows.Forms.TreeNode("Resources"), New System.Windows.Forms.TreeNode("Attributes and Expressions"), New System.Windows.Forms.TreeNode("Statistic"), New System.Windows.Forms.TreeNode("Input File"), New System.Windows.Forms.TreeNode("Output File"), New System.Windows.Forms.TreeNode("Sum or Count")}), New System.Windows.Forms.TreeNode("Entities' Built-in Attributes", New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("Serial number"), New System.Windows.Forms.TreeNode("Job step"), New System.Windows.Forms.TreeNode("Time of entrance to the system"), New System.Windows.Forms.TreeNode("Time of entrance to current delay"), New System.Windows.Forms.TreeNode("Accumulated waiting time"), New System.Windows.Forms.TreeNode("Left-over time from latest process")})})
        Me.TreeView1.PathSeparator = "."
        Me.TreeView1.SelectedImageIndex = -1
        Me.TreeView1.Size = New System.Drawing.Size(232, 256)
        Me.TreeView1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Available Functions:"
        '
        'attrL1
        '
        Me.attrL1.Location = New System.Drawing.Point(248, 0)
        Me.attrL1.Name = "attrL1"
        Me.attrL1.Size = New System.Drawing.Size(160, 16)
        Me.attrL1.TabIndex = 2
        Me.attrL1.Text = "Maximum"
        '
        'attrT1
        '
        Me.attrT1.Location = New System.Drawing.Point(248, 16)
        Me.attrT1.Name = "attrT1"
        Me.attrT1.Size = New System.Drawing.Size(160, 20)
        Me.attrT1.TabIndex = 3
        Me.attrT1.Text = "1"
        Me.attrT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'attrL2
        '
        Me.attrL2.Location = New System.Drawing.Point(248, 40)
        Me.attrL2.Name = "attrL2"
        Me.attrL2.Size = New System.Drawing.Size(160, 16)
        Me.attrL2.TabIndex = 4
        Me.attrL2.Text = "Minimum"
        '
        'attrT2
        '
        Me.attrT2.Location = New System.Drawing.Point(248, 56)
        Me.attrT2.Name = "attrT2"
        Me.attrT2.Size = New System.Drawing.Size(160, 20)
        Me.attrT2.TabIndex = 5
        Me.attrT2.Text = "0"
        Me.attrT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'attrL3
        '
        Me.attrL3.Location = New System.Drawing.Point(248, 80)
        Me.attrL3.Name = "attrL3"
        Me.attrL3.Size = New System.Drawing.Size(160, 16)
        Me.attrL3.TabIndex = 6
        Me.attrL3.Text = "Alpha"
        '
        'attrT3
        '
        Me.attrT3.Location = New System.Drawing.Point(248, 96)
        Me.attrT3.Name = "attrT3"
        Me.attrT3.Size = New System.Drawing.Size(160, 20)
        Me.attrT3.TabIndex = 7
        Me.attrT3.Text = "2"
        Me.attrT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(8, 288)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(400, 64)
        Me.TextBox1.TabIndex = 22
        Me.TextBox1.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 272)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 16)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "The expression is:"
        '
        'Bok
        '
        Me.Bok.Location = New System.Drawing.Point(8, 360)
        Me.Bok.Name = "Bok"
        Me.Bok.Size = New System.Drawing.Size(56, 24)
        Me.Bok.TabIndex = 25
        Me.Bok.Text = "Apply"
        '
        'BinsertFunction
        '
        Me.BinsertFunction.Location = New System.Drawing.Point(72, 360)
        Me.BinsertFunction.Name = "BinsertFunction"
        Me.BinsertFunction.Size = New System.Drawing.Size(208, 24)
        Me.BinsertFunction.TabIndex = 27
        Me.BinsertFunction.Text = "Insert selected function to expression"
        '
        'attrL0
        '
        Me.attrL0.Location = New System.Drawing.Point(168, 0)
        Me.attrL0.Name = "attrL0"
        Me.attrL0.Size = New System.Drawing.Size(64, 16)
        Me.attrL0.TabIndex = 28
        Me.attrL0.Text = "Arguments:"
        '
        'expLab
        '
        Me.expLab.Location = New System.Drawing.Point(248, 112)
        Me.expLab.Name = "expLab"
        Me.expLab.Size = New System.Drawing.Size(160, 112)
        Me.expLab.TabIndex = 29
        Me.expLab.Text = "Push Apply only when all the expression is ready."
        '
        'ListBox1
        '
        Me.ListBox1.Location = New System.Drawing.Point(248, 16)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(160, 95)
        Me.ListBox1.TabIndex = 31
        Me.ListBox1.Visible = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(248, 224)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(168, 64)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Expressions may contain operators +, -, *(multiply), /, ^(exponentiate); compari" & _
        "sions <, >, <>(not equal), ==(equal), <=, >=; parnteses () and  functions"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(352, 360)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 24)
        Me.btnClose.TabIndex = 33
        Me.btnClose.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(288, 360)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(56, 24)
        Me.btnHelp.TabIndex = 34
        Me.btnHelp.Text = "Help"
        '
        'ExpressionBuilder
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(416, 390)
        Me.ControlBox = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnHelp, Me.btnClose, Me.Label3, Me.ListBox1, Me.expLab, Me.attrL0, Me.BinsertFunction, Me.Bok, Me.Label2, Me.TextBox1, Me.attrT3, Me.attrL3, Me.attrT2, Me.attrL2, Me.attrT1, Me.attrL1, Me.Label1, Me.TreeView1})
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ExpressionBuilder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Build an Expression:"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents attrL1 As System.Windows.Forms.Label
    Friend WithEvents attrL2 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents attrL3 As System.Windows.Forms.Label
    Friend WithEvents attrT1 As System.Windows.Forms.TextBox
    Friend WithEvents attrT2 As System.Windows.Forms.TextBox
    Friend WithEvents attrT3 As System.Windows.Forms.TextBox
    Friend WithEvents Bok As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents BinsertFunction As System.Windows.Forms.Button
    Friend WithEvents attrL0 As System.Windows.Forms.Label
    Friend WithEvents expLab As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
