' Lets the user pick one of eight distributions, enter its parameters and see its density sketched
' on the form. Picking a list entry shows the matching parameter boxes, filled with defaults from
' distribs. Button1 then checks the input, samples 21 points of the density into XY (using the
' native invF for range ends) and sets drawLo, drawHi and drawMi. Once canDraw is set, the Paint
' handler draws this data through DrawFunc. drawMi also chooses the drawing mode: below drawLo
' means a sampled curve, otherwise a triangle peaking at drawMi.
Imports System.Runtime.InteropServices
Imports System.ComponentModel

Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    <STAThread()> _
    Shared Sub Main()
        ' Runs the form's message loop on this single-threaded-apartment thread; Main returns when
        ' the form closes.
        Application.Run(New Form1())
    End Sub

    ''' <summary>
    ''' Each row is one distribution: column 0 is the name, 1 the parameter count, 2 to 4 the
    ''' parameter labels and 5 to 7 the default values, with empty strings in unused slots.
    ''' SelectedIndex picks the row and Button1_Click's Case numbers follow the same order, so the
    ''' ListBox1 items must keep this row order.
    ''' </summary>
    Private distribs(,) As String = {
                            {"Beta", "2", "Alpha", "Beta", "", "2", "2", ""},
                            {"Erlang", "2", "Exponentional mean", "Number of stages", "", "1", "3", ""},
                            {"Exponential", "1", "Mean", "", "", "1", "", ""},
                            {"Gamma", "2", "Scale Parameter", "Shape parameter", "", "3", "3", ""},
                            {"Lognormal", "2", "Lognormal mean", "Lognormal standard deviation", "", "0", "1", ""},
                            {"Normal", "2", "Mean", "Standard deviation", "", "0", "1", ""},
                            {"Triangular", "3", "Minimum", "Mode", "Maximum", "1", "2", "4"},
                            {"Weibull", "2", "Scale parameter", "Shape parameter", "", "1", "3", ""}
                                }
    ''' <summary>
    ''' Entry 0 is the message prefix; the other entries are picked by using a PDFmodule.errorKind
    ''' value directly as an index, so their order has to follow that enum's numbering.
    ''' </summary>
    Private pdfErrString() As String = {
                            "The following error occured while processing your request: ",
                            "wrong parameters",
                            "variable is not in correct range",
                            "numerical error"}
    ''' <summary>
    ''' Messages Button1_Click shows for a missing selection (entry 0) and for non-numeric input
    ''' (entry 1).
    ''' </summary>
    Private errString() As String = {
                            "Select first distribution",
                            "All parameters must be numeric",
                            ""}
    Private selectedDist As Integer = -1        'index of selected distribution
    Private XY(20, 1) As Double                 'points of x and y coordinates to draw
    ''' <summary>
    ''' drawMi holds the Triangular mode; every other distribution sets it two below drawLo to tell
    ''' DrawFunc to plot XY as a curve.
    ''' </summary>
    Private drawLo, drawHi, drawMi As Double    'lower and upper limit
    ''' <summary>
    ''' Paint draws only while this is True; it is set at the end of a successful Button1_Click and
    ''' cleared when another distribution is picked.
    ''' </summary>
    Private canDraw As Boolean = False          'status of drawing

    'inverse distribution function
    Public Declare Function invF Lib "invF" (ByVal dist As Integer, ByVal mean As Double, ByVal stdDev As Double, ByVal minI As Double, ByVal maxI As Double, ByVal U As Double, ByRef eRR As Integer) As Double

    '****************************************************************************************************
    'Purpose:   The official Click event-handler for ListBox1.SelectedIndexChanged
    '           Sets the labels and textboxes according to the selected distribution
    'Parameters: 3 system variables for the Sub
    'Returns:   None
    'Calls  :   None       
    'Called By: No one
    '****************************************************************************************************
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Dim i, parnum As Integer

        selectedDist = ListBox1.SelectedIndex
        ' SelectedIndex is -1 when nothing is selected, which would fail as a row index into
        ' distribs.
        If selectedDist < 0 Then Exit Sub

        ' The old curve no longer matches the selection, so the next repaint draws neither axes
        ' nor curve until Button1 is pressed again.
        canDraw = False
        parnum = CInt(distribs(selectedDist, 1))
        ' All three pairs are hidden first and the loop shows only the first parnum of them;
        ' Exponential (parnum 1) leaves boxes 2 and 3 hidden, still holding whatever text they
        ' last had.
        lblParam1.Visible = False : txtParam1.Visible = False
        lblParam2.Visible = False : txtParam2.Visible = False
        lblParam3.Visible = False : txtParam3.Visible = False
        For i = 1 To parnum
            Select Case i
                Case 1
                    lblParam1.Visible = True : txtParam1.Visible = True
                    lblParam1.Text = distribs(selectedDist, 2)
                    txtParam1.Text = distribs(selectedDist, 5)
                Case 2
                    lblParam2.Visible = True : txtParam2.Visible = True
                    lblParam2.Text = distribs(selectedDist, 3)
                    txtParam2.Text = distribs(selectedDist, 6)
                Case 3
                    lblParam3.Visible = True : txtParam3.Visible = True
                    lblParam3.Text = distribs(selectedDist, 4)
                    txtParam3.Text = distribs(selectedDist, 7)
            End Select

        Next i
    End Sub
    '****************************************************************************************************
    'Purpose    :   Tests if parameters are of right kind and in right range then
    '               calculate the points to draw
    'Parameters :   2 system variables for the sub
    'Returns    :   None
    'Calls      :   invF, the density functions, Utility.MyFormat
    'Called by  :   No one
    '****************************************************************************************************
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim t, xStart, xEnd As Double
        Dim p1, p2, p3 As Double
        Dim [step] As Double
        Dim iter As Integer
        Dim temp As Double
        Dim erlMean, erlStdev As Double
        Dim error2 As Integer
        Dim errorCode As PDFmodule.errorKind

        Label1.Visible = False  'clean up the label needed for displaying messages
        'Test if a distribution is selected
        If selectedDist < 0 Then
            MsgBox(errString(0), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        'Test if contents of the parameters are numerical
        If IsNumeric(txtParam1.Text) = False Or IsNumeric(txtParam2.Text) = False Or IsNumeric(txtParam3.Text) = False Then
            MsgBox(errString(1), MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' All three boxes are parsed, hidden ones included, which is why the numeric check covers
        ' them all; each branch below reads only the values it needs.
        p1 = CDbl(txtParam1.Text)
        p2 = CDbl(txtParam2.Text)
        p3 = CDbl(txtParam3.Text)
        ' Case numbers are distribs row indices. Every branch but Triangular fills all 21 rows of
        ' XY, and any error is shown in Label1 and exits before canDraw is set.
        Select Case selectedDist
            Case 0
                drawLo = 0.0
                drawMi = drawLo - 2.0
                drawHi = 1.0
                xStart = 0.005
                xEnd = 0.995
                ' Adding a 1E-10 share of the range makes the 21st point land a hair past xEnd
                ' rather than at or below it; from 0.005 to 0.995 the step is just over 0.0495.
                [step] = (xEnd - xStart) / 20.0 + (xEnd - xStart) * 1E-10
                For iter = 0 To 20
                    t = xStart + iter * [step]
                    ' Points stay 0.005 inside each end of 0 to 1, where the beta density can be
                    ' unbounded for shape values below 1.
                    temp = betaPDF(CSng(p1), CSng(p2), CSng(t), errorCode)
                    If errorCode <> PDFmodule.errorKind.OK Then
                        Label1.Visible = True
                        Label1.Text = pdfErrString(0) & pdfErrString(CInt(errorCode))
                        Exit Sub
                    End If
                    XY(iter, 0) = t
                    XY(iter, 1) = temp
                Next iter
            Case 1, 3
                drawLo = 0.0
                drawMi = drawLo - 2.0
                ' Checked here because p1 and p2 feed the mean and standard deviation passed to
                ' invF.
                If p1 <= 0.0 Or p2 <= 0.0 Then
                    Label1.Visible = True
                    Label1.Text = pdfErrString(0) & pdfErrString(PDFmodule.errorKind.wrongParams)
                    Exit Sub
                End If
                ' These are the gamma mean and standard deviation for scale p1 and shape p2; with
                ' defaults 1 and 3 they are 3 and about 1.732.
                erlMean = p1 * p2
                erlStdev = p1 * System.Math.Sqrt(p2)
                xStart = 0.0
                ' Only the upper end comes from invF, at probability 0.995; this curve starts at
                ' 0.
                xEnd = invF(4, erlMean, erlStdev, 0.0, 1.0, 0.995, error2)
                If error2 > 0 Then
                    Label1.Visible = True
                    Label1.Text = pdfErrString(0) & pdfErrString(PDFmodule.errorKind.numericError)
                    Exit Sub
                End If
                drawHi = xEnd
                [step] = (xEnd - xStart) / 20.0 + (xEnd - xStart) * 1E-10
                For iter = 0 To 20
                    t = xStart + iter * [step]
                    ' Erlang's stages are a whole number; Gamma's shape may be any positive number.
                    If selectedDist = 3 Then
                        temp = gammaPDF(CSng(p1), CSng(p2), CSng(t), errorCode)
                    Else
                        ' CInt rounds the stage count to the nearest whole number, with halves
                        ' going to the even one, so 2.5 becomes 2.
                        temp = erlangPDF(CSng(p1), CInt(p2), CSng(t), errorCode)
                    End If
                    If errorCode <> PDFmodule.errorKind.OK Then
                        Label1.Visible = True
                        Label1.Text = pdfErrString(0) & pdfErrString(CInt(errorCode))
                        Exit Sub
                    End If
                    XY(iter, 0) = t
                    XY(iter, 1) = temp
                Next iter
            Case 2
                drawLo = 0.0
                drawMi = drawLo - 2.0
                ' Ends the range where exp(-x/mean) falls to 1/200, leaving 0.5% of the
                ' probability beyond it. For mean 1 the end is about 5.298. xStart is still 0 from
                ' its declaration, so points start at 0.
                xEnd = p1 * (System.Math.Log(200))
                drawHi = xEnd
                [step] = (xEnd - xStart) / 20.0 + (xEnd - xStart) * 1E-10
                For iter = 0 To 20
                    t = xStart + iter * [step]
                    XY(iter, 0) = t
                    ' This is the density times p1 squared; DrawFunc divides every y by the
                    ' largest one, so the constant factor does not change the drawn shape.
                    XY(iter, 1) = p1 * System.Math.Exp(-t / p1)
                Next iter
            Case 4
                drawLo = 0.0
                drawMi = drawLo - 2.0
                ' invF works on the underlying normal, so its 0.5% and 97% points are turned back
                ' to the lognormal scale with Exp. This also keeps every t above zero for
                ' lognormalPDF below.
                xStart = invF(6, p1, p2, 0.0, 1.0, 0.005, error2)
                If error2 > 0 Then
                    Label1.Visible = True
                    Label1.Text = pdfErrString(0) & pdfErrString(PDFmodule.errorKind.numericError)
                    Exit Sub
                End If
                xStart = System.Math.Exp(xStart)
                xEnd = invF(6, p1, p2, 0.0, 1.0, 0.97, error2)
                If error2 > 0 Then
                    Label1.Visible = True
                    Label1.Text = pdfErrString(0) & pdfErrString(PDFmodule.errorKind.numericError)
                    Exit Sub
                End If
                xEnd = System.Math.Exp(xEnd)
                drawHi = xEnd
                [step] = (xEnd - xStart) / 20.0 + (xEnd - xStart) * 1E-10
                For iter = 0 To 20
                    t = xStart + iter * [step]
                    temp = lognormalPDF(CSng(p1), CSng(p2), CSng(t), errorCode)
                    If errorCode <> PDFmodule.errorKind.OK Then
                        Label1.Visible = True
                        Label1.Text = pdfErrString(0) & pdfErrString(CInt(errorCode))
                        Exit Sub
                    End If
                    XY(iter, 0) = t
                    XY(iter, 1) = temp
                Next iter
            Case 5
                xStart = invF(6, p1, p2, 0.0, 1.0, 0.005, error2)
                If error2 > 0 Then
                    Label1.Visible = True
                    Label1.Text = pdfErrString(0) & pdfErrString(PDFmodule.errorKind.numericError)
                    Exit Sub
                End If
                xEnd = invF(6, p1, p2, 0.0, 1.0, 0.995, error2)
                If error2 > 0 Then
                    Label1.Visible = True
                    Label1.Text = pdfErrString(0) & pdfErrString(PDFmodule.errorKind.numericError)
                    Exit Sub
                End If
                ' Unlike the other curves, the plotted range starts at the 0.5% point itself,
                ' which can be negative.
                drawLo = xStart
                drawHi = xEnd
                drawMi = drawLo - 2.0
                [step] = (xEnd - xStart) / 20.0 + (xEnd - xStart) * 1E-10
                For iter = 0 To 20
                    t = xStart + iter * [step]
                    temp = normalPDF(CSng(p1), CSng(p2), CSng(t), errorCode)
                    If errorCode <> PDFmodule.errorKind.OK Then
                        Label1.Visible = True
                        Label1.Text = pdfErrString(0) & pdfErrString(CInt(errorCode))
                        Exit Sub
                    End If
                    XY(iter, 0) = t
                    XY(iter, 1) = temp
                Next iter
            Case 6
                ' Requires minimum < maximum and minimum <= mode <= maximum; the defaults 1, 2, 4
                ' pass, while 3, 2, 4 fails.
                If (p1 >= p3) Or (p1 > p2 Or p3 < p2) Then
                    Label1.Visible = True
                    Label1.Text = pdfErrString(0) & pdfErrString(PDFmodule.errorKind.wrongParams)
                    Exit Sub
                End If
                ' No points are computed: drawMi is the mode and is not below drawLo, so DrawFunc
                ' draws the triangle and does not read XY.
                drawLo = p1
                drawHi = p3
                drawMi = p2
            Case 7
                drawLo = 0.0
                drawMi = -2.0
                If p1 <= 0.0 Or p2 <= 0.0 Then
                    Label1.Visible = True
                    Label1.Text = pdfErrString(0) & pdfErrString(PDFmodule.errorKind.wrongParams)
                    Exit Sub
                End If
                If p2 < 1 Then
                    ' For shape below 1 the Weibull density grows without bound at 0, so the first
                    ' point is moved just to the right of it.
                    xStart = 0.000001
                Else
                    xStart = 0.0
                End If
                ' Ends where exp(-(x/scale)^shape) falls to 1/200; for defaults scale 1 and shape
                ' 3 this is 5.298^(1/3), about 1.743.
                xEnd = p1 * Math.Pow(Math.Log(200), 1.0 / p2)
                drawHi = xEnd
                [step] = (xEnd - xStart) / 20.0 + (xEnd - xStart) * 1E-10
                For iter = 0 To 20
                    t = xStart + iter * [step]
                    temp = weibullPDF(CSng(p1), CSng(p2), CSng(t), errorCode)
                    If errorCode <> PDFmodule.errorKind.OK Then
                        Label1.Visible = True
                        Label1.Text = pdfErrString(0) & pdfErrString(CInt(errorCode))
                        Exit Sub
                    End If
                    XY(iter, 0) = t
                    XY(iter, 1) = temp
                Next iter
        End Select
        ' Reached only when no branch exited; Invalidate queues a Paint, which calls DrawFunc with
        ' the new data.
        canDraw = True
        Invalidate()
        lblStart.Text = Utility.MyFormat(drawLo, 6, 3)
        lblEnd.Text = Utility.MyFormat(drawHi, 6, 3)
    End Sub
    '****************************************************************************************************
    'Purpose    :   Draws the axes and the curve of the selected distribution
    'Parameters :   g - graphics surface to draw on
    'Returns    :   None
    'Calls      :   None
    'Called by  :   Form1_Paint
    '****************************************************************************************************
    Sub DrawFunc(ByVal g As Graphics)

        Dim i As Integer                        'iterator
        Dim yMax As Double                      'maximum y-coordinate will be plotted
        Dim xRange As Double                    'difference between upper limit and lower limit
        Dim thickb As New Pen(Color.Black, 4)
        Dim thickr As New Pen(Color.Blue, 4)
        Dim clrRect As New RectangleF(8, 176, 264, 136)
        Dim r As Region = New Region(clrRect)
        Dim xOrigin As Single                   'x-coordinate of the y-axis
        Dim yBase As Single                     'y-coordinate of the x-axis
        Dim xFrom, yFrom, xTo, yTo As Single    'end points of the line to draw

        ' yMax maps to the top of the 134-pixel plot height, so every curve fills the full height
        ' whatever its true peak.
        yMax = 0.0
        xRange = drawHi - drawLo
        For i = 0 To 20
            If yMax < XY(i, 1) Then yMax = XY(i, 1)
        Next i

        ' The x-axis runs from pixel 10 to 270 at y 310 and the y-axis from 310 up to 174, leaving
        ' a plot area 260 pixels wide and about 134 high.
        g.DrawLine(thickb, 10, 310, 270, 310)
        g.DrawLine(thickb, 10, 310, 10, 174)
        xOrigin = 10
        If drawMi < drawLo Then
            yBase = 310
            ' The first point sits on the y-axis whatever its x value, and each later point moves
            ' right by its distance from the previous one times 260/xRange; Beta's points span
            ' 0.99 of a range of 1, so they end about 257 pixels right of the axis.
            xFrom = xOrigin : yFrom = CSng(yBase - XY(0, 1) * 134 / yMax)
            For i = 1 To 20
                xTo = CSng(xFrom + (XY(i, 0) - XY(i - 1, 0)) * 260 / xRange)
                yTo = CSng(yBase - XY(i, 1) * 134 / yMax)
                g.DrawLine(thickr, xFrom, yFrom, xTo, yTo)
                xFrom = xTo : yFrom = yTo
            Next i
        Else
            ' Triangle: from the left end of the x-axis up to the mode at the axis top, then down
            ' to the right end. With 1, 2, 4 the peak is at 10 + 1*260/3, about 96.7, and a mode
            ' equal to the minimum puts the peak on the y-axis.
            xFrom = 10
            yFrom = 310
            xTo = CSng(xOrigin + (drawMi - drawLo) * 260 / xRange)
            yTo = 174
            g.DrawLine(thickr, xFrom, yFrom, xTo, yTo)
            xFrom = xTo : yFrom = yTo
            xTo = xOrigin + 260 : yTo = 310
            g.DrawLine(thickr, xFrom, yFrom, xTo, yTo)
        End If
    End Sub
    Private Sub Form1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Draws nothing, not even the axes, until Button1_Click has set canDraw.
        If canDraw = True Then DrawFunc(e.Graphics)
    End Sub

End Class
