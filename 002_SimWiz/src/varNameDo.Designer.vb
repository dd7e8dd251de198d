Partial Public Class varNameDo
    Inherits System.Windows.Forms.Form
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents BtnApply As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Lbl2 As System.Windows.Forms.Label
    Friend WithEvents Lbl1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Txt1 As System.Windows.Forms.TextBox
    Friend WithEvents Btn1 As System.Windows.Forms.Button
    Friend WithEvents Btn2 As System.Windows.Forms.Button
    Friend WithEvents btnAnnotate As System.Windows.Forms.Button
    Friend WithEvents LblExp As System.Windows.Forms.Label
    Friend WithEvents rbtnVal As System.Windows.Forms.RadioButton
    Friend WithEvents Txt2 As System.Windows.Forms.TextBox
    Friend WithEvents rbtnCountTyp As System.Windows.Forms.RadioButton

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
        Me.Lbl1 = New System.Windows.Forms.Label
        Me.Txt1 = New System.Windows.Forms.TextBox
        Me.Btn1 = New System.Windows.Forms.Button
        Me.Lbl2 = New System.Windows.Forms.Label
        Me.Txt2 = New System.Windows.Forms.TextBox
        Me.Btn2 = New System.Windows.Forms.Button
        Me.LblExp = New System.Windows.Forms.Label
        Me.BtnApply = New System.Windows.Forms.Button
        Me.BtnClose = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.btnAnnotate = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbtnCountTyp = New System.Windows.Forms.RadioButton
        Me.rbtnVal = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lbl1
        '
        Me.Lbl1.Location = New System.Drawing.Point(0, 60)
        Me.Lbl1.Name = "Lbl1"
        Me.Lbl1.Size = New System.Drawing.Size(96, 16)
        Me.Lbl1.TabIndex = 0
        Me.Lbl1.Text = "Expression"
        '
        'Txt1
        '
        Me.Txt1.Location = New System.Drawing.Point(88, 56)
        Me.Txt1.Name = "Txt1"
        Me.Txt1.Size = New System.Drawing.Size(112, 20)
        Me.Txt1.TabIndex = 1
        Me.Txt1.Text = "1"
        Me.Txt1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Btn1
        '
        Me.Btn1.Location = New System.Drawing.Point(208, 56)
        Me.Btn1.Name = "Btn1"
        Me.Btn1.Size = New System.Drawing.Size(136, 24)
        Me.Btn1.TabIndex = 3
        Me.Btn1.Text = "Use Expression Builder"
        '
        'Lbl2
        '
        Me.Lbl2.Location = New System.Drawing.Point(0, 92)
        Me.Lbl2.Name = "Lbl2"
        Me.Lbl2.Size = New System.Drawing.Size(96, 16)
        Me.Lbl2.TabIndex = 4
        Me.Lbl2.Text = "Under name:"
        '
        'Txt2
        '
        Me.Txt2.Location = New System.Drawing.Point(88, 88)
        Me.Txt2.Name = "Txt2"
        Me.Txt2.Size = New System.Drawing.Size(112, 20)
        Me.Txt2.TabIndex = 5
        Me.Txt2.Text = ""
        '
        'Btn2
        '
        Me.Btn2.Location = New System.Drawing.Point(208, 88)
        Me.Btn2.Name = "Btn2"
        Me.Btn2.Size = New System.Drawing.Size(136, 24)
        Me.Btn2.TabIndex = 6
        Me.Btn2.Text = "Yes"
        '
        'LblExp
        '
        Me.LblExp.Location = New System.Drawing.Point(0, 128)
        Me.LblExp.Name = "LblExp"
        Me.LblExp.Size = New System.Drawing.Size(352, 48)
        Me.LblExp.TabIndex = 7
        Me.LblExp.Text = "Reads a value from the file and keeps it under value that can be either a variabl" & _
            "e or an attribute. Their names are available from the Expression Builder"
        '
        'BtnApply
        '
        Me.BtnApply.Location = New System.Drawing.Point(8, 176)
        Me.BtnApply.Name = "BtnApply"
        Me.BtnApply.Size = New System.Drawing.Size(104, 24)
        Me.BtnApply.TabIndex = 9
        Me.BtnApply.Text = "Continue..."
        '
        'BtnClose
        '
        Me.BtnClose.Location = New System.Drawing.Point(240, 176)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(104, 24)
        Me.BtnClose.TabIndex = 8
        Me.BtnClose.Text = "Close"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.FileName = "doc1"
        '
        'btnAnnotate
        '
        Me.btnAnnotate.Location = New System.Drawing.Point(128, 176)
        Me.btnAnnotate.Name = "btnAnnotate"
        Me.btnAnnotate.Size = New System.Drawing.Size(96, 24)
        Me.btnAnnotate.TabIndex = 10
        Me.btnAnnotate.Text = "Annotate"
        Me.btnAnnotate.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.rbtnCountTyp, Me.rbtnVal})
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(336, 40)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Add expression when entity passes to:"
        '
        'rbtnCountTyp
        '
        Me.rbtnCountTyp.Location = New System.Drawing.Point(184, 16)
        Me.rbtnCountTyp.Name = "rbtnCountTyp"
        Me.rbtnCountTyp.Size = New System.Drawing.Size(144, 16)
        Me.rbtnCountTyp.TabIndex = 1
        Me.rbtnCountTyp.Text = "sum (OK for count too)"
        '
        'rbtnVal
        '
        Me.rbtnVal.Checked = True
        Me.rbtnVal.Location = New System.Drawing.Point(8, 16)
        Me.rbtnVal.Name = "rbtnVal"
        Me.rbtnVal.Size = New System.Drawing.Size(160, 16)
        Me.rbtnVal.TabIndex = 0
        Me.rbtnVal.TabStop = True
        Me.rbtnVal.Text = "statistic"
        '
        'varNameDo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(352, 206)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox1, Me.btnAnnotate, Me.BtnApply, Me.BtnClose, Me.LblExp, Me.Btn2, Me.Txt2, Me.Lbl2, Me.Btn1, Me.Txt1, Me.Lbl1})
        Me.Name = "varNameDo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Collect Statistic"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
