' Draws named boxes and the links between them on a form, and lets mouse presses move boxes, draw
' links, erase links or reverse them according to presentAction. One of the two isInitializationOK
' overloads must succeed first. Until then initBad stays True, and every paint and mouse handler
' stops after wasItInitialized shows a message. Box positions live in XY with 0-based indexes,
' while links live in A, which is addressed with 1-based indexes, so each call to A adds or
' subtracts one. Each paint recomputes box sizes and centers from the measured names, and the
' mouse handlers change XY or A and leave the display to the next paint.
Imports System.Math
''' <summary> A form used to show the model as a box diagram. </summary>
''' <remarks> The box diagram window is used to present a graphic of how the ARENA modeler wants the boxes laid out
''' in the children's model </remarks>
Partial Public Class BoxDiagram

    ''' <summary>
    ''' The mouse handlers act only on moveBox, drawLine, eraseLine and reverseLine. With noAction a
    ''' click does nothing.
    ''' </summary>
    Public Enum Action
        moveBox
        drawLine
        eraseLine
        reverseLine
        noAction
    End Enum
    Public A As AdjacencyClass
    ''' <summary>
    ''' Top-left corner of each box, indexed from 0. Hit-testing and drawing both start from these
    ''' points.
    ''' </summary>
    Public XY As Point()
    Public presentAction As Action = Action.moveBox

    Private DirectedLines As Boolean = False
    Private boxNames As String()
    Private boxSizes As Size()
    Private centerXY As Point()
    Private initBad As Boolean = True
    Private N As Integer
    Private drawFont As New Font("Arial", 8!)

    ''' <summary>
    ''' Index of the box under the last mouse press, or -1 when the press hit no box.
    ''' </summary>
    Private thisDelay As Integer
    Private fromX, fromY As Single ' initial mouse push point
    ''' <summary>
    ''' Box position at the moment of the press, so that a drag keeps the grab offset instead of
    ''' snapping the box corner to the pointer.
    ''' </summary>
    Private origX, origY As Single
    Private aPoint As Point
    Private fromI As Integer
    Private inMove As Boolean = False
    ''' <summary>
    ''' Last index of the first name group in the two-group layout. It stays -1 in the single-list
    ''' layout.
    ''' </summary>
    Private largest1 As Integer = -1

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary> Checks whether initialization has been done correctly or not </summary>
    ''' <returns> True if the names and positions were valid, False otherwise </returns>
    Function isInitializationOK(ByVal names1() As String, ByVal initialPositions1() As Point, ByVal names2() As String, _
    ByVal initialPositions2() As Point) As Boolean
        ' The flag is set bad first, so a failed call also disables a diagram that an earlier call
        ' had set up.
        initBad = True
        isInitializationOK = False
        If names1 Is Nothing Or initialPositions1 Is Nothing Then Return False
        If names2 Is Nothing Or initialPositions2 Is Nothing Then Return False

        ' UBound compares last indexes, so each name must have exactly one position.
        If UBound(names1) <> UBound(initialPositions1) Then Return False
        If UBound(names2) <> UBound(initialPositions2) Then Return False
        initBad = False

        largest1 = UBound(names1)
        ' For example, three first-group names (UBound 2) and two second-group names (UBound 1)
        ' give N = 1 + 2 + 2 = 5.
        N = UBound(names2) + largest1 + 2
        ReDim boxNames(0 To N - 1)
        ReDim XY(0 To N - 1)
        ReDim boxSizes(0 To N - 1)
        ReDim centerXY(0 To N - 1)
        For I As Integer = 0 To largest1
            boxNames(I) = names1(I)
            XY(I) = initialPositions1(I)
        Next
        For I As Integer = 0 To UBound(names2)
            ' The second group follows the first with no gap; in the example it takes indexes 3
            ' and 4.
            boxNames(I + 1 + largest1) = names2(I)
            XY(I + 1 + largest1) = initialPositions2(I)
        Next

        Me.A = New AdjacencyClass(N)
        A.largest1inBipartite = largest1
        DirectedLines = False

        Return True
    End Function

    Function isInitializationOK(ByVal names As String(), ByVal initialPositions As Point(), ByVal isDirected As Boolean) As Boolean
        initBad = True
        isInitializationOK = False
        If names Is Nothing Or initialPositions Is Nothing Then Return False
        If UBound(names) <> UBound(initialPositions) Then Return False
        initBad = False

        ' Array assignment shares the caller's arrays, so dragging a box writes straight into the
        ' caller's initialPositions.
        boxNames = names
        XY = initialPositions
        N = UBound(names) + 1
        ReDim boxSizes(0 To N - 1)
        ReDim centerXY(0 To N - 1)
        Me.A = New AdjacencyClass(N)
        DirectedLines = isDirected

        Return True
    End Function


    Private Function wasItInitialized() As Boolean
        If initBad Then
            MsgBox("Box diagram was not properly initialized")
            Return False
        End If
        Return True
    End Function
    Private Sub BoxDiagram_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim size1 As New SizeF()

        If Not wasItInitialized() Then Exit Sub

        size1 = e.Graphics.MeasureString("Wty", drawFont)
        e.Graphics.FillRectangle(Brushes.White, 0, 0, Width, Height)

        ' Centers must be refreshed before any arrow is drawn, because drawArrow reads centerXY
        ' and the sizes come from text measured with this Graphics.
        For I As Integer = 0 To N - 1
            fixCenters(e, I)

        Next
        For I As Integer = 0 To N - 1
            For J As Integer = 0 To N - 1
                If I <> J Then drawArrow(e, I, J)
            Next
        Next
        ' Boxes are painted after the lines, so each white-filled box hides the part of a line
        ' beneath it.
        For I As Integer = 0 To N - 1
            drawBox(e, I)
        Next
        ' This is the rubber-band line from the pressed box to the pointer while a link is being
        ' drawn.
        If inMove And presentAction = Action.drawLine Then
            e.Graphics.DrawLine(Pens.Black, centerXY(thisDelay), aPoint)

        End If

    End Sub

    Private Sub fixCenters(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal indexDelay As Integer)
        Dim size1 As New SizeF()

        If Not wasItInitialized() Then Exit Sub
        If indexDelay < 0 Then Exit Sub
        Dim nm As String = boxNames(indexDelay)
        size1 = e.Graphics.MeasureString(nm, drawFont)
        Dim textW As Single = size1.Width
        Dim textH As Single = size1.Height
        ' A box is exactly the size of its name text. chosenBox finds nothing before the first
        ' paint, because every size is still zero until then.
        boxSizes(indexDelay).Height = textH
        boxSizes(indexDelay).Width = textW
        ' For example, a corner at (10,20) with text 40 by 12 gives the center (30,26).
        centerXY(indexDelay).X = XY(indexDelay).X + textW / 2
        centerXY(indexDelay).Y = XY(indexDelay).Y + textH / 2


    End Sub

    Private Sub drawBox(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal indexDelay As Integer)

        If Not wasItInitialized() Then Exit Sub
        If indexDelay < 0 Then Exit Sub
        Dim nm As String = boxNames(indexDelay)
        e.Graphics.FillRectangle(Brushes.White, XY(indexDelay).X, XY(indexDelay).Y, boxSizes(indexDelay).Width, boxSizes(indexDelay).Height)
        e.Graphics.DrawRectangle(Pens.Black, XY(indexDelay).X, XY(indexDelay).Y, boxSizes(indexDelay).Width, boxSizes(indexDelay).Height)
        e.Graphics.DrawString(nm, drawFont, Brushes.Black, XY(indexDelay).X, XY(indexDelay).Y)

    End Sub

    Private Sub drawArrow(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal I As Integer, ByVal J As Integer)

        Dim Theta, midX, midY As Single
        Dim X1, X2, Y1, Y2 As Single
        Dim points(2) As Point

        If Not wasItInitialized() Then Exit Sub
        ' Screen indexes are 0-based but A takes 1-based ones, hence the +1.
        If I = J Or Not A.isIconnected2J(I + 1, J + 1) Then Exit Sub
        X1 = centerXY(I).X
        Y1 = centerXY(I).Y
        X2 = centerXY(J).X
        Y2 = centerXY(J).Y
        e.Graphics.DrawLine(Pens.Black, X1, Y1, X2, Y2)
        If Not DirectedLines Then Exit Sub

        Theta = Atan2(Y1 - Y2, X2 - X1)

        midX = (X1 + X2) / 2
        midY = (Y1 + Y2) / 2
        ' The tip lies 15 pixels past the midpoint toward J, and the two base points lie 5 pixels
        ' either side of it. In the example the tip is at (65,0) and the base points are at (50,5)
        ' and (50,-5).
        points(0).X = midX + 15 * Cos(Theta)
        points(0).Y = midY - 15 * Sin(Theta)
        points(1).X = midX + 5 * Sin(Theta)
        points(1).Y = midY + 5 * Cos(Theta)
        points(2).X = midX - 5 * Sin(Theta)
        points(2).Y = midY - 5 * Cos(Theta)

        e.Graphics.FillPolygon(Brushes.Black, points)

    End Sub

    Private Sub BoxDiagram_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If Not wasItInitialized() Then Exit Sub

        ' The new corner is the old corner plus the mouse travel. For example, a corner at 100
        ' pressed at 110 and dragged to 130 moves to 120.
        If thisDelay > -1 And inMove And presentAction = Action.moveBox Then
            XY(thisDelay).X = origX + e.X - fromX
            XY(thisDelay).Y = origY + e.Y - fromY
            centerXY(thisDelay).X += boxSizes(thisDelay).Width
            centerXY(thisDelay).Y += boxSizes(thisDelay).Height

        End If
        If thisDelay <> -1 And inMove And presentAction = Action.drawLine Then
            Me.aPoint = New Point(e.X, e.Y)
        End If
        Invalidate()

    End Sub

    Private Function chosenBox(ByVal X As Single, ByVal Y As Single) As Integer
        Dim I As Integer

        If Not wasItInitialized() Then Return -1
        For I = 0 To N - 1
            ' Edges do not count as hits, and overlapping boxes resolve to the lowest index.
            If X > XY(I).X And X < XY(I).X + boxSizes(I).Width And Y > XY(I).Y And Y < XY(I).Y + boxSizes(I).Height Then

                Return I
            End If
        Next
        Return -1

    End Function

    Private Sub chosenLine(ByVal X As Single, ByVal Y As Single, ByRef chosenI As Integer, ByRef chosenJ As Integer)
        If Not wasItInitialized() Then Exit Sub
        ' Loops run 1 to N because A is 1-based, and the chosen pair is returned in that
        ' numbering.
        For I As Integer = 1 To N
            For J As Integer = 1 To N
                If Not A.isIconnected2J(I, J) Then Continue For
                Dim a1 As Point = centerXY(I - 1)
                Dim a2 As Point = centerXY(J - 1)
                ' The link's bounding rectangle, widened by 3 pixels on each side below, gives a
                ' quick rejection before the slope test.
                Dim boundRect As New Rectangle(Math.Min(a1.X, a2.X), Math.Min(a1.Y, a2.Y), Math.Abs(a1.X - a2.X), Math.Abs(a1.Y - a2.Y))
                With boundRect
                    If X < .X - 3 Or X > .X + .Width + 3 Or Y < .Y - 3 Or Y > .Y + .Height + 3 Then Continue For
                    ' Nearly horizontal or vertical links have a rectangle too thin for the slope
                    ' test, so any press inside the widened rectangle selects them.
                    If .Width < 3 Or .Height < 3 Then chosenI = I : chosenJ = J : Exit Sub
                    If .Width > .Height Then
                        ' The press is on the link when the slope from a1 to the press matches the
                        ' slope from the press to a2. For example, with a1 = (0,0), a2 = (100,50)
                        ' and a press at (40,20), both slopes are 0.5.
                        If Abs((Y - a1.Y) / (X - a1.X) - (a2.Y - Y) / (a2.X - X)) < 0.1 Then chosenI = I : chosenJ = J : Exit Sub
                    Else
                        If Abs((X - a1.X) / (Y - a1.Y) - (a2.X - X) / (a2.Y - Y)) < 0.1 Then chosenI = I : chosenJ = J : Exit Sub
                    End If
                End With
            Next
        Next
        ' -1 means no link is near the press.
        chosenI = -1 : chosenJ = -1
    End Sub

    Private Sub BoxDiagram_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Dim oldI, oldJ As Integer
        If Not wasItInitialized() Then Exit Sub

        ' Moving and drawing both begin with a press on a box; a press on empty space starts
        ' nothing.
        If presentAction = Action.moveBox Or presentAction = Action.drawLine Then
            thisDelay = chosenBox(e.X, e.Y)
            If thisDelay < 0 Then Exit Sub
            inMove = True
            fromX = e.X
            fromY = e.Y
            origX = XY(thisDelay).X
            origY = XY(thisDelay).Y
            Me.aPoint = New Point(e.X, e.Y)
            fromI = thisDelay
            Exit Sub
        End If
        If presentAction = Action.eraseLine Then
            chosenLine(e.X, e.Y, oldI, oldJ)
            ' Callers' zero defaults and the -1 from chosenLine both fail this check.
            If oldI < 1 Or oldJ < 1 Then Exit Sub
            A.eraseAdjacency(oldI, oldJ)
            Exit Sub

        End If
        If presentAction = Action.reverseLine Then
            chosenLine(e.X, e.Y, oldI, oldJ)
            If oldI < 1 Or oldJ < 1 Then Exit Sub
            A.eraseAdjacency(oldI, oldJ)
            ' For example, a link 2 to 5 is erased and 5 to 2 is set in its place.
            A.SetAdjacency(oldJ, oldI, False) ' turn the arrow around
            Exit Sub
        End If

    End Sub

    Private Sub BoxDiagram_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp

        Dim toI As Integer
        ' inMove is cleared before the initialization check, so a drag always ends on release.
        inMove = False

        If Not wasItInitialized() Then Exit Sub
        If presentAction = Action.drawLine Then
            toI = chosenBox(e.X, e.Y)
            If toI < 0 Then Exit Sub
            ' fromI was stored by MouseDown. Both ends are shifted to A's 1-based numbering.
            A.SetAdjacency(fromI + 1, toI + 1, Not DirectedLines)
        End If
    End Sub


    Private Sub BoxDiagram_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Clearing the global reference on close lets later code see that no diagram window is
        ' open.
        Globals.DisplayF = Nothing

    End Sub

End Class
