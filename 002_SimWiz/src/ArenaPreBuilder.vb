''' <summary>
''' Turns the model's delays and connections into Arena process-flow modules: the shared array
''' Aconnect of ArenaConnect links is rewired by inserting Ghost entries (extra modules such as
''' Create, Assign, Decide or Dispose) before or after a delay. startArenaConnect must run first; it
''' builds one Aconnect entry per model connection and then inserts ghosts in fixed stages, and the
''' stage order sets the order of modules in the flow. insertGhostAdjacent2Delay does every
''' insertion through the find helpers and keeps each ghost's relative position to its delay up to
''' date. makeDummiesDormant and uniteMatchModules later splice out dummy delays and merge Match
''' delays by retargeting links. putSeizeQueues and putEntAndResSets create Queue and Set modules
''' directly in the Arena model.
''' </summary>
Module ArenaPreBuilder

    ''' <summary>
    ''' Grows Aconnect by one slot, fills it with a new ArenaConnect and returns the new index.
    ''' Aconnect must already be allocated, because UBound is read first.
    ''' </summary>
    Private Function addAconnect() As Integer
        Dim N As Integer = UBound(Aconnect) + 1
        ReDim Preserve Aconnect(N)
        Aconnect(N) = New ArenaConnect
        Return N
    End Function

    ''' <summary>
    ''' Appends a new link that copies the nine assigned fields of A and returns it; matchRank is
    ''' not among the copied fields.
    ''' </summary>
    Private Function cloneAconnect(ByVal A As ArenaConnect) As ArenaConnect
        Dim I As Integer = addAconnect()
        With Aconnect(I)
            .blockChange = A.blockChange
            .fromDelay = A.fromDelay
            .fromGhost = A.fromGhost
            .fromModule = A.fromModule
            .noBackTrace = A.noBackTrace
            .toDelay = A.toDelay
            .toErase = A.toErase
            .toGhost = A.toGhost
            .toModule = A.toModule
        End With
        Return Aconnect(I)
    End Function

    ''' <summary>
    ''' Finds dummy delays with exactly one outgoing link and splices them out: every link into the
    ''' dummy is retargeted to the target of the dummy's outgoing link, then that outgoing link and
    ''' the dummy are flagged for erasure rather than removed.
    ''' </summary>
    Public Sub makeDummiesDormant()
        On Error GoTo err_
        Dim I As Integer = 0, i1 As Integer, i2 As Integer, irel As Integer
        ' Graph nodes are numbered so that ghost g sits at node g + 1 + Ndelays, above the delay
        ' nodes; the out-degree check below reads delay i1 at node i1 + 1.
        Dim AMD As AdjacencyClass = New AdjacencyClass(Ndelays + 1 + UBound(Ghost))
        I = 1
        ' Each link adds an edge from its source node (a delay or a ghost) to its target node, so
        ' a node's out-degree counts the links leaving it.
        For i1 = 0 To UBound(Aconnect)
            'i1 is index of Arena connection
            If Aconnect(i1).fromDelay Is Nothing Then
                irel = Aconnect(i1).fromGhost + 1 + Ndelays
            Else
                irel = indexOfDelay(Aconnect(i1).fromDelay)
            End If
            If Aconnect(i1).toDelay Is Nothing Then
                i2 = Aconnect(i1).toGhost + 1 + Ndelays
            Else
                i2 = indexOfDelay(Aconnect(i1).toDelay)
            End If
            AMD.SetAdjacency(irel, i2, False)
        Next
        I = 2

        For i1 = 0 To Ndelays - 1
            'i1 is index of delay
            If Delays(i1).getReason = DelayClass.DelayCause.dummy AndAlso AMD.outDegree(i1 + 1) = 1 Then
                'found a 'lone' dummy delay - delete it. Move toG(i) to outG(i2) declaration sets all pointers
                i2 = 0
                ' irel is the single link leaving the dummy; its target becomes the new target of
                ' every incoming link.
                irel = findConnWithFrom(i2, Delays(i1))
                ' The search restarts at i2 without stepping past it, because the retargeted link
                ' no longer points at the dummy and so is not found again; the loop ends when no
                ' incoming link remains (i2 = -1).
                Do
                    i2 = findConnWithTo(i2, Delays(i1), False)
                    If i2 >= 0 Then
                        Aconnect(i2).toDelay = Aconnect(irel).toDelay
                        Aconnect(i2).toGhost = Aconnect(irel).toGhost
                    End If
                Loop While i2 <> -1
                ' The outgoing link and the dummy stay in their arrays and are only flagged, so
                ' every other index into Aconnect and Delays stays valid.
                Aconnect(irel).toErase = True
                Delays(i1).ArenaErase = True
            End If
        Next
        Exit Sub

' On any runtime error, shows the stage and loop index and sets jumpOut, so the model builder can
' stop.
err_:    MsgBox(twoParts(twoPartsKind.A0delays, 0) & CStr(I) & twoParts(twoPartsKind.A0delays, 1) & CStr(i1))
        ArenaModelBuilder.jumpOut = True

    End Sub


    ''' <summary>
    ''' Appends a new ghost for delay D at position where (-1 before, 1 after) and returns its
    ''' index; a Ghost array that is still Nothing is created with one slot.
    ''' </summary>
    Private Function addAnotherGhost(ByVal PanelName As String, ByVal modName As String, ByVal D As DelayClass, _
                             ByVal where As Integer, ByVal isNameTransferred As Boolean) As Integer
        Dim G As New GhostClass(PanelName, modName, D, where, isNameTransferred)
        Dim I As Integer
        If Ghost Is Nothing Then
            ReDim Ghost(0)
            I = 0
        Else
            I = UBound(Ghost) + 1
            ReDim Preserve Ghost(I)
        End If
        Ghost(I) = G
        Return I
    End Function

    ''' <summary>
    ''' Linear scan from startWith for the first link whose target is the same delay object; returns
    ''' -1 if none, also when startWith is past the end. Callers walk all matches by calling again
    ''' with the found index plus one.
    ''' </summary>
    Public Function findConnWithTo(ByVal startWith As Integer, ByVal toD As DelayClass, _
                                   ByVal checkBacktrace As Boolean) As Integer
        Dim I As Integer
        For I = startWith To UBound(Aconnect)
            If Aconnect(I).toDelay Is toD Then
                If inEntryProcess Then
                    ' While inEntryProcess is set, links flagged blockChange are always skipped,
                    ' and links flagged noBackTrace are skipped when checkBacktrace is True;
                    ' outside that phase, any link with a matching target qualifies.
                    If (checkBacktrace And Aconnect(I).noBackTrace) Or Aconnect(I).blockChange Then
                    Else
                        Return I
                    End If
                Else
                    Return I
                End If
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Same scan by target ghost index; this overload ignores inEntryProcess and the link flags.
    ''' </summary>
    Private Function findConnWithTo(ByVal startWith As Integer, ByVal toGhost As Integer) As Integer
        Dim I As Integer
        For I = startWith To UBound(Aconnect)
            If Aconnect(I).toGhost = toGhost Then
                Return I
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' First link from startWith whose source is the given delay object, or -1; it has no flag
    ''' filtering.
    ''' </summary>
    Public Function findConnWithFrom(ByVal startWith As Integer, ByVal fromD As DelayClass) As Integer
        Dim I As Integer
        For I = startWith To UBound(Aconnect)
            If Aconnect(I).fromDelay Is fromD Then
                Return I
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' First link from startWith whose source is ghost fromGhost, or -1; an Integer argument picks
    ''' this overload over the delay one.
    ''' </summary>
    Public Function findConnWithFrom(ByVal startWith As Integer, ByVal fromGhost As Integer) As Integer
        Dim I As Integer
        For I = startWith To UBound(Aconnect)
            If Aconnect(I).fromGhost = fromGhost Then
                Return I
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Inserts one ghost module next to theDelay and returns its ghost and link indices by
    ''' reference. All qualifying links into the delay (before) or out of it (after) are moved to
    ''' the ghost, and one new link joins ghost and delay, so the newest ghost is always adjacent to
    ''' the delay. Older ghosts of the same delay on that side move one step away. Example: P links
    ''' to D; a first before-insert gives P to G0 to D with G0 at -1; a second gives P to G0 to G1
    ''' to D, with G0 at -2 and G1 at -1.
    ''' </summary>
    Private Sub insertGhostAdjacent2Delay(ByVal PanelName As String, ByVal modName As String, _
                                          ByVal isNameTransferred As Boolean, ByVal before As Boolean, _
                                          ByVal theDelay As DelayClass, ByRef GhostIndex As Integer, _
                                          ByRef connIndex As Integer)
        Dim I As Integer = 0, N As Integer
        ' The new link is added before the search, but its ends are only set after the redirect
        ' loop has finished.
        connIndex = addAconnect()
        Dim A As ArenaConnect = Aconnect(connIndex)
        Dim GhostWhere As Integer
        If before Then
            GhostWhere = -1
        Else
            GhostWhere = 1
        End If
        ' The ghost starts at -1 or 1, next to the delay; the shifts below push earlier ghosts
        ' outward.
        GhostIndex = addAnotherGhost(PanelName, modName, theDelay, GhostWhere, isNameTransferred)
        If before Then
            theDelay.ArenaGhostBef += 1
            'find all connections leading to the delay D, not from the delay preceeding or following D,
            'redirect them to this new created ghost
            Do
                ' checkBacktrace True means that during the entity-entry phase, links flagged
                ' noBackTrace, and links already flagged blockChange, keep pointing at the delay.
                I = findConnWithTo(I, theDelay, True)
                If I >= 0 Then
                    Aconnect(I).toGhost = GhostIndex
                    Aconnect(I).toDelay = Nothing
                    'follow on old backtraces of connections
                    N = Aconnect(I).fromGhost
                    Dim toI As Integer = I
                    ' Walks upstream through ghosts that belong to the same delay, moving each one
                    ' further before it; the walk stops at a ghost of another delay, at a ghost
                    ' with no incoming link, or at a negative fromGhost.
                    Do
                        If N >= 0 Then
                            If Ghost(N).relativeDelay Is theDelay Then
                                ' For example, an earlier ghost at -1 becomes -2, so positions
                                ' keep counting outward from the delay.
                                Ghost(N).relativePosition -= 1
                                toI = findConnWithTo(0, N)
                                If toI >= 0 Then
                                    N = Aconnect(toI).fromGhost
                                Else
                                    N = -1
                                End If
                            Else
                                Exit Do
                            End If
                        End If
                    Loop While N >= 0
                    ' Continues the scan after the link just redirected; findConnWithTo returns -1
                    ' when no more remain, which ends the loop.
                    I += 1
                End If
            Loop While I >= 0
            ' Only now is the new link wired from the new ghost into the delay, so the redirect
            ' loop could not have moved it.
            A.fromGhost = GhostIndex
            A.toDelay = theDelay
        Else
            ' Mirror image of the before branch: the outgoing links leave the new ghost, and later
            ' ghosts of the delay shift to higher positions.
            theDelay.ArenaGhostAft += 1
            'find all connections leaving delay D and not going to the nxt delay, redirect them to leave this new created
            'ghost
            Do
                I = findConnWithFrom(I, theDelay)
                If I >= 0 Then
                    Aconnect(I).fromGhost = GhostIndex
                    Aconnect(I).fromDelay = Nothing
                    'follow on old backtraces of connections
                    N = Aconnect(I).toGhost
                    Dim toI As Integer = I
                    Do
                        If N >= 0 Then
                            If Ghost(N).relativeDelay Is theDelay Then
                                ' For example, an after-ghost at 1 becomes 2, and the walk
                                ' continues downstream through the link that leaves it.
                                Ghost(N).relativePosition += 1
                                toI = findConnWithFrom(0, N)
                                If toI >= 0 Then
                                    N = Aconnect(toI).toGhost
                                Else
                                    N = -1
                                End If
                            Else
                                Exit Do
                            End If
                        End If
                    Loop While N >= 0
                    I += 1
                End If
            Loop While I >= 0
            ' The new link runs from the delay into the new ghost, which now sits at position 1.
            A.fromDelay = theDelay
            A.toGhost = GhostIndex
        End If
    End Sub


    ''' <summary>
    ''' Stores the task index in preIndex for before-tasks or in postIndex for after-tasks.
    ''' </summary>
    Private Sub setPrePostIndex(ByVal ghostIndex As Integer, ByVal ispre As Boolean, _
                                ByVal value As Integer)
        If ispre Then
            Ghost(ghostIndex).preIndex = value
        Else : Ghost(ghostIndex).postIndex = value
        End If
    End Sub


    ''' <summary>
    ''' Creates one Assign ghost for a run of merged Assign tasks; firstLu and secondLu hold the
    ''' "|"-joined lines of the run.
    ''' </summary>
    Private Sub PlaceCollectedAssignes(ByVal delayIndex As Integer, ByVal front As Boolean, _
                                            ByVal taskIndex As Integer, ByVal firstLu As String, ByVal secondLu As String)
        Dim i1 As Integer, i2 As Integer
        insertGhostAdjacent2Delay("BasicProcess", "Assign", False, front, Delays(delayIndex), i2, i1)
        setPrePostIndex(i2, front, taskIndex)
        Ghost(i2).firstLine = firstLu
        Ghost(i2).secondLine = secondLu
    End Sub
    Private Sub processNonAssignTask(ByVal delayIndex As Integer, ByVal front As Boolean, _
                                          ByVal taskIndex As Integer, ByVal T As TaskClass)
        Dim i1 As Integer, i2 As Integer

        Select Case T.kind
            Case TaskClass.taskKind.Read
                insertGhostAdjacent2Delay("AdvancedProcess", "ReadWrite", False, T.toDoBefore, Delays(delayIndex), i2, i1)
                setPrePostIndex(i2, front, taskIndex)

            Case TaskClass.taskKind.Record
                insertGhostAdjacent2Delay("BasicProcess", "Record", False, T.toDoBefore, Delays(delayIndex), i2, i1)
                setPrePostIndex(i2, front, taskIndex)
                Ghost(i2).firstLine = T.ArenaFirstLine
                Ghost(i2).secondLine = T.secondLine

            Case TaskClass.taskKind.Count
                insertGhostAdjacent2Delay("BasicProcess", "Assign", False, T.toDoBefore, Delays(delayIndex), i2, i1)
                setPrePostIndex(i2, front, taskIndex)
                ' A Count becomes an Assign whose first line is the second line, "+", then the
                ' first line; for example "N" and "1" give "N+1", and the second line names the
                ' assigned item.
                Ghost(i2).firstLine = T.ArenaSecondLine & "+" & T.ArenaFirstLine
                Ghost(i2).secondLine = T.ArenaSecondLine
                Ghost(i2).isFromCountSum = True
            Case TaskClass.taskKind.Remove
                If T.extrme = TaskClass.extremeKind.First Or T.extrme = TaskClass.extremeKind.Last Then
                    ' Each insert lands next to the delay, so insertion order is reversed for the
                    ' after case. Before: Decide is inserted first and is pushed outward by
                    ' Remove, giving Decide, Remove, delay. After: Remove is inserted first and
                    ' pushed outward by Decide, giving delay, Decide, Remove. Either way Decide
                    ' comes before Remove in the flow.
                    If front Then
                        insertGhostAdjacent2Delay("BasicProcess", "Decide", False, True, Delays(delayIndex), i2, i1)
                        Ghost(i2).preIndex = taskIndex
                        insertGhostAdjacent2Delay("AdvancedProcess", "Remove", False, True, Delays(delayIndex), i2, i1)
                        Ghost(i2).preIndex = taskIndex
                    Else
                        insertGhostAdjacent2Delay("AdvancedProcess", "Remove", False, False, Delays(delayIndex), i2, i1)
                        Ghost(i2).postIndex = taskIndex
                        insertGhostAdjacent2Delay("BasicProcess", "Decide", False, False, Delays(delayIndex), i2, i1)
                        Ghost(i2).postIndex = taskIndex
                    End If
                Else
                    If front Then
                        ' The same order rule as above, with Search in place of Decide.
                        insertGhostAdjacent2Delay("AdvancedProcess", "Search", False, True, Delays(delayIndex), i2, i1)
                        Ghost(i2).preIndex = taskIndex
                        insertGhostAdjacent2Delay("AdvancedProcess", "Remove", False, True, Delays(delayIndex), i2, i1)
                        Ghost(i2).preIndex = taskIndex
                    Else
                        insertGhostAdjacent2Delay("AdvancedProcess", "Remove", False, False, Delays(delayIndex), i2, i1)
                        Ghost(i2).postIndex = taskIndex
                        insertGhostAdjacent2Delay("AdvancedProcess", "Search", False, False, Delays(delayIndex), i2, i1)
                        Ghost(i2).postIndex = taskIndex
                    End If
                End If

            Case TaskClass.taskKind.Separate
                insertGhostAdjacent2Delay("BasicProcess", "Separate", False, T.toDoBefore, Delays(delayIndex), i2, i1)
                ' Task-driven Separate ghosts are marked as unbatching, while the exit-split stage
                ' marks its own as splitting.
                Ghost(i2).separteKind = GhostClass.separateKinds.Unbatching
                setPrePostIndex(i2, front, taskIndex)

            Case TaskClass.taskKind.Write
                insertGhostAdjacent2Delay("AdvancedProcess", "ReadWrite", False, T.toDoBefore, Delays(delayIndex), i2, i1)
                setPrePostIndex(i2, front, taskIndex)

            Case TaskClass.taskKind.Free
                insertGhostAdjacent2Delay("AdvancedProcess", "Release", False, T.toDoBefore, Delays(delayIndex), i2, i1)
                setPrePostIndex(i2, front, taskIndex)
        End Select
    End Sub

    ''' <summary>
    ''' Turns each delay's pre-tasks (front True) or post-tasks into ghosts, merging each run of
    ''' consecutive Assign tasks into one Assign ghost. Each new before-ghost lands next to the
    ''' delay and pushes earlier ones outward, so pre-tasks are walked forward and post-tasks
    ''' backward; both ways, flow order matches list order.
    ''' </summary>
    Private Sub Tasks2arenaB(ByVal front As Boolean)
        'This sub puts a sequence of Assign tasks in one Arena assign module.
        Dim i1 As Integer, i As Integer
        Dim firstLu As String = "" 'For Arena assign module usually first line starts with 'Attribute('. SecondLine start with the name of an attribute such as 'type'. 
        Dim secondLu As String = ""
        Dim ES As TaskClass()
        For i1 = 0 To Ndelays - 1
            If front Then
                ES = Delays(i1).PreTasks
            Else
                ES = Delays(i1).PostTasks
            End If
            Dim countAsns As Integer = 0
            If Not ES Is Nothing Then
                If front Then
                    ' Example: PreTasks [Assign a, Assign b, Record r, Assign c] gives Assign
                    ' "a|b", then Record, then Assign "c", then the delay.
                    For i = 0 To UBound(ES)
                        If ES(i).kind = TaskClass.taskKind.Assign Then
                            If countAsns = 0 Then
                                firstLu = ES(i).firstLine
                                secondLu = ES(i).ArenaSecondLine
                            Else
                                firstLu = firstLu & "|" & ES(i).firstLine
                                secondLu = secondLu & "|" & ES(i).ArenaSecondLine
                            End If
                            countAsns += 1
                        Else
                            ' A non-Assign task closes the current run: the merged Assign is
                            ' placed first, so in the flow it comes before this task's ghost. The
                            ' index passed is i, the index of the task that ended the run.
                            If countAsns > 0 Then
                                PlaceCollectedAssignes(i1, front, i, firstLu, secondLu)
                                countAsns = 0
                                firstLu = ""
                                secondLu = ""
                                processNonAssignTask(i1, front, i, ES(i))
                            Else
                                processNonAssignTask(i1, front, i, ES(i))
                            End If
                        End If
                    Next
                    ' After the For loop, i is UBound(ES) + 1, so i - 1 is the index of the last
                    ' task.
                    If countAsns > 0 Then
                        PlaceCollectedAssignes(i1, front, i - 1, firstLu, secondLu)
                    End If
                Else
                    ' Walking backward and prepending keeps the "|"-joined text in list order,
                    ' even though the ghosts are inserted from last to first.
                    For i = UBound(ES) To 0 Step -1
                        If ES(i).kind = TaskClass.taskKind.Assign Then
                            If countAsns = 0 Then
                                firstLu = ES(i).firstLine
                                secondLu = ES(i).ArenaSecondLine
                            Else
                                firstLu = ES(i).firstLine & "|" & firstLu
                                secondLu = ES(i).ArenaSecondLine & "|" & secondLu
                            End If
                            countAsns += 1
                        Else
                            If countAsns > 0 Then
                                PlaceCollectedAssignes(i1, front, i, firstLu, secondLu)
                                countAsns = 0
                                firstLu = ""
                                secondLu = ""
                                processNonAssignTask(i1, front, i, ES(i))
                            Else
                                processNonAssignTask(i1, front, i, ES(i))
                            End If
                        End If
                    Next
                    ' After the Step -1 loop, i is -1, so i + 1 is 0, the first task.
                    If countAsns > 0 Then
                        PlaceCollectedAssignes(i1, front, i + 1, firstLu, secondLu)
                    End If
                End If
            End If
        Next i1
    End Sub

    ''' <summary>
    ''' Variant of Tasks2arenaB that walks the tasks forward for both sides and merges every Assign
    ''' of a delay into one ghost. That ghost is inserted after the delay's other task ghosts, so it
    ''' sits nearest the delay, and its index is that of the first Assign.
    ''' </summary>
    Private Sub Tasks2arena(ByVal front As Boolean)
        Dim i1 As Integer, i2 As Integer, i As Integer, i0 As Integer
        Dim assignCount As Object = 0
        Dim firstLine As String = ""
        Dim secondLine As String = ""
        Dim firstAssignTaskIndex As Integer = -1
        Dim TT As TaskClass()
        For i1 = 0 To Ndelays - 1
            If front Then
                TT = Delays(i1).PreTasks
            Else
                TT = Delays(i1).PostTasks
            End If
            If Not TT Is Nothing Then
                assignCount = 0
                firstLine = ""
                secondLine = ""
                For i = 0 To UBound(TT)
                    Select Case TT(i).getKind
                        Case TaskClass.taskKind.Assign
                            If assignCount = 0 Then
                                firstLine = TT(i).firstLine
                                secondLine = TT(i).ArenaSecondLine
                                firstAssignTaskIndex = i
                            Else
                                firstLine = firstLine & "|" & TT(i).firstLine
                                secondLine = secondLine & "|" & TT(i).ArenaSecondLine
                            End If
                            assignCount += 1
                        Case TaskClass.taskKind.Read
                            insertGhostAdjacent2Delay("AdvancedProcess", "ReadWrite", False, TT(i).toDoBefore, Delays(i1), i2, i0)
                            setPrePostIndex(i2, front, i)
                        Case TaskClass.taskKind.Record
                            insertGhostAdjacent2Delay("BasicProcess", "Record", False, TT(i).toDoBefore, Delays(i1), i2, i0)
                            setPrePostIndex(i2, front, i)
                            Ghost(i2).firstLine = TT(i).ArenaFirstLine
                            Ghost(i2).secondLine = TT(i).secondLine
                        ' Unlike Tasks2arenaB, the Count ghost here takes ArenaFirstLine and
                        ' secondLine unchanged.
                        Case TaskClass.taskKind.Count
                            insertGhostAdjacent2Delay("BasicProcess", "Assign", False, TT(i).toDoBefore, Delays(i1), i2, i0)
                            setPrePostIndex(i2, front, i)
                            Ghost(i2).firstLine = TT(i).ArenaFirstLine
                            Ghost(i2).secondLine = TT(i).secondLine
                            Ghost(i2).isFromCountSum = True
                        Case TaskClass.taskKind.Remove
                            If front Then
                                insertGhostAdjacent2Delay("AdvancedProcess", "Search", False, True, Delays(i1), i2, i0)
                                Ghost(i2).preIndex = i
                                insertGhostAdjacent2Delay("AdvancedProcess", "Remove", False, True, Delays(i1), i2, i0)
                                Ghost(i2).preIndex = i
                            Else
                                insertGhostAdjacent2Delay("AdvancedProcess", "Remove", False, False, Delays(i1), i2, i0)
                                Ghost(i2).postIndex = i
                                insertGhostAdjacent2Delay("AdvancedProcess", "Search", False, False, Delays(i1), i2, i0)
                                Ghost(i2).postIndex = i
                            End If
                        Case TaskClass.taskKind.Separate
                            insertGhostAdjacent2Delay("BasicProcess", "Separate", False, TT(i).toDoBefore, Delays(i1), i2, i0)
                            Ghost(i2).separteKind = GhostClass.separateKinds.Unbatching
                            setPrePostIndex(i2, front, i)
                        Case TaskClass.taskKind.Write
                            insertGhostAdjacent2Delay("AdvancedProcess", "ReadWrite", False, TT(i).toDoBefore, Delays(i1), i2, i0)
                            setPrePostIndex(i2, front, i)
                        Case TaskClass.taskKind.Free
                            insertGhostAdjacent2Delay("AdvancedProcess", "Release", False, TT(i).toDoBefore, Delays(i1), i2, i0)
                            setPrePostIndex(i2, front, i)
                    End Select
                Next i
                If assignCount > 0 Then
                    insertGhostAdjacent2Delay("BasicProcess", "Assign", False, front, Delays(i1), i2, i0)
                    setPrePostIndex(i2, front, firstAssignTaskIndex)
                    Ghost(i2).firstLine = firstLine
                    Ghost(i2).secondLine = secondLine
                End If
            End If
        Next i1
    End Sub

    ''' <summary>
    ''' For each delay with at least two exits chosen by an outSequence rule, puts a Station ghost
    ''' in front of every exit delay, carrying that delay's name.
    ''' </summary>
    Private Sub Seq2arena()
        Dim i As Integer, allD As DelayClass(), j As Integer, i1 As Integer, i2 As Integer, dummy As String
        For i = 0 To Ndelays - 1
            If Delays(i).allExits >= 2 AndAlso Not Delays(i).delaySelection Is Nothing Then
                If Delays(i).delaySelection.getRuleKind(dummy) = RuleClass.Rulekind.outSequence Then
                    allD = Delays(i).delayExitDelays
                    For j = 0 To UBound(allD)
                        insertGhostAdjacent2Delay("AdvancedTransfer", "Station", True, True, allD(j), i2, i1)
                    Next
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' primitive tasks correspond to panel object.
    ''' </summary>
    Public Sub startArenaConnect()
        Dim I As Integer = 0, j As Integer, i1 As Integer, i2 As Integer, s As String
        ' One slot per model connection; Nconnections of 0 gives an empty array, and the link
        ' loops below then do nothing.
        ReDim Aconnect(Nconnections - 1)
        On Error GoTo err_:
        I = 1
        For i1 = 0 To Nconnections - 1
            ' A resource delay that feeds a process delay takes on that process's resource count,
            ' resource list and priority.
            If Connections(i1).getFromNode().getReason() = DelayClass.DelayCause.resource And Connections(i1).getToNode().getReason() = DelayClass.DelayCause.process Then
                Connections(i1).getFromNode().NneededResources = Connections(i1).getToNode().NneededResources
                Connections(i1).getFromNode().NeededResources = Connections(i1).getToNode().NeededResources
                Connections(i1).getFromNode().Priority = Connections(i1).getToNode().Priority
            End If
        Next
        I = 2
        For i1 = 0 To Nconnections - 1
            ' Links start as one-to-one copies of the model connections, delay to delay.
            Aconnect(i1) = New ArenaConnect
            Aconnect(i1).fromDelay = Connections(i1).getFromNode()
            Aconnect(i1).toDelay = Connections(i1).getToNode()
        Next
        I = 3
        For i1 = 0 To Ndelays - 1
            Delays(i1).ArenaErase = False
            ' Scales model coordinates by 15 and offsets them by 1000; a delay at (10, 20) goes to
            ' (1150, 1300).
            Delays(i1).ArenaX = 15 * Delays(i1).getX() + 1000
            Delays(i1).ArenaY = 15 * Delays(i1).getY() + 1000
            Delays(i1).ArenaGhostBef = 0
            Delays(i1).ArenaGhostAft = 0

            ' Delay causes not listed here keep whatever panel and module names they already had.
            Select Case Delays(i1).getReason
                Case DelayClass.DelayCause.batch
                    Delays(i1).ArenaPanel = "BasicProcess"
                    Delays(i1).ArenaMname = "Batch"
                Case DelayClass.DelayCause.condition
                    Delays(i1).ArenaPanel = "AdvancedProcess"
                    Delays(i1).ArenaMname = "Hold"
                Case DelayClass.DelayCause.conveyor
                    Delays(i1).ArenaPanel = "AdvancedTransfer"
                    Delays(i1).ArenaMname = "Leave"
                Case DelayClass.DelayCause.indefinite
                    Delays(i1).ArenaPanel = "AdvancedProcess"
                    Delays(i1).ArenaMname = "Hold"
                Case DelayClass.DelayCause.process
                    Delays(i1).ArenaPanel = "BasicProcess"
                    Delays(i1).ArenaMname = "Process"
                Case DelayClass.DelayCause.resource
                    Delays(i1).ArenaPanel = "AdvancedProcess"
                    Delays(i1).ArenaMname = "Seize"
                Case DelayClass.DelayCause.synchronizing
                    Delays(i1).ArenaPanel = "AdvancedProcess"
                    Delays(i1).ArenaMname = "Match"
                Case DelayClass.DelayCause.transporter
                    Delays(i1).ArenaPanel = "AdvancedTransfer"
                    Delays(i1).ArenaMname = "Leave"
            End Select
        Next
        I = 4
        For i1 = 0 To Ndelays - 1
            ' A delay with no exits gets a Dispose ghost after it, carrying the delay's name.
            If Delays(i1).allExits = 0 Then
                insertGhostAdjacent2Delay("BasicProcess", "Dispose", True, False, Delays(i1), i2, j)
            End If
        Next
        ' Freezes every existing link, so during the entry phase below findConnWithTo skips them,
        ' and the entity chains do not capture the model's own links into a first delay.
        For i1 = 0 To UBound(Aconnect)
            Aconnect(i1).blockChange = True
        Next
        I = 5
        inEntryProcess = True
        For i1 = 0 To Nentities - 1
            ' Each entity gets its own chain in front of its first delay. Because each insert
            ' lands next to the delay, the flow reads Create, then the optional ReadWrite, Process
            ' and Separate, then Assign, then the delay.
            insertGhostAdjacent2Delay("BasicProcess", "Create", True, True, Entities(i1).firstDelay, i2, j)
            Ghost(i2).entityCreated = Entities(i1)
            ' Entities without inner generation and without a schedule get a ReadWrite that reads
            ' creation times, followed by a Process and a reading-kind Separate.
            If Not Entities(i1).innerGener And Entities(i1).Scedule Is Nothing Then
                'extra READ required
                insertGhostAdjacent2Delay("AdvancedProcess", "ReadWrite", False, True, Entities(i1).firstDelay, i2, j)
                Ghost(i2).isExtra = True
                Ghost(i2).ReadTimeRequired = True
                Ghost(i2).read4CreatNot4Del = True
                Ghost(i2).entityCreated = Entities(i1)
                'extra PROCESS required
                insertGhostAdjacent2Delay("BasicProcess", "Process", False, True, Entities(i1).firstDelay, i2, j)
                Ghost(i2).isExtra = True
                'extra SEPARATE required
                insertGhostAdjacent2Delay("BasicProcess", "Separate", False, True, Entities(i1).firstDelay, i2, j)
                Ghost(i2).isExtra = True
                Ghost(i2).separteKind = GhostClass.separateKinds.Reading
            End If
            ' j ends as the link from this Assign into the first delay; flagging it noBackTrace
            ' stops the next entity that shares the first delay from pulling this chain into its
            ' own.
            insertGhostAdjacent2Delay("BasicProcess", "Assign", False, True, Entities(i1).firstDelay, i2, j)
            Ghost(i2).entityCreated = Entities(i1)
            If Not Entities(i1).Sequence Is Nothing Then
                If Entities(i1).Sequence <> "" Then
                    Ghost(i2).sequenced = True
                End If
            End If
            'back trace must not be in the user's code
            Aconnect(j).noBackTrace = True
        Next
        inEntryProcess = False
        ' Unfreezes all links. From here on every link into a delay is redirected, so later stages
        ' sit between the entity chains and the delay.
        For i1 = 0 To UBound(Aconnect)
            Aconnect(i1).blockChange = False
        Next
        I = 6
        For i1 = 0 To Ndelays - 1
            ' Delays whose duration comes from a file get a time-reading ReadWrite in front,
            ' carrying the delay's name.
            If Delays(i1).durationFromFile Then
                insertGhostAdjacent2Delay("AdvancedProcess", "ReadWrite", True, True, Delays(i1), i2, j)
                Ghost(i2).ReadTimeRequired = True
                Ghost(i2).read4CreatNot4Del = False
            End If
        Next
        I = 7
        For i1 = 0 To Ndelays - 1
            ' Only delays with more than one queue entry and a queue rule get a Batch or Match
            ' ghost; other rule kinds add nothing.
            If Delays(i1).queueEntries > 1 AndAlso Not Delays(i1).queueSelection Is Nothing Then
                Select Case Delays(i1).queueSelection.getRuleKind(s)
                    Case RuleClass.Rulekind.inCombPerma
                        'LIFO batch queue
                        insertGhostAdjacent2Delay("BasicProcess", "Batch", False, True, Delays(i1), i2, j)
                    Case RuleClass.Rulekind.inCombPermaMatch
                        'LIFO match queue
                        insertGhostAdjacent2Delay("AdvancedProcess", "Match", False, True, Delays(i1), i2, j)
                    Case RuleClass.Rulekind.inCombTemp
                        'temp batch
                        insertGhostAdjacent2Delay("BasicProcess", "Batch", False, True, Delays(i1), i2, j)
                    Case RuleClass.Rulekind.inCombTempMatch
                        'temp match
                        insertGhostAdjacent2Delay("AdvancedProcess", "Match", False, True, Delays(i1), i2, j)
                End Select
            End If
        Next
        I = 8
        For i1 = 0 To Ndelays - 1
            ' Delays with more than one exit get the branching module after them: Decide, Route or
            ' a splitting Separate, depending on the exit rule.
            If Delays(i1).allExits > 1 Then
                Select Case Delays(i1).delaySelection.getRuleKind(s)
                    Case RuleClass.Rulekind.outEntity
                        'Decide
                        insertGhostAdjacent2Delay("BasicProcess", "Decide", False, False, Delays(i1), i2, j)
                    Case RuleClass.Rulekind.outFunction
                        'Decide
                        insertGhostAdjacent2Delay("BasicProcess", "Decide", False, False, Delays(i1), i2, j)
                    Case RuleClass.Rulekind.outRandom
                        'Decide
                        insertGhostAdjacent2Delay("BasicProcess", "Decide", False, False, Delays(i1), i2, j)
                    Case RuleClass.Rulekind.outSequence
                        'Route
                        insertGhostAdjacent2Delay("AdvancedTransfer", "Route", False, False, Delays(i1), i2, j)
                    Case RuleClass.Rulekind.outSplit
                        'Separate
                        insertGhostAdjacent2Delay("BasicProcess", "Separate", False, False, Delays(i1), i2, j)
                        Ghost(i2).separteKind = GhostClass.separateKinds.Splitting
                End Select
            End If
        Next
        ' Stations, then pre-tasks, then post-tasks come last, so task ghosts sit nearest their
        ' delays and inside the modules added above.
        Seq2arena()
        Tasks2arenaB(True)
        Tasks2arenaB(False)
        Exit Sub
' Reports the stage and iteration, logs the same through writeError, and sets jumpOut so later
' building can stop.
err_:   MsgBox(twoParts(twoPartsKind.Areconstruct, 0) & CStr(I) & twoParts(twoPartsKind.Areconstruct, 1) & CStr(i1))
        ArenaModelBuilder.writeError("Error while reconstructing connection in stage " & CStr(I) & " in iterate " & CStr(i1))
        ArenaModelBuilder.jumpOut = True
    End Sub

    ''' <summary>
    ''' Creates one Queue module per resource delay, named after the delay with ".Queue" appended;
    ''' only the value-ordered disciplines also set the Attribute field.
    ''' </summary>
    Public Sub putSeizeQueues()
        Dim i As Integer
        Dim M As Arena.Module
        For i = 0 To Ndelays - 1
            If Delays(i).getReason = DelayClass.DelayCause.resource Then
                M = ArenaModelBuilder.M.Modules.Create("BasicProcess", "Queue")
                M.Data("Name") = Delays(i).getName() & ".Queue"
                Select Case Delays(i).QueueDiscipline
                    Case DelayClass.qDiscipline.FIFO
                        M.Data("Type") = "First In First Out"
                    Case DelayClass.qDiscipline.LIFO
                        M.Data("Type") = "Last In First Out"
                    Case DelayClass.qDiscipline.MaxValFirst
                        M.Data("Type") = "Highest Attribute Value"
                        M.Data("Attribute") = Delays(i).QueueDiscipAttrib
                    Case DelayClass.qDiscipline.MinValFirst
                        M.Data("Type") = "Lowest Attribute Value"
                        M.Data("Attribute") = Delays(i).QueueDiscipAttrib
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Creates an entity Set listing every entity, with slots numbered from 1, and a resource Set
    ''' only when there are at least two resources.
    ''' </summary>
    Public Sub putEntAndResSets()
        Dim M As Arena.Module
        Dim i As Integer
        M = ArenaModelBuilder.M.Modules.Create("BasicProcess", "Set")
        M.Data("Name") = "EntitiesSet"
        M.Data("Type") = "Entity Type"
        For i = 0 To Nentities - 1
            M.Data("Entity Name(" & CStr(i + 1) & ")") = Entities(i).Name
        Next
        If Nresources <= 1 Then
            Exit Sub
        End If
        M = ArenaModelBuilder.M.Modules.Create("BasicProcess", "Set")
        M.Data("Name") = "ResourcesSet"
        M.Data("Type") = "Resource"
        ' Resources(0) is left out; with Nresources = 3, slots 1 and 2 get Resources(1) and
        ' Resources(2).
        For i = 1 To Nresources - 1
            M.Data("Resource Name(" & CStr(i) & ")") = Resources(i).Name
        Next
    End Sub
    ''' <summary>
    ''' For a synchronizing delay D, retargets every link into D and every link out of D to Dunited
    ''' and stamps them with rank; non-synchronizing delays are left untouched.
    ''' </summary>
    Private Sub setMatchRank(ByVal D As DelayClass, ByVal rank As Integer, ByVal Dunited As DelayClass)
        If D.getReason <> DelayClass.DelayCause.synchronizing Then Exit Sub
        Dim i As Integer = 0
        ' A hit leaves i at one or more after the increment, and a miss sets it to -1, which ends
        ' the loop. When D is Dunited, the links keep their ends and only receive the rank.
        Do
            i = findConnWithTo(i, D, False)
            If i >= 0 Then
                Aconnect(i).toDelay = Dunited
                Aconnect(i).matchRank = rank
                i += 1
            End If
        Loop While i > 0
        i = 0
        Do
            i = findConnWithFrom(i, D)
            If i >= 0 Then
                Aconnect(i).fromDelay = Dunited
                Aconnect(i).matchRank = rank
                i += 1
            End If
        Loop While i > 0
    End Sub
    ''' <summary>
    ''' Merges synchronizing delays that are listed together into one Match. The first unerased
    ''' delay of a group keeps rank 1, and each other listed delay is flagged erased and has its
    ''' links moved onto the kept delay with rank 2, 3 and so on. Erased delays are skipped by the
    ''' outer loop, so each group is merged once.
    ''' </summary>
    Public Sub uniteMatchModules()
        Dim i1 As Integer, i As Integer, j As Integer, ss As String()
        For i1 = 0 To Ndelays - 1
            If Delays(i1).getReason = DelayClass.DelayCause.synchronizing And Not Delays(i1).ArenaErase Then
                ' Splits the exit condition expression into delay names, using "," as separator.
                StringPlus.brakeToSubs(Delays(i1).exitCondition.ExText.Expression, ",", ss)
                setMatchRank(Delays(i1), 1, Delays(i1))
                ' For example, "A,B,C" processed at A gives a counter of 3, ranks A = 1, B = 2 and
                ' C = 3, and B and C flagged erased.
                Delays(i1).ArenaMatchCounter = UBound(ss) + 1
                j = 1
                For i = 0 To UBound(ss)
                    Dim D As DelayClass = Find.delayClassByName(ss(i), False, "")
                    If D Is Delays(i1) Then
                        D.ArenaErase = False
                    Else
                        D.ArenaErase = True
                        j += 1
                        setMatchRank(D, j, Delays(i1))
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Gives "" for rank 0 (no rank assigned), otherwise the rank as text, such as "2".
    ''' </summary>
    Public Function getMatchRank(ByVal A As ArenaConnect) As String
        If A.matchRank = 0 Then Return ""
        Return Trim(CStr(A.matchRank))
    End Function
End Module
