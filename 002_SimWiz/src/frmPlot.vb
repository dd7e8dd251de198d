' Shows a plot that parentClass draws, repainting it at the window size and saving it as a GIF on
' request. Both the Paint handler and the save button call parentClass.drawPlot, so parentClass
' must be set before the form is shown. Resizing moves the label and button and invalidates the
' form to trigger a repaint.
Partial Public Class frmPlot
    Public parentClass As classPlot

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim bm, bm2 As Bitmap
        Dim filnam As String
        Dim grf As Graphics
        Dim dlg As New SaveFileDialog
        Dim W, H As Integer
        W = Me.ClientSize.Width
        ' The saved image leaves out 24 pixels of the client height.
        H = Me.ClientSize.Height - 24
        dlg.Filter = "Graphic Interchange files (*.gif)|*.gif"
        dlg.FileName = "Plot.gif"
        bm = New Bitmap(10, 10)
        grf = Graphics.FromImage(bm)
        bm2 = New Bitmap(W, H)
        If dlg.ShowDialog() = DialogResult.OK Then
            filnam = dlg.FileName
            grf.Dispose()
            grf = Graphics.FromImage(bm2)
            ' A new bitmap starts out transparent, so it is filled white before the plot is drawn
            ' onto it.
            Using br As New SolidBrush(Color.White)
                grf.FillRectangle(br, 0, 0, W, H)
            End Using
            parentClass.drawPlot(grf, New Size(W, H), False)
            bm2.Save(filnam, System.Drawing.Imaging.ImageFormat.Gif)
        End If
        grf.Dispose()
        bm.Dispose()
        bm2.Dispose()
        dlg.Dispose()
    End Sub

    Private Sub frmPlot_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        parentClass.drawPlot(e.Graphics, Me.ClientSize, True)
    End Sub

    ''' <summary>
    ''' Also runs on Load, so the layout is set before the first paint.
    ''' </summary>
    Private Sub frmPlot_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize, MyBase.Load
        Label1.Size = New Size(Me.ClientSize.Width - 56, 16)
        Button1.Location = New Point(Me.ClientSize.Width - Button1.Width, 0)
        Me.Invalidate()
    End Sub
End Class
