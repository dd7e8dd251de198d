<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BatchFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Overloads Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtBatchSize = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtAttribute = New System.Windows.Forms.TextBox
        Me.lblAttribute = New System.Windows.Forms.Label
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.chbxTemporary = New System.Windows.Forms.CheckBox
        Me.chbxByAttribute = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnBatchSize = New System.Windows.Forms.Button
        Me.btnAttribute = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtBatchSize
        '
        Me.txtBatchSize.Location = New System.Drawing.Point(8, 80)
        Me.txtBatchSize.Name = "txtBatchSize"
        Me.txtBatchSize.Size = New System.Drawing.Size(184, 20)
        Me.txtBatchSize.TabIndex = 2
        Me.txtBatchSize.Text = "2"
        Me.txtBatchSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(208, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Number of entities that a batch contain:"
        '
        'txtAttribute
        '
        Me.txtAttribute.Location = New System.Drawing.Point(8, 144)
        Me.txtAttribute.Name = "txtAttribute"
        Me.txtAttribute.Size = New System.Drawing.Size(184, 20)
        Me.txtAttribute.TabIndex = 4
        Me.txtAttribute.Text = ""
        Me.txtAttribute.Visible = False
        '
        'lblAttribute
        '
        Me.lblAttribute.Location = New System.Drawing.Point(8, 112)
        Me.lblAttribute.Name = "lblAttribute"
        Me.lblAttribute.Size = New System.Drawing.Size(224, 24)
        Me.lblAttribute.TabIndex = 5
        Me.lblAttribute.Text = "Attribute name that its value for all elements in the batch must be the same:"
        Me.lblAttribute.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.Items.AddRange(New Object() {"from the first entity", "from the last entity", "as the sum of of each entity in the batch", "as the product of each entity in the batch"})
        Me.ListBox1.Location = New System.Drawing.Point(80, 176)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(208, 56)
        Me.ListBox1.TabIndex = 6
        '
        'chbxTemporary
        '
        Me.chbxTemporary.Location = New System.Drawing.Point(8, 8)
        Me.chbxTemporary.Name = "chbxTemporary"
        Me.chbxTemporary.Size = New System.Drawing.Size(288, 16)
        Me.chbxTemporary.TabIndex = 7
        Me.chbxTemporary.Text = "The batch will be separated at a later stage"
        '
        'chbxByAttribute
        '
        Me.chbxByAttribute.Location = New System.Drawing.Point(8, 32)
        Me.chbxByAttribute.Name = "chbxByAttribute"
        Me.chbxByAttribute.Size = New System.Drawing.Size(288, 16)
        Me.chbxByAttribute.TabIndex = 8
        Me.chbxByAttribute.Text = "Entities in batch must have the same attribute value "
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 176)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 48)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "The attributes of tha batch will be taken"
        '
        'btnBatchSize
        '
        Me.btnBatchSize.Location = New System.Drawing.Point(216, 80)
        Me.btnBatchSize.Name = "btnBatchSize"
        Me.btnBatchSize.Size = New System.Drawing.Size(72, 20)
        Me.btnBatchSize.TabIndex = 10
        Me.btnBatchSize.Text = "Yes"
        '
        'btnAttribute
        '
        Me.btnAttribute.Location = New System.Drawing.Point(216, 144)
        Me.btnAttribute.Name = "btnAttribute"
        Me.btnAttribute.Size = New System.Drawing.Size(72, 20)
        Me.btnAttribute.TabIndex = 11
        Me.btnAttribute.Text = "Yes"
        Me.btnAttribute.Visible = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(216, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 24)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Use expression builder?"
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(8, 240)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(56, 24)
        Me.btnApply.TabIndex = 13
        Me.btnApply.Text = "Apply"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(232, 240)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 24)
        Me.btnClose.TabIndex = 14
        Me.btnClose.Text = "Close"
        '
        'BatchFrm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(296, 269)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnClose, Me.btnApply, Me.Label4, Me.btnAttribute, Me.btnBatchSize, Me.Label3, Me.chbxByAttribute, Me.chbxTemporary, Me.ListBox1, Me.lblAttribute, Me.txtAttribute, Me.Label1, Me.txtBatchSize})
        Me.Name = "BatchFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Batch formation"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtBatchSize As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAttribute As System.Windows.Forms.TextBox
    Friend WithEvents lblAttribute As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chbxTemporary As System.Windows.Forms.CheckBox
    Friend WithEvents chbxByAttribute As System.Windows.Forms.CheckBox
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnBatchSize As System.Windows.Forms.Button
    Friend WithEvents btnAttribute As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
End Class
