Partial Public Class ReadErrFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents chkbxScreen As System.Windows.Forms.CheckBox
    Friend WithEvents chkbxSave As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnShow = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.chkbxScreen = New System.Windows.Forms.CheckBox
        Me.chkbxSave = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(280, 56)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "There are syntax errors in the model file. The model constructed inside the compu" & _
        "ter does not include the data in erroneus lines. Therefore, it is worthwhile to " & _
        "check the model and inspect those lines."
        '
        'btnShow
        '
        Me.btnShow.Location = New System.Drawing.Point(8, 112)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(104, 24)
        Me.btnShow.TabIndex = 1
        Me.btnShow.Text = "Show/Save Lines"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(184, 112)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(104, 24)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        '
        'chkbxScreen
        '
        Me.chkbxScreen.Checked = True
        Me.chkbxScreen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkbxScreen.Location = New System.Drawing.Point(8, 64)
        Me.chkbxScreen.Name = "chkbxScreen"
        Me.chkbxScreen.Size = New System.Drawing.Size(280, 16)
        Me.chkbxScreen.TabIndex = 3
        Me.chkbxScreen.Text = "Show erroneous lines on screen"
        '
        'chkbxSave
        '
        Me.chkbxSave.Location = New System.Drawing.Point(8, 88)
        Me.chkbxSave.Name = "chkbxSave"
        Me.chkbxSave.Size = New System.Drawing.Size(280, 16)
        Me.chkbxSave.TabIndex = 4
        Me.chkbxSave.Text = "Save erroneous lines in file"
        '
        'ReadErrFrm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 142)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkbxSave, Me.chkbxScreen, Me.btnClose, Me.btnShow, Me.Label1})
        Me.MaximizeBox = False
        Me.Name = "ReadErrFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Error while Reading the Model"
        Me.ResumeLayout(False)

    End Sub
End Class
