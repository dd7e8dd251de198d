Option Strict Off
Option Explicit On
Partial Class FailureFrm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ownerResource As ResourceClass
	
	Friend WithEvents RbtnMarkDuration As System.Windows.Forms.RadioButton
	Friend WithEvents BtnExpression As System.Windows.Forms.Button
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents RbtnMarkNumber As System.Windows.Forms.RadioButton
	Friend WithEvents LblNumber As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents TxtNumber As System.Windows.Forms.TextBox
	Friend WithEvents BtnApply As System.Windows.Forms.Button
	Friend WithEvents TxtDuration As System.Windows.Forms.TextBox
	Friend WithEvents BtnClose As System.Windows.Forms.Button
	Friend WithEvents RbtnNumber As System.Windows.Forms.RadioButton
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents RbtnTime As System.Windows.Forms.RadioButton
	Friend WithEvents RbtnAge As System.Windows.Forms.RadioButton

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.RbtnAge = New System.Windows.Forms.RadioButton
		Me.RbtnTime = New System.Windows.Forms.RadioButton
		Me.RbtnNumber = New System.Windows.Forms.RadioButton
		Me.TxtNumber = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.LblNumber = New System.Windows.Forms.Label
		Me.BtnExpression = New System.Windows.Forms.Button
		Me.TxtDuration = New System.Windows.Forms.TextBox
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.RbtnMarkDuration = New System.Windows.Forms.RadioButton
		Me.RbtnMarkNumber = New System.Windows.Forms.RadioButton
		Me.BtnApply = New System.Windows.Forms.Button
		Me.BtnClose = New System.Windows.Forms.Button
		Me.btnHelp = New System.Windows.Forms.Button
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.SuspendLayout()
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.RbtnAge, Me.RbtnTime, Me.RbtnNumber})
		Me.GroupBox1.Location = New System.Drawing.Point(16, 8)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(216, 72)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Occurence of failure depend on:"
		'
		'RbtnAge
		'
		Me.RbtnAge.Location = New System.Drawing.Point(8, 48)
		Me.RbtnAge.Name = "RbtnAge"
		Me.RbtnAge.Size = New System.Drawing.Size(200, 16)
		Me.RbtnAge.TabIndex = 2
		Me.RbtnAge.Text = "Age of resource"
		'
		'RbtnTime
		'
		Me.RbtnTime.Location = New System.Drawing.Point(8, 32)
		Me.RbtnTime.Name = "RbtnTime"
		Me.RbtnTime.Size = New System.Drawing.Size(200, 16)
		Me.RbtnTime.TabIndex = 1
		Me.RbtnTime.Text = "Time of being used"
		'
		'RbtnNumber
		'
		Me.RbtnNumber.Checked = True
		Me.RbtnNumber.Location = New System.Drawing.Point(8, 16)
		Me.RbtnNumber.Name = "RbtnNumber"
		Me.RbtnNumber.Size = New System.Drawing.Size(200, 16)
		Me.RbtnNumber.TabIndex = 0
		Me.RbtnNumber.TabStop = True
		Me.RbtnNumber.Text = "Number of uses by diferent entities"
		'
		'TxtNumber
		'
		Me.TxtNumber.Location = New System.Drawing.Point(16, 104)
		Me.TxtNumber.Name = "TxtNumber"
		Me.TxtNumber.Size = New System.Drawing.Size(160, 20)
		Me.TxtNumber.TabIndex = 2
		Me.TxtNumber.Text = "100"
		Me.TxtNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(16, 128)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(128, 16)
		Me.Label2.TabIndex = 3
		Me.Label2.Text = "Duration of breakdown:"
		'
		'LblNumber
		'
		Me.LblNumber.Location = New System.Drawing.Point(16, 88)
		Me.LblNumber.Name = "LblNumber"
		Me.LblNumber.Size = New System.Drawing.Size(232, 16)
		Me.LblNumber.TabIndex = 4
		Me.LblNumber.Text = "Number of uses until next failure after repair:"
		'
		'BtnExpression
		'
		Me.BtnExpression.Location = New System.Drawing.Point(16, 168)
		Me.BtnExpression.Name = "BtnExpression"
		Me.BtnExpression.Size = New System.Drawing.Size(216, 23)
		Me.BtnExpression.TabIndex = 5
		Me.BtnExpression.Text = "Use Expression Builder for marked item"
		'
		'TxtDuration
		'
		Me.TxtDuration.Location = New System.Drawing.Point(16, 144)
		Me.TxtDuration.Name = "TxtDuration"
		Me.TxtDuration.Size = New System.Drawing.Size(160, 20)
		Me.TxtDuration.TabIndex = 6
		Me.TxtDuration.Text = "5"
		Me.TxtDuration.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.RbtnMarkDuration, Me.RbtnMarkNumber})
		Me.GroupBox2.Location = New System.Drawing.Point(184, 104)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(48, 64)
		Me.GroupBox2.TabIndex = 7
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Mark:"
		'
		'RbtnMarkDuration
		'
		Me.RbtnMarkDuration.Location = New System.Drawing.Point(8, 40)
		Me.RbtnMarkDuration.Name = "RbtnMarkDuration"
		Me.RbtnMarkDuration.Size = New System.Drawing.Size(24, 16)
		Me.RbtnMarkDuration.TabIndex = 1
		'
		'RbtnMarkNumber
		'
		Me.RbtnMarkNumber.Checked = True
		Me.RbtnMarkNumber.Location = New System.Drawing.Point(8, 16)
		Me.RbtnMarkNumber.Name = "RbtnMarkNumber"
		Me.RbtnMarkNumber.Size = New System.Drawing.Size(32, 16)
		Me.RbtnMarkNumber.TabIndex = 0
		Me.RbtnMarkNumber.TabStop = True
		'
		'BtnApply
		'
		Me.BtnApply.Location = New System.Drawing.Point(16, 200)
		Me.BtnApply.Name = "BtnApply"
		Me.BtnApply.Size = New System.Drawing.Size(72, 24)
		Me.BtnApply.TabIndex = 8
		Me.BtnApply.Text = "Apply"
		'
		'BtnClose
		'
		Me.BtnClose.Location = New System.Drawing.Point(160, 200)
		Me.BtnClose.Name = "BtnClose"
		Me.BtnClose.Size = New System.Drawing.Size(72, 24)
		Me.BtnClose.TabIndex = 9
		Me.BtnClose.Text = "Close"
		'
		'btnHelp
		'
		Me.btnHelp.Location = New System.Drawing.Point(88, 200)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(72, 24)
		Me.btnHelp.TabIndex = 10
		Me.btnHelp.Text = "Help"
		'
		'FailureFrm
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(248, 229)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnHelp, Me.BtnClose, Me.BtnApply, Me.GroupBox2, Me.TxtDuration, Me.BtnExpression, Me.LblNumber, Me.Label2, Me.TxtNumber, Me.GroupBox1})
		Me.Name = "FailureFrm"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Failure"
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
