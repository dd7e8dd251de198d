' Holds one task (count, plot, assign, read, write, record, free, remove or separate) and carries
' it out during a simulation run. The constructor fixes the task kind from the task name and links
' the task to its shared record in intTasks. isTaskDoneOK then dispatches on that kind, evaluating
' the task's expressions against the current clock, current entity and warm-up period. Private
' helpers store values into variables, attributes or stochastics, split batched entities, and pick
' the entity to pull out of a queue or an active delay. Plot tasks collect points in XY, which
' showPlot later hands to a chart.
Imports System.Math

Public Class TaskClass
    Public toDoBefore As Boolean
    Public kind As taskKind 'If the system is settled to test which kind it is, it will be tested only once.
    Public theTask As String
    Public firstLine As String
    Public ExLine As ExpressionClass
    Public ExLineOfY As ExpressionClass
    Public secondLine As String
    Public thirdLine As String
    ''' <summary>
    ''' Chooses which entity a Remove task takes: the head, the tail, the one at the rank given by
    ''' ExLine, or the first for which ExLine evaluates above 0.5.
    ''' </summary>
    Public extrme As extremeKind
    Public remName As String
    Public MyInterTaskIndex As Integer 'holds the place in intTasks in which information related to this task is kept
    ''' <summary>
    ''' Plot points: row 0 holds x and row 1 holds y, one column per observation, so the array grows
    ''' along its last dimension as ReDim Preserve requires.
    ''' </summary>
    Public XY(,) As Single
    ''' <summary>
    ''' Evaluate to 1-based array subscripts for the target named in firstLine; placeValueTo
    ''' converts them to 0-based.
    ''' </summary>
    Public ExIndex1 As ExpressionClass
    Public ExIndex2 As ExpressionClass
    Public ArenaFirstLine As String = "" 'when Arena macro is converted in an IF-THEN-ELSE, THEN and ELSE are placed a lines CalendarYear1 and 2 here.
    Public ArenaSecondLine As String = ""
    Public ArenaThirdLine As String = ""

    Public Enum extremeKind
        none
        First
        Last
        byGivenArg
        byCondition
    End Enum
    ''' <summary>
    ''' Members are in the same order as the rows of addTaskOption, because getKind returns the
    ''' matching row number as the kind.
    ''' </summary>
    Public Enum taskKind
        Record
        Write
        Read
        Separate
        Remove
        Assign
        Free
        Count
        Plot
        unrecognized
    End Enum
    ''' <summary>
    ''' Splits a plot name into its x and y labels, as in "A vs. B".
    ''' </summary>
    Public Shared XYseparator As String = " vs. "

    ''' <summary>
    ''' Does nothing unless the task is a Plot; a label missing from remName falls back to the
    ''' converted text of firstLine or secondLine.
    ''' </summary>
    Public Sub showPlot()
        If getKind() <> taskKind.Plot Then Exit Sub
        Dim xyName() As Object = separatePlotNames(remName)
        If xyName(0) = "" Then xyName(0) = changePlotName(firstLine)
        If xyName(1) = "" Then xyName(1) = changePlotName(secondLine)
        Dim PlotFrm2 As Object = New classPlot(xyName(0), xyName(1), XY)
        PlotFrm2.showPlot()
    End Sub

    ''' <summary>
    ''' Rewrites a plot label using the PlotName table. An exact match with a row's column 0 returns
    ''' that row's column 1. A label that only starts with column 0 keeps its text after the first
    ''' "(", drops the last character and appends the rest to column 1: for a row ("abc", "X"),
    ''' "abc(3)" gives w = "3)", then "3", and returns "X3". A label with no ")" after "(" tries the
    ''' next row; with no match the trimmed label is returned.
    ''' </summary>
    Public Shared Function changePlotName(ByVal S As String) As String
        S = Trim$(S)
        Dim k As Integer
        For k = 0 To UBound(PlotName)
            If InStr(S, PlotName(k, 0)) = 1 Then
                If S = PlotName(k, 0) Then Return PlotName(k, 1)
                Dim p As Integer = InStr(S, "(")
                Dim w As String = Mid$(S, p + 1)
                If InStr(w, ")") > 0 Then
                    w = Mid$(w, 1, Len(w) - 1)
                    Return PlotName(k, 1) & w
                End If
            End If
        Next
        Return S
    End Function

    ''' <summary>
    ''' Returns a two-element array {x, y}, each part staying "" when absent. For "A vs. B" the
    ''' separator is at 2, which is neither 1 nor 7 + 1 - 5 = 3, so x = "A" and y = Mid(S, 7) = "B".
    ''' " vs. B" sets only y and "A vs. " sets only x. Nothing, "", text no longer than the
    ''' separator, or text without it gives two empty names.
    ''' </summary>
    Public Shared Function separatePlotNames(ByVal S As String) As String()
        Dim xyName(1) As String
        xyName(0) = ""
        xyName(1) = ""
        If S Is Nothing Then Return xyName
        If S = "" Then Return xyName
        If Len(S) <= Len(XYseparator) Then Return xyName
        Dim p As Integer = InStr(S, XYseparator)
        If p = 0 Then Return xyName
        If p = 1 Then
            xyName(1) = Mid$(S, Len(XYseparator) + 1)
        ElseIf p = (Len(S) + 1 - Len(XYseparator)) Then
            xyName(0) = Mid$(S, 1, Len(S) - Len(XYseparator))
        Else
            xyName(0) = Mid$(S, 1, p - 1)
            xyName(1) = Mid$(S, p + Len(XYseparator))
        End If
        Return xyName
    End Function

    ''' <summary>
    ''' Stores theValue in the target named by firstLine. An attribute is set on the current entity,
    ''' a stochastic gets a time-stamped observation (only when canBeStochastic, so Read tasks skip
    ''' stochastics), and a variable gets the value at the evaluated subscripts. A name that is not
    ''' found leaves everything unchanged.
    ''' </summary>
    Private Sub placeValueTo(ByVal theValue As Double, ByVal canBeStochastic As Boolean)
        Dim tClock As Double = getTime()
        Dim isErased As Boolean
        Dim foundIndex As Integer
        Dim indx1, indx2 As Integer
        Dim aVar As attribClass
        Dim index1, index2 As String
        Dim errStr As String
        Dim varName As String
        Dim ex As ExpressionClass = Nothing
        Dim attribIndex As Integer
        If areArrayIndecesOK(firstLine, varName, index1, index2, errStr) Then
            foundIndex = nameIndexByName(varName, isErased)
            If foundIndex < 0 Then Exit Sub
            Dim whatGroup As String = AllNames(0, foundIndex)
            If whatGroup = "attribute" Then
                ' For attributes, VarsValue holds the attribute's slot number, not a value.
                attribIndex = CInt(VarsValue(foundIndex))
                setAttribute(getCurrentEntity, attribIndex, theValue)
                aVar = attribClassByName(varName, False, False, varKinds.attribute)
                indx1 = 0
                indx2 = 0
            ElseIf whatGroup = "stochastic" Then
                If Not canBeStochastic Then Exit Sub
                aVar = attribClassByName(varName, True, False, varKinds.stochastic)
                aVar.ourStochastic.addObservation(theValue, tClock)
                indx1 = 0
                indx2 = 0
                If VtraceDo Then aVar.Vtrace.addNewValue(theValue)
            ElseIf whatGroup = "variable" Then
                aVar = attribClassByName(varName, True, False, varKinds.variable)
                If index1 = "" And index2 = "" Then 'scalar variables
                    indx1 = 0
                    indx2 = 0
                ElseIf index2 = "" Then
                    ' Subscripts are 1-based in the model text: an ExIndex1 of 3 gives indx1 = 2.
                    ' A subscript of 0 or less is reported through ToStopOnIndexErr, which either
                    ' stops the assignment or lets it fall back to element 0.
                    indx1 = CInt(ExIndex1.EvalMe - 1)
                    If indx1 < 0 Then
                        If ToStopOnIndexErr(0, firstLine, indx1 + 1) Then Exit Sub Else indx1 = 0
                    End If
                    indx2 = 0
                Else
                    indx1 = CInt(ExIndex1.EvalMe - 1)
                    If indx1 < 0 Then
                        If ToStopOnIndexErr(0, firstLine, indx1 + 1) Then Exit Sub Else indx1 = 0
                    End If
                    indx2 = CInt(ExIndex2.EvalMe - 1)
                    If indx2 < 0 Then
                        If ToStopOnIndexErr(0, firstLine, indx2 + 1) Then Exit Sub Else indx2 = 0
                    End If
                End If
            End If
            ' Both the expression text and its value are replaced so the two stay consistent.
            If Not (aVar.Ex Is Nothing) Then
                If Not (aVar.Ex(indx1, indx2) Is Nothing) Then
                    aVar.Ex(indx1, indx2).Expression = CStr(theValue)
                    aVar.Ex(indx1, indx2).Value = theValue
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Splits the current batch entity back into its members: every entity in batchQ whose
    ''' SerialOfBatch equals the batch's is collected in queue order. The first member becomes
    ''' currentEntityFromSeparate. The rest get the batch's subtype and are either disposed
    ''' (negative subtype) or scheduled at zero delay to enter or exit a delay. Finally the batch
    ''' entity itself is disposed. Returns False without changes when there is no current entity,
    ''' batchQ is empty or no member matches.
    ''' </summary>
    Private Function separateBatches(ByVal isEnterDelay As Boolean) As Boolean
        Dim k, index As Integer
        Dim entFirst As Integer = getFirstHandle(batchQ)
        Dim currentEnt As Integer = getCurrentEntity()
        If currentEnt < 0 Or entFirst < 0 Then Return False
        Dim whichId As Integer = getAttribute(currentEnt, sysAttrib.SerialOfBatch)
        Dim parentSubType As Integer = getSubType(currentEnt)
        Dim EntArray() As Integer
        index = -1
        While Not entFirst < 0
            If getAttribute(entFirst, sysAttrib.SerialOfBatch) = whichId Then
                If EntArray Is Nothing Then
                    index = 0
                    ReDim EntArray(index)
                Else
                    index = UBound(EntArray) + 1
                    ReDim Preserve EntArray(index)
                End If
                EntArray(index) = entFirst
            End If
            entFirst = getNextHandle(entFirst)
        End While
        If index < 0 Then Return False
        Dim parent As Integer = currentEnt
        ' The first member is not scheduled here; it is handed on through
        ' currentEntityFromSeparate instead.
        currentEntityFromSeparate = removeFromThisState(EntArray(0))
        setSubType(currentEntityFromSeparate, parentSubType)
        For k = index To 1 Step -1
            currentEnt = removeFromThisState(EntArray(k))
            setSubType(currentEnt, parentSubType)
            If parentSubType < 0 Then
                Disposing(currentEnt, getMainType(currentEnt))
            Else
                If isEnterDelay Then
                    Schedule(currentEnt, eventTypes.ENTER_DELAY, 0) 'will enter the delay, if possible
                Else
                    Schedule(currentEnt, eventTypes.EXIT_DELAY, 0)
                End If
            End If
        Next
        Disposing(parent, getMainType(parent))
        Return True
    End Function

    ''' <summary>
    ''' Picks the entity a Remove task takes from queue Qfrom according to extrme, without taking it
    ''' out of the queue. Returns a negative handle when the queue is empty, the rank is below 1 or
    ''' no entity meets the condition, and runTooLong when evaluating ExLine aborts the simulation.
    ''' </summary>
    Private Function tranferFromQ2Q(ByVal Qfrom As Integer) As Integer
        Dim entPrev As Integer
        Dim Ent As Integer = getFirstHandle(Qfrom)
        If Ent < 0 Then Return Ent
        Dim result As Double
        Select Case extrme
            Case extremeKind.Last
                While Ent >= 0
                    entPrev = Ent
                    Ent = getNextHandle(Ent)
                End While
                Return entPrev
            Case extremeKind.byGivenArg
                Dim RankNo As Integer = CInt(ExLine.EvalMe)
                If abortSimulation Then Return runTooLong
                If RankNo < 1 Then
                    Return -1
                Else
                    Ent = entityFromRankIn(Qfrom, RankNo)
                    Return Ent
                End If
            Case extremeKind.byCondition
                While Ent >= 0
                    ' relevantEntity lets ExLine refer to the candidate being tested; it is reset
                    ' to -1 on every exit except an abort.
                    relevantEntity = Ent
                    result = ExLine.EvalMe
                    If abortSimulation Then Return runTooLong
                    If result > 0.5 Then
                        relevantEntity = -1
                        Return Ent
                    End If
                    Ent = getNextHandle(Ent)
                End While
                relevantEntity = -1
                Return -1
            Case extremeKind.First
                Return Ent
        End Select
    End Function

    ''' <summary>
    ''' For a delay without a queue, searches the event list (handle 0) for the first scheduled
    ''' entity whose subtype is this delay's zero-based index. When extrme is byCondition the entity
    ''' must also meet the condition; every other extreme kind takes the first match. The entity's
    ''' remaining delay time is saved in LeftOverT and the delay's resources are released. Returns
    ''' -1 when nothing matches.
    ''' </summary>
    Private Function transferFromProc2Q(ByVal Dfrom As DelayClass) As Integer
        Dim delayIndex As Integer = indexOfDelay(Dfrom) - 1
        Dim earlierIsOK As Integer = -1
        Dim Ent As Integer = getFirstHandle(0)
        If Ent < 0 Then Return Ent
        While Ent >= 0
            If (getSubType(Ent) = delayIndex) And (Ent > 0) Then
                If (extrme = extremeKind.byCondition) Then
                    relevantEntity = Ent
                    Dim result As Double = ExLine.EvalMe
                    If abortSimulation Then Return runTooLong
                    If result > 0.5 Then
                        earlierIsOK = Ent
                        Exit While
                    End If
                Else
                    earlierIsOK = Ent
                    Exit While
                End If
            End If
            Ent = getNextHandle(Ent)
        End While
        relevantEntity = -1
        If earlierIsOK < 0 Then Return earlierIsOK
        ' Exit While leaves Ent on the chosen entity, so Ent equals earlierIsOK here. For an event
        ' due at 12 with the clock at 9, LeftOverT becomes 3.
        setAttribute(Ent, sysAttrib.LeftOverT, getEventTime(Ent) - getTime())
        ReleaseResourcesIn(Dfrom)
        Return earlierIsOK
    End Function

    ''' <summary>
    ''' Carries out the task once for the current moment and entity. Returns False only when a Free
    ''' task cannot find or release its resource or a Read task has an empty file, and True
    ''' otherwise. Count, Plot and Record tasks ignore calls made before WarmUp.
    ''' </summary>
    Public Function isTaskDoneOK(ByVal isEnterDelay As Boolean) As Boolean
        Dim tNow As Double = getTime() 'for efficiency
        Select Case kind
            Case taskKind.Count
                If getTime() >= WarmUp Then _
                    intTasks(MyInterTaskIndex).counter += ExLine.EvalMe()
            Case taskKind.Plot
                If getTime() >= WarmUp Then
                    Dim indx As Integer
                    If XY Is Nothing Then
                        indx = 0
                        ReDim XY(1, indx)
                    Else
                        ' After three points UBound(XY, 2) is 2, so the fourth point goes to
                        ' column 3.
                        indx = UBound(XY, 2) + 1
                        ReDim Preserve XY(1, indx)
                    End If
                    XY(0, indx) = CSng(ExLine.EvalMe)
                    XY(1, indx) = CSng(ExLineOfY.EvalMe)
                End If
            Case taskKind.Assign
                placeValueTo(ExLine.EvalMe, True)
            Case taskKind.Free
                Dim theResClass As ResourceClass = resourceClassByName(firstLine, False, "")
                If theResClass Is Nothing Then Return False
                Dim err As Integer
                ' The released amount must be written as a number in secondLine.
                If IsNumeric(secondLine) Then
                    err = theResClass.updateUponRelease(CDbl(secondLine))
                    If err < failGhost Then Return False
                Else
                    Return False
                End If
            Case taskKind.Read
                Dim q As Integer = MyInterTaskIndex
                Dim newLine As String
                If intTasks(q).ERC Is Nothing Then
                    ' Reaching the end of the file rewinds it to the first record so values repeat
                    ' cyclically; a file still at its end after the rewind is empty.
                    If EOF(intTasks(q).OurFileNo) Then _
                    Seek(intTasks(q).OurFileNo, 1)
                    If EOF(intTasks(q).OurFileNo) Then Return False
                    newLine = LineInput(intTasks(q).OurFileNo)
                Else
                    ' Values from ERC are taken in turn from column 0 of its range, wrapping to
                    ' the first row after the last.
                    If intTasks(q).ERCpointer > UBound(intTasks(q).ERC.range) Then intTasks(q).ERCpointer = 0
                    newLine = intTasks(q).ERC.range(intTasks(q).ERCpointer, 0)
                    intTasks(q).ERCpointer += 1
                End If
                ' CDbl raises an exception when the line read is not numeric.
                placeValueTo(CDbl(newLine), False)
            Case taskKind.Record
                If getTime() >= WarmUp Then _
                intTasks(MyInterTaskIndex).ourStatistic.addObservation(ExLine.EvalMe)
            Case taskKind.Remove
                Dim Dfrom As DelayClass = delayClassByName(firstLine, False, "")
                Dim Dto As DelayClass = delayClassByName(secondLine, False, "")
                ' A positive queue number means entities wait in a queue; otherwise they are in
                ' process and are found on the event list.
                Dim Qfrom As Integer = Dfrom.OurQnumber
                Dim Qto As Integer = Dto.OurQnumber
                Dim Ent As Integer
                If Qfrom > 0 Then
                    Ent = tranferFromQ2Q(Qfrom)
                Else
                    Ent = transferFromProc2Q(Dfrom)
                End If
                ' The target delay is looked up by name in Delays; Ent may be negative when no
                ' entity was chosen.
                forcedRemovalOf(Ent, Dfrom, delayIndexInDelayArray(Delays, secondLine))
            Case taskKind.Separate 'this entity is separated
                ' Only entities whose main type is Nentities are split.
                If getMainType(getCurrentEntity()) = Nentities Then
                    separateBatches(isEnterDelay)
                End If
            Case taskKind.Write
                ' Each line written holds the clock time and the value separated by a comma, for
                ' example "12.5, 3".
                Dim w As String = CStr(tNow) & ", " & CStr(ExLine.EvalMe)
                Try
                    PrintLine(intTasks(MyInterTaskIndex).OurFileNo, w)
                Catch ex As Exception
                    MsgBox("Cannot write on file " & secondLine)
                End Try
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Returns the row of addTaskOption whose column 0 equals theTask, relying on the enum order: a
    ''' match in row 2 gives Read. No match gives unrecognized.
    ''' </summary>
    Public Function getKind() As taskKind
        Dim I As Integer
        For I = 0 To UBound(addTaskOption)
            If theTask = addTaskOption(I, 0) Then
                Return I
            End If
        Next
        Return taskKind.unrecognized
    End Function

    ''' <summary>
    ''' The kind is computed once here. The second line names the intTasks record this task shares,
    ''' and its index is kept in MyInterTaskIndex.
    ''' </summary>
    Public Sub New(ByVal isBefore As Boolean, ByVal whatTask As String, ByVal Line1 As String, _
                   ByVal Line2 As String, ByVal Line3 As String)
        toDoBefore = isBefore
        theTask = whatTask
        firstLine = Line1
        secondLine = Line2
        thirdLine = Line3
        kind = getKind()
        Dim err As String
        Dim foundKind As retKind
        MyInterTaskIndex = intTasksTaskByName(Line2, True, kind, foundKind, err)
    End Sub

End Class
