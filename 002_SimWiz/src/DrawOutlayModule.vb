' Renders the simulation layout: a box per delay, connection arrows in schematic mode, and, during
' animation, entity counts, coloured entity squares, a moving entity, the time and user-chosen
' variable values. DrawOutlayAni is the paint entry point and can also save each frame as a
' numbered JPEG sized by OutLaySize. DrawOutlay calls fixCenters first so every delay's size and
' center match its measured name before anything reads them. animateMoove sets the start, end and
' colour of a move, and drawEntityPass then advances it a step on each redraw. aniMomentaryStopDo
' and aniUserStopDo block the caller while pumping messages, until a timer tick or a flag flip
' releases them.
#Region "Imports"

Imports System.Drawing.Font
Imports System.Windows.Forms
Imports System.Convert
Imports system.Math
Imports System.Drawing
Imports System.Drawing.color

#End Region

Module DrawOutlayModule

#Region "Variables"

    Dim drawFont As New Font("Arial", 8.0!) ' The font used to print identifiers and values
    Dim timeFont As New Font("Arial", 8.0!) ' The font used to print the time


    ''' <summary>
    ''' Start and end points of the entity currently moving between two delays; set by animateMoove
    ''' and interpolated by drawEntityPass.
    ''' </summary>
    Dim moveStart As Point
    Dim moveEnd As Point
    ''' <summary>
    ''' Added to lamda on each redraw, so one move takes about 1/dMove frames, e.g. 0.1 gives
    ''' roughly ten.
    ''' </summary>
    Public dMove As Single     'decimal fraction - ex. from 0 to 1
    Public processTimer As Windows.Forms.Timer
    Public exitFlag As Boolean
    ''' <summary>
    ''' Interpolation parameter of the moving entity: 0 is at moveStart, 1 at moveEnd.
    ''' </summary>
    Dim lamda As Single
    ''' <summary>
    ''' Colour of the moving entity's type, copied from Entities in animateMoove.
    ''' </summary>
    Dim theColor As System.Drawing.Color
    Dim side As Single = 8 ' The side of an entity square, in pixels

#End Region


#Region "Functions"


    ''' <summary>
    ''' Stops processTimer after a single tick and sets exitFlag, which ends the wait loop in
    ''' aniMomentaryStopDo.
    ''' </summary>
    Public Sub TimerEventProcessor(ByVal myObject As Object, _
        ByVal myEventArgs As EventArgs)

        processTimer.Stop()
        exitFlag = True

    End Sub


''' <summary>
''' When momentary stops are on, requests a repaint and then blocks until exitFlag becomes true;
''' DoEvents keeps the UI thread processing the repaint and the timer tick meanwhile.
''' </summary>
Public Sub aniMomentaryStopDo()

    If Not aniMomentaryStopOn Then Return

    DisplayF.Invalidate()


    'display for the time defined by aniPause
    exitFlag = False
    ' exitFlag is cleared before the timer starts, otherwise a flag left true by an earlier tick
    ' would end the wait at once.
    processTimer.Start()
    While Not exitFlag
        Application.DoEvents()
    End While

End Sub

''' <summary>
''' When user stops are on, loops with DoEvents until aniFlip differs from aniFlop, i.e. until code
''' run during DoEvents changes aniFlip.
''' </summary>
Public Sub aniUserStopDo()

    'has to lock waiting for a global variable to be flipped

    If Not aniUserStopOn Then Return

    While aniFlip = aniFlop
        Application.DoEvents()
    End While

    ' Making the flags equal again means each change of aniFlip releases exactly one wait.
    aniFlop = Not aniFlop

End Sub

''' <summary>
''' Draws the layout on g; while frame saving is active in simple animation it also renders a copy
''' into a JPEG whose name ends in a three-digit frame counter.
''' </summary>
Public Sub DrawOutlayAni(ByVal g As Graphics)

    Dim bmp4file As Bitmap, GforFile As Graphics, pbBMP As Bitmap, GforPB As Graphics, sizeOfPicture As Size
    Dim fileName As String, indexS As String

    If DisplayF Is Nothing Then Exit Sub

    If animation = animationGrade.simple And AniFramesDirectory <> "" And aniFrameSave And DisplayF.startSave Then

        'Draws on the Display
        DrawOutlay(g, DisplayF.Width, DisplayF.Height, False)

        'Draws to file
        pbBMP = New Bitmap(10, 10)
        ' A throwaway 10x10 bitmap only supplies a Graphics for text measurement, so OutLaySize
        ' can size the picture before the real bitmap exists.
        GforPB = Graphics.FromImage(pbBMP)
        sizeOfPicture = OutLaySize(GforPB)
        GforPB.Dispose()
        pbBMP.Dispose()
        bmp4file = New Bitmap(sizeOfPicture.Width, sizeOfPicture.Height)
        ' Frame numbers are zero-padded to three digits, e.g. 7 gives "007" and 42 gives "042"; at
        ' 1000 saving is switched off and no file is written.
        If aniFrameNumber < 10 Then
            indexS = "00" & Trim(aniFrameNumber)
        ElseIf aniFrameNumber < 100 Then
            indexS = "0" & Trim(aniFrameNumber)
        ElseIf aniFrameNumber < 1000 Then
            indexS = Trim(aniFrameNumber)
        Else

            aniFrameSave = False
            AniFramesDirectory = ""
            DisplayF.startSave = False
            bmp4file.Dispose()
            Exit Sub
        End If
        aniFrameNumber = aniFrameNumber + 1

        fileName = AniFramesDirectory & "\" & AniFramesName & indexS & ".jpg"

        GforFile = Graphics.FromImage(bmp4file)

        ' The file image is drawn with is4file True, which leaves out the schematic help text.
        GforFile.FillRectangle(Brushes.White, 0, 0, sizeOfPicture.Width, sizeOfPicture.Height)
        DrawOutlay(GforFile, DisplayF.Width, DisplayF.Height, True)
        GforFile.Dispose()

        bmp4file.Save(fileName, Imaging.ImageFormat.Jpeg)
        bmp4file.Dispose()

    Else

        DrawOutlay(g, DisplayF.Width, DisplayF.Height, False)

    End If

End Sub

    ''' <summary>
    ''' Draws the whole layout into g over a white Wid by hei area. Delays are re-measured first,
    ''' then arrows or the moving entity, then the boxes, then variable readouts; is4file suppresses
    ''' the help line.
    ''' </summary>
    Public Sub DrawOutlay(ByVal g As Graphics, ByVal Wid As Integer, ByVal hei As Integer, ByVal is4file As Boolean)

        Dim indexDelay As Integer, outSize As Size, atprt As Double
        Dim Ex As Integer
        Dim AttribClassPointer As AttribClass, mydisp As String, SizeOfFont As SizeF
        SizeOfFont = New SizeF ' needs to be done to clear the structure

        SizeOfFont = g.MeasureString("Wty", drawFont)

        g.FillRectangle(Brushes.White, 0, 0, Wid, hei)

        If animation = animationGrade.none And Not is4file Then
            ' Only in schematic mode on screen, a text line from htmltext is shown at the
            ' top-left.
            g.DrawString(htmltext(52), drawFont, Brushes.Black, 0, 0)
        End If

        For indexDelay = 0 To Ndelays - 1
            ' fixCenters must run before any drawing, because arrows, boxes and the moving entity
            ' all read the sizes and centers it sets.
            fixCenters(g, indexDelay)
        Next

        'time is drawn if there is an animation or the fast speed is chosen 
        If animation <> animationGrade.none Or aniFastPressed Then
            g.DrawString(MyFormat(gettime, ColWidthTime, decPlacesTime), timeFont, Brushes.Black, 0, 0)
        End If

        'if in activity or transfer schematic
        If animation = animationGrade.none Then

            'draws the connections
            For indexDelay = 0 To Nconnections - 1
                ' Connection arrows appear only in schematic mode.
                drawArrow(g, indexDelay)
            Next
        ElseIf animation <> animationGrade.suspended And animation <> animationGrade.none And animateEntityMove = True Then

            ' The moving entity is drawn before the delay boxes, so the boxes paint over it where
            ' they overlap.
            drawEntityPass(g)

        End If

        For indexDelay = 0 To Ndelays - 1
            drawDelay(g, indexDelay)
            If animation <> animationGrade.none Or animation <> animationGrade.suspended Then
                drawDelayContent(g, indexDelay)
            End If
        Next

        'Displays variables requested by the user
        If Not displVars Is Nothing And animation <> animationGrade.none Then
            ' Readouts are stacked under the layout: line Ex sits at the layout height plus Ex
            ' text heights, e.g. Ex = 2 at outSize.Height + 2 * height; names not found leave
            ' their slot empty.
            outSize = OutLaySize(g)
            For Ex = 0 To UBound(displVars)
                AttribClassPointer = Find.attribClassByName(displVars(Ex), True, False, NameInventory.varKinds.variable)

                If Not AttribClassPointer Is Nothing Then
                    ' Only element (0, 0) of the variable is shown, formatted with the time column
                    ' width and decimals.
                    atprt = AttribClassPointer.Ex(0, 0).Value

                    mydisp = displVars(Ex) & " = " & MyFormat(atprt, ColWidthTime, decPlacesTime)
                    g.DrawString(mydisp, drawFont, Brushes.Black, 0, outSize.Height + SizeOfFont.Height * Ex)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Returns the bounding size of DrawOutlay's drawing: the largest right edge (box width times
    ''' WidthFactor, at least 1, plus a sample text width) and the largest bottom edge plus a text
    ''' height over all delays; 0 by 0 with no delays.
    ''' </summary>
    Public Function OutLaySize(ByVal g As Graphics) As Size


        'called to find the real size of the drawing made by drawOutlay above

        Dim indexDelay As Integer, fh As Integer, fw As Integer, maxW As Integer, maxH As Integer
        Dim WDelt As Single

        maxH = 0
        maxW = 0

        Dim message As String = "Wertyyp"
        Dim SizeOfFont As SizeF
        SizeOfFont = New SizeF ' needs to be done to clear the structure

        SizeOfFont = g.MeasureString(message, drawFont)
        fw = SizeOfFont.Width
        fh = SizeOfFont.Height

        'sets the position of the items
        For indexDelay = 0 To Ndelays - 1

            WDelt = Delays(indexDelay).WidthFactor

            ' A factor below 1 is treated as 1, as in drawDelay, so a box is never narrower than
            ' its name.
            If WDelt < 1.0F Then
                WDelt = 1.0F
            End If

            ' E.g. x 100, width 40, factor 1.5 and sample width 50 give 100 + 60 + 50 = 210.
            If maxW < Delays(indexDelay).getX + Delays(indexDelay).getW * WDelt + fw Then
                maxW = Delays(indexDelay).getX + Delays(indexDelay).getW * WDelt + fw
            End If

            If maxH < Delays(indexDelay).getY + Delays(indexDelay).getH + fh Then
                maxH = Delays(indexDelay).getY + Delays(indexDelay).getH + fh
            End If
        Next

        Return New Size(maxW + 0, maxH + 0)

    End Function

    ''' <summary>
    ''' Print overload: measures the delays like OutLaySize but without WidthFactor scaling, then
    ''' draws into that area with is4file True.
    ''' </summary>
    Public Sub DrawOutlay(ByVal g As Graphics)

        'called to print

        Dim indexDelay As Integer, fh As Integer, fw As Integer, maxW As Integer, maxH As Integer
        maxH = 0
        maxW = 0

        Dim message As String = "Wertyyp"
        Dim SizeOfFont As SizeF
        SizeOfFont = New SizeF ' needs to be done to clear the structure

        SizeOfFont = g.MeasureString(message, drawFont)
        fw = SizeOfFont.Width
        fh = SizeOfFont.Height

        'sets the position of the items
        For indexDelay = 0 To Ndelays - 1

            If maxW < Delays(indexDelay).getX + Delays(indexDelay).getW + fw Then
                maxW = Delays(indexDelay).getX + Delays(indexDelay).getW + fw
            End If

            If maxH < Delays(indexDelay).getY + Delays(indexDelay).getH + fh Then
                maxH = Delays(indexDelay).getY + Delays(indexDelay).getH + fh
            End If
        Next

        DrawOutlay(g, maxW, maxH, True)

    End Sub

    ''' <summary>
    ''' Draws one delay box filled by kind (process bisque, dummy light cyan, undefined white, other
    ''' yellow), its entities, a black border, red markers for attached pre- and post-tasks, and its
    ''' name; during animation only queue-type and process delays are drawn.
    ''' </summary>
    Private Sub drawDelay(ByVal g As Graphics, ByVal indexDelay As Integer)
        Dim currentDelay As DelayClass, DName As String, Gn As Brush
        Dim ln As Single
        Dim myPen As System.Drawing.Pen

        If indexDelay < 0 Then Exit Sub

        currentDelay = Delays(indexDelay)

        If animation = animationGrade.none Then
        ElseIf currentDelay.isQueueType() Or currentDelay.getReason() = DelayClass.DelayCause.process Then
        Else
            Exit Sub
        End If

        DName = currentDelay.getName()
        ln = currentDelay.WidthFactor

        If ln < 1 Then ln = 1

        ' Half the extra width centres the name in a widened box, e.g. width 40 and factor 1.5
        ' give 40 * 0.5 / 2 = 10 pixels.
        Dim propShift As Integer = ((currentDelay.getW() * (ln - 1)) / 2)

        Select Case currentDelay.getReason()
            Case DelayClass.DelayCause.process
                Gn = Brushes.Bisque
            Case DelayClass.DelayCause.dummy
                Gn = Brushes.LightCyan
            Case DelayClass.DelayCause.undefined
                Gn = Brushes.White
            Case Else
                Gn = Brushes.Yellow
        End Select
        g.FillRectangle(Gn, Delays(indexDelay).getX, Delays(indexDelay).getY, _
        CInt(Delays(indexDelay).getW * ln), currentDelay.getH())

        ' Contents are drawn before the border so the outline stays on top.
        drawInsideDelay(Delays(indexDelay), g)

        g.DrawRectangle(Pens.Black, Delays(indexDelay).getX, Delays(indexDelay).getY, _
        CInt(currentDelay.getW() * ln), currentDelay.getH())

        myPen = New Pen(System.Drawing.Color.Red, 2)

        'draws small circle if task attached before the delay
        If Delays(indexDelay).PreTasks IsNot Nothing Then
            ' Markers are 4-pixel circles on the box's vertical center, one left of the box and
            ' one at its scaled right edge.
            g.DrawEllipse(myPen, Delays(indexDelay).getX - 4, Delays(indexDelay).getCenterPoint.Y - 2, 4, 4)
        End If

        'draws small circle if task attached after the delay
        If Delays(indexDelay).PostTasks IsNot Nothing Then
            g.DrawEllipse(myPen, Delays(indexDelay).getX + Delays(indexDelay).getW * ln, Delays(indexDelay).getCenterPoint.Y - 2, 4, 4)
        End If

        g.DrawString(DName, drawFont, Brushes.Black, currentDelay.getX + propShift, currentDelay.getY)
        myPen.Dispose()

    End Sub

    ' draws entities inside each delay box
    Private Sub drawInsideDelay(ByVal D As DelayClass, ByVal g As Graphics)

        ' During animation writes the entity count under the box's bottom-right corner, then draws
        ' as many side-pixel squares as fit across the box, coloured by each entity's main type.
        Dim ci As Color(), nent As Integer, thent As Integer
        Dim ln As Single
        Dim Fb As SolidBrush
        Dim qn As Integer, sAttribute As String, SizeOfFont As SizeF
        SizeOfFont = New SizeF ' needs to be done to clear the structure


        If animation = animationGrade.none Or animation = animationGrade.suspended Then Exit Sub

        ' Process delays use OurNinProces, queue types the length of their queue; other delays
        ' show nothing.
        If D.getReason = DelayClass.DelayCause.process Then
            qn = D.OurNinProces
        ElseIf D.isQueueType() Then
            qn = getNumberInQueue(D.OurQnumber)
        Else
            Exit Sub
        End If


        If qn < 0 Then Exit Sub


        sAttribute = CStr(qn)


        ln = D.WidthFactor

        If ln < 1 Then ln = 1

        SizeOfFont = g.MeasureString(sAttribute, drawFont)
        g.DrawString(sAttribute, drawFont, Brushes.Black, D.getX + D.getW * ln - SizeOfFont.Width, D.getY + D.getH)

        If qn < 1 Then Exit Sub

        ' The square count is capped by what fits, e.g. width 40, factor 1.5 and side 8 give 60 /
        ' 8 = 7.5, floored to 7.
        If qn > (D.getW * ln) / side Then qn = Floor((D.getW * ln) / side)
        If qn < 1 Then Exit Sub

        ' Colours are stored from index 1, so ci(qn) gives qn + 1 slots with slot 0 unused.
        ReDim ci(qn)
        nent = 0

        If D.isQueueType Then

            ' The queue's entity list is walked from its first handle until a negative handle or
            ' qn colours.
            thent = getFirstHandle(D.OurQnumber)
            While thent >= 0 And nent < qn
                nent = nent + 1
                ci(nent) = Entities(getMainType(thent)).entityColor
                thent = getNextHandle(thent)
            End While

        Else
            ' For a process, list 0 is scanned and only entities whose sub type equals
            ' indexOfDelay(D) - 1 and whose main type indexes Entities are taken.
            thent = getFirstHandle(0)

            While thent >= 0 And nent < qn

                If getSubType(thent) = indexOfDelay(D) - 1 And getMainType(thent) >= 0 And getMainType(thent) < Nentities Then
                    nent = nent + 1
                    ci(nent) = Entities(getMainType(thent)).entityColor
                End If
                thent = getNextHandle(thent)
            End While

        End If


        ' qn becomes the number of colours actually collected, which can be fewer than the count
        ' written.
        qn = nent

        Dim XM As Single, YM As Single
        ' XM starts one square left of the box because the loop adds side before each square; YM
        ' centres the squares vertically.
        XM = D.getX - side
        YM = D.getY + (D.getH - side) / 2

        For nent = 1 To qn
            XM = XM + side
            If XM + side > D.getX + D.getW * ln Then ' at delay boundary
                Exit For
            End If

            Fb = New SolidBrush(ci(nent))
            g.FillRectangle(Fb, XM, YM, side, side)
            Fb.Dispose()

            ' A white line on each square's left edge separates neighbouring squares.
            g.DrawLine(Pens.White, XM, YM, XM, YM + side)
        Next

    End Sub

    'draws the arrow of a connection
    Private Sub drawArrow(ByVal g As Graphics, ByVal indexConnect As Integer)
        'used to draw arrows
        Dim angle As Single, p() As Point
        ' Draws the connection's visible segment and a filled triangle at its midpoint pointing
        ' from p(0) to p(1); nothing when visibleArrow is Nothing.
        Dim arrowHead(2) As Point
        p = Connections(indexConnect).visibleArrow

        If Not p Is Nothing Then
            g.DrawLine(Pens.Black, p(0), p(1))


            Dim endX As Single = p(1).X
            Dim endY As Single = p(1).Y
            Dim startX As Single = p(0).X
            Dim startY As Single = p(0).Y

            'Compute angle of original line
            angle = CSng(Atan2((startY - endY), (endX - startX)))

            ' startY - endY accounts for screen Y growing downward; from (0,0) to (100,0) the
            ' angle is 0, the tip (65,0) and the base corners (50,5) and (50,-5).
            Dim cX As Single = (endX + startX) / 2
            Dim cY As Single = (endY + startY) / 2

            arrowHead(0).X = cX + 15 * Cos(angle)
            arrowHead(0).Y = cY - 15 * Sin(angle)

            arrowHead(1).X = cX + 5 * Sin(angle)
            arrowHead(1).Y = cY + 5 * Cos(angle)
            'Point perpendicular to the line
            arrowHead(2).X = cX - 5 * Sin(angle)
            arrowHead(2).Y = cY - 5 * Cos(angle)

            g.FillPolygon(Brushes.Black, arrowHead)

        End If
    End Sub

    'changes the the center of activities as activity names have different lengths
    Private Sub fixCenters(ByVal g As Graphics, ByVal indexDelay As Integer)
        ' Sets the delay's width and height to its measured name and its center to the middle of
        ' the box widened by WidthFactor, at least 1; animateMoove reads these centers.
        Dim DName As String, ln As Double, fh As Single, fwidth As Single
        Dim SizeOfFont As SizeF
        SizeOfFont = New SizeF ' needs to be done to clear the structure

        If indexDelay < 0 Then Exit Sub

        DName = Delays(indexDelay).getName

        ln = Delays(indexDelay).WidthFactor

        If ln < 1 Then ln = 1

        SizeOfFont = g.MeasureString(DName, drawFont)
        fwidth = SizeOfFont.Width
        fh = SizeOfFont.Height

        'activities and other queues 
        Delays(indexDelay).setW(fwidth)
        Delays(indexDelay).setH(fh)
        ' E.g. x 100, name width 40 and factor 2 give center X 100 + 40 = 140.
        Delays(indexDelay).setCenterPoint(Delays(indexDelay).getX + fwidth * ln / 2, Delays(indexDelay).getY + fh / 2)

    End Sub

    Private Sub drawDelayContent(ByVal g As Graphics, ByVal indexDelay As Integer)

    End Sub

    ''' <summary>
    ''' Advances lamda by dMove and draws the square at the linear mix of moveStart and moveEnd,
    ''' e.g. lamda 0.25 from (0,0) to (100,40) draws at (25,10); at 1 it clears animateEntityMove so
    ''' DrawOutlay stops calling it.
    ''' </summary>
    Private Sub drawEntityPass(ByVal g As Graphics)

        Dim x2 As Single, y2 As Single, bs As SolidBrush

        lamda = lamda + dMove

        x2 = lamda * moveEnd.X + (1.0 - lamda) * moveStart.X
        y2 = lamda * moveEnd.Y + (1.0 - lamda) * moveStart.Y

        bs = New SolidBrush(theColor)
        g.FillRectangle(bs, x2, y2 - side / 2, side, side)
        bs.Dispose()

        If lamda >= 1.0! Then animateEntityMove = False

    End Sub

    ''' <summary>
    ''' Prepares a move: from the center of the delay whose index is cE's leftDelayIndex attribute
    ''' minus 1 to the center of Delays(dI), coloured by entity type eI; an attribute of 0 or no
    ''' active animation does nothing.
    ''' </summary>
    Public Sub animateMoove(ByVal cE As Integer, ByVal eI As Integer, ByVal dI As Integer)

        Dim PreviousD As DelayClass, NewD As DelayClass

        If getAttribute(cE, sysAttrib.leftDelayIndex) = 0 Or _
            animation = animationGrade.none Or animation = animationGrade.suspended _
            Then Exit Sub

        PreviousD = Delays(getAttribute(cE, sysAttrib.leftDelayIndex) - 1 - 0)
        NewD = Delays(dI)

        animateEntityMove = True

        moveStart = PreviousD.getCenterPoint
        moveEnd = New Point(NewD.getCenterPoint.X, NewD.getCenterPoint.Y)
        ' Resetting lamda restarts the interpolation at the start point.
        lamda = 0

        theColor = Entities(eI).entityColor

    End Sub

#End Region

End Module
