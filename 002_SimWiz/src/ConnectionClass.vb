''' <summary>
''' Links a source delay to a target delay and turns the link into two kinds of output: arrow
''' endpoints that run from border to border, and an HTML image-map hotspot with exit-rule details.
''' visibleArrow clips the line between the two rectangle centres to each rectangle's edge, and
''' HTMLconnectShape wraps that segment in a thin polygon. The first hotspot built for a given
''' source delay appends an entry to the shared HTMLdet array, filled by ExitRule. It stores that
''' entry's index in the source's HTMLi, so later connections from the same delay link to that entry
''' instead of adding another. ExitRuleText renders the same exit rule as a two-column string table
''' with a parallel stage array. The target must be assigned through setToNode before visibleArrow
''' or HTMLconnectShape run, because the constructor leaves it Nothing.
''' </summary>
Public Class ConnectionClass
    'Defines the connection between two Delays 

    Private aPoint As Point
    Private fromE As DelayClass, toE As DelayClass

    ''' <summary>
    ''' The Single arguments are stored in the Point's whole-number fields, so fractional
    ''' coordinates are rounded.
    ''' </summary>
    Public Sub setApoint(ByVal x1 As Single, ByVal y1 As Single)
        aPoint.X = x1
        aPoint.Y = y1
    End Sub

    Public Function getApoint() As Point
        Return aPoint
    End Function
    Public Sub setFromNode(ByVal E As DelayClass)
        fromE = E
    End Sub
    Public Function getFromNode() As DelayClass
        Return fromE
    End Function
    Public Sub setToNode(ByVal E As DelayClass)
        toE = E
    End Sub
    Public Function getToNode() As DelayClass
        Return toE
    End Function
    ''' <summary>
    ''' A new connection knows only its source; the target stays Nothing until setToNode is called.
    ''' </summary>
    Public Sub New(ByVal E As DelayClass)
        fromE = E
        toE = Nothing
    End Sub
    ''' <summary>
    ''' Hit test against E's drawn rectangle, whose width is getW scaled by WidthFactor; points on
    ''' the edges count as inside.
    ''' </summary>
    Private Function isXYinsideE(ByVal x As Integer, ByVal y As Integer, ByVal E As DelayClass) As Boolean
        If x >= E.getX And x <= E.getX + E.getW * E.WidthFactor And y >= E.getY And y <= E.getY + E.getH Then Return True
        Return False
    End Function
    ''' <summary>
    ''' No arrow is produced when any corner of toE lies within fromE's scaled rectangle; only toE's
    ''' corners are tested.
    ''' </summary>
    Public Function visibleArrow() As Point()
        'returns an array containing the starting and endpoints of 
        'the visible connector between fromE and toE
        'Returns Nothing if the Arrow should not be drawn

        If isXYinsideE(CInt(toE.getX), toE.getY, fromE) _
        Or isXYinsideE(CInt(toE.getX), toE.getY + toE.getH, fromE) _
        Or isXYinsideE(CInt(toE.getX + toE.getW * toE.WidthFactor), toE.getY, fromE) _
        Or isXYinsideE(CInt(toE.getX + toE.getW * toE.WidthFactor), toE.getY + toE.getH, fromE) Then Return Nothing

        ' The arrow follows the line between the two centres; dx and dy give its direction, and
        ' their signs pick which edge of each rectangle it crosses.
        Dim dx As Integer, dy As Integer, alpha As Integer
        Dim sgnX As Integer, sgnY As Integer
        Dim arrow() As Point
        dx = toE.getCenterPoint.X - fromE.getCenterPoint.X
        dy = toE.getCenterPoint.Y - fromE.getCenterPoint.Y
        ReDim arrow(1)
        sgnX = Math.Sign(dx)
        sgnY = Math.Sign(dy)

        'Starting point:
        If fromE.getH * Math.Abs(dx) > fromE.getW * fromE.WidthFactor * Math.Abs(dy) Then
            ' H*|dx| > W*|dy| means the line is flatter than fromE's diagonal and leaves through a
            ' side, so x moves half the width and y moves by the slope times half the width.
            ' Example: W=100, H=40, dx=200, dy=50 gives 8000 > 5000 and alpha = 5000/400 = 12.5,
            ' stored as 12, so the start is 50 right of centre and 12 down.
            alpha = Math.Abs(fromE.getW * fromE.WidthFactor * dy / (2 * dx))
            Dim sgn1 As Integer = Math.Sign(dx)
            arrow(0) = New Point(fromE.getCenterPoint.X + sgn1 * fromE.getW * fromE.WidthFactor / 2, fromE.getCenterPoint.Y + alpha * sgnY)
        Else
            ' Otherwise the line leaves through the top or bottom edge. When dx is 0 this branch
            ' is taken with a non-zero dy, and when dy is 0 the side branch is taken with a
            ' non-zero dx, so neither division is by zero while the centres differ.
            alpha = Math.Abs(fromE.getH * dx / (2 * dy))
            Dim sgn1 As Integer = Math.Sign(dy)
            arrow(0) = New Point(fromE.getCenterPoint.X + alpha * sgnX, fromE.getCenterPoint.Y + sgn1 * fromE.getH / 2)
        End If
        'Endpoint:
        If sgnY * sgnX >= 0 Then
            ' The endpoint uses the same slope test on toE but steps back from its centre toward
            ' fromE; here dx and dy share a sign or one is zero, and alpha keeps its sign so the
            ' subtraction lands on the facing edge.
            If toE.getH * Math.Abs(dx) > toE.getW * toE.WidthFactor * Math.Abs(dy) Then
                alpha = toE.getW * toE.WidthFactor * dy / (2 * dx)
                Dim sgn1 As Integer = Math.Sign(dx)
                arrow(1) = New Point(toE.getCenterPoint.X - sgn1 * toE.getW * toE.WidthFactor / 2, toE.getCenterPoint.Y - alpha * sgnY)
            Else
                alpha = toE.getH * dx / (2 * dy)
                Dim sgn1 As Integer = Math.Sign(dy)
                arrow(1) = New Point(toE.getCenterPoint.X - alpha * sgnX, toE.getCenterPoint.Y - sgn1 * toE.getH / 2)
            End If
        Else
            ' With dx and dy of opposite sign alpha is negative, which flips the offsets. Example:
            ' dx=200, dy=-50 into a 100x40 box gives alpha = -12.5, stored as -12, times sgnY = -1
            ' is +12, so the arrow enters the left edge 12 below centre.
            If toE.getH * Math.Abs(dx) > toE.getW * toE.WidthFactor * Math.Abs(dy) Then
                alpha = toE.getW * toE.WidthFactor * dy / (2 * dx)
                Dim sgn1 As Integer = Math.Sign(dx)
                arrow(1) = New Point(toE.getCenterPoint.X - sgn1 * toE.getW * toE.WidthFactor / 2, toE.getCenterPoint.Y + alpha * sgnY)
            Else
                alpha = toE.getH * dx / (2 * dy)
                Dim sgn1 As Integer = Math.Sign(dy)
                arrow(1) = New Point(toE.getCenterPoint.X + alpha * sgnX, toE.getCenterPoint.Y - sgn1 * toE.getH / 2)
            End If
        End If
        ' Element 0 lies on fromE's border and element 1 on toE's.
        Return arrow
    End Function

    ''' <summary>
    ''' The first index picks the cell, 0 for the label and 1 for the value, and the second index is
    ''' the row. Stage is resized to the row count, with every element set to DelayExitRule. With no
    ''' rule, or one that isRuleFaulty rejects, the result is Nothing and Stage is untouched.
    ''' </summary>
    Public Function ExitRuleText(ByRef Stage() As Integer) As String(,)
        'Lists the exit-rules in table cells

        If fromE.delaySelection Is Nothing Then Return Nothing

        Dim I As Integer, J As Integer
        Dim msge As String = Nothing
        Dim Obuf() As String
        Dim Ttext(,) As String
        Dim N As Integer
        Dim kindArg As Integer
        Dim rKind As RuleClass.Rulekind

        ' With entity index -1, isRuleFaulty checks the whole rule and leaves its parsed parts in
        ' Obuf for the kind-specific branches below.
        If Not isRuleFaulty(fromE.delaySelection, -1, Obuf, msge, fromE) Then

            ' These remark and description rows survive only when the Select leaves Ttext alone,
            ' that is, for kinds it does not list and when the function branch exits early; the
            ' other branches re-dimension Ttext without Preserve.
            If fromE.delaySelection.remName <> "" Then
                N = 1
                ReDim Ttext(1, N)
                Ttext(0, 0) = HTMLtext(3)
                Ttext(1, 0) = fromE.delaySelection.remName
            Else
                N = 0
                ReDim Ttext(1, N)
            End If

            Ttext(0, N) = fromE.delaySelection.Description
            Ttext(1, N) = ""

            Dim pri As Boolean
            Dim sChoiceCount() As Integer

            rKind = fromE.delaySelection.getRuleKind(kindArg)
            Select Case rKind
                Case RuleClass.Rulekind.outEntity
                    pri = False
                    ' Obuf holds one entry per entity, either a single 1-based exit number or a
                    ' comma list. Example: {"2","1,3"} gives row 0 naming exit 2, row 1 naming
                    ' exits 1 and 3 joined by outPrinTxt(43), and, because a list had two members,
                    ' an extra note row.
                    ReDim Ttext(1, UBound(Obuf))
                    For I = 0 To UBound(Obuf)
                        ' A lone non-zero number is looked up through the rule's owner delay;
                        ' lists and a lone 0 go to the else branch, where zero entries add no
                        ' name.
                        If InStr(Obuf(I), ",") = 0 And Trim(Obuf(I)) <> "0" Then
                            Ttext(0, I) = Entities(I).Name + outPrinTxt(42)
                            Ttext(1, I) = fromE.delaySelection.ownerDelay.delayExitDelays(CInt(Obuf(I)) - 1).getName
                        Else
                            Dim ab() As String
                            brakeToSubs(Obuf(I), ",", ab)
                            Ttext(0, I) = Entities(I).Name + outPrinTxt(42)
                            Ttext(1, I) = ""
                            For J = 0 To UBound(ab)
                                If UBound(ab) > 0 Then pri = True
                                If J = UBound(ab) Then
                                    If Trim(ab(J)) <> "0" Then Ttext(1, I) += fromE.delayExitDelays(CInt(ab(J)) - 1).getName
                                    If I < UBound(Obuf) Then Ttext(1, I) += ", "
                                Else
                                    If Trim(ab(J)) <> "0" Then Ttext(1, I) += fromE.delayExitDelays(CInt(ab(J)) - 1).getName + outPrinTxt(43)
                                End If
                            Next
                        End If
                    Next
                    ' The note row is appended, with only its value cell set, just when some
                    ' entity listed more than one exit.
                    If Not pri Then Exit Select
                    N = UBound(Ttext, 2) + 1
                    ReDim Preserve Ttext(1, N)
                    Ttext(1, N) = outPrinTxt(44)
                Case RuleClass.Rulekind.outFunction
                    ' isIfOK yields conditions in Obuf and 1-based exit numbers in sChoiceCount;
                    ' rows are built only if it succeeds and the choice count equals fromE's
                    ' exits.
                    If Not isIfOK(fromE.delaySelection.ExRuleText.Expression, Obuf, sChoiceCount, msge) Then Exit Select
                    If UBound(sChoiceCount) <> fromE.allExits - 1 Then Exit Select

                    ReDim Ttext(1, UBound(sChoiceCount))
                    For I = 0 To UBound(sChoiceCount)
                        Ttext(0, I) = fromE.delayExitDelays(sChoiceCount(I) - 1).getName
                        ' The first choice gets outPrinTxt(36) with its condition, middle ones
                        ' outPrinTxt(37) with theirs, and the last gets outPrinTxt(38) with no
                        ' condition.
                        If I = 0 Then
                            Ttext(1, I) = outPrinTxt(36) + Obuf(I) + ", "
                        ElseIf I < UBound(sChoiceCount) Then
                            Ttext(1, I) = outPrinTxt(37) + Obuf(I)
                        Else
                            Ttext(1, I) = outPrinTxt(38)
                        End If
                    Next
                Case RuleClass.Rulekind.outRandom
                    ' Entries are paired with exit delays by position, so Obuf must not be longer
                    ' than fromE's exit list.
                    ReDim Ttext(1, UBound(Obuf))
                    For I = 0 To UBound(Obuf)
                        Ttext(0, I) = fromE.delayExitDelays(I).getName
                        Ttext(1, I) = outPrinTxt(39) + Obuf(I)
                    Next
                Case RuleClass.Rulekind.outSequence
                    pri = False
                    ' A single sequence fills only column 0 of two rows: the sequence text, then
                    ' outPrinTxt(41).
                    If fromE.delaySelection.isSingleSequence Then
                        ReDim Ttext(1, 1)
                        Ttext(0, 0) = delaySequence(Obuf, fromE.delayExitDelays, ",", pri)
                        Ttext(0, 1) = outPrinTxt(41)
                    Else
                        ' Otherwise there is one row per entity; isRuleFaulty is called again with
                        ' that entity's index to reload Obuf, and its result is not checked.
                        ReDim Ttext(1, Nentities - 1)
                        For I = 0 To Nentities - 1
                            Ttext(0, I) = Entities(I).Name
                            isRuleFaulty(fromE.delaySelection, I, Obuf, msge, fromE)
                            Dim pripri As Boolean
                            Ttext(1, I) = delaySequence(Obuf, fromE.delayExitDelays, ", ", pripri)
                            pri = pri Or pripri
                        Next
                    End If

                    ' pri gathers the flag delaySequence sets for any row; when set, a note row
                    ' with outPrinTxt(49) follows.
                    If pri Then
                        N = UBound(Ttext, 2) + 1
                        ReDim Preserve Ttext(1, N)
                        Ttext(0, N) = ""
                        Ttext(1, N) = outPrinTxt(49)
                    End If
            End Select
        End If

        ExitRuleText = Ttext
        If Ttext Is Nothing Then Return Nothing

        ' Example: a random rule over three exits gives Ttext(1,2), so Stage gets three elements,
        ' all DelayExitRule.
        ReDim Stage(UBound(Ttext, 2))
        For N = 0 To UBound(Stage)
            Stage(N) = GlobalStepping.StepKind.DelayExitRule
        Next

    End Function
    ''' <summary>
    ''' HTML counterpart of ExitRuleText: optional remark row, then description and value cells,
    ''' with lines split by &lt;BR&gt;. A faulty rule appends nothing, so the result stays Nothing,
    ''' which Visual Basic treats as equal to an empty string, and no table wrapper is added.
    ''' </summary>
    Private Function ExitRule(ByVal D As DelayClass) As String
        Dim I As Integer, J As Integer
        Dim Obuf() As String, msge As String
        Dim kindArg As Integer
        Dim rKind As RuleClass.Rulekind

        If D.delaySelection Is Nothing Then Return Nothing

        If Not isRuleFaulty(D.delaySelection, -1, Obuf, msge, D) Then
            Dim sChoiceCount() As Integer
            Dim sTxt As String
            Dim pri As Boolean

            If D.delaySelection.remName <> "" Then
                ExitRule = "<tr><td>" + HTMLtext(3) + "</td><td>" + D.delaySelection.remName + "</td></tr>"
            Else
                ExitRule = ""
            End If
            ExitRule += "<tr><td>" + D.delaySelection.Description + ""
            rKind = D.delaySelection.getRuleKind(kindArg)
            ' Largest- and smallest-queue kinds skip the colon, and the later Select has no case
            ' for them, so their value cell stays empty.
            Select Case rKind
                Case RuleClass.Rulekind.outLargestQ, RuleClass.Rulekind.outSmallestQ
                Case Else
                    ExitRule += ":"
            End Select
            ExitRule += "</td><td>"
            If rKind = RuleClass.Rulekind.outFunction Then
                ExitRule += outPrinTxt(40) + " "
            End If
            Select Case rKind
                Case RuleClass.Rulekind.outSequence
                    pri = False
                    ' This branch reads fromE rather than D; in the shown caller D is fromE.
                    If fromE.delaySelection.isSingleSequence Then
                        ExitRule += delaySequence(Obuf, fromE.delayExitDelays, ",", pri) + "<BR>" + outPrinTxt(41)
                    Else
                        For I = 0 To Nentities - 1
                            ExitRule += Entities(I).Name + ": "
                            isRuleFaulty(fromE.delaySelection, I, Obuf, msge, fromE)
                            Dim pripri As Boolean
                            ExitRule = ExitRule + delaySequence(Obuf, fromE.delayExitDelays, ", ", pripri)
                            pri = pri Or pripri
                            If I < Nentities - 1 Then
                                ExitRule += "<BR>"
                            ElseIf pri Then
                                ExitRule += "<BR>"
                            End If
                        Next
                        If pri Then
                            ExitRule += outPrinTxt(49)
                        End If
                    End If
                Case RuleClass.Rulekind.outEntity 'Out-Entities
                    pri = False
                    ' Same Obuf layout as in ExitRuleText. For a list, the entity prefix and the
                    ' earlier names collect in sTxt, and the line is written only if the list's
                    ' last entry is non-zero.
                    For I = 0 To UBound(Obuf)
                        If InStr(Obuf(I), ",") = 0 And Trim(Obuf(I)) <> "0" Then
                            ExitRule += Entities(I).Name + outPrinTxt(42) + D.delaySelection.ownerDelay.delayExitDelays(CInt(Obuf(I)) - 1).getName
                            If I < UBound(Obuf) Then ExitRule += "<BR>"
                        Else
                            Dim ab() As String
                            brakeToSubs(Obuf(I), ",", ab)
                            sTxt = "  " + Entities(I).Name + outPrinTxt(42)
                            For J = 0 To UBound(ab)
                                If UBound(ab) > 0 Then pri = True
                                If J = UBound(ab) Then
                                    If Trim(ab(J)) <> "0" Then ExitRule = ExitRule + sTxt + D.delayExitDelays(CInt(ab(J)) - 1).getName
                                    If I < UBound(Obuf) Then ExitRule += "<BR>"
                                Else
                                    If Trim(ab(J)) <> "0" Then sTxt = sTxt + D.delayExitDelays(CInt(ab(J)) - 1).getName + outPrinTxt(43)
                                End If
                            Next
                        End If
                    Next
                    If pri Then
                        ExitRule = ExitRule + "<BR>" + outPrinTxt(44)
                    End If
                Case RuleClass.Rulekind.outFunction
                    ' Lines appear only if the expression parses and the choice count matches D's
                    ' exits; otherwise the cell keeps only the outPrinTxt(40) prefix.
                    If isIfOK(D.delaySelection.ExRuleText.Expression, Obuf, sChoiceCount, msge) Then
                        If UBound(sChoiceCount) = D.allExits - 1 Then
                            For I = 0 To UBound(sChoiceCount)
                                If I = 0 Then
                                    ExitRule += D.delayExitDelays(sChoiceCount(I) - 1).getName + outPrinTxt(36) + Obuf(I) + "<BR>"
                                ElseIf I < UBound(sChoiceCount) Then
                                    ExitRule += D.delayExitDelays(sChoiceCount(I) - 1).getName + outPrinTxt(37) + Obuf(I) + "<BR>"
                                Else
                                    ExitRule += D.delayExitDelays(sChoiceCount(I) - 1).getName + outPrinTxt(38)
                                End If
                            Next
                        End If
                    End If
                Case RuleClass.Rulekind.outRandom
                    For I = 0 To UBound(Obuf)
                        ExitRule = ExitRule + D.delayExitDelays(I).getName + outPrinTxt(39) + Obuf(I)
                        If I < UBound(Obuf) Then ExitRule += "<BR>"
                    Next
            End Select
            ExitRule += "</td></tr>"
        End If
        If ExitRule <> "" Then ExitRule = "<table border=0>" + ExitRule + "</table>"
        Return ExitRule
    End Function


    ''' <summary>
    ''' When visibleArrow suppresses the arrow the result is an empty string and HTMLdet is not
    ''' touched.
    ''' </summary>
    Public Function HTMLconnectShape() As String
        'HTMLconnectShape  returns the HTML code for the connection
        'between fromE and toE

        Dim Arrow() As System.Drawing.Point = visibleArrow()
        Dim I As Integer
        If Arrow Is Nothing Then Return ""

        HTMLconnectShape = "<area shape=""polygon"" coords="""
        ' Mostly vertical segments are widened 2 px left and right, others 2 px up and down, so
        ' the polygon is 4 px thick. Example: (100,50) to (110,150) has 100 > 10, giving coords
        ' 98,50,108,150,112,150,102,50.
        If Math.Abs(Arrow(0).Y - Arrow(1).Y) > Math.Abs(Arrow(0).X - Arrow(1).X) Then
            HTMLconnectShape += Trim(CStr(Arrow(0).X - 2)) + "," + Trim(CStr(Arrow(0).Y)) + ","
            HTMLconnectShape += Trim(CStr(Arrow(1).X - 2)) + "," + Trim(CStr(Arrow(1).Y)) + ","
            HTMLconnectShape += Trim(CStr(Arrow(1).X + 2)) + "," + Trim(CStr(Arrow(1).Y)) + ","
            HTMLconnectShape += Trim(CStr(Arrow(0).X + 2)) + "," + Trim(CStr(Arrow(0).Y))
        Else
            HTMLconnectShape += Trim(CStr(Arrow(0).X)) + "," + Trim(CStr(Arrow(0).Y - 2)) + ","
            HTMLconnectShape += Trim(CStr(Arrow(1).X)) + "," + Trim(CStr(Arrow(1).Y) - 2) + ","
            HTMLconnectShape += Trim(CStr(Arrow(1).X)) + "," + Trim(CStr(Arrow(1).Y) + 2) + ","
            HTMLconnectShape += Trim(CStr(Arrow(0).X)) + "," + Trim(CStr(Arrow(0).Y) + 2)
        End If
        HTMLconnectShape = HTMLconnectShape + """ title=""" + "from " + fromE.getName + " to " + toE.getName + """"
        If Not fromE Is Nothing Then
            ' HTMLi above -1 means this source already has a details entry, so the link reuses its
            ' anchor and nothing is appended.
            If fromE.HTMLi > -1 Then Return HTMLconnectShape + " href=""#L" + Trim(CStr(fromE.HTMLi)) + """></a>"
        End If
        ' Appends one element to the shared HTMLdet array, creating it on first use; its index
        ' serves as both the anchor number and fromE.HTMLi.
        If HTMLdet Is Nothing Then
            I = 0
            ReDim HTMLdet(I)
        Else
            I = UBound(HTMLdet) + 1
            ReDim Preserve HTMLdet(I)
        End If
        If Not fromE Is Nothing Then fromE.HTMLi = I
        HTMLconnectShape += " href=""#L" + Trim(CStr(I)) + """></a>"
        HTMLdet(I).headLine = HTMLtext(61) + fromE.getName
        ' A source without an exit rule gets the HTMLtext(60) message instead of a rule table.
        If fromE.delaySelection Is Nothing Then
            HTMLdet(I).contents = "<BR>" + HTMLtext(60) + "<BR>"
        Else
            HTMLdet(I).contents = ExitRule(fromE)
        End If
        Return HTMLconnectShape
    End Function
End Class
