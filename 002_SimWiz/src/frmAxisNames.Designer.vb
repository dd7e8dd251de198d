Option Strict Off
Option Explicit On
Partial Class frmAxisNames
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
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents txtYname As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtXname As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtXname = New System.Windows.Forms.TextBox
        Me.txtYname = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "X axis:"
        '
        'txtXname
        '
        Me.txtXname.Location = New System.Drawing.Point(48, 16)
        Me.txtXname.Name = "txtXname"
        Me.txtXname.Size = New System.Drawing.Size(248, 20)
        Me.txtXname.TabIndex = 1
        Me.txtXname.Text = ""
        '
        'txtYname
        '
        Me.txtYname.Location = New System.Drawing.Point(48, 40)
        Me.txtYname.Name = "txtYname"
        Me.txtYname.Size = New System.Drawing.Size(248, 20)
        Me.txtYname.TabIndex = 3
        Me.txtYname.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Y axis:"
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(8, 72)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(56, 24)
        Me.btnApply.TabIndex = 4
        Me.btnApply.Text = "Apply"
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(124, 72)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(56, 24)
        Me.btnReset.TabIndex = 5
        Me.btnReset.Text = "Reset"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(240, 72)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(56, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'frmAxisNames
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(304, 102)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnCancel, Me.btnReset, Me.btnApply, Me.txtYname, Me.Label2, Me.txtXname, Me.Label1})
        Me.Name = "frmAxisNames"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Titles of Axes"
        Me.ResumeLayout(False)

    End Sub

End Class
