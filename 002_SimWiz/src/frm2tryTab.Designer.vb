Option Strict Off
Option Explicit On
Partial Class frm2tryTab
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
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Resource As System.Windows.Forms.TabPage
    Friend WithEvents Entity As System.Windows.Forms.TabPage
    Friend WithEvents Expressions As System.Windows.Forms.TabPage
    Friend WithEvents Other As System.Windows.Forms.TabPage
    Friend WithEvents btnDetails As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.Entity = New System.Windows.Forms.TabPage
        Me.Resource = New System.Windows.Forms.TabPage
        Me.Expressions = New System.Windows.Forms.TabPage
        Me.Other = New System.Windows.Forms.TabPage
        Me.btnDetails = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Entity, Me.Resource, Me.Expressions, Me.Other})
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(248, 152)
        Me.TabControl1.TabIndex = 0
        '
        'Entity
        '
        Me.Entity.AutoScroll = True
        Me.Entity.Location = New System.Drawing.Point(4, 22)
        Me.Entity.Name = "Entity"
        Me.Entity.Size = New System.Drawing.Size(240, 126)
        Me.Entity.TabIndex = 0
        Me.Entity.Text = "Entity types"
        '
        'Resource
        '
        Me.Resource.Location = New System.Drawing.Point(4, 22)
        Me.Resource.Name = "Resource"
        Me.Resource.Size = New System.Drawing.Size(240, 126)
        Me.Resource.TabIndex = 1
        Me.Resource.Text = "Resources"
        '
        'Expressions
        '
        Me.Expressions.Location = New System.Drawing.Point(4, 22)
        Me.Expressions.Name = "Expressions"
        Me.Expressions.Size = New System.Drawing.Size(240, 126)
        Me.Expressions.TabIndex = 2
        Me.Expressions.Text = "Expressions"
        '
        'Other
        '
        Me.Other.Location = New System.Drawing.Point(4, 22)
        Me.Other.Name = "Other"
        Me.Other.Size = New System.Drawing.Size(240, 126)
        Me.Other.TabIndex = 3
        Me.Other.Text = "Other"
        '
        'btnDetails
        '
        Me.btnDetails.Location = New System.Drawing.Point(0, 152)
        Me.btnDetails.Name = "btnDetails"
        Me.btnDetails.Size = New System.Drawing.Size(248, 24)
        Me.btnDetails.TabIndex = 1
        Me.btnDetails.Text = "Show details of selected item"
        '
        'frm2tryTab
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(248, 174)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnDetails, Me.TabControl1})
        Me.Name = "frm2tryTab"
        Me.Text = "More Objects"
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
