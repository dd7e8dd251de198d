''' <summary>
''' Draws a two-column label/value table from Info(column, row), with rows 16 pixels tall starting
''' at y = 16. A click on a row jumps to the stage number held at that row's position in Stage.
''' MouseDown records the row before Click reads it.
''' </summary>
Public Class frmInfo

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private clicked() As Boolean
    Public Info(,) As String
    Public Stage() As Integer
    Public Ent As EntityClass
    Private row As Integer

    Private Sub cleanClicks()
        If clicked Is Nothing Then Exit Sub
        Dim j As Integer
        For j = 0 To UBound(clicked)
            clicked(j) = False
        Next
    End Sub

    Private Sub DrawInfo(ByVal g As Graphics)
        If Info Is Nothing Then Exit Sub
        Dim fnt As Font
        fnt = New Font("Arial", 8.0!)
        Dim i, j As Integer
        Dim actualS As SizeF : actualS = New SizeF
        Dim w(1) As Integer
        ' Finds each column's widest text, rounded up, so the second column starts at w(0) + 2.
        For i = 0 To UBound(Info, 2)
            For j = 0 To 1
                actualS = g.MeasureString(Info(j, i), fnt)
                If w(j) < actualS.Width Then
                    w(j) = Math.Ceiling(actualS.Width)
                End If
            Next
        Next
        ' The height leaves one 16-pixel band above the rows. For example, three rows (UBound 2)
        ' give 16 * 4 = 64, and the width only grows.
        Me.ClientSize = New System.Drawing.Size(Math.Max(w(0) + w(1) + 2, Me.ClientSize.Width), 16 * (2 + UBound(Info, 2)))

        Dim brE As Brush
        For i = 0 To UBound(Info, 2)
            ' The row labelled with HTMLtext(63) shows a 16 by 16 swatch in Ent's colour instead
            ' of value text, so Ent must be set for such a row.
            If Info(0, i) = HTMLtext(63) Then
                brE = New SolidBrush(Ent.entityColor)
                g.DrawString(Info(0, i), fnt, Brushes.Black, 0.0F, 16 + 16 * i)
                g.FillRectangle(brE, w(0) + 2, 16 + 16 * i, 16, 16)
                brE.Dispose()
            Else
                For j = 0 To 1
                    g.DrawString(Info(j, i), fnt, Brushes.Black, j * (w(0) + 2), 16 + 16 * i)
                Next
            End If
        Next
    End Sub

    Private Sub frmInfo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Call DrawInfo(e.Graphics)
    End Sub

    Private Sub frmInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        goToStageNo(Stage(row))
    End Sub

    Private Sub frmInfo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Converts the pointer's y to a row index. For example, Y = 40 gives Floor(2.5) - 1 = 1,
        ' which is the row drawn from 32 to 48.
        row = Math.Floor(e.Y / 16) - 1
    End Sub

End Class
