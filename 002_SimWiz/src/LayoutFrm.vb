' Draws the delay chart and lets the user edit it with the mouse, according to which radio option
' is checked. A press and drag either moves a delay or stretches out a new connection, and a
' single press deletes or reverses the link under the pointer. MouseDown records the point and
' picks the target, MouseMove updates the position or the loose end, and MouseUp completes a new
' link. Each link change clears the cached selection and entry/exit delay lists on the affected
' delays and sets connectivityChange, which also marks the model changed. A double click opens an
' info window for whatever lies under the last pressed point.
Option Strict On
Option Explicit On 

Imports System.Drawing.Drawing2D

Partial Public Class LayoutFrm

    ''' <summary>
    ''' Set once the save button is pressed in its save role, that is when its text does not start
    ''' with "M"; the button is then hidden.
    ''' </summary>
    Public startSave As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The timer only triggers repaints in simple animation mode; see Timer1_Tick.
        Timer1.Enabled = True
        'Add any initialization after the InitializeComponent() call.

    End Sub

    Private drawFont As New Font("Arial", 8.0!)

    Private Sub LayoutFrm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        ' Any exception raised while drawing is caught and dropped, so it never escapes the paint
        ' handler.
        Try
            DrawOutlayModule.DrawOutlayAni(e.Graphics)
            ' While a connection is being dragged, a rubber-band line runs from the source delay's
            ' centre to the pointer.
            If inMove And connectR.Checked Then

                e.Graphics.DrawLine(System.Drawing.Pens.Black, aConnection.getFromNode().getCenterPoint.X, aConnection.getFromNode().getCenterPoint.Y, aConnection.getApoint.X, aConnection.getApoint.Y)
            End If

        Catch ex As System.Exception
        End Try

    End Sub

    Private thisDelay As DelayClass
    ''' <summary>
    ''' fromX/fromY hold the press point and origX/origY the delay's corner at that moment; a drag
    ''' applies the pointer's offset to the stored corner.
    ''' </summary>
    Private fromX, fromY As Single, origX, origY As Single
    Private aConnection As ConnectionClass
    Private inMove As Boolean = False
    ''' <summary>
    ''' Last MouseDown position, kept even outside the delay chart stage; DoubleClick has no
    ''' coordinates and uses this instead.
    ''' </summary>
    Private presentX, presentY As Single

    Private Sub LayoutFrm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove

        If stageIndex <> StepKind.DelayChart Then Exit Sub
        ' Example: a delay at (100,50) pressed at (110,60) with the pointer now at (130,65) moves
        ' to (120,55). Its centre is then recomputed from the new corner.
        If Not thisDelay Is Nothing And inMove And moveR.Checked Then
            thisDelay.setX(origX + e.X - fromX)
            thisDelay.setY(origY + e.Y - fromY)
            thisDelay.setCenterPoint(thisDelay.getX + thisDelay.getW / 2, thisDelay.getY + thisDelay.getH / 2)
        End If
        If Not thisDelay Is Nothing And inMove And connectR.Checked Then
            aConnection.setApoint(e.X, e.Y)
        End If
        Invalidate()

    End Sub

    ''' <summary>
    ''' Finds the delay whose edge the point is on. A point more than 3 pixels inside a body returns
    ''' Nothing. Testing X-5 detects the right edge (post tasks), and X+5 the left edge (pre tasks).
    ''' Example: a body from 100 to 150 gives post for 148, pre for 102, and Nothing for 120. An
    ''' edge whose task list is Nothing also gives Nothing. isPre is set only when a delay is
    ''' returned.
    ''' </summary>
    Private Function chosenTasks(ByVal X As Single, ByVal Y As Single, ByRef isPre As Boolean) As DelayClass

        chosenTasks = chosenDelay(X, Y)
        If Not chosenTasks Is Nothing AndAlso X > chosenTasks.getX() + 3 AndAlso X < chosenTasks.getX() + chosenTasks.getW * chosenTasks.WidthFactor - 3 Then Return Nothing
        chosenTasks = chosenDelay(X - 5, Y)
        If chosenTasks Is Nothing Then
            chosenTasks = chosenDelay(X + 5, Y)
            If chosenTasks Is Nothing OrElse chosenTasks.PreTasks Is Nothing Then Return Nothing
            isPre = True
        ElseIf chosenTasks.PostTasks Is Nothing Then
            Return Nothing
        Else
            isPre = False
        End If

    End Function

    ''' <summary>
    ''' Strict hit test against each delay's width scaled by WidthFactor. With overlapping delays,
    ''' the lowest index in Delays wins.
    ''' </summary>
    Private Function chosenDelay(ByVal X As Single, ByVal Y As Single) As DelayClass

        For i As Integer = 0 To Ndelays - 1
            If X > Delays(i).getX() And X < Delays(i).getX() + Delays(i).getW() * Delays(i).WidthFactor And Y > Delays(i).getY() And Y < Delays(i).getY() + Delays(i).getH() Then

                Return Delays(i)

            End If
        Next

        chosenDelay = Nothing

    End Function

    ''' <summary>
    ''' Hit test for the straight line between two linked delays' centres. The point must lie in
    ''' their bounding box widened by 3 pixels. It must also split the line into two parts of nearly
    ''' equal slope, measured along the longer axis. Example: centres (0,0) and (100,50) with point
    ''' (50,25) give 0.5 and 0.5, a hit; (50,40) gives 0.8 and 0.2, a miss. Self-links and links
    ''' missing an end are skipped, and -1 means no link was found.
    ''' </summary>
    Private Function chosenConnect(ByVal X As Single, ByVal Y As Single) As Integer

        Dim aR As Rectangle
        Dim myDelay, hisDelay As DelayClass
        Dim myX, hisX, myY, hisY As Single
        For i As Integer = 0 To Nconnections - 1
            myDelay = Connections(i).getToNode()
            hisDelay = Connections(i).getFromNode()
            If Not myDelay Is Nothing And Not hisDelay Is Nothing And myDelay IsNot hisDelay Then
                myX = myDelay.getCenterPoint.X
                myY = myDelay.getCenterPoint.Y
                hisX = hisDelay.getCenterPoint.X
                hisY = hisDelay.getCenterPoint.Y
                aR.X = CInt(Math.Min(myX, hisX))
                aR.Y = CInt(Math.Min(myY, hisY))
                aR.Width = CInt(Math.Abs(myX - hisX))
                aR.Height = CInt(Math.Abs(myY - hisY))
                If X >= aR.X - 3 And X <= aR.X + aR.Width + 3 And Y >= aR.Y - 3 And Y <= aR.Y + aR.Height + 3 Then
                    ' A box under 3 pixels wide or high is a near-straight line, so being inside
                    ' the widened box is enough.
                    If aR.Width < 3 Or aR.Height < 3 Then Return i
                    If aR.Width > aR.Height Then
                        If Math.Abs((Y - myY) / (X - myX) - (hisY - Y) / (hisX - X)) < 0.1 Then Return i
                    Else
                        If Math.Abs((X - myX) / (Y - myY) - (hisX - X) / (hisY - Y)) < 0.1 Then Return i
                    End If

                End If

            End If

        Next
        chosenConnect = -1

    End Function

    ''' <summary>
    ''' Shared flag set by every link edit; this form never clears it, so once set each later mouse
    ''' press or release also sets modelChanged.
    ''' </summary>
    Public Shared connectivityChange As Boolean = False
    Private Sub LayoutFrm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown

        presentX = e.X
        presentY = e.Y
        If stageIndex <> StepKind.DelayChart Then Exit Sub
        If moveR.Checked Or connectR.Checked Then

            ' Pressing empty space clears the pending connection, so the following MouseUp adds
            ' nothing.
            thisDelay = chosenDelay(e.X, e.Y)
            If thisDelay Is Nothing Then
                aConnection = Nothing
                Exit Sub
            End If
            inMove = True
            fromX = e.X
            fromY = e.Y
            origX = thisDelay.getX
            origY = thisDelay.getY
            ' A connection stub is started in move mode too; only connect mode later completes it.
            aConnection = New ConnectionClass(thisDelay)
            aConnection.setApoint(e.X, e.Y)

        ElseIf delConnR.Checked Then
            ' Removing a link clears the caches on both its ends, shifts later links down one
            ' slot, and shrinks the array. Deleting the only link leaves a zero-length array.
            Dim j As Integer = chosenConnect(e.X, e.Y)
            If j < 0 Then Exit Sub
            aConnection = Connections(j)
            aConnection.getFromNode.delaySelection = Nothing
            aConnection.getFromNode.delayExitDelays = Nothing
            aConnection.getToNode.queueSelection = Nothing
            aConnection.getToNode.queueEntryDelays = Nothing
            For i As Integer = j + 1 To Nconnections - 1
                Connections(i - 1) = Connections(i)
            Next
            ReDim Preserve Connections(Nconnections - 2)
            connectivityChange = True
            Nconnections -= 1

        ElseIf reverseR.Checked Then

            Dim j As Integer = chosenConnect(e.X, e.Y)
            If j < 0 Then Exit Sub
            ' The old source is saved first, because setFromNode overwrites it before setToNode
            ' needs it.
            Dim reserveD As DelayClass = Connections(j).getFromNode
            aConnection = Connections(j)
            ' Both ends change their exits and their entries, so both caches are cleared on each.
            aConnection.getToNode.delaySelection = Nothing
            aConnection.getToNode.delayExitDelays = Nothing
            aConnection.getFromNode.queueSelection = Nothing
            aConnection.getFromNode.queueEntryDelays = Nothing
            aConnection.getFromNode.delaySelection = Nothing
            aConnection.getFromNode.delayExitDelays = Nothing
            aConnection.getToNode.queueSelection = Nothing
            aConnection.getToNode.queueEntryDelays = Nothing
            Connections(j).setFromNode(Connections(j).getToNode)
            Connections(j).setToNode(reserveD)
            connectivityChange = True
        End If
        If connectivityChange Then modelChanged = True

    End Sub

    Private Sub LayoutFrm_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp

        If stageIndex <> StepKind.DelayChart Then Exit Sub
        inMove = False

        ' A link is stored only when the release lands on a delay other than the one the drag
        ' started from.
        If connectR.Checked Then
            Dim todelay As DelayClass = chosenDelay(e.X, e.Y)

            If todelay Is Nothing OrElse aConnection Is Nothing Then Exit Sub
            aConnection.setToNode(todelay)
            If todelay Is Nothing Or todelay Is aConnection.getFromNode() Then
                aConnection = Nothing

            Else
                Nconnections += 1
                ' The first link builds the array afresh, since Connections may still be Nothing.
                If Nconnections = 1 Then
                    ReDim Connections(Nconnections - 1)
                Else : ReDim Preserve Connections(Nconnections - 1)
                End If
                connectivityChange = True
                Connections(Nconnections - 1) = aConnection
                aConnection.getFromNode.delaySelection = Nothing
                aConnection.getFromNode.delayExitDelays = Nothing
                aConnection.getToNode.queueSelection = Nothing
                aConnection.getToNode.queueEntryDelays = Nothing

            End If
        End If
        If connectivityChange Then modelChanged = True

    End Sub
    Private Sub LayoutFrm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        DisplayF = Nothing

    End Sub

    Private Sub LayoutFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Double buffering with all painting in WM_PAINT keeps the timer-driven repaints from
        ' flickering.
        SetStyle(ControlStyles.DoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw, True)
        UpdateStyles()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        If animation = animationGrade.simple Then Invalidate()

    End Sub

    ''' <summary>
    ''' Also runs on Load. It pins the save button to the top-right corner, or to the left edge when
    ''' the client area is narrower than the button.
    ''' </summary>
    Private Sub LayoutFrm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize, MyBase.Load

        Dim loc As Drawing.Point
        loc = New Drawing.Point(Me.ClientSize.Width - btnSave.Width, 0)
        If loc.X < 0 Then loc.X = 0
        btnSave.Location = loc

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' The button's text picks its role. A text starting with "M" opens the frm2tryTab window,
        ' or refreshes and focuses the single instance held in moreObjects. Any other text
        ' requests a save.
        If InStr(btnSave.Text, "M") <> 1 Then
            startSave = True
            btnSave.Visible = False
        Else
            If moreObjects Is Nothing Then
                moreObjects = New frm2tryTab
                moreObjects.Show()
            Else
                moreObjects.populate()
                moreObjects.WindowState = FormWindowState.Normal
                moreObjects.Focus()
            End If
        End If

    End Sub

    Private Sub LayoutFrm_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DoubleClick

        Dim j As Integer, ans As String, whold As Integer, isPre As Boolean
        Dim InfoF As New frmInfo
        Dim infoFound As Boolean = False
        Dim aholdarray(,) As String = Nothing
        Dim jarr() As Integer = Nothing

        ' Edge task lists take priority over node details, and node details over links. infoFound
        ' becomes True once something is found.
        Dim TD As DelayClass = chosenTasks(presentX, presentY, isPre)
        ' The pre or post task list becomes a two-row table with an empty first row and the task
        ' names in the second. Each column is tagged StepKind.AddionalTasks in jarr.
        If Not TD Is Nothing Then
            infoFound = True
            Dim items() As String = New String() {""}
            Dim len As Integer = -1
            listAdds(isPre, len, TD, items)
            ReDim aholdarray(1, UBound(items))
            ReDim jarr(UBound(items))
            For j = 0 To UBound(items) : aholdarray(0, j) = "" : aholdarray(1, j) = items(j) : Next
            ans = TD.Name & " "
            ans &= If(isPre, HTMLwrite.HTMLtext(50), HTMLwrite.HTMLtext(49))
            For j = 0 To UBound(jarr) : jarr(j) = StepKind.AddionalTasks : Next
        End If
        TD = chosenDelay(presentX, presentY)
        If Not TD Is Nothing AndAlso Not infoFound Then

            infoFound = True
            ' Process delays show procInfo. Other delays show qInfo, and only queue types get the
            ' queue prefix in the title.
            If TD.getReason() = DelayClass.DelayCause.process Then

                aholdarray = TD.procInfo(jarr)
                ans = HTMLwrite.HTMLtext(1) & TD.Name

            Else
                aholdarray = TD.qInfo(jarr)
                If TD.isQueueType Then ans = HTMLwrite.HTMLtext(2) & TD.Name Else ans = TD.Name
            End If

        End If
        If Not Connections Is Nothing Then
            whold = chosenConnect(presentX, presentY)
            ' The index is also checked against the array bounds, because Nconnections and
            ' Connections are kept separately.
            If whold >= 0 And whold <= UBound(Connections) AndAlso Not infoFound Then
                infoFound = True
                aholdarray = Connections(whold).ExitRuleText(jarr)
                ans = HTMLwrite.HTMLtext(51) & Connections(whold).getFromNode.getName
            End If
        End If
        ' A window opens only when some lookup produced a table; the frmInfo made at declaration
        ' is replaced.
        If Not aholdarray Is Nothing Then
            InfoF = New frmInfo
            InfoF.Text = ans
            InfoF.Info = aholdarray
            InfoF.Stage = jarr
            InfoF.Show()
        End If

    End Sub

End Class
