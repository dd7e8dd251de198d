''' <summary>
''' Counts items in the global model that other code needs before it can size its output: tasks of a
''' given kind in every delay's pre- and post-task arrays, cost-bearing entities and resources,
''' kinds of rules and conditions, attributes and variables, queues, processes and job steps. Every
''' count walks the shared global arrays (Delays, Entities, Resources, Attributes, AllNames) up to
''' their N-counts, and it treats a Nothing sub-array as empty. Two functions do more than count:
''' countQueues writes each queue's number into its delay, and numberOfDsWithSeqs hands back a
''' matching delay through its ByRef argument.
''' </summary>
Module Counting
    ''' <summary>
    ''' A Nothing array counts as zero. Otherwise every element's kind is compared with Record.
    ''' </summary>
    Private Function countRecordTasks(ByVal Ta() As TaskClass) As Integer
        'returns the number of record tasks in Ta()
        countRecordTasks = 0
        If Ta Is Nothing Then Exit Function
        Dim I, Nc As Integer
        Nc = 0
        For I = 0 To UBound(Ta)
            If Ta(I).getKind() = TaskClass.taskKind.Record Then Nc = Nc + 1
        Next
        countRecordTasks = Nc
    End Function

    ''' <summary>
    ''' Both PreTasks and PostTasks are searched, so a Record task on either side of a delay counts.
    ''' </summary>
    Function UserStatisticCount() As Integer
        'returns the totalnumber of statistics user-defined
        'within all delay elements
        Dim Ic, Nc As Integer
        Nc = 0
        For Ic = 0 To Ndelays - 1
            Nc = Nc + countRecordTasks(Delays(Ic).PreTasks)
            Nc = Nc + countRecordTasks(Delays(Ic).PostTasks)
        Next
        UserStatisticCount = Nc
    End Function

    Private Function countCountTasks(ByVal Ta() As TaskClass) As Integer
        'returns the number of counters in Ta()
        countCountTasks = 0
        If Ta Is Nothing Then Exit Function
        Dim I, Nc As Integer
        Nc = 0
        For I = 0 To UBound(Ta)
            If Ta(I).getKind() = TaskClass.taskKind.Count Then Nc = Nc + 1
        Next
        countCountTasks = Nc
    End Function
    ''' <summary>
    ''' Only a strictly positive holdCost counts, so a zero or negative cost is ignored.
    ''' </summary>
    Function EntityCostCount() As Integer
        Dim I, Nc As Integer
        Nc = 0
        For I = 0 To Nentities - 1
            If Entities(I).holdCost > 0 Then Nc = Nc + 1
        Next
        EntityCostCount = Nc
    End Function
    Function ResourceCostCount() As Integer
        'counts resources requring costs
        Dim I, Nc As Integer
        Nc = 0
        Dim R As ResourceClass
        ' Index 0 is skipped, so only Resources(1) through Resources(Nresources-1) are examined.
        For I = 1 To Nresources - 1
            R = Resources(I)
            ' A resource counts once when any of its four cost fields is positive. Or does not
            ' short-circuit, so all four are read.
            If R.costOverHperTU > 0 Or R.costPerBusyHour > 0 _
                Or R.costPerUnitR > 0 Or R.costPerUse > 0 Then
                Nc = Nc + 1
            End If
        Next
        ResourceCostCount = Nc
    End Function
    Function UserCounterCount() As Integer
        'returns the totalnumber of counters user-defined
        'within all delay elements
        Dim Ic, Nc As Integer
        Nc = 0
        For Ic = 0 To Ndelays - 1
            Nc = Nc + countCountTasks(Delays(Ic).PreTasks)
            Nc = Nc + countCountTasks(Delays(Ic).PostTasks)
        Next
        UserCounterCount = Nc
    End Function
    ''' <summary>
    ''' This uses the same isTimeAveraged test as countStochUserDefd, so the two return the same
    ''' number.
    ''' </summary>
    Function StochVarCount() As Integer
        'returns the number of time-averaged user-defined variables
        Dim I As Integer
        StochVarCount = 0
        For I = 0 To Nattributes - 1
            If Attributes(I).isTimeAveraged Then _
                StochVarCount = StochVarCount + 1
        Next
    End Function
    Function numberRndVariateIn(ByVal ByteCode() As Integer) As Integer
        'counts how many times 12<Byte<25, implying in effect
        'that more than 6 random variate streams are needed
        numberRndVariateIn = 0
        If ByteCode Is Nothing Then Exit Function
        Dim I, Nc As Integer
        Nc = 0
        For I = 0 To UBound(ByteCode)
            ' Both comparisons are strict, so only codes from FuncOffset+13 through FuncOffset+24
            ' are counted; FuncOffset+12 and FuncOffset+25 are not.
            If ByteCode(I) - FuncOffset > 12 And _
                    ByteCode(I) - FuncOffset < 25 Then Nc = Nc + 1
        Next
        numberRndVariateIn = Nc
    End Function
    ''' <summary>
    ''' D is overwritten for each match, so it ends up as the last matching delay in array order. If
    ''' no delay matches, D keeps whatever the caller passed in.
    ''' </summary>
    Function numberOfDsWithSeqs(ByRef D As DelayClass) As Integer
        'returns the number of delay elements containing sequence
        'rules for exiting.  D will be returned pointing to at least one
        numberOfDsWithSeqs = 0
        Dim I, Nc As Integer
        Nc = 0
        Dim subChar As String
        For I = 0 To Ndelays - 1
            ' Delays without a delaySelection are skipped before getRuleKind is called on them.
            If Delays(I).delaySelection Is Nothing Then GoTo loopNext
            If Delays(I).delaySelection.getRuleKind(subChar) _
                = RuleClass.Rulekind.outSequence Then
                D = Delays(I)
                Nc = Nc + 1
            End If
LoopNext:
        Next
        numberOfDsWithSeqs = Nc
    End Function
    Function numberOfEntryRules() As Integer
        'returns the number of entry rules
        Dim I, Nc As Integer
        Nc = 0
        For I = 0 To Ndelays - 1
            If Delays(I).queueSelection Is Nothing Then GoTo loopNext
            Nc = Nc + 1
LoopNext:
        Next
        numberOfEntryRules = Nc
    End Function
    ''' <summary>
    ''' With countSeqs True, every delay that has a delaySelection counts. With it False,
    ''' outSequence rules are left out. Example: with three delays holding rules, one of them a
    ''' sequence, True gives 3 and False gives 2.
    ''' </summary>
    Function numberOfExitRules(ByVal countSeqs As Boolean) As Integer
        'returns the number of exit rules, Sequences or not
        Dim I, Nc As Integer
        Nc = 0
        Dim subChar As String
        For I = 0 To Ndelays - 1
            If Delays(I).delaySelection Is Nothing Then GoTo loopNext
            If countSeqs Then
                Nc = Nc + 1
            ElseIf Delays(I).delaySelection.getRuleKind(subChar) _
                    <> RuleClass.Rulekind.outSequence Then
                Nc = Nc + 1
            End If
LoopNext:
        Next
        numberOfExitRules = Nc
    End Function
    ''' <summary>
    ''' Counts delays whose exitCondition is set, whatever that condition holds.
    ''' </summary>
    Function numberOfExitConditions() As Integer
        'returns the number of exit conditions
        Dim I, Nc As Integer
        Nc = 0
        For I = 0 To Ndelays - 1
            If Delays(I).exitCondition Is Nothing Then GoTo loopNext
            Nc = Nc + 1
LoopNext:
        Next
        numberOfExitConditions = Nc
    End Function
    ''' <summary>
    ''' Each NeededResources entry whose released flag is False adds one. The same resource needed
    ''' in two delays therefore counts twice.
    ''' </summary>
    Function NoOfNoFreers() As Integer
        'return the number of resources needed but never released
        Dim I, K As Integer
        NoOfNoFreers = 0
        For I = 0 To Ndelays - 1
            If Delays(I).NeededResources Is Nothing Then GoTo loopNext
            For K = 0 To UBound(Delays(I).NeededResources)
                If Delays(I).NeededResources(K).released _
                    Then GoTo loopNextK
                NoOfNoFreers = NoOfNoFreers + 1
LoopNextK:
            Next
LoopNext:
        Next
    End Function
    ''' <summary>
    ''' Counts every Free-kind task in the pre- and post-task arrays. No entry is compared against
    ''' NeededResources.
    ''' </summary>
    Function NoOfReleasers() As Integer
        'return the number of resources released but not needed
        Dim I, J As Integer
        NoOfReleasers = 0
        For I = 0 To Ndelays - 1
            If Delays(I).PreTasks IsNot Nothing Then
                For J = 0 To UBound(Delays(I).PreTasks)
                    If Not (Delays(I).PreTasks(J).getKind() = _
                        TaskClass.taskKind.Free) Then GoTo loopNextJ
                    NoOfReleasers = NoOfReleasers + 1
loopNextJ:
                Next
            End If
            If Delays(I).PostTasks IsNot Nothing Then
                For J = 0 To UBound(Delays(I).PostTasks)
                    If Not (Delays(I).PostTasks(J).getKind() = _
                        TaskClass.taskKind.Free) Then GoTo loopNextJ2
                    NoOfReleasers = NoOfReleasers + 1
loopNextJ2:
                Next
            End If
        Next
    End Function
    ''' <summary>
    ''' With no As clause the result is returned as Object. In VB's string comparison a Nothing
    ''' Sequence equals "", so such entities are skipped too.
    ''' </summary>
    Function countSequences()
        'returns the number of entity types that have sequences
        Dim I, Nc As Integer
        Nc = 0
        For I = 0 To Nentities - 1
            If Entities(I).Sequence = "" Then GoTo loopNextI
            Nc = Nc + 1
loopNextI:
        Next
        countSequences = Nc
    End Function
    ''' <summary>
    ''' Counts attributes whose VarNotAttrib flag is False. The early exit for zero gives the same
    ''' result the loop would.
    ''' </summary>
    Function countAttribs() As Integer
        'returns the number of attributes apart from the user-defined ones
        If Nattributes = 0 Then
            countAttribs = 0
            Exit Function
        End If
        Dim I, Nc As Integer
        Nc = 0
        For I = 0 To Nattributes - 1
            If Not Attributes(I).VarNotAttrib Then Nc = Nc + 1
        Next
        countAttribs = Nc
    End Function
    Function countStochUserDefd() As Integer
        'returns the number of stochastic user defined
        Dim I, Nc As Integer
        Nc = 0
        For I = 0 To Nattributes - 1
            If Attributes(I).isTimeAveraged Then Nc = Nc + 1
        Next
        countStochUserDefd = Nc
    End Function
    ''' <summary>
    ''' As a side effect, queue-type delays are numbered from 1 in array order. Example: if only
    ''' delays 0 and 2 are queues, they get OurQnumber 1 and 2 and the function returns 2. Delays
    ''' that are not queues keep whatever OurQnumber they had.
    ''' </summary>
    Function countQueues() As Integer
        'returns the number of queues in some delays - numbers them as well
        Dim I, Nc As Integer
        Nc = 0
        For I = 0 To Ndelays - 1
            If Delays(I).isQueueType() Then
                Nc = Nc + 1
                Delays(I).OurQnumber = Nc
            End If
        Next
        countQueues = Nc
    End Function
    Function countProcesses() As Integer
        'returns the number of delays that invoke processes of type 1
        Dim I, Nc As Integer
        Nc = 0
        For I = 0 To Ndelays - 1
            ' Only delays whose getReason is process are counted.
            If Delays(I).getReason() = DelayClass.DelayCause.process Then
                Nc = Nc + 1
            End If
        Next
        countProcesses = Nc
    End Function
    Function countVars() As Integer
        'returns the number of user defined variables
        If Nattributes = 0 Then
            countVars = 0
            Exit Function
        End If
        Dim I, Nc As Integer
        Nc = 0
        For I = 0 To Nattributes - 1
            If Attributes(I).VarNotAttrib Then Nc = Nc + 1
        Next
        countVars = Nc
    End Function
    ''' <summary>
    ''' Keeps the largest piece count that brakeToSubsWithBrackets leaves in sub_s across all
    ''' non-empty entity sequences. Example: sequences splitting into 2 and 4 pieces give 4.
    ''' </summary>
    Function maxJobSteps() As Integer
        'returns the max number of Jobstep subsequences
        Dim I, Nc As Integer
        Dim sub_s() As String
        Nc = 0
        For I = 0 To Nentities - 1
            If Len(Entities(I).Sequence) > 0 Then
                FindCheck.brakeToSubsWithBrackets(Entities(I).Sequence, sub_s)
                If sub_s IsNot Nothing Then
                    If Nc < UBound(sub_s) + 1 Then
                        Nc = UBound(sub_s) + 1
                    End If
                End If
            End If
        Next
        maxJobSteps = Nc
    End Function
    ''' <summary>
    ''' AllNames is read column by column along its second dimension, with row 0 of each column
    ''' holding a kind string. Four kind strings count as a variable or attribute.
    ''' </summary>
    Function NvarOrAttr() As Integer
        'count variables/attributes if added/removed
        Dim I As Integer
        Dim sKind As String
        NvarOrAttr = 0
        If AllNames Is Nothing Then Exit Function
        For I = 0 To UBound(AllNames, 2)
            sKind = AllNames(0, I)
            If sKind = "varOrAttr" Or sKind = "variable" _
                Or sKind = "attribute" Or sKind = "stochastic" Then
                NvarOrAttr = NvarOrAttr + 1
            End If
        Next
    End Function
    ''' <summary>
    ''' With onlyMisc set, Free, Remove, Separate and unrecognized tasks are excluded. Otherwise the
    ''' full array length is added. Example: pre tasks [Free, Record, Count] give 2 with onlyMisc
    ''' and 3 without.
    ''' </summary>
    Function countAdditionalsPre(ByVal onlyMisc As Boolean) As Integer
        'count entries on pretask array.  If onlyMisc then count only misc tasks
        Dim I, Nc, J As Integer
        Dim Ta() As TaskClass
        Nc = 0
        For I = 0 To Ndelays - 1
            If Delays(I).PreTasks Is Nothing Then GoTo NextI
            If onlyMisc Then
                Ta = Delays(I).PreTasks
                For J = 0 To UBound(Ta)
                    If Not (Ta(J).getKind() = TaskClass.taskKind.Free) _
                            And Not (Ta(J).getKind() = TaskClass.taskKind.Remove) _
                            And Not (Ta(J).getKind() = TaskClass.taskKind.Separate) _
                            And Not (Ta(J).getKind() = TaskClass.taskKind.unrecognized) _
                        Then Nc = Nc + 1
                Next
            Else
                Nc = Nc + UBound(Delays(I).PreTasks) + 1
            End If
NextI:
        Next
        countAdditionalsPre = Nc
    End Function
    ''' <summary>
    ''' Applies the same rule as countAdditionalsPre, but to PostTasks.
    ''' </summary>
    Function countAdditionalsPost(ByVal onlyMisc As Boolean) As Integer
        'count entries on posttask array.  If onlyMisc then count only misc tasks
        Dim I, Nc, J As Integer
        Dim Ta() As TaskClass
        Nc = 0
        For I = 0 To Ndelays - 1
            If Delays(I).PostTasks Is Nothing Then GoTo NextI
            If onlyMisc Then
                Ta = Delays(I).PostTasks
                For J = 0 To UBound(Ta)
                    If Not (Ta(J).getKind() = TaskClass.taskKind.Free) _
                            And Not (Ta(J).getKind() = TaskClass.taskKind.Remove) _
                            And Not (Ta(J).getKind() = TaskClass.taskKind.Separate) _
                            And Not (Ta(J).getKind() = TaskClass.taskKind.unrecognized) _
                        Then Nc = Nc + 1
                Next
            Else
                Nc = Nc + UBound(Delays(I).PostTasks) + 1
            End If
NextI:
        Next
        countAdditionalsPost = Nc
    End Function
 
End Module
