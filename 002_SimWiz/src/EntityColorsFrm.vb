''' <summary>
''' A dialog for editing entity colors. The caller fills theColors, and Paint draws one swatch per
''' entry. Button1 replaces the selected entry through a color dialog and repaints. btnApply copies
''' the colors into Entities and closes. ListBox1 indices are used directly as theColors indices, so
''' both must list entities in the same order.
''' </summary>
Public Class EntityColorsFrm
    Public theColors() As System.Drawing.Color

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub EntityColorsFrm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If theColors Is Nothing Then Exit Sub
        Dim g As Graphics
        Dim i As Integer
        Dim x As Single
        Dim y As Single
        Dim dy As Single
        Dim myBrush As SolidBrush
        g = e.Graphics
        x = 228
        y = 34
        dy = 13

        ' Swatches are 13 by 13 squares stacked down from y = 34. For example, entry 2 is drawn at
        ' x = 228, y = 34 + 13 × 2 = 60.
        For i = 0 To UBound(theColors, 1)
            myBrush = New SolidBrush(theColors(i))
            g.FillRectangle(myBrush, x, y + dy * i, dy, dy)
            myBrush.Dispose()
        Next i

    End Sub

    ''' <summary>
    ''' Closes without copying theColors into Entities, so edits are not applied.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim index As Integer
        index = Me.ListBox1.SelectedIndex
        ' With no selection, SelectedIndex is -1; a message is shown and no color changes.
        If index < 0 Then
            CannotProcessMsg(cannitReqs.item)
            Exit Sub
        End If
        If ColorDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Me.theColors(index) = Me.ColorDialog1.Color
        ' Invalidate forces Paint to redraw the swatches with the new color.
        Me.Invalidate()
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim i As Integer
        ' Requires theColors to hold at least Nentities entries, in the same order as Entities.
        For i = 0 To Nentities - 1
            Entities(i).entityColor = theColors(i)
        Next
        Me.Close()
    End Sub
End Class
