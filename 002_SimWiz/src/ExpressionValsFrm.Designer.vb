Partial Public Class ExpressionValsFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Private components As System.ComponentModel.IContainer

    Friend WithEvents BtnBuild As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents BtnApply As System.Windows.Forms.Button

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.BtnBuild = New System.Windows.Forms.Button
        Me.BtnApply = New System.Windows.Forms.Button
        Me.BtnClose = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'BtnBuild
        '
        Me.BtnBuild.Location = New System.Drawing.Point(72, 192)
        Me.BtnBuild.Name = "BtnBuild"
        Me.BtnBuild.Size = New System.Drawing.Size(120, 24)
        Me.BtnBuild.TabIndex = 7
        Me.BtnBuild.Text = "Build the expression"
        '
        'BtnApply
        '
        Me.BtnApply.Location = New System.Drawing.Point(8, 192)
        Me.BtnApply.Name = "BtnApply"
        Me.BtnApply.Size = New System.Drawing.Size(48, 24)
        Me.BtnApply.TabIndex = 9
        Me.BtnApply.Text = "Apply"
        '
        'BtnClose
        '
        Me.BtnClose.Location = New System.Drawing.Point(216, 192)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(48, 24)
        Me.BtnClose.TabIndex = 10
        Me.BtnClose.Text = "Close"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(208, 16)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Select an item for changing expression:"
        '
        'ListBox1
        '
        Me.ListBox1.HorizontalScrollbar = True
        Me.ListBox1.Location = New System.Drawing.Point(8, 24)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(256, 160)
        Me.ListBox1.TabIndex = 12
        '
        'ExpressionValsFrm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(272, 221)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ListBox1, Me.Label1, Me.BtnClose, Me.BtnApply, Me.BtnBuild})
        Me.MaximizeBox = False
        Me.Name = "ExpressionValsFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Set the expressions"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
