Partial Class MatchFrm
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

    Friend WithEvents lstMatch As System.Windows.Forms.ListBox
    Friend WithEvents btnToMatch As System.Windows.Forms.Button
    Friend WithEvents chbxIsSync As System.Windows.Forms.CheckBox
    Friend WithEvents lblAttr As System.Windows.Forms.Label
    Friend WithEvents btnFromMatch As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnAttrib As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstCandidates As System.Windows.Forms.ListBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtAttrib As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lstCandidates = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstMatch = New System.Windows.Forms.ListBox
        Me.btnToMatch = New System.Windows.Forms.Button
        Me.btnFromMatch = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.chbxIsSync = New System.Windows.Forms.CheckBox
        Me.lblAttr = New System.Windows.Forms.Label
        Me.txtAttrib = New System.Windows.Forms.TextBox
        Me.btnAttrib = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lstCandidates
        '
        Me.lstCandidates.Location = New System.Drawing.Point(8, 48)
        Me.lstCandidates.Name = "lstCandidates"
        Me.lstCandidates.Size = New System.Drawing.Size(136, 95)
        Me.lstCandidates.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 40)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "List of candidate delays that entities to be synchronized may come from"
        '
        'lstMatch
        '
        Me.lstMatch.Location = New System.Drawing.Point(200, 48)
        Me.lstMatch.Name = "lstMatch"
        Me.lstMatch.Size = New System.Drawing.Size(136, 95)
        Me.lstMatch.TabIndex = 2
        '
        'btnToMatch
        '
        Me.btnToMatch.Location = New System.Drawing.Point(152, 64)
        Me.btnToMatch.Name = "btnToMatch"
        Me.btnToMatch.Size = New System.Drawing.Size(40, 24)
        Me.btnToMatch.TabIndex = 3
        Me.btnToMatch.Text = "=>"
        '
        'btnFromMatch
        '
        Me.btnFromMatch.Location = New System.Drawing.Point(152, 96)
        Me.btnFromMatch.Name = "btnFromMatch"
        Me.btnFromMatch.Size = New System.Drawing.Size(40, 24)
        Me.btnFromMatch.TabIndex = 4
        Me.btnFromMatch.Text = "<="
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(200, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 40)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Synchronize leaving of one entity from each of the following delays:"
        '
        'chbxIsSync
        '
        Me.chbxIsSync.Location = New System.Drawing.Point(8, 152)
        Me.chbxIsSync.Name = "chbxIsSync"
        Me.chbxIsSync.Size = New System.Drawing.Size(328, 16)
        Me.chbxIsSync.TabIndex = 6
        Me.chbxIsSync.Text = "Synchronized entities must have same value on the attribute"
        '
        'lblAttr
        '
        Me.lblAttr.Location = New System.Drawing.Point(8, 176)
        Me.lblAttr.Name = "lblAttr"
        Me.lblAttr.Size = New System.Drawing.Size(48, 16)
        Me.lblAttr.TabIndex = 7
        Me.lblAttr.Text = "named:"
        Me.lblAttr.Visible = False
        '
        'txtAttrib
        '
        Me.txtAttrib.Location = New System.Drawing.Point(64, 172)
        Me.txtAttrib.Name = "txtAttrib"
        Me.txtAttrib.Size = New System.Drawing.Size(128, 20)
        Me.txtAttrib.TabIndex = 8
        Me.txtAttrib.Text = ""
        Me.txtAttrib.Visible = False
        '
        'btnAttrib
        '
        Me.btnAttrib.Location = New System.Drawing.Point(200, 168)
        Me.btnAttrib.Name = "btnAttrib"
        Me.btnAttrib.Size = New System.Drawing.Size(136, 24)
        Me.btnAttrib.TabIndex = 9
        Me.btnAttrib.Text = "Use Expression Builder"
        Me.btnAttrib.Visible = False
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(8, 200)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(80, 24)
        Me.btnApply.TabIndex = 10
        Me.btnApply.Text = "Apply"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(256, 200)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 24)
        Me.btnClose.TabIndex = 11
        Me.btnClose.Text = "Close"
        '
        'MatchFrm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(344, 229)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnAttrib)
        Me.Controls.Add(Me.txtAttrib)
        Me.Controls.Add(Me.lblAttr)
        Me.Controls.Add(Me.chbxIsSync)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnFromMatch)
        Me.Controls.Add(Me.btnToMatch)
        Me.Controls.Add(Me.lstMatch)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstCandidates)
        Me.Name = "MatchFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Synchronize Leaving of Entities"
        Me.ResumeLayout(False)

    End Sub

End Class
