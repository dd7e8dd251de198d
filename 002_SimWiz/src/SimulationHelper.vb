' Sits between the model's delay objects (queues and processes) and the event-calendar engine,
' which is reached through getTime, Schedule, getNumberInQueue, getSubType and related calls.
' areStartValuesOK prepares a run: it resolves names into VarsValue, creates statistics and random
' streams, opens input and output files, and builds the entity administrator. During the run,
' nextQenters2 picks which entry queue a process draws from, and nextD2exit2 picks which exit
' delay an entity moves to. Both are gated by areResourcesAttainable, which yields to
' higher-priority competitors through highestProiorProc4resource. setStatsOnLeave and
' finishEDstats record departures, and finishStats closes the time averages and sums totalCost.
' All state is shared through module-level globals such as Delays, Resources, Entities, intTasks,
' AllNames and nextFileNumber.
Option Strict Off
Imports SimWiz.BasicEntityNet
Module SimulationHelper
    ''' <summary>
    ''' The entity's subtype is read as an index into Delays. SeizeResources4 is called only when
    ''' that index is in range, the delay is a process, and the delay lists needed resources.
    ''' forcedRemovalOf calls this right after writing the next delay index into the subtype, so the
    ''' resources are taken before the ENTER_DELAY event runs.
    ''' </summary>
    Friend Sub reserveResource4(ByVal entityHndl As Integer)
        Dim i As Integer, D As DelayClass
        i = getSubType(entityHndl)
        ' Out-of-range subtypes, such as -1 or Ndelays, fall through and nothing is seized.
        If i >= 0 And i < Ndelays Then
            D = Delays(getSubType(entityHndl))
            If D.getReason <> DelayClass.DelayCause.process Then Exit Sub
            If D.NeededResources Is Nothing Then Exit Sub
            SeizeResources4(D)
        End If
    End Sub
    ''' <summary>
    ''' Subtracts 1 from indexOfDelay so the value matches the indices the integer overload compares
    ''' against entity subtypes. A result below 0 gives Nothing without scanning the calendar.
    ''' </summary>
    Friend Function flyingEntitiesTo(ByVal targetDelay As DelayClass) As Integer()
        ' returns the entities (handles) currently feeding targetDelay
        Dim indOfD As Integer
        indOfD = indexOfDelay(targetDelay) - 1
        If indOfD < 0 Then Return Nothing
        Return flyingEntitiesTo(indOfD)
    End Function
    ''' <summary>
    ''' Walks the calendar list from its first handle and collects every handle whose subtype equals
    ''' delayIndex. The result grows by one slot per match and is Nothing when nothing matches.
    ''' </summary>
    Friend Function flyingEntitiesTo(ByVal delayIndex As Integer) As Integer()
        'returns the entities (handles) currently feeding delayIndex
        Dim h As Integer, ia As Integer, flyers() As Integer
        h = getFirstHandle(0) ' that is, the first entity scheduled in the calendar
        Do While h >= 0
            ' The walk ends at the first event whose scheduled time is earlier than the current
            ' clock, so events after it are never inspected.
            If getTime() > getEventTime(h) Then Exit Do
            If delayIndex = getSubType(h) Then
                If flyers Is Nothing Then
                    ia = 0
                    ReDim flyers(ia)
                Else
                    ia = UBound(flyers) + 1
                    ReDim Preserve flyers(ia)
                End If
                flyers(ia) = h
            End If
            h = getNextHandle(h)
        Loop
        Return flyers
    End Function
    ''' <summary>
    ''' Returns True once the clock reaches aniFastTimeLimit. Otherwise, when a watched delay is
    ''' set, it compares a count against aniFastDelayLimit using the operator text in aniFastSign.
    ''' The count is the queue length when the delay has a queue number above 0, and OurNinProces
    ''' otherwise. Example: with sign "&lt;=" and a limit of 0, a queue holding 3 gives False, and
    ''' the same queue once emptied gives True. Any other sign text gives False.
    ''' </summary>
    Friend Function isAniFastLimtExceeded() As Boolean
        ' check for special animation speed up
        If getTime() >= aniFastTimeLimit Then Return True
        If aniFastDelay Is Nothing Then
            Return False
        End If
        With aniFastDelay
            Select Case aniFastSign
                Case ">="
                    If .OurQnumber > 0 Then
                        If getNumberInQueue(.OurQnumber) >= aniFastDelayLimit Then Return True
                    Else
                        If .OurNinProces >= aniFastDelayLimit Then Return True
                    End If
                Case "=="
                    If .OurQnumber > 0 Then
                        If getNumberInQueue(.OurQnumber) = aniFastDelayLimit Then Return True
                    Else
                        If .OurNinProces = aniFastDelayLimit Then Return True
                    End If
                Case "<="
                    If .OurQnumber > 0 Then
                        If getNumberInQueue(.OurQnumber) <= aniFastDelayLimit Then Return True
                    Else
                        If .OurNinProces <= aniFastDelayLimit Then Return True
                    End If
            End Select
        End With
        Return False
    End Function

    ''' <summary>
    ''' Resolves the task's file name in AllNames, where row 2 holds the assigned file number as
    ''' text. The first task naming a file takes nextFileNumber, opens the file in the requested
    ''' mode, and records the number both in its intertask and in AllNames. The counter then
    ''' advances. Later tasks naming the same file reuse the stored number without opening it again.
    ''' </summary>
    Private Function isOpenOK(ByVal T As TaskClass, ByVal inOut As OpenMode) As Boolean
        Dim namNo As Integer, ItNo As Integer
        Dim isErased As Boolean
        namNo = nameIndexByName(T.secondLine, isErased)
        ' An unknown or erased name shows the no-file message and fails the check.
        If namNo < 0 Or isErased Then
            twoPartsMsg(twoPartsKind.noFileFound, T.secondLine, MsgBoxHeadTypes.InvalidModel)
            Return False
        End If
        ' An empty slot means no task has opened this file yet during the current run, because
        ' areStartValuesOK clears these slots for file names.
        If AllNames(2, namNo) = "" Then
            ItNo = T.MyInterTaskIndex
            intTasks(ItNo).OurFileNo = nextFileNumber
            AllNames(2, namNo) = CStr(nextFileNumber)
            FileOpen(nextFileNumber, T.secondLine, inOut)
            nextFileNumber = nextFileNumber + 1
        ElseIf IsNumeric(AllNames(2, namNo)) Then
            ItNo = T.MyInterTaskIndex
            intTasks(ItNo).OurFileNo = AllNames(2, namNo)
        Else
            twoPartsMsg(twoPartsKind.noFileFound, T.secondLine, MsgBoxHeadTypes.InvalidModel)
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Checks and opens the files behind a delay's task list. A Read task needs the file to exist
    ''' before it is opened for Input. A Write task is opened for Output. Other kinds are skipped. A
    ''' Nothing list counts as valid. The first failure stops the scan, and files opened before it
    ''' stay open.
    ''' </summary>
    Private Function areFileNo4TasksOK(ByVal Ta() As TaskClass) As Boolean
        Dim i As Integer
        If Ta Is Nothing Then Return True
        For i = 0 To UBound(Ta)
            Select Case Ta(i).getKind
                Case TaskClass.taskKind.Read
                    If Not IO.File.Exists(Ta(i).secondLine) Then
                        twoPartsMsg(twoPartsKind.noFile2read, Ta(i).secondLine, MsgBoxHeadTypes.cannotProcess)
                        Return False
                    ElseIf Not isOpenOK(Ta(i), OpenMode.Input) Then
                        Return False
                    End If
                Case TaskClass.taskKind.Write
                    If Not isOpenOK(Ta(i), OpenMode.Output) Then Return False
            End Select
        Next
        Return True
    End Function
    ''' <summary>
    ''' Calls reInitialize(True) on the InterTaskClass objects behind Count and Record tasks. These
    ''' are the objects initialzTaskComs creates. Tasks of other kinds are left untouched.
    ''' </summary>
    Friend Sub TaskRec4Repl(ByVal T() As TaskClass)
        Dim i As Integer, ItNo As Integer
        If T Is Nothing Then Exit Sub
        For i = 0 To UBound(T)
            If T(i).getKind = TaskClass.taskKind.Count Then
                ItNo = T(i).MyInterTaskIndex
                intTasks(ItNo).reInitialize(True)
            ElseIf T(i).getKind = TaskClass.taskKind.Record Then
                ItNo = T(i).MyInterTaskIndex
                intTasks(ItNo).reInitialize(True)
            End If
        Next
    End Sub
    ''' <summary>
    ''' An empty queue never supplies an entity. A resource-type queue supplies one whenever it is
    ''' non-empty. A condition-type queue supplies one only when its exit condition evaluates True;
    ''' when it is False, control reaches the end of the function and the default False is returned.
    ''' Any other cause gives False.
    ''' </summary>
    Private Function cenEntityBePulledFrom(ByVal Qu As DelayClass) As Boolean
        If getNumberInQueue(Qu.OurQnumber) < 1 Then Return False
        If Qu.getReason = DelayClass.DelayCause.resource Then
            Return True
        ElseIf Qu.getReason = DelayClass.DelayCause.condition Then
            If Qu.exitCondition.ExText.EvalMe Then Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Selection works in stages. First the process must be able to obtain its resources, including
    ''' deferring to higher-priority competitors. Then canPull is filled by entry position, and qAll
    ''' collects only the pullable delays, so Nq ends as their count minus one. For the cyclic,
    ''' function, order and random rules, ChosenQ is an entry position and the result is returned
    ''' directly. For the largest-queue and smallest-queue rules, ChosenQ indexes qAll and is
    ''' resolved at the end.
    ''' </summary>
    Friend Function nextQenters2(ByVal Proc As DelayClass) As DelayClass
        ' nextQenters2 returns the DelayClass whose queue will be digested first by process Proc.
        Dim JQ As Integer, canPull() As Boolean, qAll() As DelayClass
        Dim Nq As Integer, cq As Integer, KindRul As RuleClass.Rulekind, ChosenQ As Integer, AQ2() As String
        If Not areResourcesAttainable(Proc) Then Return Nothing
        Nq = -1
        ' When queueEntries is 0, canPull is empty, the loop does not run, Nq stays -1, and
        ' Nothing is returned.
        ReDim canPull(Proc.queueEntries - 1)

        For JQ = 0 To Proc.queueEntries - 1
            If cenEntityBePulledFrom(Proc.queueEntryDelays(JQ)) Then
                canPull(JQ) = True
                Nq += 1
                If qAll Is Nothing Then
                    ReDim qAll(Nq)
                Else
                    ReDim Preserve qAll(Nq)
                End If
                qAll(Nq) = Proc.queueEntryDelays(JQ)
            Else
                canPull(JQ) = False
            End If
        Next
        Dim temp As String = ""
        If Nq = -1 Or abortSimulation Then Return Nothing

        If Not Proc.queueSelection Is Nothing Then
            KindRul = Proc.queueSelection.getRuleKind(temp)
            ' Rule kinds that lie strictly between inRandom and outEntity in the enum take the
            ' first entry delay, but only when every entry queue is pullable. Example: with 3
            ' entries of which 2 are pullable, Nq is 1, not 2, so Nothing is returned.
            If KindRul > RuleClass.Rulekind.inRandom And KindRul < RuleClass.Rulekind.outEntity Then
                If Nq = Proc.queueEntries - 1 Then
                    Return Proc.queueEntryDelays(0)
                Else
                    Return Nothing
                End If
            End If
        End If
        ' With exactly one pullable queue, no selection rule is consulted.
        If Nq = 0 Then Return qAll(0)
        ChosenQ = -1
        With Proc.queueSelection
            Select Case .getRuleKind(temp)
                ' Starts one past OurLastInCyclic, wraps to 0, and steps until it finds a pullable
                ' entry; the loop ends because at least two entries are pullable here. Example: 3
                ' entries, OurLastInCyclic = 2, canPull = {F,T,T}. The start wraps from 3 to 0,
                ' entry 0 is skipped, and entry 1 is returned. OurLastInCyclic is only read in
                ' this method.
                Case RuleClass.Rulekind.inCyclic
                    ChosenQ = .OurLastInCyclic + 1
                    If ChosenQ > Proc.queueEntries - 1 Then ChosenQ = 0
                    Do While Not canPull(ChosenQ)
                        ChosenQ = ChosenQ + 1
                        If ChosenQ > Proc.queueEntries - 1 Then ChosenQ = 0
                    Loop
                    Return (Proc.queueEntryDelays(ChosenQ))
                Case RuleClass.Rulekind.inFunction
                    ' The expression yields a 1-based entry number. If that entry cannot supply an
                    ' entity, the result is Nothing; no other queue is tried.
                    ChosenQ = .ExRuleText.EvalMe - 1
                    ' Checked immediately after evaluation, so an abort raised by the expression
                    ' stops the choice before the array is indexed.
                    If abortSimulation Then Return Nothing

                    If canPull(ChosenQ) Then Return Proc.queueEntryDelays(ChosenQ)
                    Return Nothing
                ' Uses a strict comparison, so ties keep the earlier queue in qAll. Example:
                ' lengths 4, 7, 7 select qAll(1).
                Case RuleClass.Rulekind.inLargestQ
                    cq = getNumberInQueue(qAll(0).OurQnumber) ' initiating cq to be the first queue length
                    ChosenQ = 0
                    For JQ = 1 To Nq
                        If cq < getNumberInQueue(qAll(JQ).OurQnumber) Then
                            cq = getNumberInQueue(qAll(JQ).OurQnumber)
                            ChosenQ = JQ
                        End If
                    Next
                ' The rule text is a comma list of 1-based entry numbers in order of preference.
                ' The first pullable entry in the list wins. Example: with "3,1,2" and canPull =
                ' {T,F,F}, entry 3 is skipped and entry 1 (position 0) is returned.
                Case RuleClass.Rulekind.inOrder
                    ChosenQ = 0
                    brakeToSubs(Proc.queueSelection.ExRuleText.Expression, ",", AQ2)
                    JQ = CInt(AQ2(ChosenQ)) - 1
                    Do While Not canPull(JQ)
                        ChosenQ = ChosenQ + 1
                        JQ = CInt(AQ2(ChosenQ)) - 1
                    Loop
                    Return Proc.queueEntryDelays(JQ)
                ' The rule text holds one weight per entry. One uniform draw is mapped through
                ' chooseByProbs over the pullable entries only. In multi-screen mode the rule's
                ' own stream, seeded in areStartValuesOK, is used with presentAntithetic.
                ' Otherwise the shared commonRand stream is used.
                Case RuleClass.Rulekind.inRandom
                    Dim XR As Double
                    brakeToSubs(Proc.queueSelection.ExRuleText.Expression, ",", AQ2)
                    If isMultipScreen Then
                        XR = Proc.queueSelection.r.RandomUniform01(presentAntithetic)
                    Else
                        XR = commonRand.RandomUniform01(False)
                    End If
                    ChosenQ = chooseByProbs(canPull, AQ2, XR)
                    If ChosenQ < 0 Then Return Nothing
                    Return (Proc.queueEntryDelays(ChosenQ))
                ' The mirror of the largest-queue case: strict comparison, so ties keep the
                ' earlier queue in qAll.
                Case RuleClass.Rulekind.inSmallestQ
                    cq = getNumberInQueue(qAll(0).OurQnumber)
                    ChosenQ = 0
                    For JQ = 1 To Nq
                        If cq > getNumberInQueue(qAll(JQ).OurQnumber) Then
                            cq = getNumberInQueue(qAll(JQ).OurQnumber)
                            ChosenQ = JQ
                        End If
                    Next
                Case Else
            End Select
        End With
        ' Only the largest-queue and smallest-queue cases arrive here with a qAll index. Case Else
        ' leaves ChosenQ at -1.
        If ChosenQ >= 0 Then Return qAll(ChosenQ)
        Return Nothing    ' should not happen
    End Function
    ''' <summary>
    ''' Prepares one run and returns False on the first task-file failure or on an administrator
    ''' setup failure. The order matters within the shown code: names are resolved into VarsValue
    ''' first, then statistics, random streams and files are set up, then setEntityAdministrator
    ''' runs, and only after that are the queue disciplines applied.
    ''' </summary>
    Friend Function areStartValuesOK() As Boolean
        Dim i As Integer, sal1 As Integer, ent As Object, ruleStr As String
        ' The shared stream is rebuilt from the same constructor value on every call, so
        ' single-screen runs start the same random sequence.
        If Not isMultipScreen Then commonRand = New MyRandomClass(679887723)
        EDtrace = Nothing : eventTraceStr = ""
        If useAntithetic Then
            Janti = 2
        Else
            Janti = 1
        End If
        ' In a single-line If, every statement after the colon is conditional, so both the counter
        ' label and the progress bar become visible only without animation. The bar's range of 0
        ' to 20 with step 1 is set in every case.
        If animation = animationGrade.none Then theForm.lblCounter.Visible = True : simProgress.Visible = True
        simProgress.Maximum = 20
        simProgress.Minimum = 0
        simProgress.Value = 0
        simProgress.Step = 1
        ' File numbers are handed out upward from here. Every FileOpen in this module increments
        ' nextFileNumber afterwards.
        nextFileNumber = 11
        ReportText = ""
        ' AllNames row 0 holds the kind and row 1 the name. Each VarsValue slot gets the resolved
        ' index of its name. Entities are shifted down by 1. Attributes are offset by sysAttribN
        ' so user attributes follow the system slots.
        sal1 = UBound(AllNames, 2) ' number of variables and functions
        ReDim VarsValue(sal1)
        For i = 0 To sal1
            Select Case AllNames(0, i)
                Case "entity"
                    VarsValue(i) = entityIndexFromClass(entityClassByName(AllNames(1, i), "")) - 1
                Case "delay"
                    VarsValue(i) = delayIndexInDelayArray(Delays, AllNames(1, i))
                Case "resource"
                    VarsValue(i) = resourceIndexByClass(resourceClassByName(AllNames(1, i), False, ""))
                Case "attribute"
                    VarsValue(i) = AttribNinEntity(AllNames(1, i)) + sysAttribN
                ' Clearing the number column makes isOpenOK open each named file anew in this run.
                Case "inFileName", "outFileName"
                    AllNames(2, i) = "" ' The name is used, but not the number
            End Select
        Next
        ' Time-averaged attributes get fresh max and stochastic statistics. A trace object is
        ' created only when VtraceDo is set and the attribute is either a single-cell expression
        ' (both max row and max column are 0) or time-averaged.
        For i = 0 To Nattributes - 1
            If Attributes(i).isTimeAveraged Then
                Attributes(i).OurComMax = New Statistic("")
                Attributes(i).OurComStochastic = New Statistic("")
            End If
            If Not Attributes(i).Scedule Is Nothing Then Attributes(i).Scedule.ComputePeriod()
            If VtraceDo And (((Not Attributes(i).Ex Is Nothing) And Attributes(i).maxColN = 0 And _
                Attributes(i).maxRowN = 0) Or Attributes(i).isTimeAveraged) Then
                Attributes(i).Vtrace = New TraceClass()
            End If
        Next
        ' Resource slot 0 is skipped here and also in finishStats.
        For i = 1 To Nresources - 1
            If Not Resources(i).Scedule Is Nothing Then Resources(i).Scedule.ComputePeriod()
            Resources(i).OurComPCused = New Statistic("")
            Resources(i).OurComNumberOfUses = New Statistic("")
            Resources(i).OurComTimeUsed = New Statistic("")
            Resources(i).OurComUnitsConsumed = New Statistic("")
            If RtraceDo Then Resources(i).Rtrace = New TraceClass()
        Next i
        ' Adds one extra entity class, "*batch*", at index Nentities. setStatsOnLeave recognises
        ' batches by that main type. The cost loop in finishStats stops at Nentities - 1, so the
        ' batch slot adds no entity cost.
        ReDim Preserve Entities(Nentities)
        Entities(Nentities) = New EntityClass("*batch*")
        For i = 0 To Nentities
            ' Scheduled arrivals get setMaxRate. In multi-screen mode each gets two streams,
            ' seeded with consecutive values of the NradomVariates counter, so no two streams in
            ' the model share a seed index.
            If Not Entities(i).Scedule Is Nothing Then
                Entities(i).Scedule.setMaxRate()
                If isMultipScreen Then
                    ReDim Entities(i).Scedule.r(1)
                    Entities(i).Scedule.r(0) = New MyRandomClass(679887723)
                    Entities(i).Scedule.r(1) = New MyRandomClass(679887723)
                    NradomVariates += 1
                    Entities(i).Scedule.r(0).resetSeed(NradomVariates)
                    NradomVariates += 1
                    Entities(i).Scedule.r(1).resetSeed(NradomVariates)
                End If
            ElseIf Not Entities(i).innerGener Then
                FileOpen(nextFileNumber, Entities(i).ExInterArrival.Expression, OpenMode.Input)
                Entities(i).OurFileNumber = nextFileNumber
                nextFileNumber = nextFileNumber + 1
            End If
            Entities(i).OurComNpassed = New Statistic("")
            Entities(i).OurComSojournTime = New Statistic("")
            Entities(i).OurComWitingTime = New Statistic("")
            Entities(i).OurComProcCost = New Statistic("")
            Entities(i).OurComWaitCost = New Statistic("")
        Next
        ' A delay whose duration comes from a file takes the next file number and keeps it in
        ' OurFileNumber.
        For i = 0 To Ndelays - 1
            If Delays(i).durationFromFile Then
                FileOpen(nextFileNumber, Delays(i).ExDuration.Expression, OpenMode.Input)
                Delays(i).OurFileNumber = nextFileNumber
                nextFileNumber = nextFileNumber + 1
            End If
        Next

        ' For each delay, this creates the intertask objects, then either queue-level statistics
        ' or, for a process, a starvation statistic. It also creates random streams for random
        ' rules and opens task files. A task-file failure returns False while files opened earlier
        ' remain open.
        For i = 0 To Ndelays - 1
            initialzTaskComs(Delays(i).PreTasks)
            initialzTaskComs(Delays(i).PostTasks)
            If Delays(i).isQueueType Then
                Delays(i).OurComQlevel = New Statistic("")
                Delays(i).OurComQmax = New Statistic("")
            ElseIf Delays(i).getReason = DelayClass.DelayCause.process Then
                Delays(i).OurComStarvTime = New Statistic("")
            End If
            If Not Delays(i).queueSelection Is Nothing Then
                ' An in-random rule gets its own stream only in multi-screen mode, because
                ' nextQenters2 otherwise draws from commonRand.
                If Delays(i).queueSelection.getRuleKind(ruleStr) = RuleClass.Rulekind.inRandom And isMultipScreen Then
                    NradomVariates += 1
                    Delays(i).queueSelection.r = New MyRandomClass(679887723)
                    Delays(i).queueSelection.r.resetSeed(NradomVariates)
                End If
            End If
            If Not Delays(i).delaySelection Is Nothing Then
                ' An out-random rule gets a stream whatever the screen mode, although nextD2exit2
                ' reads it only in multi-screen mode.
                If Delays(i).delaySelection.getRuleKind(ruleStr) = RuleClass.Rulekind.outRandom Then
                    NradomVariates += 1
                    Delays(i).delaySelection.r = New MyRandomClass(679887723)
                    Delays(i).delaySelection.r.resetSeed(NradomVariates)
                End If
            End If
            If Not areFileNo4TasksOK(Delays(i).PreTasks) Then
                Return False
            End If
            If Not areFileNo4TasksOK(Delays(i).PostTasks) Then
                Return False
            End If
            If DtraceDo And (Delays(i).getReason = DelayClass.DelayCause.process Or Delays(i).isQueueType) Then
                Delays(i).Dtrace = New TraceClass()
            End If
        Next i
        ' ASSS is the first attribute slot after the system and user attributes. batchQ is one
        ' past the number of model queues; batch members are held there, and setStatsOnLeave scans
        ' that queue.
        ASSS = sysAttribN + countAttribs() ' Attribute start slot
        batchQ = countQueues() + 1
        Dim len As Integer = 30000 ' Arena belief that this is "unlimeted"
        If VersionLetter = "0" Then len = 100
        ' The return value is passed to SSSerrMsgBox for reporting. Any value below failGhost ends
        ' setup with False.
        ent = setEntityAdministrator(len, ASSS, batchQ)
        SSSerrMsgBox("", CInt(ent))
        If ent < failGhost Then Return False
        setDisciplines()
        comTotalCost = New Statistic("Total cost ")
        Return True ' no initial value fault
    End Function
    ''' <summary>
    ''' Only queue delays with a non-FIFO discipline are passed to the engine. LIFO,
    ''' largest-value-first and smallest-value-first are mapped; any other discipline value is
    ''' ignored.
    ''' </summary>
    Friend Sub setDisciplines()
        Dim i As Integer ' Disciplines are set if requested. Configuration of the calendar took care of those coded in arena.
        For i = 0 To Ndelays - 1
            If Delays(i).isQueueType And Delays(i).QueueDiscipline <> DelayClass.qDiscipline.FIFO Then
                Select Case Delays(i).QueueDiscipline
                    Case DelayClass.qDiscipline.LIFO
                        setQueueDiscipline(Delays(i).OurQnumber, SSSqueueDiscipline.LIFO)
                    Case DelayClass.qDiscipline.MaxValFirst
                        setQueueDiscipline(Delays(i).OurQnumber, SSSqueueDiscipline.LVF)
                    Case DelayClass.qDiscipline.MinValFirst
                        setQueueDiscipline(Delays(i).OurQnumber, SSSqueueDiscipline.SVF)
                End Select
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Creates a fresh InterTaskClass in the intertask slot of each Count and Record task. For Read
    ''' tasks this happens only when the extension is "xls", and then an ExcelReaderClass is
    ''' attached. Other Read tasks get their file through isOpenOK instead. intTasks must already
    ''' have a slot for every MyInterTaskIndex.
    ''' </summary>
    Private Sub initialzTaskComs(ByVal T() As TaskClass)
        Dim i As Integer, ItNo As Integer
        If T Is Nothing Then Exit Sub
        For i = 0 To UBound(T)
            If T(i).getKind = TaskClass.taskKind.Count Then
                ItNo = T(i).MyInterTaskIndex
                intTasks(ItNo) = New InterTaskClass(T(i).secondLine, TaskClass.taskKind.Count)
            ElseIf T(i).getKind = TaskClass.taskKind.Record Then
                ItNo = T(i).MyInterTaskIndex
                intTasks(ItNo) = New InterTaskClass(T(i).secondLine, TaskClass.taskKind.Record)
            ElseIf T(i).getKind = TaskClass.taskKind.Read Then
                If GetExtension(T(i).secondLine) = "xls" Then
                    ItNo = T(i).MyInterTaskIndex
                    intTasks(ItNo) = New InterTaskClass(T(i).secondLine, TaskClass.taskKind.Read)
                    intTasks(ItNo).ERC = New ExcelReaderClass(T(i).secondLine)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Delays that are not processes, or that need no resources, always pass. Each needed resource
    ''' must not be broken, and its capacity at the current time minus its used quantity must cover
    ''' the requested quantity. Example: capacity 3, used 2, request 2 leaves 1, which is less than
    ''' 2, so the result is False.
    ''' </summary>
    Private Function AreResourcesAvailable(ByVal inD As DelayClass) As Boolean
        Dim i As Integer, R As ResourceClass, k As Double
        If inD Is Nothing Then Return True
        If inD.getReason <> DelayClass.DelayCause.process Then Return True
        If inD.NneededResources = 0 Then Return True
        For i = 0 To inD.NneededResources - 1
            R = inD.NeededResources(i).Res
            If R.OurState = ResourceClass.State.broken Then Return False
            k = R.getRcapacity(getTime) - R.OurUsedQuantity
            If k < inD.NeededResources(i).Quant Then Return False
        Next
        Return True
    End Function
    ''' <summary>
    ''' Counts any non-empty entry queue. Unlike cenEntityBePulledFrom, it applies no exit-condition
    ''' test.
    ''' </summary>
    Private Function isEntityReady2Enter2(ByVal Proc As DelayClass) As Boolean
        ' Proc can be entered by entities comming from any queue or process
        Dim i As Integer
        If Proc.queueEntries <= 0 Then Return False
        For i = 0 To UBound(Proc.queueEntryDelays)
            If getNumberInQueue(Proc.queueEntryDelays(i).OurQnumber) > 0 And AreResourcesAvailable(Proc) Then Return True
        Next i
        Return False
    End Function
    ''' <summary>
    ''' A lower Priority number wins. Starting at 4 admits only priorities 1 to 3. Because the
    ''' comparison is strict, the earliest entry in delalyUsing wins among equal priorities. Only
    ''' processes that are ready to enter compete. Example: priorities 2 (ready), 1 (not ready) and
    ''' 2 (ready) return the first process.
    ''' </summary>
    Friend Function highestProiorProc4resource(ByVal R As ResourceClass) As DelayClass
        ' Deals with resource request-seize feature.
        ' For a certain resource, highestProiorProc4resource returns the process, if existing,
        '  that seizes the resource and has the highest priority of all other entering processes.
        ' Note: if request is invoked in a resource that is broken, the so does ResourceClass.isREsourceUsed()
        ' Also note that the method is used both from ENTER and SEIZE when NOwait-type processes are involuded
        Dim i As Integer, minPri As Integer, pro As DelayClass
        If R.delalyUsing Is Nothing Then Return Nothing
        minPri = 4 ' Seizing delays can have either of the priorities 1,2,3
        pro = Nothing
        For i = 0 To UBound(R.delalyUsing)
            If R.delalyUsing(i).Priority < minPri And isEntityReady2Enter2(R.delalyUsing(i)) Then
                pro = R.delalyUsing(i)
                minPri = pro.Priority
            End If
        Next
        Return pro
    End Function
    ''' <summary>
    ''' Checks D's resources in order and returns the first winner found by
    ''' highestProiorProc4resource that is not D. Because a Nothing winner also differs from D, a
    ''' resource with no ready competitor returns Nothing at once, and the remaining resources are
    ''' not checked.
    ''' </summary>
    Friend Function higherProior4resourceIn(ByVal D As DelayClass) As DelayClass
        ' Returns the highest priority process D is in competetion, D not included, using a resource.
        ' It is None or Nothing of D has no higher priority conpetetors
        Dim i As Integer, hpc As DelayClass, R As ResourceClass
        If D Is Nothing Then Return Nothing
        If D.getReason <> DelayClass.DelayCause.process Then Return Nothing
        If D.NneededResources < 1 Then Return Nothing
        For i = 0 To D.NneededResources - 1
            R = D.NeededResources(i).Res
            hpc = highestProiorProc4resource(R)
            If hpc IsNot D Then Return hpc
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Entry is refused when, for any needed resource, a ready competitor has a strictly lower
    ''' Priority number. A competitor of equal priority does not block, and neither does toD being
    ''' its own winner. Only then is the capacity check applied.
    ''' </summary>
    Friend Function canEnterConcerningResources(ByVal toD As DelayClass) As Boolean
        ' Before accressing resources block if any, the resources are checked to possibly release a resource for
        ' prior process - if needed. This is a simplified method to Arena's seize-request feature.
        ' Also possibly due to Arena's simple request-seize case, Arena enters a process that has a lower priority
        '  whais might use a different resource, even though the higher priority process already exists in the queue.
        Dim D As DelayClass, RES As ResourceClass, i As Integer
        If toD Is Nothing Then Return True
        If toD.getReason <> DelayClass.DelayCause.process Then Return True
        If toD.NneededResources < 1 Then Return True
        ' check if toD has a predecessor process waiting to get to the same resource:
        For i = 0 To toD.NneededResources - 1
            RES = toD.NeededResources(i).Res
            D = highestProiorProc4resource(RES)
            If (Not (D Is Nothing)) AndAlso D.Priority < toD.Priority Then Return False
        Next
        If AreResourcesAvailable(toD) Then Return True
        Return False
    End Function ' canEnterConcerningResources
    ' This method is very similar to the Module procedure canEnterConcerningResources
    Friend Function areResourcesAttainable(ByVal inD As DelayClass) As Boolean
        Dim D As DelayClass, RES As ResourceClass, i As Integer
        If inD Is Nothing Then Return True
        If inD.getReason <> DelayClass.DelayCause.process Then Return True
        If inD.NneededResources = 0 Then Return True
        For i = 0 To inD.NneededResources - 1
            RES = inD.NeededResources(i).Res
            D = highestProiorProc4resource(RES)
            ' This means that in 2-nd call to NoBlocdelay() the whole supply and Collect is not tried
            '   if there is an in-queue entity having higher priority in competition
            If (Not (D Is Nothing)) AndAlso D.Priority < inD.Priority Then Return False
        Next
        If AreResourcesAvailable(inD) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' The current entity is disposed before the question is asked, whatever the answer. isleft
    ''' selects which message part names the delay. The result is True only when the user answers
    ''' Yes.
    ''' </summary>
    Friend Function eraseUnplacableEntities(ByVal delayname As String, ByVal isleft As Boolean) As Boolean
        ' Unplacable Entity: a wainting entity for a queue of given size, and the queue is full.
        Dispose(getCurrentEntity)
        If isleft Then
            Return MsgBox(OnePart(OnePartTypes.EntitesDestroy1) & vbCrLf & OnePart(OnePartTypes.EntitesDestroy4) & delayname & OnePart(OnePartTypes.EntitesDestroy5) & CStr(getTime()) & _
               vbCrLf & OnePart(OnePartTypes.EntitesDestroy3), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, MsgBoxHeads(MsgBoxHeadTypes.InvalidModel)) = MsgBoxResult.Yes
        Else
            Return MsgBox(OnePart(OnePartTypes.EntitesDestroy1) & vbCrLf & OnePart(OnePartTypes.EntitesDestroy2) & delayname & OnePart(OnePartTypes.EntitesDestroy5) & CStr(getTime()) & _
              vbCrLf & OnePart(OnePartTypes.EntitesDestroy3), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, MsgBoxHeads(MsgBoxHeadTypes.InvalidModel)) = MsgBoxResult.Yes
        End If
    End Function
    ''' <summary>
    ''' The weights in sp are normalised over the candidates only, and a running sum is built. The
    ''' first candidate whose running sum reaches Y, less a small tolerance, is returned. Example:
    ''' weights "1,2,1" with candidates {T,F,T} give a sum of 2, cumulative values of 0.5 at index 0
    ''' and 1.0 at index 2, so Y = 0.7 returns 2. The result is -1 when no candidate qualifies. sp
    ''' must not be longer than candidates.
    ''' </summary>
    Private Function chooseByProbs(ByVal candidates() As Boolean, ByVal sp() As String, ByVal Y As Double) As Integer

        Dim SumC As Double, prob As Double, i As Integer
        SumC = 0.0#
        prob = 0.0#
        For i = 0 To UBound(sp) ' calculation of Sum of candidates for allocation
            If candidates(i) Then SumC = SumC + CDbl(sp(i))
        Next
        For i = 0 To UBound(sp)
            If candidates(i) Then
                prob = prob + CDbl(sp(i)) / SumC ' The probability that outEntity i is selected
                If prob >= (Y - 0.000000001) Then ' Y is a random variate \in (0,1)
                    Return i
                End If ' Otherwise continue incrementing prob
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' exECC marks each exit whose resources are attainable. There is no result when there are no
    ''' exits or none is attainable. A single exit is then returned directly, because it must be the
    ''' attainable one. With two or more exits, the selection rule decides.
    ''' </summary>
    Friend Function nextD2exit2(ByVal D As DelayClass, ByRef errorCode As Integer) As DelayClass
        ' Find the exit delay of D that its resources are currently attainable and its enrty rule, if any, allows entering
        ' nextD2exit has an optional out attribute errorCode (the name is self explanatory). They are as follows:
        '   errorCode=0: everything is fine
        '   errorCode<0: This is the value corresponding to the added local copy (split)
        'errorCode value>0 causes immediate abort. In nextD2exit2 this value is NOT returned
        Dim SP() As String, sf As String, i As Integer, JD As Integer
        Dim exECC As Boolean() ' exit eligilible entry conditions
        Dim Ntr As Integer, KR As RuleClass.Rulekind
        Dim SP1() As String
        ' REM METHOD FORGETS ENTRY CONSTRAINED OF QUEUE EXIT CONTRAINED
        Ntr = 0
        errorCode = 0
        If D.allExits = 0 Then Return Nothing
        ReDim exECC(D.allExits - 1)
        For i = 0 To D.allExits - 1
            exECC(i) = areResourcesAttainable(D.delayExitDelays(i))
        Next
        ' next calculates the number of result (not Nothing) Exit delays
        Dim s As String = ""
        Ntr = 0
        For i = 0 To D.allExits - 1
            If exECC(i) Then Ntr += 1
        Next
        If Ntr = 0 Then Return Nothing
        If D.allExits = 1 Then
            Return D.delayExitDelays(0)
        End If
        ' Possible exits rules= Entity,Sequence,rand,larQ,smalQ,
        If D.delaySelection Is Nothing Then Return Nothing
        ' isRuleFaulty fills SP, and the meaning of SP depends on the rule. For outEntity it holds
        ' one entry per entity main type. For outSequence it holds one entry per job step. For
        ' outRandom it holds one weight per exit.
        isRuleFaulty(D.delaySelection, getMainType(getCurrentEntity), SP, sf, D)
        KR = D.delaySelection.getRuleKind(s)
        With D.delaySelection
            Select Case KR
                Case RuleClass.Rulekind.outEntity
                    ' The list for the current entity's main type holds 1-based exit numbers.
                    ' Zeros are skipped, and the first listed exit that is attainable is returned.
                    Call brakeToSubs(SP(getMainType(getCurrentEntity)), ",", SP1)
                    For i = 0 To UBound(SP1)
                        If CDbl(SP1(i)) > 0.0# Then
                            JD = CInt(SP1(i)) - 1
                            If exECC(JD) Then
                                Return D.delayExitDelays(JD)
                            End If
                        End If
                    Next
                    Return Nothing              ' found all Nechains == 0.0#
                Case RuleClass.Rulekind.outFunction
                    ' The expression yields a 1-based exit number. If that exit is not attainable,
                    ' no other exit is tried.
                    JD = .ExRuleText.EvalMe - 1
                    If abortSimulation Then Return Nothing
                    If exECC(JD) Then
                        Return D.delayExitDelays(JD)
                    Else
                        Return Nothing
                    End If
                ' j starts at 0 and ties keep the earlier exit. This case and the smallest-queue
                ' case compare queue lengths only and do not consult exECC.
                Case RuleClass.Rulekind.outLargestQ
                    Dim j As Integer, maxQ As Integer
                    maxQ = getNumberInQueue(D.delayExitDelays(0).OurQnumber)
                    For i = 1 To D.allExits - 1
                        If getNumberInQueue(D.delayExitDelays(i).OurQnumber) > maxQ Then
                            maxQ = getNumberInQueue(D.delayExitDelays(i).OurQnumber)
                            j = i
                        End If
                    Next
                    Return D.delayExitDelays(j)
                ' The exit weights in SP are passed to chooseByProbs with exECC as the candidate
                ' mask, so exits that are not attainable get no share.
                Case RuleClass.Rulekind.outRandom
                    Dim XR As Double
                    If isMultipScreen Then
                        XR = .r.RandomUniform01(presentAntithetic)
                    Else
                        XR = commonRand.RandomUniform01(False)
                    End If
                    JD = chooseByProbs(exECC, SP, XR)
                    If JD < 0 Then Return Nothing
                    Return D.delayExitDelays(JD)
                Case RuleClass.Rulekind.outSequence
                    Dim j As Integer, a2() As String
                    ' The entity's JobStep attribute holds the last step used, so j is the next
                    ' step. JobStep is written only when an exit is found, so a failed attempt
                    ' retries the same step later. Example: JobStep 0 gives j = 1; if SP(1) is
                    ' "2,3" and exit 2 is attainable, JobStep becomes 1 and delayExitDelays(1) is
                    ' returned.
                    j = CInt(getAttribute(getCurrentEntity, sysAttrib.JobStep) + 1) ' attribute 2 stores the last choise in Sequence type rule
                    Call brakeToSubs(SP(j), ",", a2)
                    For i = 0 To UBound(a2)
                        JD = CInt(a2(i)) - 1
                        If exECC(JD) Then
                            Call setAttribute(getCurrentEntity, sysAttrib.JobStep, j)
                            Return D.delayExitDelays(JD)
                        End If
                    Next
                    Return Nothing
                Case RuleClass.Rulekind.outSmallestQ
                    Dim j As Integer, minQ As Integer
                    minQ = getNumberInQueue(D.delayExitDelays(0).OurQnumber)
                    For i = 1 To D.allExits - 1
                        If getNumberInQueue(D.delayExitDelays(i).OurQnumber) < minQ Then
                            minQ = getNumberInQueue(D.delayExitDelays(i).OurQnumber)
                            j = i
                        End If
                    Next
                    Return D.delayExitDelays(j)
                ' Each attainable exit except the last receives a scheduled copy of the current
                ' entity. The original is returned for the last exit, which is not checked against
                ' exECC.
                Case RuleClass.Rulekind.outSplit
                    Dim k As Integer
                    For JD = 0 To D.allExits - 2
                        If exECC(JD) Then
                            k = getCopy(getCurrentEntity)
                            If k < failGhost Then ' -1 and -2 are not errors
                                errorCode = k
                                Return Nothing
                            End If
                            ' The copy records the splitting delay in slot 9 and its target queue
                            ' in its subtype, and is scheduled at the current time with ENTER_DELAY, so
                            ' it is routed before time advances.
                            setAttribute(k, sysAttrib.leftDelayIndex, indexOfDelay(D))
                            setSubType(k, D.delayExitDelays(JD).OurQnumber)
                            Call Schedule(k, eventTypes.ENTER_DELAY, 0.0#)
                        End If
                    Next
                    Return D.delayExitDelays(D.allExits - 1)
                Case Else
                    Return Nothing
            End Select
        End With
    End Function  ' nextD2exit2
    ''' <summary>
    ''' Moves an entity out of its current state immediately. A negative handle, such as the head of
    ''' an empty queue, is ignored. The order matters: leave statistics are recorded before the
    ''' subtype changes, and reserveResource4 runs after it, because it reads the new subtype as the
    ''' target delay.
    ''' </summary>
    Friend Sub forcedRemovalOf(ByVal Hndl As Integer, ByVal fromD As DelayClass, ByVal indexOfNextD As Integer)
        If Hndl < 0 Then Exit Sub
        removeFromThisState(Hndl)
        setStatsOnLeave(fromD, Hndl)
        setAttribute(Hndl, sysAttrib.leftDelayIndex, indexOfDelay(fromD))
        setSubType(Hndl, indexOfNextD)
        reserveResource4(Hndl) ' bussy at the moment,resources not checked. Special action not to be done in DelayReady1
        ' checked here since selection of next delay is on line, not follows FIFO
        Schedule(Hndl, eventTypes.ENTER_DELAY, 0.0#)
    End Sub
    ''' <summary>
    ''' RegisterNoBlockStates is called for every delay. Queue delays also record their level and
    ''' trace. After warm-up they update EDstats and add the time spent in this queue to the
    ''' entity's AccWaitT, and for a batch the same is applied to each member held in batchQ that
    ''' has the same SerialOfBatch.
    ''' </summary>
    Friend Sub setStatsOnLeave(ByVal D As DelayClass, ByVal leavingHndl As Integer)
        Dim qn As Integer, t As Double, j As Integer, mt As Integer, i As Integer, k As Integer
        t = getTime
        qn = D.OurQnumber
        mt = getMainType(leavingHndl)
        If getMainType(leavingHndl) = Nentities Then
            t += 0.0#
        End If
        RegisterNoBlockStates(D, -1)
        If D.isQueueType Then
            k = getNumberInQueue(qn)
            ' When called from forcedRemovalOf, the entity has already been removed, so k is the
            ' queue level after the departure.
            D.OurQlevel.addObservation(k, t)
            If DtraceDo And t >= startTrace And t <= endTrace Then D.Dtrace.addNewValue(k)
            If t >= WarmUp Then
                Dim dt As Double, dcost As Double
                dt = t - getAttribute(leavingHndl, sysAttrib.TimeEntrance)
                If EDstats IsNot Nothing Then
                    i = D.OurQnumber - 1
                    finishEDstats(D.OurQnumber, leavingHndl)
                End If
                dt = t - getAttribute(leavingHndl, sysAttrib.TimeEntrance)
                ' AccWaitT accumulates the waiting time over every queue visited. Example: an
                ' entity that entered at 10, leaves at 14 and had 3 before ends with 7.
                dcost = dt + getAttribute(leavingHndl, sysAttrib.AccWaitT)
                setAttribute(leavingHndl, sysAttrib.AccWaitT, dcost)
                ' in case leavingHndl is a batch, update the BatchMembers
                If mt = Nentities Then ' leavingHndl is an ID of a batch
                    j = getFirstHandle(batchQ)
                    Do While j >= 0
                        If getAttribute(j, sysAttrib.SerialOfBatch) = getAttribute(leavingHndl, sysAttrib.SerialOfBatch) Then
                            dt = t - getAttribute(j, sysAttrib.TimeEntrance)
                            dcost = dt + getAttribute(j, sysAttrib.AccWaitT)
                            setAttribute(j, sysAttrib.AccWaitT, dcost)
                            finishEDstats(D.OurQnumber, j)
                        End If
                        j = getNextHandle(j)
                    Loop
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' EDstats is indexed by queue number minus 1 and by entity main type. Each call counts one
    ''' exit and adds the time since TimeEntrance as a delay observation.
    ''' </summary>
    Friend Sub finishEDstats(ByVal SSSqNumber As Integer, ByVal SSShndl As Integer)
        Dim i As Integer, mt As Integer, dt As Double
        i = SSSqNumber - 1
        dt = getTime - getAttribute(SSShndl, sysAttrib.TimeEntrance)
        mt = getMainType(SSShndl)
        EDstats(i, mt).exits = EDstats(i, mt).exits + 1
        EDstats(i, mt).AccDelay.addObservation(dt)
    End Sub
    ''' <summary>
    ''' Does nothing when the run ended before warm-up. Otherwise it closes each time-average with a
    ''' final observation at LastTime. Starvation is recorded as 1 or 0, so its time-average is the
    ''' fraction of time spent starving. Resource use is recorded as a percentage: 2 of 4 units
    ''' gives 50.
    ''' </summary>
    Friend Sub finishStats()
        ' re-calculate and add last observation to the time-average statistics
        Dim i As Integer, D As DelayClass, r As DelayClass.ProcessState
        If LastTime < WarmUp Then Exit Sub
        For i = 0 To Ndelays - 1
            D = Delays(i)
            If D.isQueueType Then
                D.OurQlevel.addObservation(getNumberInQueue(D.OurQnumber), LastTime)
            ElseIf D.getReason = DelayClass.DelayCause.process Then
                r = D.OurLastProcessState
                If r = DelayClass.ProcessState.Starving Then
                    D.OurStarvTime.addObservation(1.0#, LastTime)
                Else
                    D.OurStarvTime.addObservation(0.0#, LastTime)
                End If
            End If
        Next
        For i = 1 To Nresources - 1
            Resources(i).OurPCused.addObservation(100 * Resources(i).OurUsedQuantity / Resources(i).getRcapacity(LastTime), LastTime)
            ' The observation is the busy units times the cost per busy hour, so its accumulated
            ' value is the busy cost that is added to totalCost below.
            Resources(i).OurTimeUsed.addObservation(Resources(i).OurUsedQuantity * Resources(i).costPerBusyHour, LastTime)
        Next
        For i = 0 To Nattributes - 1
            If Attributes(i).OurStochastic IsNot Nothing Then Attributes(i).OurStochastic.addObservation(Attributes(i).Ex(0, 0).Value, LastTime)
        Next
        ' Add resources cost and usage costs
        totalCost = 0.0#

        For i = 1 To Nresources - 1
            totalCost = totalCost + Resources(i).OurNumberOfUses
            totalCost = totalCost + Resources(i).OurTimeUsed.accomulated
            totalCost = totalCost + Resources(i).costOverHperTU * (RunLength - WarmUp)
            totalCost = totalCost + Resources(i).OurUnitsConsumed
        Next
        ' Add entities Processing and waiting costs
        For i = 0 To Nentities - 1
            totalCost = totalCost + Entities(i).OurProcCost.Accumulated
            totalCost = totalCost + Entities(i).OurWaitCost.Accumulated
        Next
    End Sub
    ''' <summary>
    ''' Calls nextQenters2 for Dto. When the rule is cyclic and the delay chosen is not Dfrom,
    ''' OurLastInCyclic is written back to the value saved before the call, so a losing check leaves
    ''' the cyclic position where it was.
    ''' </summary>
    Friend Function isEntryRuleForbidding(ByVal Dfrom As DelayClass, ByVal Dto As DelayClass) As Boolean
        ' Potential entries to Dto are eather from a queue or from a process.
        ' Returns True if Dto is NOT entered from Dfrom according to the input Entry rule.
        ' nextQenters returns the delay of the queue Propos digested 1-st.
        ' If nextQenters is others than Dfrom than obviously Dfrom is not the winner and false is returned.
        Dim l As Integer, R2 As String
        Dim DontAdvanceIndex As Boolean
        If Dto Is Nothing Then Return False
        If Dto.queueSelection Is Nothing Then Return False
        l = Dto.queueSelection.OurLastInCyclic
        If nextQenters2(Dto) Is Dfrom Then
            DontAdvanceIndex = False
        Else
            DontAdvanceIndex = True
        End If
        If Dto.queueSelection.getRuleKind(R2) = RuleClass.Rulekind.inCyclic And DontAdvanceIndex Then Dto.queueSelection.OurLastInCyclic = l
    End Function
    ''' <summary>
    ''' Scans the calendar list. An event with event code 0 or main type -1 counts as a statistics
    ''' event. The first event of any other kind gives True, and an empty calendar gives False.
    ''' </summary>
    Friend Function hasCalendarRealEvents() As Boolean
        ' This is used with the intension to see is the Calendar is ONly filled with statistics events
        ' in process Ended()
        Dim i As Integer
        i = getFirstHandle(0)
        If i < 0 Then Return False ' Calendar is empty
        Do
            If Not (getAnEventCode(i) = 0 Or getMainType(i) = -1) Then ' This event is not a statistics event
                Return True
            End If
            i = getNextHandle(i)
        Loop While i >= 0
        Return False
    End Function
    ''' <summary>
    ''' Acts only for a scheduled resource with using delays whose capacity increases. For each
    ''' using delay that has entry queues and can now obtain its resources, only the first entry
    ''' queue is examined. If that queue can supply an entity, its head is forced into the delay.
    ''' Each using delay receives at most one entity per call.
    ''' </summary>
    Friend Sub dischargeEntityUponIncreaseOf(ByVal R As ResourceClass)
        Dim i As Integer, D As DelayClass, pE As DelayClass
        If R.Scedule Is Nothing Then Exit Sub
        If R.delalyUsing Is Nothing Then Exit Sub
        If Not R.doesCapacityIncrease Then Exit Sub
        For i = 0 To UBound(R.delalyUsing)
            D = R.delalyUsing(i)
            If D IsNot Nothing Then
                If (Not D.queueEntryDelays Is Nothing) AndAlso areResourcesAttainable(D) Then
                    pE = D.queueEntryDelays(0)
                    If pE IsNot Nothing Then
                        If cenEntityBePulledFrom(pE) Then
                            forcedRemovalOf(getFirstHandle(pE.OurQnumber), pE, delayIndexInDelayArray(Delays, D.getName))
                        End If
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Entities are released against the raised capacity before the next change time is computed.
    ''' </summary>
    Friend Sub pullAsResIncreased(ByVal cE As Integer)
        Dim r As Integer, ta As Double, noMoreChange As Boolean
        r = getSubType(cE)
        If Resources(r).doesCapacityIncrease Then
            dischargeEntityUponIncreaseOf(Resources(r))
        End If
        ' The subtype of cE is the resource index. The event is disposed when nextChange sets its
        ' flag, and rescheduled as RES_INCREASE otherwise.
        ta = Resources(r).Scedule.nextChange(getTime, noMoreChange)
        If noMoreChange Then
            Dispose(cE)
        Else
            Schedule(cE, eventTypes.RES_INCREASE, ta)
        End If
    End Sub
End Module
