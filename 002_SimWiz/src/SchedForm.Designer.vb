Imports System
Imports System.Drawing
Imports System.Diagnostics
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Arena

Partial Public Class SchedForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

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
        Me.Label1 = New System.Windows.Forms.Label
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtDuration = New System.Windows.Forms.TextBox
        Me.TxtValue = New System.Windows.Forms.TextBox
        Me.DelChoiceBtn = New System.Windows.Forms.Button
        Me.ClearBtn = New System.Windows.Forms.Button
        Me.ReplaceBtn = New System.Windows.Forms.Button
        Me.EditBtn = New System.Windows.Forms.Button
        Me.DeleteBtn = New System.Windows.Forms.Button
        Me.AddBtn = New System.Windows.Forms.Button
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtCapacity = New System.Windows.Forms.TextBox
        Me.RbtnNotPeriodic = New System.Windows.Forms.RadioButton
        Me.RbtnPeriodic = New System.Windows.Forms.RadioButton
        Me.Bok = New System.Windows.Forms.Button
        Me.Bcancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(72, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 40)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Time Duration"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TitleLabel
        '
        Me.TitleLabel.Location = New System.Drawing.Point(128, 0)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(152, 40)
        Me.TitleLabel.TabIndex = 2
        Me.TitleLabel.Text = "Average arrivals in this period"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(0, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Type here ->"
        '
        'TxtDuration
        '
        Me.TxtDuration.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.TxtDuration.Location = New System.Drawing.Point(72, 40)
        Me.TxtDuration.Name = "TxtDuration"
        Me.TxtDuration.Size = New System.Drawing.Size(56, 20)
        Me.TxtDuration.TabIndex = 4
        Me.TxtDuration.Text = ""
        Me.TxtDuration.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtValue
        '
        Me.TxtValue.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.TxtValue.Location = New System.Drawing.Point(136, 40)
        Me.TxtValue.Name = "TxtValue"
        Me.TxtValue.Size = New System.Drawing.Size(136, 20)
        Me.TxtValue.TabIndex = 6
        Me.TxtValue.Text = ""
        Me.TxtValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DelChoiceBtn
        '
        Me.DelChoiceBtn.Location = New System.Drawing.Point(0, 168)
        Me.DelChoiceBtn.Name = "DelChoiceBtn"
        Me.DelChoiceBtn.Size = New System.Drawing.Size(72, 24)
        Me.DelChoiceBtn.TabIndex = 38
        Me.DelChoiceBtn.Text = "Unselect"
        '
        'ClearBtn
        '
        Me.ClearBtn.Location = New System.Drawing.Point(0, 192)
        Me.ClearBtn.Name = "ClearBtn"
        Me.ClearBtn.Size = New System.Drawing.Size(72, 24)
        Me.ClearBtn.TabIndex = 37
        Me.ClearBtn.Text = "Clear"
        '
        'ReplaceBtn
        '
        Me.ReplaceBtn.Location = New System.Drawing.Point(0, 120)
        Me.ReplaceBtn.Name = "ReplaceBtn"
        Me.ReplaceBtn.Size = New System.Drawing.Size(72, 24)
        Me.ReplaceBtn.TabIndex = 36
        Me.ReplaceBtn.Text = "Replace"
        '
        'EditBtn
        '
        Me.EditBtn.Location = New System.Drawing.Point(0, 144)
        Me.EditBtn.Name = "EditBtn"
        Me.EditBtn.Size = New System.Drawing.Size(72, 24)
        Me.EditBtn.TabIndex = 35
        Me.EditBtn.Text = "Edit"
        '
        'DeleteBtn
        '
        Me.DeleteBtn.Location = New System.Drawing.Point(0, 96)
        Me.DeleteBtn.Name = "DeleteBtn"
        Me.DeleteBtn.Size = New System.Drawing.Size(72, 24)
        Me.DeleteBtn.TabIndex = 34
        Me.DeleteBtn.Text = "Delete"
        '
        'AddBtn
        '
        Me.AddBtn.Location = New System.Drawing.Point(0, 72)
        Me.AddBtn.Name = "AddBtn"
        Me.AddBtn.Size = New System.Drawing.Size(72, 24)
        Me.AddBtn.TabIndex = 33
        Me.AddBtn.Text = "Add"
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.ListBox1.ItemHeight = 14
        Me.ListBox1.Location = New System.Drawing.Point(72, 72)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(216, 144)
        Me.ListBox1.TabIndex = 39
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label2, Me.TxtCapacity, Me.RbtnNotPeriodic, Me.RbtnPeriodic})
        Me.GroupBox1.Location = New System.Drawing.Point(8, 224)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 56)
        Me.GroupBox1.TabIndex = 42
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "When at end of schedule"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(160, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "arrivals per time unit"
        '
        'TxtCapacity
        '
        Me.TxtCapacity.Location = New System.Drawing.Point(88, 32)
        Me.TxtCapacity.Name = "TxtCapacity"
        Me.TxtCapacity.Size = New System.Drawing.Size(64, 20)
        Me.TxtCapacity.TabIndex = 2
        Me.TxtCapacity.Text = "1"
        Me.TxtCapacity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RbtnNotPeriodic
        '
        Me.RbtnNotPeriodic.Location = New System.Drawing.Point(8, 32)
        Me.RbtnNotPeriodic.Name = "RbtnNotPeriodic"
        Me.RbtnNotPeriodic.Size = New System.Drawing.Size(80, 16)
        Me.RbtnNotPeriodic.TabIndex = 1
        Me.RbtnNotPeriodic.Text = "Remain at "
        '
        'RbtnPeriodic
        '
        Me.RbtnPeriodic.Checked = True
        Me.RbtnPeriodic.Location = New System.Drawing.Point(8, 16)
        Me.RbtnPeriodic.Name = "RbtnPeriodic"
        Me.RbtnPeriodic.Size = New System.Drawing.Size(144, 16)
        Me.RbtnPeriodic.TabIndex = 0
        Me.RbtnPeriodic.TabStop = True
        Me.RbtnPeriodic.Text = "Repeat from beginning"
        '
        'Bok
        '
        Me.Bok.Location = New System.Drawing.Point(8, 288)
        Me.Bok.Name = "Bok"
        Me.Bok.Size = New System.Drawing.Size(88, 24)
        Me.Bok.TabIndex = 50
        Me.Bok.Text = "Apply"
        '
        'Bcancel
        '
        Me.Bcancel.Location = New System.Drawing.Point(200, 288)
        Me.Bcancel.Name = "Bcancel"
        Me.Bcancel.Size = New System.Drawing.Size(88, 24)
        Me.Bcancel.TabIndex = 49
        Me.Bcancel.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(104, 288)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(88, 24)
        Me.btnHelp.TabIndex = 51
        Me.btnHelp.Text = "Help"
        '
        'SchedForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(296, 317)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnHelp, Me.Bok, Me.Bcancel, Me.GroupBox1, Me.ListBox1, Me.DelChoiceBtn, Me.ClearBtn, Me.ReplaceBtn, Me.EditBtn, Me.DeleteBtn, Me.AddBtn, Me.TxtValue, Me.TxtDuration, Me.Label4, Me.TitleLabel, Me.Label1})
        Me.Name = "SchedForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Schedule"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

    Friend WithEvents DelChoiceBtn As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ClearBtn As System.Windows.Forms.Button
    Friend WithEvents ReplaceBtn As System.Windows.Forms.Button
    Friend WithEvents EditBtn As System.Windows.Forms.Button
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DeleteBtn As System.Windows.Forms.Button
    Friend WithEvents RbtnPeriodic As System.Windows.Forms.RadioButton
    Friend WithEvents Bok As System.Windows.Forms.Button
    Friend WithEvents RbtnNotPeriodic As System.Windows.Forms.RadioButton
    Friend WithEvents TxtDuration As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtCapacity As System.Windows.Forms.TextBox
    Friend WithEvents AddBtn As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Bcancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents TxtValue As System.Windows.Forms.TextBox

End Class
