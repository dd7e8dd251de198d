Partial Public Class RemoveFrm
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
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RbtnFirst As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnLast As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnSatisfier As System.Windows.Forms.RadioButton
    Friend WithEvents lblExprCond As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RbtnMaxer As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnMiner As System.Windows.Forms.RadioButton
    Friend WithEvents BtnExprBuild As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents BtnApply As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.lblExprCond = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.BtnExprBuild = New System.Windows.Forms.Button()
        Me.BtnApply = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.rbtnSatisfier = New System.Windows.Forms.RadioButton()
        Me.RbtnMiner = New System.Windows.Forms.RadioButton()
        Me.RbtnMaxer = New System.Windows.Forms.RadioButton()
        Me.RbtnLast = New System.Windows.Forms.RadioButton()
        Me.RbtnFirst = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select the delay from which to remove:"
        '
        'ListBox1
        '
        Me.ListBox1.Location = New System.Drawing.Point(8, 32)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(128, 95)
        Me.ListBox1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(144, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 32)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "After removal the entity is placed to:"
        '
        'ListBox2
        '
        Me.ListBox2.Location = New System.Drawing.Point(144, 32)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(128, 95)
        Me.ListBox2.TabIndex = 3
        '
        'lblExprCond
        '
        Me.lblExprCond.Location = New System.Drawing.Point(8, 204)
        Me.lblExprCond.Name = "lblExprCond"
        Me.lblExprCond.Size = New System.Drawing.Size(256, 44)
        Me.lblExprCond.TabIndex = 4
        Me.lblExprCond.Text = "the expession:"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(88, 200)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(184, 20)
        Me.TextBox1.TabIndex = 5
        Me.TextBox1.Text = ""
        '
        'BtnExprBuild
        '
        Me.BtnExprBuild.Location = New System.Drawing.Point(136, 224)
        Me.BtnExprBuild.Name = "BtnExprBuild"
        Me.BtnExprBuild.Size = New System.Drawing.Size(136, 24)
        Me.BtnExprBuild.TabIndex = 6
        Me.BtnExprBuild.Text = "Use Expression Builder"
        '
        'BtnApply
        '
        Me.BtnApply.Location = New System.Drawing.Point(8, 256)
        Me.BtnApply.Name = "BtnApply"
        Me.BtnApply.Size = New System.Drawing.Size(104, 24)
        Me.BtnApply.TabIndex = 11
        Me.BtnApply.Text = "Continue..."
        '
        'BtnClose
        '
        Me.BtnClose.Location = New System.Drawing.Point(168, 256)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(104, 24)
        Me.BtnClose.TabIndex = 10
        Me.BtnClose.Text = "Close"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label4, Me.rbtnSatisfier, Me.RbtnMiner, Me.RbtnMaxer, Me.RbtnLast, Me.RbtnFirst})
        Me.GroupBox1.Location = New System.Drawing.Point(8, 136)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(264, 56)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "The place of the removed entity in left delay is"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(168, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "first that:"
        '
        'rbtnSatisfier
        '
        Me.rbtnSatisfier.Location = New System.Drawing.Point(168, 32)
        Me.rbtnSatisfier.Name = "rbtnSatisfier"
        Me.rbtnSatisfier.Size = New System.Drawing.Size(64, 16)
        Me.rbtnSatisfier.TabIndex = 4
        Me.rbtnSatisfier.Text = "satisfies"
        '
        'RbtnMiner
        '
        Me.RbtnMiner.Location = New System.Drawing.Point(88, 32)
        Me.RbtnMiner.Name = "RbtnMiner"
        Me.RbtnMiner.Size = New System.Drawing.Size(80, 16)
        Me.RbtnMiner.TabIndex = 3
        Me.RbtnMiner.Text = "minimizes"
        '
        'RbtnMaxer
        '
        Me.RbtnMaxer.Location = New System.Drawing.Point(8, 32)
        Me.RbtnMaxer.Name = "RbtnMaxer"
        Me.RbtnMaxer.Size = New System.Drawing.Size(80, 16)
        Me.RbtnMaxer.TabIndex = 2
        Me.RbtnMaxer.Text = "maximizes"
        '
        'RbtnLast
        '
        Me.RbtnLast.Location = New System.Drawing.Point(88, 16)
        Me.RbtnLast.Name = "RbtnLast"
        Me.RbtnLast.Size = New System.Drawing.Size(40, 16)
        Me.RbtnLast.TabIndex = 1
        Me.RbtnLast.Text = "last"
        '
        'RbtnFirst
        '
        Me.RbtnFirst.Checked = True
        Me.RbtnFirst.Location = New System.Drawing.Point(8, 16)
        Me.RbtnFirst.Name = "RbtnFirst"
        Me.RbtnFirst.Size = New System.Drawing.Size(40, 16)
        Me.RbtnFirst.TabIndex = 0
        Me.RbtnFirst.TabStop = True
        Me.RbtnFirst.Text = "first"
        '
        'RemoveFrm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(280, 286)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox1, Me.BtnApply, Me.BtnClose, Me.BtnExprBuild, Me.TextBox1, Me.lblExprCond, Me.ListBox2, Me.Label2, Me.ListBox1, Me.Label1})
        Me.Name = "RemoveFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Remove an entity"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
