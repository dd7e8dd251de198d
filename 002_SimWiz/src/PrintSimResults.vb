''' <summary>
''' Builds the plain-text simulation report in the shared ReportText string and keeps the figures
''' that are carried across replications. PrintResultHead writes the header and PrintResults writes
''' one replication's tables, using the private cost and attribute helpers. addReplicResults then
''' adds that replication's figures as observations to the "OurCom" statistics, which
''' printSummaryResults turns into the closing summary. For antithetic runs, summarizeAntithetic
''' stores each run of a pair in slot 1 or 2 and averages them into slot 0, and
''' addReplicResults(True) reads slot 0, so the neutral summarize call must come before it;
''' resetSeeds4antithetic rewinds the random streams between the two runs. printDRVtrace and
''' areResultsPrintedOK produce the trace text and save the report.
''' </summary>
Module PrintSimResults

    Function printDRVtrace() As String

        ' With all three trace switches off, the function returns at once and its result stays
        ' Nothing.
        If Not DtraceDo And Not RtraceDo And Not VtraceDo Then Exit Function

        ' The function's return variable starts as Nothing, so the first write assigns the heading
        ' and later writes append to it.
        If printDRVtrace Is Nothing Then
            printDRVtrace = TraceClass.printHead()

        Else
            printDRVtrace &= TraceClass.printHead()

        End If

        If DtraceDo Then

            Dim J, K As Integer

            ' Delay traces are written only for process delays and queue-type delays that hold a
            ' trace object with recorded data.
            For J = 0 To (Ndelays - 1)

                With Delays(J)

                    If (.getReason = DelayClass.DelayCause.process Or .isQueueType()) And .Dtrace IsNot Nothing Then

                        If .Dtrace.VarTime IsNot Nothing Then
                            ' Reduce is called before the output loop, so the loop bound below
                            ' uses the reduced VarTime array.
                            .Dtrace.Reduce()

                            ' Each column of the second dimension of VarTime gives one output line
                            ' through add2Output, labelled with the delay's name; a blank line
                            ' then separates the delays.
                            For K = 0 To UBound(.Dtrace.VarTime, 2)
                                printDRVtrace &= .Dtrace.add2Output(SummaryTxt(20), .getName(), K)
                            Next
                            printDRVtrace &= vbNewLine
                        End If

                    End If

                End With
            Next

        End If

        If RtraceDo Then
            Dim J, K As Integer

            ' Resource loops in this module start at index 1, so Resources(0) is never traced,
            ' accumulated or printed.
            For J = 1 To Nresources - 1
                With Resources(J)

                    If .Rtrace IsNot Nothing Then
                        If .Rtrace.VarTime IsNot Nothing Then

                            .Rtrace.Reduce()
                            For K = 0 To UBound(.Rtrace.VarTime, 2)
                                printDRVtrace &= .Rtrace.add2Output(SummaryTxt(21), .Name, K)
                            Next
                            printDRVtrace &= vbNewLine
                        End If

                    End If

                End With
            Next

        End If

        If VtraceDo Then
            Dim J, K As Integer

            ' Only time-averaged attributes that hold a Vtrace with data get trace lines, which
            ' matches the attribute filter used in the summaries.
            For J = 0 To (Nattributes - 1)

                With Attributes(J)

                    If .isTimeAveraged And .Vtrace IsNot Nothing Then
                        If .Vtrace.VarTime IsNot Nothing Then

                            .Vtrace.Reduce()
                            For K = 0 To UBound(.Vtrace.VarTime, 2)
                                printDRVtrace &= .Vtrace.add2Output(SummaryTxt(22), .name, K)
                            Next

                            printDRVtrace &= vbNewLine
                        End If

                    End If

                End With
            Next

        End If

    End Function

    ''' <summary>
    ''' Rewinds the line expression of each task in T that has one, using seed slot K; a Nothing
    ''' array is ignored.
    ''' </summary>
    Private Sub resetRinT(ByVal T() As TaskClass, ByVal K As Integer)
        If T Is Nothing Then Exit Sub

        Dim J As Integer

        For J = 0 To UBound(T)

            If T(J).ExLine IsNot Nothing Then

                T(J).ExLine.return2previousSeed(K)

            End If

        Next
    End Sub

    ''' <summary>
    ''' Sends every random stream used by the model back to its previous seed for slot Kk, so the
    ''' next run of an antithetic pair draws from the same streams. It does nothing when antithetic
    ''' sampling is off.
    ''' </summary>
    Sub resetSeeds4antithetic(ByVal Kk As Integer)

        If useAntithetic = False Then Exit Sub

        Dim K, L, M, N, nn As Integer
        Dim W As String

        For K = 0 To Nattributes - 1

            If Attributes(K).Ex IsNot Nothing Then

                ' The Ex grid of an attribute is walked inclusively up to maxRowN and maxColN, so
                ' each cell must hold an expression object.
                For M = 0 To Attributes(K).maxRowN

                    For N = 0 To Attributes(K).maxColN

                        Attributes(K).Ex(M, N).return2previousSeed(Kk)
                    Next

                Next

            End If

        Next

        ' Only the failure up-time and down-time expressions that exist are rewound, because
        ' resources without failures have Nothing there.
        For K = 1 To Nresources - 1

            If Resources(K).ExFailDownTime IsNot Nothing Then

                Resources(K).ExFailDownTime.return2previousSeed(Kk)

            End If

            If Resources(K).ExFailUpTime IsNot Nothing Then

                Resources(K).ExFailUpTime.return2previousSeed(Kk)

            End If

        Next

        For K = 0 To Nentities - 1

            ' The per-arrival, first-arrival and interarrival expressions are rewound for every
            ' entity without a Nothing check; the max-arrivals expression is rewound only when its
            ' text is non-empty.
            Entities(K).ExEntPerArr.return2previousSeed(Kk)
            Entities(K).ExFirstArr.return2previousSeed(Kk)
            Entities(K).ExInterArrival.return2previousSeed(Kk)

            If Entities(K).ExMaxArr.Expression <> "" Then Entities(K).ExMaxArr.return2previousSeed(Kk)

            ' The two schedule streams r(0) and r(1) are rewound only when a schedule exists and
            ' isMultipScreen is set.
            If Not Entities(K).Scedule Is Nothing And isMultipScreen Then

                Entities(K).Scedule.r(0).return2previousSeed(Kk)
                Entities(K).Scedule.r(1).return2previousSeed(Kk)
            End If

        Next


        ' The duration is rewound for every delay, and the pre-task and post-task lines are
        ' rewound through resetRinT; rule and exit-condition expressions are rewound only when
        ' both the object and its expression exist.
        For K = 0 To Ndelays - 1

            Delays(K).ExDuration.return2previousSeed(Kk)

            resetRinT(Delays(K).PostTasks, Kk)
            resetRinT(Delays(K).PreTasks, Kk)

            If Delays(K).delaySelection IsNot Nothing AndAlso Delays(K).delaySelection.ExRuleText IsNot Nothing Then

                Delays(K).delaySelection.ExRuleText.return2previousSeed(Kk)

            End If

            If Delays(K).queueSelection IsNot Nothing AndAlso Delays(K).queueSelection.ExRuleText IsNot Nothing Then

                Delays(K).queueSelection.ExRuleText.return2previousSeed(Kk)

            End If

            If Delays(K).exitCondition IsNot Nothing AndAlso Delays(K).exitCondition.ExText IsNot Nothing Then

                Delays(K).exitCondition.ExText.return2previousSeed(Kk)

            End If


            ' W is passed to getRuleKind and is not read here. The random stream of an inRandom
            ' queue rule is rewound only with isMultipScreen, while an outRandom delay rule is
            ' rewound regardless of that setting.
            If Delays(K).queueSelection IsNot Nothing AndAlso Delays(K).queueSelection.getRuleKind(W) = RuleClass.Rulekind.inRandom And isMultipScreen Then

                Delays(K).queueSelection.r.return2previousSeed(Kk)

            End If


            If Delays(K).delaySelection IsNot Nothing AndAlso Delays(K).delaySelection.getRuleKind(W) = RuleClass.Rulekind.outRandom Then

                Delays(K).delaySelection.r.return2previousSeed(Kk)

            End If


        Next

    End Sub

    ''' <summary>
    ''' Saves ReportText through a save dialog and opens the written file. On cancel, the user is
    ''' asked the extraMsgTxt(1) question: answering Yes returns False, and answering No also
    ''' returns True, as a successful save does.
    ''' </summary>
    Function areResultsPrintedOK() As Boolean
        Dim sfd As New Windows.Forms.SaveFileDialog

        sfd.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
        sfd.Title = ReportHead(0)
        sfd.FileName = thisModel & "Results.txt"
        sfd.Title = extraMsgTxt(0)

        If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then

            'save result here
            FileOpen(5, sfd.FileName, OpenMode.Output)
            Print(5, ReportText)
            FileClose(5)
            openWrittenFile(sfd.FileName)
            Return True

        Else

            If MsgBox(extraMsgTxt(1), MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) = MsgBoxResult.Yes Then
                Return False

            End If

        End If

        Return True
    End Function
    ''' <summary>
    ''' Adds one observation per user task for the replication: Count tasks add their counter, and
    ''' Record tasks add their average. In antithetic mode both use slot 0, which
    ''' summarizeAntitheticT fills with the pair's mean.
    ''' </summary>
    Private Sub addReplicRecordRes(ByVal anti As Boolean)

        If intTasks Is Nothing Then Exit Sub

        Dim J As Integer
        For J = 0 To UBound(intTasks)

            If intTasks(J).kind = TaskClass.taskKind.Count Then
                If anti Then
                    intTasks(J).OurComCounter.addObservation(intTasks(J).countSum(0))
                Else
                    intTasks(J).OurComCounter.addObservation(intTasks(J).counter)

                End If

            ElseIf intTasks(J).kind = TaskClass.taskKind.Record Then

                If anti Then
                    intTasks(J).OurComStatistic.addObservation(intTasks(J).OurStatistic.mean(0))
                Else
                    Dim Ave As Double

                    Dim flag As Boolean

                    With intTasks(J)

                        ' The average is added only when the flag stays False; a True flag means
                        ' no usable average, and the replication then adds nothing to the combined
                        ' statistic.
                        Ave = .OurStatistic.Average(flag)
                        If Not flag Then
                            .OurComStatistic.addObservation(Ave)
                        End If

                    End With

                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Adds the current replication's figures, or with anti set the averaged antithetic pair, as
    ''' one observation to each cross-replication statistic. Queues add time-averaged level and
    ''' maximum, process delays add time-averaged starvation, and then come user tasks, entities,
    ''' time-averaged attributes, resources and total cost. Non-anti averages go in only when their
    ''' flag is False.
    ''' </summary>
    Sub addReplicResults(ByVal anti As Boolean)
        Dim J, K As Integer
        Dim flag As Boolean
        Dim Ave As Double
        For J = 0 To Ndelays - 1

            If Delays(J).isQueueType() Then

                If anti Then
                    Delays(J).OurComQlevel.addObservation(Delays(J).OurQlevel.mean(0))
                    Delays(J).OurComQmax.addObservation(Delays(J).OurQlevel.maxi(0))
                Else

                    Ave = Delays(J).OurQlevel.TimeAverage(LastTime, flag)
                    If Not flag Then
                        Delays(J).OurComQlevel.addObservation(Ave)
                    End If

                    Ave = Delays(J).OurQlevel.Maximum(flag)
                    If Not flag Then
                        Delays(J).OurComQmax.addObservation(Ave)
                    End If

                End If

            ElseIf Delays(J).getReason() = DelayClass.DelayCause.process Then

                If anti Then
                    Delays(J).OurComStarvTime.addObservation(Delays(J).OurStarvTime.mean(0))
                Else
                    Ave = Delays(J).OurStarvTime.TimeAverage(LastTime, flag)
                    If Not flag Then
                        Delays(J).OurComStarvTime.addObservation(Ave)
                    End If
                End If
            End If
        Next

        addReplicRecordRes(anti)

        ' This loop runs to Nentities inclusive, one entry past the entity count, which
        ' PrintResults' per-queue section treats as the "*batch*" entry.
        For J = 0 To Nentities
            If anti Then
                ' In anti mode the passed count is n(0), the slot-0 sample size from the sojourn
                ' statistic. Otherwise SampleSize is added even when no average exists, so a
                ' replication with no exits adds 0.
                Entities(J).OurComNpassed.addObservation(Entities(J).OurSojournTime.n(0))
                Entities(J).OurComWitingTime.addObservation(Entities(J).OurWitingTime.mean(0))
                Entities(J).OurComSojournTime.addObservation(Entities(J).OurSojournTime.mean(0))
                Entities(J).OurComProcCost.addObservation(Entities(J).OurProcCost.mean(0))
                Entities(J).OurComWaitCost.addObservation(Entities(J).OurWaitCost.mean(0))

            Else

                Ave = Entities(J).OurSojournTime.Average(flag)
                If Not flag Then
                    Entities(J).OurComSojournTime.addObservation(Ave)
                End If

                Entities(J).OurComNpassed.addObservation(Entities(J).OurSojournTime.SampleSize)

                Ave = Entities(J).OurWitingTime.Average(flag)
                If Not flag Then
                    Entities(J).OurComWitingTime.addObservation(Ave)
                End If

                Ave = Entities(J).OurProcCost.Average(flag)
                If Not flag Then
                    Entities(J).OurComProcCost.addObservation(Ave)
                End If

                Ave = Entities(J).OurWaitCost.Average(flag)
                If Not flag Then
                    Entities(J).OurComWaitCost.addObservation(Ave)
                End If

            End If

        Next

        For J = 0 To Nattributes - 1

            If Attributes(J).isTimeAveraged Then
                If anti Then
                    Attributes(J).OurComStochastic.addObservation(Attributes(J).OurStochastic.mean(0))
                    Attributes(J).OurComMax.addObservation(Attributes(J).OurStochastic.maxi(0))
                Else
                    ' The maximum is added only when the time average was valid. The flag passed
                    ' to Maximum is overwritten and not checked afterwards.
                    Ave = Attributes(J).OurStochastic.TimeAverage(LastTime, flag)
                    If Not flag Then
                        Attributes(J).OurComStochastic.addObservation(Ave)
                        Attributes(J).OurComMax.addObservation(Attributes(J).OurStochastic.Maximum(flag))
                    End If
                End If

            End If

        Next

        For J = 1 To Nresources - 1
            If anti Then
                Resources(J).OurComPCused.addObservation(Resources(J).OurPCused.mean(0))
                ' In anti mode, uses and units consumed are averaged through the resource's
                ' calculateAntiMeans with the neutral kind, while utilisation and time used read
                ' mean(0) directly.
                Resources(J).OurComNumberOfUses.addObservation(Resources(J).calculateAntiMeans(Resources(J).OurNumberOfUses, Statistic.collectKind.neutral))
                Resources(J).OurComTimeUsed.addObservation(Resources(J).OurTimeUsed.mean(0))
                Resources(J).OurComUnitsConsumed.addObservation(Resources(J).calculateAntiMeans(Resources(J).OurUnitsConsumed, Statistic.collectKind.neutral))
            Else
                Ave = Resources(J).OurPCused.TimeAverage(LastTime, flag)
                If Not flag Then
                    Resources(J).OurComPCused.addObservation(Ave)
                End If

                ' Outside anti mode, time used, units consumed and number of uses are added as
                ' they stand, with no validity flag.
                Resources(J).OurComTimeUsed.addObservation(Resources(J).OurTimeUsed.accomulated)
                Resources(J).OurComUnitsConsumed.addObservation(Resources(J).OurUnitsConsumed)
                Resources(J).OurComNumberOfUses.addObservation(Resources(J).OurNumberOfUses)

            End If

        Next

        If anti Then
            ' totalCost4anti(0) is filled by summarizeAntithetic's neutral call; totalCost is
            ' rebuilt by PrintResults' cost section.
            comTotalCost.addObservation(totalCost4anti(0))
        Else
            comTotalCost.addObservation(totalCost)
        End If

    End Sub

    ''' <summary>
    ''' For each user task, either stores one antithetic run's values or averages the pair. Record
    ''' tasks delegate to their statistic. Count tasks keep the counter in countSum at the slot
    ''' given by the kind's integer value, and the neutral call sets slot 0 to the mean of slots 1
    ''' and 2, so counts of 10 and 14 give 12.
    ''' </summary>
    Private Sub summarizeAntitheticT(ByVal K As Statistic.collectKind)

        If intTasks Is Nothing Then Exit Sub

        Dim J As Integer

        For J = 0 To UBound(intTasks)

            If intTasks(J).kind = TaskClass.taskKind.Record Then
                intTasks(J).OurStatistic.calculateAntiMeans(K)
            ElseIf intTasks(J).kind = TaskClass.taskKind.Count Then
                If K = Statistic.collectKind.neutral Then
                    intTasks(J).countSum(0) = (intTasks(J).countSum(1) + intTasks(J).countSum(2)) / 2.0
                Else
                    intTasks(J).countSum(CInt(K)) = intTasks(J).counter
                End If

            End If

        Next
    End Sub
    ''' <summary>
    ''' Called once per run of an antithetic pair with a non-neutral kind, and then with neutral to
    ''' form the pair means in slot 0 that addReplicResults(True) reads. Only OurTimeUsed is passed
    ''' True as the second calculateAntiMeans argument; the other time-based statistics pass False.
    ''' </summary>
    Sub summarizeAntithetic(ByVal K As Statistic.collectKind)

        Dim J, M, N, nn As Integer

        For J = 0 To Ndelays - 1
            If Delays(J).isQueueType() Then
                Delays(J).OurQlevel.calculateAntiMeans(K, False)
            ElseIf Delays(J).getReason() = DelayClass.DelayCause.process Then
                Delays(J).OurStarvTime.calculateAntiMeans(K, False)
            End If

        Next

        summarizeAntitheticT(K)

        ' Like addReplicResults, this loop includes the extra entry at index Nentities.
        For J = 0 To Nentities
            Entities(J).OurSojournTime.calculateAntiMeans(K)
            Entities(J).OurWitingTime.calculateAntiMeans(K)
            Entities(J).OurProcCost.calculateAntiMeans(K)
            Entities(J).OurWaitCost.calculateAntiMeans(K)
        Next

        For J = 0 To Nattributes - 1

            If Attributes(J).isTimeAveraged Then
                Attributes(J).OurStochastic.calculateAntiMeans(K, False)
            End If

        Next

        For J = 1 To Nresources - 1
            Resources(J).OurPCused.calculateAntiMeans(K, False)
            Resources(J).calculateAntiMeans(Resources(J).OurNumberOfUses, K)
            Resources(J).OurTimeUsed.calculateAntiMeans(K, True)
            Resources(J).calculateAntiMeans(Resources(J).OurUnitsConsumed, K)
        Next

        ' Total cost follows the same slot scheme as counters: runs costing 200 and 260 give
        ' totalCost4anti(0) = 230.
        If K = Statistic.collectKind.neutral Then
            totalCost4anti(0) = (totalCost4anti(1) + totalCost4anti(2)) / 2.0
        Else
            totalCost4anti(CInt(K)) = totalCost
        End If

    End Sub

    ''' <summary>
    ''' Appends the cross-replication summary. Each statistic row comes from LineOfAveSlimits on an
    ''' "OurCom" statistic, and nothing is written when the last run ended at or before the warm-up
    ''' time.
    ''' </summary>
    Sub printSummaryResults()

        If SimulionEngine.LastTime <= WarmUp Then Exit Sub


        Dim J, K, M As Integer
        Dim flag As Boolean

        For J = 0 To 1
            ReportText &= SummaryTxt(J) & vbNewLine
        Next

        ' The number of replications is printed with zero decimals, followed by the warm-up and
        ' end times of the last run.
        ReportText &= vbNewLine & SummaryTxt(2) & "  " & StringPlus.MyFormat(Nreplications, ColWidthTime, 0) & vbNewLine

        ReportText &= ReportTxt(6) & "  " & StringPlus.MyFormat(WarmUp, ColWidthTime, decPlacesTime) & "  " & ReportTxt(7) & "  " & _
                        StringPlus.MyFormat(LastTime, ColWidthTime, decPlacesTime) & vbNewLine & vbNewLine

        For J = 3 To 4
            ReportText &= SummaryTxt(J) & vbNewLine
        Next


        For J = 0 To Nentities

            ' An entity gets its rows only if at least one replication recorded a positive passed
            ' count, so an entity that never left the model in any replication is left out.
            If Entities(J).OurComNpassed.Maximum(flag) > 0.0 Then

                ReportText &= StringPlus.MyFormat(Entities(J).Name, ColWidthTime, StringPlus.Justify.Left) & _
                    "  " & SummaryTxt(5) & "  " & Entities(J).OurComNpassed.LineOfAveSlimits(2, 1.0) & vbNewLine

                ReportText &= StringPlus.MyFormat(Entities(J).Name, ColWidthTime, StringPlus.Justify.Left) & _
                    "  " & SummaryTxt(6) & "  " & Entities(J).OurComWitingTime.LineOfAveSlimits(2, 1.0) & vbNewLine

                ReportText &= StringPlus.MyFormat(Entities(J).Name, ColWidthTime, StringPlus.Justify.Left) & _
                "  " & SummaryTxt(7) & "  " & Entities(J).OurComSojournTime.LineOfAveSlimits(2, 1.0) & vbNewLine

            End If
        Next

        For J = 0 To Ndelays - 1

            If Delays(J).isQueueType() Then
                ReportText &= StringPlus.MyFormat(Delays(J).getName(), ColWidthTime, StringPlus.Justify.Left) & _
                    "  " & SummaryTxt(8) & "  " & Delays(J).OurComQmax.LineOfAveSlimits(2, 1.0) & vbNewLine

                ReportText &= StringPlus.MyFormat(Delays(J).getName(), ColWidthTime, StringPlus.Justify.Left) & _
                    "  " & SummaryTxt(9) & "  " & Delays(J).OurComQlevel.LineOfAveSlimits(2, 1.0) & vbNewLine

            ElseIf Delays(J).getReason() = DelayClass.DelayCause.process Then
                ' Starvation rows pass 100.0 where other rows pass 1.0, which matches PrintResults
                ' printing starvation as 100 times its time average.
                ReportText &= StringPlus.MyFormat(Delays(J).getName(), ColWidthTime, StringPlus.Justify.Left) & _
                    "  " & SummaryTxt(10) & "  " & Delays(J).OurComStarvTime.LineOfAveSlimits(2, 100.0) & vbNewLine

            End If

        Next

        PrintComTs()


        For J = 0 To Nattributes - 1

            If Attributes(J).isTimeAveraged Then

                ReportText &= StringPlus.MyFormat(Attributes(J).name, ColWidthTime, StringPlus.Justify.Left) & _
                        "  " & SummaryTxt(13) & "  " & Attributes(J).OurComMax.LineOfAveSlimits(2, 1.0) & vbNewLine

                ReportText &= StringPlus.MyFormat(Attributes(J).name, ColWidthTime, StringPlus.Justify.Left) & _
                  "  " & SummaryTxt(14) & "  " & Attributes(J).OurComStochastic.LineOfAveSlimits(2, 1.0) & vbNewLine

            End If

        Next


        PrintComCounts()


        ' EntityCostCount is used here as a condition, so any nonzero count enables the entity
        ' cost rows.
        If EntityCostCount() Then


            For J = 0 To Nentities - 1

                ReportText &= StringPlus.MyFormat(Entities(J).Name, ColWidthTime, StringPlus.Justify.Left) & _
                        "  " & SummaryTxt(25) & "  " & Entities(J).OurComProcCost.LineOfAveSlimits(2, 1.0) & vbNewLine

                ReportText &= StringPlus.MyFormat(Entities(J).Name, ColWidthTime, StringPlus.Justify.Left) & _
                  "  " & SummaryTxt(26) & "  " & Entities(J).OurComWaitCost.LineOfAveSlimits(2, 1.0) & vbNewLine

            Next

        End If


        If ResourceCostCount() > 0 Then


            For J = 1 To Nresources - 1

                ReportText &= StringPlus.MyFormat(Resources(J).Name, ColWidthTime, StringPlus.Justify.Left) & _
                        "  " & SummaryTxt(27) & "  " & Resources(J).OurComNumberOfUses.LineOfAveSlimits(2, 1.0) & vbNewLine

                ReportText &= StringPlus.MyFormat(Resources(J).Name, ColWidthTime, StringPlus.Justify.Left) & _
                  "  " & SummaryTxt(28) & "  " & Resources(J).OurComTimeUsed.LineOfAveSlimits(2, 1.0) & vbNewLine

                ' The overhead row is the hourly rate times (RunLength − WarmUp), a single
                ' formatted figure rather than an average across replications.
                ReportText &= StringPlus.MyFormat(Resources(J).Name, ColWidthTime, StringPlus.Justify.Left) & _
                  "  " & SummaryTxt(29) & "  " & StringPlus.MyFormat(Resources(J).costOverHperTU * (RunLength - WarmUp), ColWidthTime, 2) & vbNewLine

                ReportText &= StringPlus.MyFormat(Resources(J).Name, ColWidthTime, StringPlus.Justify.Left) & _
                    "  " & SummaryTxt(30) & "  " & Resources(J).OurComUnitsConsumed.LineOfAveSlimits(2, 1.0) & vbNewLine

            Next

        End If

        ' The total-cost row uses Space(15) between the name and the figures instead of the
        ' formatted name column used by the other rows.
        If ResourceCostCount() + EntityCostCount() > 0 Then
            ReportText &= comTotalCost.Name & Space(15) & comTotalCost.LineOfAveSlimits(2, 1.0) & vbNewLine

        End If

    End Sub

    ''' <summary>
    ''' Writes one summary row per Count-kind user task from its OurComCounter; it uses the same
    ''' SummaryTxt(12) label as PrintComTs.
    ''' </summary>
    Private Sub PrintComCounts()

        If intTasks Is Nothing Then Exit Sub

        Dim J As Integer

        For J = 0 To UBound(intTasks)

            If intTasks(J).kind = TaskClass.taskKind.Count Then


                ReportText &= StringPlus.MyFormat(intTasks(J).name, ColWidthTime, StringPlus.Justify.Left) & _
                    "  " & SummaryTxt(12) & "  " & intTasks(J).OurComCounter.LineOfAveSlimits(2, 1.0) & vbNewLine

            End If

        Next
    End Sub

    ''' <summary>
    ''' Writes one summary row per Record-kind user task from its cross-replication statistic.
    ''' </summary>
    Private Sub PrintComTs()

        If intTasks Is Nothing Then Exit Sub

        Dim J As Integer

        For J = 0 To UBound(intTasks)

            If intTasks(J).kind = TaskClass.taskKind.Record Then


                ReportText &= StringPlus.MyFormat(intTasks(J).name, ColWidthTime, StringPlus.Justify.Left) & _
                "  " & SummaryTxt(12) & "  " & intTasks(J).OurComStatistic.LineOfAveSlimits(2, 1.0) & vbNewLine

            End If

        Next
    End Sub

    ''' <summary>
    ''' The header lines depend on the setting: detailed multi-replication reports get ReportTxt 0–5
    ''' plus SummaryExtra 0–2, plain multi-replication reports get ReportTxt 0, 1, 3 and 5 plus
    ''' SummaryExtra 0–2, and single runs get ReportTxt 0–5 only.
    ''' </summary>
    Sub PrintResultHead()
        Dim J As Integer

        If detailedResults And Nreplications > 1 Then

            For J = 0 To 5
                ReportText &= ReportTxt(J) & vbNewLine
            Next

            For J = 0 To 2
                ReportText &= SummaryExtra(J) & vbNewLine
            Next

        ElseIf Nreplications > 1 Then

            For J = 0 To 1
                ReportText &= ReportTxt(J) & vbNewLine
            Next

            ReportText &= ReportTxt(3) & vbNewLine

            ReportText &= ReportTxt(5) & vbNewLine

            For J = 0 To 2
                ReportText &= SummaryExtra(J) & vbNewLine
            Next

        Else

            For J = 0 To 5

                ReportText &= ReportTxt(J) & vbNewLine

            Next

        End If

        ReportText &= vbNewLine

    End Sub

    ''' <summary>
    ''' Writes one row per resource that has any positive cost rate and adds that row's four figures
    ''' to totalCost, which PrintResults zeroes before calling this.
    ''' </summary>
    Private Sub printResourceCosts()
        If LastTime <= WarmUp Then Exit Sub

        Dim J As Integer
        Dim R As ResourceClass
        Dim values(3) As Double

        For J = 1 To Nresources - 1

            R = Resources(J)

            If R.costOverHperTU > 0.0 Or R.costPerBusyHour > 0.0 Or R.costPerUnitR > 0.0 Or R.costPerUse > 0.0 Then

                values(0) = R.OurNumberOfUses
                values(1) = R.OurTimeUsed.accomulated
                ' The overhead is charged over the observed span after warm-up: LastTime 1000,
                ' WarmUp 100 and a rate of 0.5 give 450.
                values(2) = (LastTime - WarmUp) * R.costOverHperTU
                values(3) = R.OurUnitsConsumed

                totalCost += values(0) + values(1) + values(2) + values(3)

                ReportText &= StringPlus.MyFormat(R.Name, ColWidthTime, StringPlus.Justify.Left) & _
                    "  " & StringPlus.MyFormat(values(0), ColWidthTime, 2) & _
            "  " & StringPlus.MyFormat(values(1), ColWidthTime, 2) & _
            "  " & StringPlus.MyFormat(values(2), ColWidthTime, 2) & _
            "  " & StringPlus.MyFormat(values(3), ColWidthTime, 2) & vbNewLine

            End If

        Next

        ReportText &= vbNewLine

    End Sub

    ''' <summary>
    ''' Writes mean processing and waiting cost per entity and adds the accumulated totals to
    ''' totalCost. Entities with no exits show 0 and add nothing. The loop stops before the extra
    ''' index Nentities.
    ''' </summary>
    Private Sub printEntityCosts()

        If LastTime <= WarmUp Then Exit Sub

        Dim J As Integer
        Dim E As EntityClass

        Dim flag As Boolean

        For J = 0 To Nentities - 1
            E = Entities(J)

            Dim nout As Integer = E.OurSojournTime.SampleSize

            Dim Mean1, Mean2 As Double

            If nout > 0 Then

                ' The validity flag is overwritten by the second call and not checked, because
                ' nout > 0 already shows there were observations.
                Mean1 = E.OurProcCost.Average(flag)
                Mean2 = E.OurWaitCost.Average(flag)

                totalCost += E.OurProcCost.Accumulated + E.OurWaitCost.Accumulated

            Else

                Mean1 = 0.0
                Mean2 = 0.0

            End If

            ReportText &= StringPlus.MyFormat(E.Name, ColWidthTime, StringPlus.Justify.Left) & _
                "  " & StringPlus.MyFormat(Mean1, ColWidthTime, 2) & _
        "  " & StringPlus.MyFormat(Mean2, ColWidthTime, 2) & vbNewLine
        Next

        ReportText &= vbNewLine

    End Sub


    ''' <summary>
    ''' Appends the tables for the replication that has just ended: entities, queues, processes,
    ''' resource utilisation, per-queue entity counts, user statistics, time-averaged attributes,
    ''' counters and costs. K is printed as the run's tag when antithetic sampling is on. Cost
    ''' output resets totalCost, so it must run before addReplicResults or summarizeAntithetic read
    ''' that value.
    ''' </summary>
    Sub PrintResults(ByVal K As Integer)

        If SimulionEngine.LastTime <= WarmUp Then Exit Sub

        Dim aveValue, AveWaitTime As Double
        Dim D As DelayClass
        Dim E As EntityClass
        Dim eName As String

        Dim J, JJ, S, eI, nout As Integer
        Dim flag1, flag2 As Boolean

        Dim Mx, Ax As Double

        ReportText &= vbNewLine & ReportTxt(8) & "  " & StringPlus.MyFormat(SimulionEngine.ReplicNum, ColWidthTime, 0)

        If useAntithetic Then
            ReportText &= "  " & SummaryTxt(15) & "  " & K & vbNewLine & vbNewLine
        Else
            ReportText &= vbNewLine & vbNewLine
        End If

        ReportText &= ReportTxt(6) & "  " & StringPlus.MyFormat(WarmUp, ColWidthTime, decPlacesTime) & "  " & ReportTxt(7) & "  " & _
                    StringPlus.MyFormat(LastTime, ColWidthTime, decPlacesTime) & vbNewLine & vbNewLine

        For J = 9 To 12
            ReportText &= ReportTxt(J) & vbNewLine
        Next

        ' Walks the entity entries including the extra one at Nentities.
        For J = 0 To Nentities

            E = Entities(J)

            nout = E.OurSojournTime.SampleSize()
            ' aveValue holds the sojourn average here. When nout is zero, the values from an
            ' earlier row remain but are not printed.
            If nout > 0 Then 'statistics have been collected

                aveValue = E.OurSojournTime.Average(flag1)
                AveWaitTime = E.OurWitingTime.Average(flag1)

            End If

            ' A row is printed for each entity except a "*batch*" entry with no exits; rows with
            ' no exits show the ReportHead(1) placeholder in both average columns.
            If nout > 0 Or Not (E.Name = "*batch*") Then

                ReportText &= StringPlus.MyFormat(E.Name, ColWidthTime, StringPlus.Justify.Left) & _
                       "  " & StringPlus.MyFormat(E.OurNumberEbtries, ColWidthTime, 0) & _
                       "  " & StringPlus.MyFormat(nout, ColWidthTime, 0) & "  "

                If nout > 0 Then 'statistics have been collected

                    ReportText &= StringPlus.MyFormat(aveValue, ColWidthTime, decPlacesTime) & _
                        "  " & StringPlus.MyFormat(AveWaitTime, ColWidthTime, decPlacesTime) & vbNewLine
                Else

                    ReportText &= ReportHead(1) & "  " & ReportHead(1) & vbNewLine

                End If

            End If

        Next

        ReportText &= vbNewLine 'blank line

        ' When the time average is not valid, min and max become placeholders, but aveValue is
        ' still printed in the last column.
        If countQueues() > 0 Then
            For J = 13 To 16
                ReportText &= ReportTxt(J) & vbNewLine
            Next

            For J = 0 To Ndelays - 1

                D = Delays(J)

                If D.isQueueType() Then

                    aveValue = D.OurQlevel.TimeAverage(LastTime, flag1)

                    If flag1 Then
                        ReportText &= StringPlus.MyFormat(D.getName(), ColWidthTime, StringPlus.Justify.Left) & _
                                "  " & ReportHead(1) & _
                                "  " & ReportHead(1) & _
                                "  " & StringPlus.MyFormat(aveValue, ColWidthTime, decPlacesTime) & vbNewLine

                    Else

                        ReportText &= StringPlus.MyFormat(D.getName(), ColWidthTime, StringPlus.Justify.Left) & _
                              "  " & StringPlus.MyFormat(D.OurQlevel.Minimum(flag1), ColWidthTime, 0) & _
                              "  " & StringPlus.MyFormat(D.OurQlevel.Maximum(flag1), ColWidthTime, 0) & _
                              "  " & StringPlus.MyFormat(aveValue, ColWidthTime, decPlacesTime) & vbNewLine
                    End If


                End If

            Next

            ReportText &= vbNewLine

        End If

        If countProcesses() > 0 Then

            For J = 17 To 20
                ReportText &= ReportTxt(J) & vbNewLine
            Next

            For J = 0 To Ndelays - 1

                D = Delays(J)

                If D.getReason = DelayClass.DelayCause.process Then

                    ' Starvation is shown as a percentage with one decimal, so a time average of
                    ' 0.125 prints as 12.5.
                    aveValue = 100.0 * D.OurStarvTime.TimeAverage(LastTime, flag1)

                    If flag1 Then
                        ReportText &= StringPlus.MyFormat(D.getName(), ColWidthTime, StringPlus.Justify.Left) & _
                               "  " & ReportHead(1) & _
                               "  " & ReportHead(1) & vbNewLine
                    Else

                        ReportText &= StringPlus.MyFormat(D.getName(), ColWidthTime, StringPlus.Justify.Left) & _
                              "  " & StringPlus.MyFormat(aveValue, ColWidthTime, 1) & vbNewLine

                    End If

                End If

            Next

            ReportText &= vbNewLine

        End If

        ' The resource table appears only when there is more than the Resources(0) slot, which the
        ' loop skips.
        If Nresources > 1 Then

            For J = 21 To 24
                ReportText &= ReportTxt(J) & vbNewLine
            Next

            For J = 1 To Nresources - 1

                aveValue = Resources(J).OurPCused.TimeAverage(LastTime, flag1)

                If flag1 Then
                    ReportText &= StringPlus.MyFormat(Resources(J).Name, ColWidthTime, StringPlus.Justify.Left) & _
                              "  " & ReportHead(1) & vbNewLine

                Else

                    ReportText &= StringPlus.MyFormat(Resources(J).Name, ColWidthTime, StringPlus.Justify.Left) & _
                        "  " & StringPlus.MyFormat(aveValue, ColWidthTime, 1) & vbNewLine
                End If

            Next

            ReportText &= vbNewLine

        End If

        If Not EDstats Is Nothing Then

            For J = 25 To 28
                ReportText &= ReportTxt(J) & vbNewLine
            Next

            For J = 0 To Ndelays - 1
                If Delays(J).isQueueType() Then

                    ' OurQnumber counts from 1, so it is shifted to the 0-based first index of
                    ' EDstats; the second index runs to Nentities, whose column is labelled
                    ' "*batch*".
                    JJ = Delays(J).OurQnumber - 1

                    For eI = 0 To Nentities
                        If eI = Nentities Then
                            eName = "*batch*"
                        Else
                            eName = Entities(eI).Name
                        End If

                        ' Pairs with no entries and no exits are skipped; an average delay is
                        ' shown only when there was at least one exit and the average is valid.
                        If EDstats(JJ, eI).entries + EDstats(JJ, eI).exits > 0 Then
                            ReportText &= StringPlus.MyFormat(Delays(J).getName(), ColWidthTime, StringPlus.Justify.Left) & _
                                "  " & StringPlus.MyFormat(eName, ColWidthTime, StringPlus.Justify.Left) & _
                                "  " & StringPlus.MyFormat(EDstats(JJ, eI).entries, ColWidthTime, 0) & _
                                "  " & StringPlus.MyFormat(EDstats(JJ, eI).exits, ColWidthTime, 0) & "  "
                            If EDstats(JJ, eI).exits > 0 Then
                                aveValue = EDstats(JJ, eI).AccDelay.Average(flag1)
                                If flag1 Then
                                    ReportText &= ReportHead(1) & vbNewLine
                                Else
                                    ReportText &= StringPlus.MyFormat(aveValue, ColWidthTime, decPlacesTime) & vbNewLine
                                End If
                            Else

                                ReportText &= ReportHead(1) & vbNewLine

                            End If

                        End If

                    Next

                End If
            Next
            ReportText &= vbNewLine

        End If


        ' Record-kind tasks print sample size, min, max and mean. When no average exists, the
        ' sample size is still shown and the other columns get placeholders.
        If UserStatisticCount() > 0 And Not intTasks Is Nothing Then

            For J = 29 To 32
                ReportText &= ReportTxt(J) & vbNewLine
            Next

            For J = 0 To UBound(intTasks)

                If intTasks(J).kind = TaskClass.taskKind.Record Then


                    aveValue = intTasks(J).OurStatistic.Average(flag2)
                    If flag2 Then
                        ReportText &= StringPlus.MyFormat(intTasks(J).name, ColWidthTime, StringPlus.Justify.Left) & _
                        "  " & StringPlus.MyFormat(intTasks(J).OurStatistic.SampleSize(), ColWidthTime, 0) & _
                        "  " & ReportHead(1) & _
                         "  " & ReportHead(1) & _
                         "  " & ReportHead(1) & vbNewLine
                    Else
                        ReportText &= StringPlus.MyFormat(intTasks(J).name, ColWidthTime, StringPlus.Justify.Left) & _
                        "  " & StringPlus.MyFormat(intTasks(J).OurStatistic.SampleSize(), ColWidthTime, 0) & _
                         "  " & StringPlus.MyFormat(intTasks(J).OurStatistic.Minimum(flag2), ColWidthTime, decPlacesTime) & _
                         "  " & StringPlus.MyFormat(intTasks(J).OurStatistic.Maximum(flag2), ColWidthTime, decPlacesTime) & _
                         "  " & StringPlus.MyFormat(aveValue, ColWidthTime, decPlacesTime) & vbNewLine

                    End If

                End If

            Next
            ReportText &= vbNewLine

        End If

        If StochVarCount() > 0 Then

            For J = 33 To 36
                ReportText &= ReportTxt(J) & vbNewLine
            Next

            For J = 0 To Nattributes - 1

                ' printUserStochs skips attributes that are not time-averaged, so every attribute
                ' can be passed in.
                printUserStochs(Attributes(J))

            Next

            ReportText &= vbNewLine

        End If

        If UserCounterCount() > 0 And Not intTasks Is Nothing Then

            For J = 37 To 40
                ReportText &= ReportTxt(J) & vbNewLine
            Next

            For J = 0 To UBound(intTasks)

                If intTasks(J).kind = TaskClass.taskKind.Count Then


                    ReportText &= StringPlus.MyFormat(intTasks(J).name, ColWidthTime, StringPlus.Justify.Left) & _
                        "  " & StringPlus.MyFormat(intTasks(J).counter, ColWidthTime, 0) & vbNewLine

                End If

            Next

            ReportText &= vbNewLine

        End If

        If EntityCostCount() + ResourceCostCount() > 0 Then

            ' totalCost is zeroed here and rebuilt by printEntityCosts and printResourceCosts, so
            ' after this block it holds this replication's total.
            totalCost = 0.0

            For J = 41 To 42
                ReportText &= ReportTxt(J) & vbNewLine
            Next

            If EntityCostCount() > 0 Then

                For J = 43 To 44
                    ReportText &= ReportTxt(J) & vbNewLine
                Next

                printEntityCosts()

            End If

            If ResourceCostCount() > 0 Then

                For J = 45 To 46
                    ReportText &= ReportTxt(J) & vbNewLine
                Next

                printResourceCosts()

            End If

            ReportText &= ReportTxt(47) & _
                vbNewLine & ReportTxt(48) & "  " & _
                StringPlus.MyFormat(totalCost, ColWidthTime, decPlacesTime) & vbNewLine & vbNewLine

        End If

        ReportText &= vbNewLine
    End Sub

    ''' <summary>
    ''' Writes one row for a time-averaged attribute: min, max and time average, or three
    ''' placeholders when the time average is not valid.
    ''' </summary>
    Private Sub printUserStochs(ByVal A As AttribClass)

        If Not A.isTimeAveraged Then Exit Sub

        Dim flag As Boolean
        Dim Ave As Double

        Ave = A.OurStochastic.TimeAverage(LastTime, flag)

        If flag Then

            ReportText &= StringPlus.MyFormat(A.OurStochastic.Name, ColWidthTime, StringPlus.Justify.Left) & _
                       "  " & ReportHead(1) & _
                       "  " & ReportHead(1) & _
                       "  " & ReportHead(1) & vbNewLine
        Else

            ReportText &= StringPlus.MyFormat(A.OurStochastic.Name, ColWidthTime, StringPlus.Justify.Left) & _
                   "  " & StringPlus.MyFormat(A.OurStochastic.Minimum(flag), ColWidthTime, decPlacesTime) & _
                   "  " & StringPlus.MyFormat(A.OurStochastic.Maximum(flag), ColWidthTime, decPlacesTime) & _
                   "  " & StringPlus.MyFormat(Ave, ColWidthTime, decPlacesTime) & vbNewLine
        End If


    End Sub

End Module
