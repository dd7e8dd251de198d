Partial Public Class ResDataForm
   Inherits System.Windows.Forms.Form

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

   Friend WithEvents Label7 As System.Windows.Forms.Label
   Friend WithEvents BtnFailure As System.Windows.Forms.Button
   Friend WithEvents Label6 As System.Windows.Forms.Label
   Friend WithEvents TxtBperUnit As System.Windows.Forms.TextBox
   Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
   Friend WithEvents BtnSchedule As System.Windows.Forms.Button
   Friend WithEvents TxtBoverhead As System.Windows.Forms.TextBox
   Friend WithEvents Bcancel As System.Windows.Forms.Button
   Friend WithEvents Bok As System.Windows.Forms.Button
   Friend WithEvents TxtBpertime As System.Windows.Forms.TextBox
   Friend WithEvents TxtBperuse As System.Windows.Forms.TextBox
   Friend WithEvents TxtBcapacity As System.Windows.Forms.TextBox
   Friend WithEvents Label4 As System.Windows.Forms.Label
   Friend WithEvents Label3 As System.Windows.Forms.Label
   Friend WithEvents Label2 As System.Windows.Forms.Label
   Friend WithEvents Label5 As System.Windows.Forms.Label
   Friend WithEvents Label1 As System.Windows.Forms.Label
   Friend WithEvents Label8 As System.Windows.Forms.Label
   Friend WithEvents btnHelp As System.Windows.Forms.Button

   'NOTE: The following procedure is required by the Windows Form Designer
   'It can be modified using the Windows Form Designer.  
   'Do not modify it using the code editor.
   <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
      Me.Label1 = New System.Windows.Forms.Label
      Me.TxtBcapacity = New System.Windows.Forms.TextBox
      Me.GroupBox2 = New System.Windows.Forms.GroupBox
      Me.Label8 = New System.Windows.Forms.Label
      Me.Label7 = New System.Windows.Forms.Label
      Me.Label5 = New System.Windows.Forms.Label
      Me.Label2 = New System.Windows.Forms.Label
      Me.TxtBperUnit = New System.Windows.Forms.TextBox
      Me.TxtBoverhead = New System.Windows.Forms.TextBox
      Me.Label6 = New System.Windows.Forms.Label
      Me.TxtBpertime = New System.Windows.Forms.TextBox
      Me.TxtBperuse = New System.Windows.Forms.TextBox
      Me.Label4 = New System.Windows.Forms.Label
      Me.Label3 = New System.Windows.Forms.Label
      Me.Bok = New System.Windows.Forms.Button
      Me.Bcancel = New System.Windows.Forms.Button
      Me.BtnSchedule = New System.Windows.Forms.Button
      Me.BtnFailure = New System.Windows.Forms.Button
      Me.btnHelp = New System.Windows.Forms.Button
      Me.GroupBox2.SuspendLayout()
      Me.SuspendLayout()
      '
      'Label1
      '
      Me.Label1.Location = New System.Drawing.Point(8, 8)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(56, 16)
      Me.Label1.TabIndex = 0
      Me.Label1.Text = "Capacity:"
      '
      'TxtBcapacity
      '
      Me.TxtBcapacity.Location = New System.Drawing.Point(56, 8)
      Me.TxtBcapacity.Name = "TxtBcapacity"
      Me.TxtBcapacity.Size = New System.Drawing.Size(88, 20)
      Me.TxtBcapacity.TabIndex = 44
      Me.TxtBcapacity.Text = "1"
      Me.TxtBcapacity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'GroupBox2
      '
      Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label8, Me.Label7, Me.Label5, Me.Label2, Me.TxtBperUnit, Me.TxtBoverhead, Me.Label6, Me.TxtBpertime, Me.TxtBperuse, Me.Label4, Me.Label3})
      Me.GroupBox2.Location = New System.Drawing.Point(8, 32)
      Me.GroupBox2.Name = "GroupBox2"
      Me.GroupBox2.Size = New System.Drawing.Size(320, 120)
      Me.GroupBox2.TabIndex = 46
      Me.GroupBox2.TabStop = False
      Me.GroupBox2.Text = "Cost                                                         for"
      '
      'Label8
      '
      Me.Label8.Location = New System.Drawing.Point(200, 16)
      Me.Label8.Name = "Label8"
      Me.Label8.Size = New System.Drawing.Size(112, 16)
      Me.Label8.TabIndex = 10
      Me.Label8.Text = "setup and the like"
      '
      'Label7
      '
      Me.Label7.Location = New System.Drawing.Point(200, 88)
      Me.Label7.Name = "Label7"
      Me.Label7.Size = New System.Drawing.Size(112, 16)
      Me.Label7.TabIndex = 9
      Me.Label7.Text = "consumed resources"
      '
      'Label5
      '
      Me.Label5.Location = New System.Drawing.Point(200, 64)
      Me.Label5.Name = "Label5"
      Me.Label5.Size = New System.Drawing.Size(112, 16)
      Me.Label5.TabIndex = 8
      Me.Label5.Text = "overhead allocation"
      '
      'Label2
      '
      Me.Label2.Location = New System.Drawing.Point(8, 92)
      Me.Label2.Name = "Label2"
      Me.Label2.Size = New System.Drawing.Size(104, 16)
      Me.Label2.TabIndex = 7
      Me.Label2.Text = "per Unit Resource:"
      '
      'TxtBperUnit
      '
      Me.TxtBperUnit.Location = New System.Drawing.Point(128, 88)
      Me.TxtBperUnit.Name = "TxtBperUnit"
      Me.TxtBperUnit.Size = New System.Drawing.Size(64, 20)
      Me.TxtBperUnit.TabIndex = 6
      Me.TxtBperUnit.Text = "0"
      Me.TxtBperUnit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'TxtBoverhead
      '
      Me.TxtBoverhead.Location = New System.Drawing.Point(128, 64)
      Me.TxtBoverhead.Name = "TxtBoverhead"
      Me.TxtBoverhead.Size = New System.Drawing.Size(64, 20)
      Me.TxtBoverhead.TabIndex = 5
      Me.TxtBoverhead.Text = "0"
      Me.TxtBoverhead.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'Label6
      '
      Me.Label6.Location = New System.Drawing.Point(8, 68)
      Me.Label6.Name = "Label6"
      Me.Label6.Size = New System.Drawing.Size(128, 16)
      Me.Label6.TabIndex = 4
      Me.Label6.Text = "Overhead per Time Unit:"
      '
      'TxtBpertime
      '
      Me.TxtBpertime.Location = New System.Drawing.Point(128, 40)
      Me.TxtBpertime.Name = "TxtBpertime"
      Me.TxtBpertime.Size = New System.Drawing.Size(64, 20)
      Me.TxtBpertime.TabIndex = 3
      Me.TxtBpertime.Text = "0"
      Me.TxtBpertime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'TxtBperuse
      '
      Me.TxtBperuse.Location = New System.Drawing.Point(128, 16)
      Me.TxtBperuse.Name = "TxtBperuse"
      Me.TxtBperuse.Size = New System.Drawing.Size(64, 20)
      Me.TxtBperuse.TabIndex = 2
      Me.TxtBperuse.Text = "0"
      Me.TxtBperuse.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'Label4
      '
      Me.Label4.Location = New System.Drawing.Point(8, 44)
      Me.Label4.Name = "Label4"
      Me.Label4.Size = New System.Drawing.Size(128, 16)
      Me.Label4.TabIndex = 1
      Me.Label4.Text = "per Busy Time:"
      '
      'Label3
      '
      Me.Label3.Location = New System.Drawing.Point(8, 20)
      Me.Label3.Name = "Label3"
      Me.Label3.Size = New System.Drawing.Size(128, 16)
      Me.Label3.TabIndex = 0
      Me.Label3.Text = "per Use:"
      '
      'Bok
      '
      Me.Bok.Location = New System.Drawing.Point(8, 160)
      Me.Bok.Name = "Bok"
      Me.Bok.Size = New System.Drawing.Size(88, 24)
      Me.Bok.TabIndex = 48
      Me.Bok.Text = "Apply"
      '
      'Bcancel
      '
      Me.Bcancel.Location = New System.Drawing.Point(240, 160)
      Me.Bcancel.Name = "Bcancel"
      Me.Bcancel.Size = New System.Drawing.Size(88, 24)
      Me.Bcancel.TabIndex = 47
      Me.Bcancel.Text = "Close"
      '
      'BtnSchedule
      '
      Me.BtnSchedule.Location = New System.Drawing.Point(144, 8)
      Me.BtnSchedule.Name = "BtnSchedule"
      Me.BtnSchedule.Size = New System.Drawing.Size(112, 24)
      Me.BtnSchedule.TabIndex = 50
      Me.BtnSchedule.Text = "Expression Builder"
      '
      'BtnFailure
      '
      Me.BtnFailure.Location = New System.Drawing.Point(256, 8)
      Me.BtnFailure.Name = "BtnFailure"
      Me.BtnFailure.Size = New System.Drawing.Size(72, 24)
      Me.BtnFailure.TabIndex = 51
      Me.BtnFailure.Text = "Add failure"
      '
      'btnHelp
      '
      Me.btnHelp.Location = New System.Drawing.Point(124, 160)
      Me.btnHelp.Name = "btnHelp"
      Me.btnHelp.Size = New System.Drawing.Size(88, 24)
      Me.btnHelp.TabIndex = 52
      Me.btnHelp.Text = "Help"
      '
      'ResDataForm
      '
      Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
      Me.ClientSize = New System.Drawing.Size(336, 189)
      Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnHelp, Me.BtnFailure, Me.BtnSchedule, Me.Bok, Me.Bcancel, Me.GroupBox2, Me.TxtBcapacity, Me.Label1})
      Me.MaximizeBox = False
      Me.Name = "ResDataForm"
      Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
      Me.Text = "Resource's Data"
      Me.GroupBox2.ResumeLayout(False)
      Me.ResumeLayout(False)

   End Sub

End Class
