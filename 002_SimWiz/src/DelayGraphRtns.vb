''' <summary>
''' Works on the model's delay graph, which is held in shared arrays (Delays, Connections, Entities,
''' Ghost, Aconnect). It removes connections, builds adjacency and reachability matrices from them,
''' and answers queries such as which entities reach a delay or which queues lie downstream.
''' checkModelGraph recomputes each delay's entry and exit counters and neighbour arrays and keeps
''' its matrix in modelAdj. The numberExits2check and numberEntries2check helpers call it first,
''' while delaysWithManyExits and delaysWithManyEntries only read the counters it left. makePert
''' lays the diagram out: it picks a root, builds a spanning tree over delay and ghost nodes, runs a
''' PERT pass for X positions and then stacks Create chains vertically.
''' </summary>
Module DelayGraphRtns
    Public modelAdj As AdjacencyClass

    ''' <summary>
    ''' Returns the index of the first True element, or -1 for a Nothing array or when every element
    ''' is False; eraseConnectionAdjacentTo uses it to pick the next connection to remove.
    ''' </summary>
    Private Function firstTrue(ByVal b() As Boolean)
        If b Is Nothing Then Return -1

        Dim i As Integer
        For i = 0 To UBound(b)
            If b(i) Then Return i
        Next

        Return -1
    End Function

    Public Sub eraseConnectionAdjacentTo(ByVal D As DelayClass)
        ' Returns with nothing changed when D is Nothing or the connection list is empty.
        If D Is Nothing Or Nconnections = 0 Then Exit Sub

        'Define Work Arrays
        Dim ei(Nconnections - 1) As Boolean

        'Init crucial array
        Dim i, x As Integer
        For i = 0 To Nconnections - 1
            ei(i) = False
        Next

        'Find all matching connections
        For i = 0 To Nconnections - 1
            ' Marks every connection with D at either end; a connection from D to itself is marked
            ' once.
            If Connections(i).getToNode() Is D Or Connections(i).getFromNode Is D Then ei(i) = True
        Next

        'Eliminate those connections
        Dim changed As Boolean
        changed = False
        ' Removes one marked connection per pass, always the first still marked, until firstTrue
        ' finds none. Example: three connections marked F,T,F lose index 1, leaving two
        ' connections marked F,F, and the next pass exits.
        Do
            Dim condelim As Integer
            condelim = firstTrue(ei)
            If condelim > -1 Then
                ' Clears the routing choice and cached neighbour array of the delay at the far
                ' end; when D is at both ends only this first branch runs.
                If Connections(condelim).getToNode Is D Then
                    Connections(condelim).getFromNode.delaySelection = Nothing
                    Connections(condelim).getFromNode.delayExitDelays = Nothing
                ElseIf Connections(condelim).getFromNode Is D Then
                    Connections(condelim).getToNode.queueSelection = Nothing
                    Connections(condelim).getToNode.queueEntryDelays = Nothing
                End If

                ' Shifts Connections and ei together so each mark stays aligned with its
                ' connection after the removal.
                For x = condelim To Nconnections - 2
                    Connections(x) = Connections(x + 1)
                    ei(x) = ei(x + 1)
                Next
                Nconnections = Nconnections - 1
                ' Removing the last connection leaves Connections as Nothing rather than an empty
                ' array, and the sub ends since nothing remains.
                If Nconnections = 0 Then
                    Connections = Nothing
                    Exit Sub
                End If
                ' Both arrays shrink to the new count, dropping the duplicate that the shift left
                ' in the last slot.
                ReDim Preserve Connections(Nconnections - 1)
                ReDim Preserve ei(Nconnections - 1)

            Else
                Exit Do
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Builds a fresh matrix over Ndelays nodes with one edge per connection, keyed by
    ''' indexOfDelay, and returns it after CalculateReachability; modelAdj is not touched.
    ''' </summary>
    Public Function CalculateDelayReachable() As AdjacencyClass
        Dim i As Integer, cf, ct As DelayClass
        Dim A As New AdjacencyClass(Ndelays)

        For i = 0 To Nconnections - 1
            cf = Connections(i).getFromNode
            ct = Connections(i).getToNode
            A.SetAdjacency(indexOfDelay(cf), indexOfDelay(ct), False)
        Next

        A.CalculateReachability(Ndelays)

        Return A
    End Function


    ' ************************************* INDEX GRAPH MATRIX **************************************
    Private Function isQueuDowntream(ByVal fromDset() As DelayClass, ByVal QinQuestion As DelayClass, ByVal Qkind As DelayClass.DelayCause, ByVal ReachMatrix(,) As Byte) As Boolean
        ' Only delays of the requested cause qualify; for those, any member of fromDset whose
        ' column is positive in QinQuestion's row of ReachMatrix makes it downstream.
        If QinQuestion.getReason() <> Qkind Then Return False
        Dim Dpos As Integer = indexOfDelay(QinQuestion)
        Dim i As Integer
        For i = 0 To UBound(fromDset)
            If ReachMatrix(Dpos, indexOfDelay(fromDset(i))) > 0 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns the entities whose first delay reaches D in a freshly computed reachability matrix,
    ''' in Entities order, or Nothing when none do.
    ''' </summary>
    Public Function EntitiesCanReach(ByVal D As DelayClass) As EntityClass()
        Dim ret() As EntityClass
        If D Is Nothing Then Return Nothing

        Dim Dadj As AdjacencyClass = CalculateDelayReachable()

        'Now index which entities can reach queues
        Dim i, ip, Dpos, firstDelayIdx As Integer
        Dim e As DelayClass

        Dpos = indexOfDelay(D)
        For i = 0 To Nentities - 1
            e = Entities(i).firstDelay
            ' One entity without a resolvable first delay makes the whole call return Nothing,
            ' even if earlier entities already matched.
            If e Is Nothing Then Return Nothing
            firstDelayIdx = indexOfDelay(e)
            If firstDelayIdx < 0 Then Return Nothing
            If Dadj.Reachable(firstDelayIdx, Dpos) > 0 Then
                ' ret grows by one slot per match, so it stays Nothing until the first match.
                If ret Is Nothing Then
                    ip = 0
                    ReDim ret(ip)
                Else
                    ip = UBound(ret) + 1
                    ReDim Preserve ret(ip)
                End If
                ret(ip) = Entities(i)
            End If
        Next

        Return ret
    End Function

    ''' <summary>
    ''' Scans all delays in Delays order and collects those isQueuDowntream accepts for the given
    ''' cause and matrix; the result is Nothing when none match.
    ''' </summary>
    Public Function QueuesDownStreamOf(ByVal fromDset() As DelayClass, ByVal Qkind As DelayClass.DelayCause, ByVal ReachMatrix(,) As Byte) As DelayClass()
        Dim i, j As Integer
        Dim Qset() As DelayClass = Nothing
        j = 0
        For i = 0 To Ndelays - 1
            If isQueuDowntream(fromDset, Delays(i), Qkind, ReachMatrix) Then
                ' j counts matches so far: the first match creates the array and later ones extend
                ' it by one with Preserve.
                If j = 0 Then
                    ReDim Qset(j)
                Else
                    ReDim Preserve Qset(j)
                End If
                Qset(j) = Delays(i)
                j = j + 1
            End If
        Next
        Return Qset
    End Function

    ''' <summary>
    ''' Rebuilds each delay's counters and neighbour arrays from Connections and Entities, fills
    ''' modelAdj, and returns True only when every delay is reachable from a virtual source node;
    ''' unconnectedD receives the delays nothing enters, or Nothing.
    ''' </summary>
    Public Function checkModelGraph(ByRef unconnectedD() As DelayClass) As Boolean
        Dim from, ti As DelayClass
        Dim ncU As Integer = 0
        Dim j, i, cf, ct, cny As Integer
        Dim allReach As Integer = 0
        ' Counters restart at zero on each call so repeated checks don't accumulate.
        For i = 0 To Ndelays - 1
            Delays(i).allEntries = 0
            Delays(i).allExits = 0
            Delays(i).entityEntries = 0
            Delays(i).queueEntries = 0
            Delays(i).queueExits = 0
            Delays(i).resourceWaitingEntries = 0
        Next
        '---------------------------------------------------------------------
        'Init delay graph and fill it with Nodes from existing connections
        modelAdj = New AdjacencyClass(Ndelays + 1)
        '---------------------------------------------------------------------
        For i = 0 To Nconnections - 1
            ' modelAdj has Ndelays + 1 nodes; node Ndelays + 1 is the entity source wired up in
            ' the loop after this one.
            from = Connections(i).getFromNode
            ti = Connections(i).getToNode
            modelAdj.SetAdjacency(indexOfDelay(from), indexOfDelay(ti), False)
            ' allExits doubles as the next free slot. At zero, ReDim without Preserve replaces any
            ' array left from an earlier call; otherwise the array grows by one. Example: a delay
            ' with two outgoing connections ends with delayExitDelays of length 2 and allExits 2.
            If from.allExits = 0 Then
                ReDim from.delayExitDelays(0)
            Else
                ReDim Preserve from.delayExitDelays(from.allExits)
            End If
            from.delayExitDelays(from.allExits) = ti
            from.allExits += 1
            ti.allEntries += 1
            '--------------------------------
            If ti.isQueueType Then
                from.queueExits += 1
            End If

            ' Only predecessors that are queue-type delays are recorded in queueEntryDelays and
            ' queueEntries, which delaysWithManyEntries compares against allEntries.
            If from.isQueueType Then
                If ti.queueEntries = 0 Then
                    ReDim ti.queueEntryDelays(0)
                Else
                    ReDim Preserve ti.queueEntryDelays(ti.queueEntries)
                End If
                ti.queueEntries += 1
                ti.queueEntryDelays(ti.queueEntries - 1) = from
            End If
            If from.is4ResourceWaitingType Then
                ti.resourceWaitingEntries += 1
            End If
        Next

        ' Each entity whose first delay is this delay adds an edge from the source node and one
        ' entityEntries count, so a delay where two entities start gets 2.
        For i = 0 To Ndelays - 1
            For j = 0 To Nentities - 1
                If Entities(j).firstDelay Is Delays(i) Then
                    modelAdj.SetAdjacency(Ndelays + 1, indexOfDelay(Delays(i)), False)
                    Entities(j).firstDelay.entityEntries += 1
                End If
            Next
        Next

        '---------------------------------------------------------------------
        'Must fill with unconnected nodes the graph. It cannot stay.
        '---------------------------------------------------------------------
        unconnectedD = Nothing
        ncU = 0
        For i = 0 To Ndelays - 1
            ' A delay counts as unconnected when no connection enters it and no entity starts
            ' there; this list is filled whatever the function returns.
            If Delays(i).allEntries + Delays(i).entityEntries = 0 Then
                If ncU = 0 Then
                    ReDim unconnectedD(ncU)
                Else
                    ReDim Preserve unconnectedD(ncU)
                End If
                unconnectedD(ncU) = Delays(i)
                ncU = ncU + 1
            End If
        Next

        ' Sums the reachability from the source node to delay nodes 1 through Ndelays. Example:
        ' with Ndelays 3 and only two delays reachable, cny is 2 and the check returns False.
        modelAdj.CalculateReachability(Ndelays + 1)
        cny = 0
        For i = 1 To Ndelays
            cny = cny + modelAdj.Reachable(Ndelays + 1, i)
        Next
        If cny < Ndelays Then
            Return False
        Else
            Return True

        End If

    End Function

    ''' <summary>
    ''' Refreshes the counters through checkModelGraph, ignoring its result, then returns the first
    ''' delay in Delays order with more than one exit, or Nothing.
    ''' </summary>
    Public Function numberExits2check() As DelayClass
        Dim d() As DelayClass
        Dim res As DelayClass
        Dim i As Integer

        checkModelGraph(d)

        For i = 0 To Ndelays - 1
            If Delays(i).allExits > 1 Then
                res = Delays(i)
                Exit For
            End If
        Next

        Return res
    End Function

    ''' <summary>
    ''' Collects delays with more than one exit from allExits as the latest checkModelGraph call
    ''' left it, a call this function does not make itself; when none qualify, D is left untouched
    ''' and 0 is returned.
    ''' </summary>
    Public Function delaysWithManyExits(ByRef D() As DelayClass) As Integer
        Dim c As Integer
        Dim s As Integer

        c = 0
        For s = 0 To Ndelays - 1
            If Delays(s).allExits > 1 Then
                If c = 0 Then
                    ReDim D(0)
                    D(0) = Delays(s)
                Else
                    ReDim Preserve D(c)
                    D(c) = Delays(s)
                End If
                c = c + 1
            End If
        Next

        Return c
    End Function

    ''' <summary>
    ''' Returns the count and fills D like delaysWithManyExits, also reading counters from the last
    ''' checkModelGraph call.
    ''' </summary>
    Public Function delaysWithManyEntries(ByRef D() As DelayClass) As Integer
        Dim c As Integer
        Dim s As Integer

        c = 0
        For s = 0 To Ndelays - 1
            ' Qualifies only when more than one connection enters and all of them come from
            ' queue-type delays. Example: queueEntries 2 with allEntries 2 qualifies; with
            ' allEntries 3 it doesn't. Entity starts count in neither.
            If Delays(s).queueEntries > 1 And Delays(s).queueEntries = Delays(s).allEntries Then
                If c = 0 Then
                    ReDim D(0)
                    D(0) = Delays(s)
                Else
                    ReDim Preserve D(c)
                    D(c) = Delays(s)
                End If
                c = c + 1
            End If
        Next

        Return c
    End Function

    ''' <summary>
    ''' Refreshes the counters first, then returns the first delay meeting the same entry rule as
    ''' delaysWithManyEntries, or Nothing.
    ''' </summary>
    Public Function numberEntries2check() As DelayClass
        Dim d() As DelayClass
        Dim s As Integer

        checkModelGraph(d)

        'first delay with many entries
        For s = 0 To Ndelays - 1
            If Delays(s).queueEntries > 1 And Delays(s).queueEntries = Delays(s).allEntries Then
                Return Delays(s)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Concatenates the names in D, each followed by a space, into a local string.
    ''' </summary>
    Private Sub debugSort(ByVal D() As DelayClass)
        Dim i As Integer
        Dim n As String = ""
        For i = 0 To UBound(D)
            n = n & D(i).getName & " "
        Next
    End Sub
    Private Function findRoot() As Integer
        'returns delay-index with the most upper and left position in the array value
        'the root delay will be entering also ghost delays
        Dim d(Ndelays - 1) As DelayClass
        Dim i, mpos, rootpos, minpos As Integer
        Dim tD As DelayClass
        ' Sorts a copy so Delays keeps its order; the exchange sort puts the copy in ascending
        ' getX order. Example: X values 300, 100, 200 end as 100, 200, 300.
        For i = 0 To Ndelays - 1
            d(i) = Delays(i)
        Next
        For i = 0 To Ndelays - 2
            For mpos = i + 1 To Ndelays - 1
                If d(mpos).getX < d(i).getX Then
                    tD = d(mpos)
                    d(mpos) = d(i)
                    d(i) = tD
                End If
            Next
        Next

        ' Walks the delays from left to right and returns at the first one that yields a node. A
        ' delay that is not erased and has no ghost before it gives its delayIndexInDelayArray
        ' position plus one. Erased delays without ghosts are skipped.
        For rootpos = 0 To Ndelays - 1
            tD = d(rootpos)
            If Not tD.ArenaErase And tD.ArenaGhostBef = 0 Then
                Return delayIndexInDelayArray(Delays, tD.getName) + 1
            End If
            If tD.ArenaGhostBef > 0 Then
                ' Starting minpos at 0 picks, among ghosts tied to this delay, the one with the
                ' most negative relativePosition; its node number is Ndelays + 1 plus its Ghost
                ' index.
                minpos = 0
                For i = 0 To UBound(Ghost)
                    If Ghost(i).relativeDelay Is tD Then
                        If Ghost(i).relativePosition < minpos Then
                            mpos = Ndelays + 1 + i
                            minpos = Ghost(i).relativePosition
                        End If
                    End If
                Next
                Return mpos
            End If
            If tD.ArenaGhostAft > 0 Then
                ' Here the bound starts at 100, so the chosen ghost is the one tied to this delay
                ' with the smallest relativePosition below 100.
                minpos = 100
                For i = 0 To UBound(Ghost)
                    If Ghost(i).relativeDelay Is tD Then
                        If Ghost(i).relativePosition < minpos Then
                            mpos = Ndelays + 1 + i
                            minpos = Ghost(i).relativePosition
                        End If
                    End If
                Next
                Return mpos
            End If
        Next

        Return -1

    End Function
    ''' <summary>
    ''' Returns the Ghost indices whose ArenaMname is "Create", in order, or Nothing when there are
    ''' none.
    ''' </summary>
    Private Function getCreateGosts() As Integer()
        Dim i As Integer
        Dim c() As Integer
        Dim p As Integer
        For i = 0 To UBound(Ghost)
            If Ghost(i).ArenaMname = "Create" Then
                If c Is Nothing Then
                    ReDim c(0)
                    p = 0
                Else
                    p = UBound(c) + 1
                    ReDim Preserve c(p)
                End If
                c(p) = i
            End If
        Next

        Return c
    End Function
    Public Sub makePert()
        ' Node numbering: delays are 1 to Ndelays, Ghost(i) is Ndelays + 1 + i, and Ndelays +
        ' UBound(Ghost) + 2, one past the last ghost, is a shared root for Create ghosts. Example:
        ' 4 delays and ghosts 0 to 2 give delays 1-4, ghosts 5-7 and root 8.
        Dim Tree As New AdjacencyClass(Ndelays + UBound(Ghost) + 2) 'data for building the delay-graph spanning tree
        Dim rootpos As Integer = findRoot()
        Dim i, newcon, newDel As Integer
        ' A root below 1 (findRoot's -1, or 0 when no ghost comes first) is an error. Each ghost
        ' is then placed on its own delay.
        If rootpos < 1 Then
            OnePartMsg(OnePartTypes.AerrErrage)
            'error
            For i = 0 To UBound(Ghost)
                Ghost(i).ArenaX = Ghost(i).relativeDelay.ArenaX
                Ghost(i).ArenaY = Ghost(i).relativeDelay.ArenaY
            Next
            Exit Sub
        End If

        'complete connections with ghost delays
        'this implies extension of rootpos
        For newcon = 0 To UBound(Aconnect)
            ' Erased connections are skipped; an end is a ghost node when its delay reference is
            ' Nothing, otherwise it is the delay's index.
            If Not Aconnect(newcon).toErase Then
                If Aconnect(newcon).fromDelay Is Nothing Then 'connection from Ghost
                    i = Ndelays + 1 + Aconnect(newcon).fromGhost
                Else
                    i = indexOfDelay(Aconnect(newcon).fromDelay)
                End If
                If Aconnect(newcon).toDelay Is Nothing Then
                    newDel = Ndelays + 1 + Aconnect(newcon).toGhost 'connection to Ghost
                Else
                    newDel = indexOfDelay(Aconnect(newcon).toDelay)
                End If
                Tree.SetAdjacency(i, newDel, False)
            End If
        Next

        'now call delay-graph

        Dim createID() As Integer = getCreateGosts()

        ' Without Create ghosts the tree grows from findRoot's node. Otherwise the shared root is
        ' linked to every Create ghost and the tree grows from it.
        If createID Is Nothing Then
            Tree.BuildTree(rootpos)
        Else
            For i = 0 To UBound(createID)
                Tree.SetAdjacency(Ndelays + UBound(Ghost) + 2, Ndelays + 1 + createID(i), False)

            Next
            Tree.BuildTree(Ndelays + UBound(Ghost) + 2)
        End If
        '----------------------------------
        'Now pert
        Dim PertProj As New PERTClass(Ndelays + UBound(Ghost) + 2) 'data for building the pert
        ' Maps each live connection to node numbers exactly as the tree loop did, so PERT edges
        ' line up with tree nodes.
        For newcon = 0 To UBound(Aconnect)
            If Not Aconnect(newcon).toErase Then
                If Aconnect(newcon).fromDelay Is Nothing Then 'connection from Ghost
                    i = Ndelays + 1 + Aconnect(newcon).fromGhost
                Else
                    i = indexOfDelay(Aconnect(newcon).fromDelay)
                End If
                If Aconnect(newcon).toDelay Is Nothing Then
                    newDel = Ndelays + 1 + Aconnect(newcon).toGhost 'connection to Ghost
                Else
                    newDel = indexOfDelay(Aconnect(newcon).toDelay)
                End If
                ' Only connections that close no circuit in either direction get the delX weight,
                ' so the layout follows the spanning tree.
                If Tree.CircuitClosers(i, newDel) = 0 Then
                    PertProj.A(i, newDel) = delX
                End If
                If Tree.CircuitClosers(newDel, i) = 0 Then
                    PertProj.A(i, newDel) = delX
                End If
            End If
        Next
        'complete connections with ghost delays
        If createID IsNot Nothing Then
            'Define ghost as first source of constraints
            For i = 0 To UBound(createID)
                ' Each Create ghost sits one delX after the shared root, whose start value is delX
                ' left of the root node's X.
                PertProj.A(Ndelays + UBound(Ghost) + 2, Ndelays + 1 + createID(i)) = delX
            Next
            ' A rootpos up to Ndelays is a delay, read as Delays(rootpos - 1); higher values are
            ' ghosts, which take the X of their own delay. Example: Ndelays 4 and rootpos 6 read
            ' Ghost(1).
            If rootpos <= Ndelays Then
                'generating delay
                PertProj.NodeValue(Ndelays + UBound(Ghost) + 2) = Delays(rootpos - 1).ArenaX - delX
            Else
                PertProj.NodeValue(Ndelays + UBound(Ghost) + 2) = Ghost(rootpos - (Ndelays + 1)).relativeDelay.ArenaX - delX
            End If
        Else
            If rootpos <= Ndelays Then
                'generating delay
                PertProj.NodeValue(rootpos) = Delays(rootpos - 1).ArenaX
            Else
                PertProj.NodeValue(rootpos) = Ghost(rootpos - (Ndelays + 1)).relativeDelay.ArenaX
            End If
        End If
        ' calculatePert starts from the same node the spanning tree was built from.
        If createID Is Nothing Then
            PertProj.calculatePert(Tree.Tree, rootpos)
        Else
            PertProj.calculatePert(Tree.Tree, Ndelays + UBound(Ghost) + 2)
        End If

        Dim ty As Integer
        For ty = 0 To Ndelays - 1
            ' Delay node ty + 1 maps back to Delays(ty). A delay keeps its old X when its PERT
            ' value is not positive, and each delay's entrance counter restarts for the stacking
            ' pass below.
            If PertProj.NodeValue(ty + 1) > 0 Then
                Delays(ty).ArenaX = PertProj.NodeValue(ty + 1)
            End If
            Delays(ty).entityEntraceCounter = 0
        Next
        ' Ghosts always take the computed X, and the Y of their own delay before stacking.
        For ty = 0 To UBound(Ghost)
            Ghost(ty).ArenaX = PertProj.NodeValue(ty + 1 + Ndelays)
            Ghost(ty).ArenaY = Ghost(ty).relativeDelay.ArenaY
        Next
        Dim k As Integer
        For ty = 0 To UBound(Ghost)
            ' Walks the ghost-to-ghost connections out of each Create ghost and shifts every ghost
            ' on the chain by the same amount. The walk stops at a ghost tied to another delay or
            ' placed after its delay, or when no further ghost follows.
            If Ghost(ty).ArenaMname = "Create" Then
                i = Ghost(ty).relativeDelay.ArenaY
                k = ty
                Do
                    ' Stacks the Create chains entering one delay. With entityEntries 2, the first
                    ' chain moves down 0 and the second 250. The counter is reset above, so a
                    ' later build in the same session places them the same way.
                    Ghost(k).ArenaY = Ghost(k).ArenaY + (delY * Ghost(ty).relativeDelay.entityEntraceCounter) / Ghost(ty).relativeDelay.entityEntries
                    k = findConnWithFrom(0, k)
                    If k < 0 Then Exit Do
                    k = Aconnect(k).toGhost
                    If k >= 0 Then
                        If Ghost(k).relativeDelay IsNot Ghost(ty).relativeDelay Or Ghost(k).relativePosition > 0 Then
                            Exit Do
                        End If
                    End If
                Loop While k >= 0
                ' The count rises only after the chain is placed, so the next Create ghost on the
                ' same delay is stacked one step further down.
                Ghost(ty).relativeDelay.entityEntraceCounter += 1
            End If
        Next
    End Sub

End Module
