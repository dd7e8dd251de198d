Partial Class ExpressnBoundsFrm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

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
    Friend WithEvents TxtNumCols As System.Windows.Forms.TextBox
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents LblRow As System.Windows.Forms.Label
    Friend WithEvents ListRow As System.Windows.Forms.ListBox
    Friend WithEvents LblCol As System.Windows.Forms.Label
    Friend WithEvents TxtNumRows As System.Windows.Forms.TextBox
    Friend WithEvents ListCol As System.Windows.Forms.ListBox
    Friend WithEvents BtnSelect As System.Windows.Forms.Button
    Friend WithEvents LblNumCols As System.Windows.Forms.Label
    Friend WithEvents LblNumRows As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ListRow = New System.Windows.Forms.ListBox()
        Me.LblRow = New System.Windows.Forms.Label()
        Me.LblCol = New System.Windows.Forms.Label()
        Me.ListCol = New System.Windows.Forms.ListBox()
        Me.BtnSelect = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.LblNumRows = New System.Windows.Forms.Label()
        Me.LblNumCols = New System.Windows.Forms.Label()
        Me.TxtNumRows = New System.Windows.Forms.TextBox()
        Me.TxtNumCols = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'ListRow
        '
        Me.ListRow.Items.AddRange(New Object() {"Number", "Entity Type", "Delay", "Resource", "Job Step"})
        Me.ListRow.Location = New System.Drawing.Point(16, 16)
        Me.ListRow.Name = "ListRow"
        Me.ListRow.Size = New System.Drawing.Size(64, 69)
        Me.ListRow.TabIndex = 0
        '
        'LblRow
        '
        Me.LblRow.Location = New System.Drawing.Point(16, 0)
        Me.LblRow.Name = "LblRow"
        Me.LblRow.Size = New System.Drawing.Size(64, 16)
        Me.LblRow.TabIndex = 1
        Me.LblRow.Text = "Row index:"
        '
        'LblCol
        '
        Me.LblCol.Location = New System.Drawing.Point(88, 0)
        Me.LblCol.Name = "LblCol"
        Me.LblCol.Size = New System.Drawing.Size(80, 16)
        Me.LblCol.TabIndex = 2
        Me.LblCol.Text = "Column index:"
        '
        'ListCol
        '
        Me.ListCol.Items.AddRange(New Object() {"Number", "Entity Type", "Delay", "Resource", "Job Step"})
        Me.ListCol.Location = New System.Drawing.Point(88, 16)
        Me.ListCol.Name = "ListCol"
        Me.ListCol.Size = New System.Drawing.Size(64, 69)
        Me.ListCol.TabIndex = 3
        '
        'BtnSelect
        '
        Me.BtnSelect.Location = New System.Drawing.Point(8, 96)
        Me.BtnSelect.Name = "BtnSelect"
        Me.BtnSelect.Size = New System.Drawing.Size(80, 24)
        Me.BtnSelect.TabIndex = 4
        Me.BtnSelect.Text = "Continue..."
        '
        'BtnClose
        '
        Me.BtnClose.Location = New System.Drawing.Point(176, 96)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(80, 24)
        Me.BtnClose.TabIndex = 5
        Me.BtnClose.Text = "Close"
        '
        'LblNumRows
        '
        Me.LblNumRows.Location = New System.Drawing.Point(160, 0)
        Me.LblNumRows.Name = "LblNumRows"
        Me.LblNumRows.Size = New System.Drawing.Size(112, 16)
        Me.LblNumRows.TabIndex = 6
        Me.LblNumRows.Text = "Number of rows:"
        '
        'LblNumCols
        '
        Me.LblNumCols.Location = New System.Drawing.Point(160, 48)
        Me.LblNumCols.Name = "LblNumCols"
        Me.LblNumCols.Size = New System.Drawing.Size(112, 16)
        Me.LblNumCols.TabIndex = 7
        Me.LblNumCols.Text = "Number of columns:"
        '
        'TxtNumRows
        '
        Me.TxtNumRows.Location = New System.Drawing.Point(160, 16)
        Me.TxtNumRows.Name = "TxtNumRows"
        Me.TxtNumRows.Size = New System.Drawing.Size(56, 20)
        Me.TxtNumRows.TabIndex = 8
        Me.TxtNumRows.Text = "2"
        Me.TxtNumRows.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtNumCols
        '
        Me.TxtNumCols.Location = New System.Drawing.Point(160, 64)
        Me.TxtNumCols.Name = "TxtNumCols"
        Me.TxtNumCols.Size = New System.Drawing.Size(56, 20)
        Me.TxtNumCols.TabIndex = 9
        Me.TxtNumCols.Text = "2"
        Me.TxtNumCols.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ExpressnBoundsFrm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(264, 125)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TxtNumCols, Me.TxtNumRows, Me.LblNumCols, Me.LblNumRows, Me.BtnClose, Me.BtnSelect, Me.ListCol, Me.LblCol, Me.LblRow, Me.ListRow})
        Me.Name = "ExpressnBoundsFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Select index types"
        Me.ResumeLayout(False)

    End Sub
#End Region 

End Class
