Partial Class ListingFrm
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
    Friend WithEvents BtnApply As System.Windows.Forms.Button
    Friend WithEvents BtnEdit As System.Windows.Forms.Button
    Friend WithEvents BtnDown As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents BtnUp As System.Windows.Forms.Button
    Friend WithEvents BtnUnSelect As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents BtnDelete As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.BtnEdit = New System.Windows.Forms.Button()
        Me.BtnDown = New System.Windows.Forms.Button()
        Me.BtnUp = New System.Windows.Forms.Button()
        Me.BtnDelete = New System.Windows.Forms.Button()
        Me.BtnApply = New System.Windows.Forms.Button()
        Me.BtnUnSelect = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.HorizontalScrollbar = True
        Me.ListBox1.Location = New System.Drawing.Point(8, 8)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(400, 121)
        Me.ListBox1.TabIndex = 0
        '
        'BtnClose
        '
        Me.BtnClose.Location = New System.Drawing.Point(356, 136)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(48, 24)
        Me.BtnClose.TabIndex = 6
        Me.BtnClose.Text = "Close"
        '
        'BtnEdit
        '
        Me.BtnEdit.Location = New System.Drawing.Point(174, 136)
        Me.BtnEdit.Name = "BtnEdit"
        Me.BtnEdit.Size = New System.Drawing.Size(48, 24)
        Me.BtnEdit.TabIndex = 1
        Me.BtnEdit.Text = "Edit"
        '
        'BtnDown
        '
        Me.BtnDown.Location = New System.Drawing.Point(116, 136)
        Me.BtnDown.Name = "BtnDown"
        Me.BtnDown.Size = New System.Drawing.Size(48, 24)
        Me.BtnDown.TabIndex = 5
        Me.BtnDown.Text = "Down"
        '
        'BtnUp
        '
        Me.BtnUp.Location = New System.Drawing.Point(66, 136)
        Me.BtnUp.Name = "BtnUp"
        Me.BtnUp.Size = New System.Drawing.Size(40, 24)
        Me.BtnUp.TabIndex = 4
        Me.BtnUp.Text = "Up"
        '
        'BtnDelete
        '
        Me.BtnDelete.Location = New System.Drawing.Point(298, 136)
        Me.BtnDelete.Name = "BtnDelete"
        Me.BtnDelete.Size = New System.Drawing.Size(48, 24)
        Me.BtnDelete.TabIndex = 2
        Me.BtnDelete.Text = "Delete"
        '
        'BtnApply
        '
        Me.BtnApply.Location = New System.Drawing.Point(8, 136)
        Me.BtnApply.Name = "BtnApply"
        Me.BtnApply.Size = New System.Drawing.Size(48, 24)
        Me.BtnApply.TabIndex = 7
        Me.BtnApply.Text = "Apply"
        '
        'BtnUnSelect
        '
        Me.BtnUnSelect.Location = New System.Drawing.Point(232, 136)
        Me.BtnUnSelect.Name = "BtnUnSelect"
        Me.BtnUnSelect.Size = New System.Drawing.Size(56, 24)
        Me.BtnUnSelect.TabIndex = 8
        Me.BtnUnSelect.Text = "Unselect"
        '
        'ListingFrm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(416, 165)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.BtnUnSelect, Me.BtnApply, Me.BtnClose, Me.ListBox1, Me.BtnEdit, Me.BtnDown, Me.BtnUp, Me.BtnDelete})
        Me.Name = "ListingFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ListingFrm"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
