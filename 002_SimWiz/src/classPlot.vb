''' <summary>
''' Draws a scatter plot of paired X and Y values on GDI+ graphics. The constructor takes the points
''' and finds their ranges. gridDel widens each range to a rounded tick step, and makeStrings builds
''' the tick labels scaled by a power of ten while adding that scale to the axis caption. showPlot
''' opens an frmPlot that holds this object as parentClass. drawPlot measures the captions and
''' labels to lay out the margins, then draws the grid, the labels and a small circle for each
''' point.
''' </summary>
Public Class classPlot
  Public Structure gridNo
    Public Xd As Double
    Public Xs As String
  End Structure
  Private minX, minY, maxX, maxY, orderX, orderY, delX, delY As Double
  Private gridX(), gridY() As gridNo, X(), Y() As Single, N As Integer
  Private Xname, Yname As String
  Private drawFont As New Font("Arial", 9), capsFont As New Font("Arial", 10, FontStyle.Bold)
  Public XnamOrig, YnamOrig As String
  Private Function gridDel(ByRef min As Double, ByRef max As Double, ByRef order As Double) As Double
    Dim J As Integer, Retval, Tval As Double
    ' A zero-width range is widened to include zero, or to -0.5..0.5 when both ends are zero,
    ' which avoids Log10 of zero.
    If min = max Then
      If min > 0 Then
        min = 0.0
      ElseIf min < 0 Then
        max = 0.0
      Else
        min = -0.5 : max = 0.5
      End If
    End If
    Tval = (max - min) / 5
    Tval = Math.Log10(Tval)
    order = Math.Floor(Tval) : Tval -= order
    ' The fractional part of the logarithm is always below 1, so some J up to 10 always matches.
    ' For example, min 3 and max 47 give 8.8, order 0 and a fraction of 0.944, so J = 9 and the
    ' step is 9. The range then becomes 0..54.
    For J = 1 To 10
      If Tval <= Math.Log10(J) Then
        Retval = J * 10 ^ order
        Exit For
      End If
    Next
    min = Math.Floor(min / Retval) * Retval
    max = Math.Ceiling(max / Retval) * Retval
    Return Retval
  End Function
  Private Function makeStrings(ByRef name As String, ByVal min As Double, ByVal max As Double,
                               ByVal del As Double, ByVal order As Double) As gridNo()
    Dim O As Integer = Math.Pow(10, Math.Abs(order)), J As Integer, I As Double, retv() As gridNo
    If order > 0 Then : name &= "/" & O
    ElseIf order < 0 Then : name &= "*" & O
    End If
    ' O is reused as the last tick index. For 0..54 with a step of 9, Floor(6.1) = 6, which gives
    ' seven ticks. The extra del/10 guards against rounding short of max.
    O = Math.Floor((del / 10 + max - min) / del)
    ReDim retv(O) : J = 0
    For I = min To max + del / 10 Step del
      retv(J).Xd = I
      ' Labels are divided by 10^order. For example, order 2 makes 400 show as "4", and the
      ' caption gets "/100" appended.
      retv(J).Xs = Trim(Math.Floor(0.01 + I / 10 ^ order))
      J += 1
    Next
    Return retv
  End Function
  ''' <summary>
  ''' Returns the largest measured label width, or height when isHeight is set, truncated to an
  ''' Integer.
  ''' </summary>
  Public Function widthHeightOfGridNo _
    (ByVal g As System.Drawing.Graphics, ByVal isHeight As Boolean, ByVal vector() As gridNo) As Integer
    Dim I, retv As Integer, J As SizeF = New SizeF
    retv = 0
    For I = 0 To UBound(vector, 1)
      J = g.MeasureString(vector(I).Xs, drawFont)
      If isHeight Then
        If retv < J.Height Then retv = J.Height
      Else
        If retv < J.Width Then retv = J.Width
      End If
    Next
    Return retv
  End Function
  Public Sub showPlot()
    Dim T As New frmPlot
    With T
      .Text = Xname & " vs " & Yname : .parentClass = Me : .Show()
    End With
  End Sub
  Public Sub drawPlot(ByVal g As System.Drawing.Graphics, ByVal siz As Size, ByVal withButton As Boolean)
    Dim I, plotLeft, bottomBand As Integer, drawPen As System.Drawing.Pen, fx, fy As Single
    Dim J, K, xmax, ymax, ytop As Integer, strFormat As System.Drawing.StringFormat
    Dim px, py As Single
    Dim Size1, Size2 As SizeF : Size1 = New SizeF : Size2 = New SizeF
    Size1 = g.MeasureString(Xname, capsFont) : Size2 = g.MeasureString(Yname, capsFont)
    ' plotLeft is the left pixel edge of the plot area (Y caption plus widest Y label). bottomBand is the
    ' height kept below it for the X caption and labels.
    plotLeft = Size2.Height + widthHeightOfGridNo(g, False, gridY) + 2 : bottomBand = Size1.Height + widthHeightOfGridNo(g, True, gridX) + 2
    strFormat = New System.Drawing.StringFormat
    'Draw width wise grid, defines xmax etc...
    xmax = siz.Width - (3 + widthHeightOfGridNo(g, False, gridX) / 2)
    If withButton Then
      ' withButton moves the top edge down by 24 more pixels. Without it, the bottom edge moves up
      ' by 24 instead.
      ymax = siz.Height - bottomBand : ytop = 27 + widthHeightOfGridNo(g, True, gridY) / 2
    Else
      ymax = siz.Height - (bottomBand + 24) : ytop = 3 + widthHeightOfGridNo(g, True, gridY) / 2
    End If
    strFormat.Alignment = StringAlignment.Center
    py = siz.Height - (1 + Size1.Height) : If Not withButton Then py -= 24
    g.DrawString(Xname, capsFont, Brushes.Black, (plotLeft + xmax) / 2, py, strFormat)
    K = UBound(gridX, 1)
    For I = 0 To K
      ' I/K is a floating division, so ticks are spread evenly between plotLeft and xmax before
      ' the result is rounded to an Integer pixel.
      J = plotLeft + I / K * (xmax - plotLeft)
      g.DrawLine(Pens.Black, J, ymax, J, ytop)
      g.DrawString(gridX(I).Xs, drawFont, Brushes.Black, J, ymax + 1, strFormat)
    Next
    K = UBound(gridY, 1) : fx = plotLeft - 1 : fy = widthHeightOfGridNo(g, True, gridY) / 2
    strFormat.Alignment = StringAlignment.Far
    For I = 0 To K
      J = ymax - I / K * (ymax - ytop)
      g.DrawLine(Pens.Black, plotLeft, J, xmax, J)
      g.DrawString(gridY(I).Xs, drawFont, Brushes.Black, fx, J - fy, strFormat)
    Next
    strFormat.Alignment = StringAlignment.Center : strFormat.FormatFlags = StringFormatFlags.DirectionVertical
    g.DrawString(Yname, capsFont, Brushes.Black, 1, 1 + (ymax + ytop) / 2, strFormat)

    'Plot points
    fx = (xmax - plotLeft) / (maxX - minX) : fy = (ytop - ymax) / (maxY - minY)
    drawPen = New System.Drawing.Pen(Color.DarkBlue, 3)
    For I = 0 To N
      ' Subtracting 2 centres the 4-pixel circle on the data point.
      px = plotLeft + (X(I) - minX) * fx - 2 : py = ymax + ((Y(I) - minY) * fy - 2)
      g.DrawEllipse(drawPen, px, py, 4, 4)
    Next
    drawPen.Dispose() : strFormat.Dispose()

  End Sub
  Public Sub New(ByVal nameX As String, ByVal nameY As String, ByVal XY(,) As Single)
    ' Row 0 of XY holds X and row 1 holds Y. Fewer than two rows or fewer than two points leave
    ' the object without data.
    If XY Is Nothing Then Exit Sub
    If UBound(XY, 1) < 1 Then Exit Sub
    N = UBound(XY, 2)
    If N = 0 Then Exit Sub
    Xname = nameX : Yname = nameY : XnamOrig = Xname : YnamOrig = Yname
    ReDim X(N), Y(N)
    X(0) = XY(0, 0) : minX = XY(0, 0) : maxX = minX
    Y(0) = XY(1, 0) : minY = XY(1, 0) : maxY = minY
    For I As Integer = 1 To N
      If XY(0, I) < minX Then minX = XY(0, I)
      If XY(0, I) > maxX Then maxX = XY(0, I)
      If XY(1, I) < minY Then minY = XY(1, I)
      If XY(1, I) > maxY Then maxY = XY(1, I)
      X(I) = XY(0, I) : Y(I) = XY(1, I)
    Next
    delX = gridDel(minX, maxX, orderX) : delY = gridDel(minY, maxY, orderY)
    gridX = makeStrings(Xname, minX, maxX, delX, orderX)
    gridY = makeStrings(Yname, minY, maxY, delY, orderY)
  End Sub
End Class
