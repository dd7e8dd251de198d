''' <summary>
''' Holds how one exit of a simulation state is handled, and for batch exits merges queued entities
''' into one new entity. makebatch walks a queue and passes each qualifying entity to
''' anotherCandidate4batch. That method records the entity's handle and folds its user attributes
''' into one array, as chosen by attrComesFrom. makebatch then removes the members and creates a
''' batch entity that carries the folded values. Members of a temporary batch stay in the batch
''' queue, tagged with the batch serial number; members of a permanent batch are disposed of.
''' </summary>
Public Class ExitDetail
    Public ExText As ExpressionClass
    Public ArenaText As String = ""
    Public remName As String = ""
    Public exitDetailKind As exitDetailKinds = exitDetailKinds.unspecified
    Public isTemporary As Boolean = False
    Public isSameAttr As Boolean = False
    Public batchAttrName As String = ""

    Public Enum exitDetailKinds
        batch
        condition
        synchronizing
        unspecified
    End Enum

    Public Enum batchAttribute
        First
        Last
        Sum
        Product
    End Enum

    ''' <summary>
    ''' Chooses how each user attribute of a batch entity is taken from its members; Last is the
    ''' default.
    ''' </summary>
    Public attrComesFrom As batchAttribute = batchAttribute.Last

    Private Sub anotherCandidate4batch(ByVal I As Integer, ByRef K As Integer, ByRef batchArray() As Double, ByRef candidate() As Integer, ByVal N As Integer)
        K = K + 1 : candidate(K) = I
        For j = 1 To N
            Select Case attrComesFrom
                Case batchAttribute.Last : If K = Parser.Eval(ExText) Then batchArray(j) = BasicEntityNet.getAttribute(I, j + SimulionEngine.sysAttribN)
                Case batchAttribute.Sum : batchArray(j) += BasicEntityNet.getAttribute(I, j + SimulionEngine.sysAttribN)
                Case batchAttribute.Product : batchArray(j) *= BasicEntityNet.getAttribute(I, j + SimulionEngine.sysAttribN)
                Case batchAttribute.First : If K = 1 Then batchArray(j) = BasicEntityNet.getAttribute(I, j + SimulionEngine.sysAttribN)
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Returns the new batch entity's handle. It returns -1 when this is not a batch exit or too
    ''' few matching entities wait in fromQ, runTooLong on abort, or a negative Create result.
    ''' </summary>
    Public Function makebatch(ByVal fromQ As Integer, ByVal lastSSSentityJoined As Integer, ByVal presentDelayN As Integer) As Integer
        Dim batchAttrValue As Double, batchAttrNo As Integer = -1,
        batchAttrErr As Find.attribErr = Find.attribErr.OK, batchSome() As Double, Nattributes As Integer,
        K, N, batchedList() As Integer, I, batched As Integer, sameAttr As Boolean, batchSize As Integer

        If exitDetailKind <> exitDetailKinds.batch Then Return -1
        Nattributes = Counting.countAttribs()
        ' Index 0 goes unused, since both attributes and candidates are counted from 1.
        ReDim batchSome(Nattributes) : N = 0
        batchSize = CInt(ExText.EvalMe())
        If SimulionEngine.abortSimulation Then Return SimulionEngine.runTooLong
        ReDim batchedList(batchSize)

        sameAttr = Me.isSameAttr
        If BasicEntityNet.getNumberInQueue(fromQ) < batchSize Then Return -1
        batchAttrNo = Find.SSSattribNoFromName(batchAttrName, batchAttrErr)
        ' Filtering by attribute value is dropped when either name lookup fails, so every queued
        ' entity qualifies.
        If batchAttrErr <> Find.attribErr.OK Then sameAttr = False
        If isSameAttr Then batchAttrValue = Find.SSSattribValueFromName(batchAttrName, lastSSSentityJoined, batchAttrErr)
        If batchAttrErr <> Find.attribErr.OK Then sameAttr = False
        ' Products need a start of 1, while sums rely on ReDim zeroing the array. For example, Sum
        ' over members whose attribute is 2, 5 and 4 gives 11.
        If attrComesFrom = batchAttribute.Product Then
            For j = 1 To Nattributes
                batchSome(j) = 1.0
            Next
        End If
        I = BasicEntityNet.getFirstHandle(fromQ)
        Do While I >= 0
            If sameAttr Then
                If BasicEntityNet.getAttribute(I, batchAttrNo) = batchAttrValue Then
                    anotherCandidate4batch(I, N, batchSome, batchedList, Nattributes)
                End If
            Else
                anotherCandidate4batch(I, N, batchSome, batchedList, Nattributes)
            End If
            If N >= batchSize Then Exit Do '       .. from which a batch-entity can be created
            I = BasicEntityNet.getNextHandle(I)
        Loop
        If N >= batchSize Then
            SimulionEngine.batchSerialN += 1
            SimulionEngine.SerialN += 1
            Dim Y As Double : Y = BasicEntityNet.getTime()
            For J = 1 To N
                batched = batchedList(J)
                SimulionEngine.EDtraceDentry(BasicEntityNet.getAttribute(batched, SimulionEngine.sysAttrib.SerialNumber), "=> #" & Trim(SimulionEngine.SerialN))
                BasicEntityNet.removeFromThisState(batched)
                If isTemporary Then
                    BasicEntityNet.setAttribute(batched, SimulionEngine.sysAttrib.SerialOfBatch, SimulionEngine.batchSerialN) ' .. as tag 
                    BasicEntityNet.Queue(batched, SimulionEngine.batchQ, 0)
                Else
                    SimulationHelper.finishEDstats(fromQ, batched)
                    SimulionEngine.Disposing(batched, BasicEntityNet.getMainType(batched))
                End If
            Next
            ' A negative handle from Create is passed straight back, even though the members have
            ' already been removed from the queue.
            I = BasicEntityNet.Create(SimulionEngine.eventTypes.ARRIVAL, 0, Globals.Nentities, presentDelayN)
            If I < 0 Then Return I
            SimulionEngine.EDtraceStart(SimulionEngine.SerialN, "*batch*")
            BasicEntityNet.setAttribute(I, SimulionEngine.sysAttrib.SerialNumber, SimulionEngine.SerialN)
            If isTemporary Then
                BasicEntityNet.setAttribute(I, SimulionEngine.sysAttrib.SerialOfBatch, SimulionEngine.batchSerialN)
            Else
                BasicEntityNet.setAttribute(I, SimulionEngine.sysAttrib.SerialOfBatch, -1.0)
            End If
            BasicEntityNet.setAttribute(I, SimulionEngine.sysAttrib.TimeCreated, Y) : BasicEntityNet.setAttribute(I, SimulionEngine.sysAttrib.TimeEntrance, Y)
            For J = 1 To Nattributes : BasicEntityNet.setAttribute(I, J + SimulionEngine.sysAttribN, batchSome(J)) : Next
            BasicEntityNet.removeFromThisState(I)
            Return I
        End If
        Return -1
    End Function
End Class
