''' <summary>
''' Checks the whole model held in the shared Delays, Entities, Attributes and Resources arrays for
''' constructs the target format cannot express, and builds a readable report of them. checkForArena
''' is the entry point: it runs each checker in a fixed order and joins their outputs. Each checker
''' returns either an empty string or a heading from cannotTranTxt followed by the offending names
''' or expressions. cannotBeTranslated and checkTransibityOfTask also convert expressions through
''' change2AreaFunc and store the results in the Arena* fields of attributes, delays, tasks,
''' entities and resources, so those fields are filled only once checkForArena has run. An empty
''' result means no problem was found.
''' </summary>
Module Check4Arena

    ''' <summary>
    ''' Each member is used as an index into cannotTranTxt, so members and strings must stay in the
    ''' same order; a new member needs a new string at the same position (both hold 23 entries now).
    ''' </summary>
    Public Enum cannotTranTypes
        DselRule
        dur
        condORbatch
        RHS
        taskList
        minMax
        entPerA
        frstA
        hldCost
        interA
        maxA
        downT
        upT
        moreThan2
        qsBefore
        bedOutR
        Aunbatch
        finCap
        noAfunc
        no1qpred
        no1pSucc
        badSeq
        remFromProc
    End Enum

    ''' <summary>
    ''' The first thirteen texts are suffixes placed directly after an element's name, such as "P1"
    ''' &amp; "s' duration: " &amp; expression; the rest are headings written before a list of
    ''' names.
    ''' </summary>
    Private cannotTranTxt() As String = {"s' next delay selection rule: ", _
                              "s' duration: ", _
                              "s' batch size/condition :", _
                              "s' new value assignment:", _
                              "s' formula to be written/recorded", _
                             "'s formula of entity choice in removing: ", _
                             "'s entities per arrival: ", _
                             "'s first arrival: ", _
                             "'s holding cost: ", _
                             "'s inter-arrival tme: ", _
                             "'s maximum arrivals: ", _
                             "'s down-time: ", _
                             "'s up-time or operations until next failure: ", _
                             "The following delays have more than 2 exits: ", _
                             "The following delays have more than 2 queues in front of: ", _
                             "The following delays have leaving rules that I cannot translate: ", _
                             "The following delays have more than one exit: ", _
                             "The following delays have finite capacity: ", _
                             "The following expressions have functions not availabe in Arena: ", _
                             "The following delays do not have a single delay waiting for a resource as predecessors: ", _
                             "The following delays waiting for resources do not have a process type delay following them: ", _
                             "The predefined sequence cannot be translated", _
                             "Removes are from processes cannot be translated. They are: "}

    ''' <summary>
    ''' The report sections appear in this call order. cannotBeTranslated has to run for the Arena*
    ''' fields to be filled. An empty string means every check passed.
    ''' </summary>
    Function checkForArena() As String
        Dim strOut As String = ""
        strOut = areMoreThan2Exits()
        strOut &= areMoreQbefore()
        strOut &= forbiddenOutRule()
        strOut &= ORinList()
        strOut &= unbatchHasMorexits()
        strOut &= cannotBeTranslated()
        strOut &= noSeizeInFront()
        strOut &= removeFromProc()
        Return strOut
    End Function


    ''' <summary>
    ''' Returns the task's first line only for a Remove task whose first line names an existing
    ''' delay that is not queue type; any other task, or a name with no matching delay, gives "".
    ''' </summary>
    Private Function chekcRem4aarena(ByVal T As TaskClass) As String
        If T.getKind <> TaskClass.taskKind.Remove Then Return ""
        Dim d As DelayClass
        d = Find.delayClassByName(T.firstLine, False, "")
        If d Is Nothing Then Return ""
        If d.isQueueType Then Return ""
        Return T.firstLine
    End Function

    Private Function removeFromProc() As String
        ' strOut starts as Nothing, which VB's = and <> compare as equal to "", so the first empty
        ' check works without initialising it.
        Dim i, j As Integer, dlyR, strOut As String

        For i = 0 To Ndelays - 1
            If Delays(i).PreTasks Is Nothing = False Then
                For j = 0 To UBound(Delays(i).PreTasks)
                    dlyR = chekcRem4aarena(Delays(i).PreTasks(j))
                    ' The ", " separator is added only when both the new name and the list so far
                    ' are non-empty, so tasks that return "" add nothing.
                    If dlyR <> "" AndAlso strOut <> "" Then dlyR = ", " + dlyR
                    strOut = strOut & dlyR
                Next j
            End If
            If Delays(i).PostTasks Is Nothing = False Then
                For j = 0 To UBound(Delays(i).PostTasks)
                    dlyR = chekcRem4aarena(Delays(i).PostTasks(j))
                    If dlyR <> "" AndAlso strOut <> "" Then dlyR = ", " + dlyR
                    strOut = strOut & dlyR
                Next j
            End If
        Next i
        ' Unlike the other checks, the list follows the heading on the same line. A delay removed
        ' from by two tasks appears twice, e.g. "…They are: P1, P1".
        If strOut = "" Then Return strOut
        Return cannotTranTxt(cannotTranTypes.remFromProc) & strOut & vbNewLine
    End Function

    ''' <summary>
    ''' Runs two passes. In the first, each process delay that needs resources must have exactly one
    ''' entry, which is a queue entry from a delay waiting for a resource. In the second, each delay
    ''' waiting for a resource must have exactly one exit, and it must lead to a process delay. Each
    ''' pass collects its own list under its own heading.
    ''' </summary>
    Private Function noSeizeInFront() As String
        Dim i As Integer, strOut As String
        Dim st2 As String, condition As Boolean
        strOut = ""
        For i = 0 To Ndelays - 1
            If Delays(i).getReason = DelayClass.DelayCause.process Then
                If Delays(i).NneededResources > 0 Then
                    condition = True
                    ' queueEntryDelays(0) is read only in the Else branch, where queueEntries is
                    ' 1. For example, a process with allEntries = 2 is listed whatever kind its
                    ' queue is.
                    If Delays(i).allEntries <> 1 Or Delays(i).queueEntries <> 1 Then
                        condition = False
                    Else
                        condition = Delays(i).queueEntryDelays(0).isQ4resourceType
                    End If
                    If condition = False Then
                        If strOut = "" Then
                            strOut = Delays(i).getName
                        Else
                            strOut = strOut & ", " + Delays(i).getName
                        End If
                    End If
                End If

            End If
        Next i

        If strOut <> "" Then
            strOut = cannotTranTxt(cannotTranTypes.no1qpred) & vbNewLine & " " & strOut & vbNewLine
        End If

        ' The second list is collected in st2, so its heading comes after the first section. st2
        ' starts as Nothing, which compares equal to "".
        For i = 0 To Ndelays - 1
            If Delays(i).isQ4resourceType Then
                condition = True
                If Delays(i).allExits <> 1 Then
                    condition = False
                ElseIf Delays(i).delayExitDelays(0).getReason <> DelayClass.DelayCause.process Then
                    condition = False
                End If
                If condition = False Then
                    If st2 = "" Then
                        st2 = Delays(i).getName
                    Else
                        st2 = st2 & ", " + Delays(i).getName
                    End If
                End If
            End If
        Next i

        ' strOut may still be empty here, so the successor section can appear on its own.
        If st2 <> "" Then
            strOut = strOut + cannotTranTxt(cannotTranTypes.no1pSucc) & vbNewLine & " " & st2 & vbNewLine
        End If


        Return strOut
    End Function

    ''' <summary>
    ''' A delay with more than two exits is accepted only if its selection rule is of kind
    ''' outSequence. For example, three exits and no delaySelection lists it, while three exits with
    ''' an outSequence rule does not. The st argument filled by getRuleKind is not used afterwards.
    ''' </summary>
    Private Function areMoreThan2Exits() As String
        Dim i As Integer, strOut, st As String, condition As Boolean
        strOut = "" : condition = False
        For i = 0 To Ndelays - 1
            If Delays(i).allExits > 2 Then
                condition = False
                If Delays(i).delaySelection Is Nothing Then
                    condition = True
                ElseIf Delays(i).delaySelection.getRuleKind(st) <> RuleClass.Rulekind.outSequence Then
                    condition = True
                End If

                If condition Then
                    If strOut = "" Then
                        strOut = Delays(i).getName
                    Else
                        strOut = strOut & ", " + Delays(i).getName
                    End If
                End If
            End If
        Next i
        If strOut <> "" Then
            strOut = cannotTranTxt(cannotTranTypes.moreThan2) & vbNewLine & " " & strOut & vbNewLine
        End If

        Return strOut
    End Function

    Private Function areMoreQbefore() As String
        Dim i As Integer, strOut As String
        strOut = ""
        For i = 0 To Ndelays - 1
            ' This flags process delays that need at least one resource and have more than one
            ' queue entry.
            If Delays(i).getReason = DelayClass.DelayCause.process And Delays(i).queueEntries > 1 Then
                If Delays(i).NneededResources > 0 Then
                    If strOut = "" Then
                        strOut = Delays(i).getName
                    Else
                        strOut = strOut & ", " + Delays(i).getName
                    End If
                End If
            End If
        Next i
        If strOut <> "" Then
            strOut = cannotTranTxt(cannotTranTypes.qsBefore) & vbNewLine & " " & strOut & vbNewLine
        End If

        Return strOut
    End Function

    ''' <summary>
    ''' The test relies on the order of RuleClass.Rulekind: every kind whose value is outLargestQ or
    ''' higher is reported, so kinds placed after outLargestQ in that enum are flagged without any
    ''' change here.
    ''' </summary>
    Private Function forbiddenOutRule() As String
        Dim i As Integer, strOut, st As String
        strOut = ""
        For i = 0 To Ndelays - 1
            If Delays(i).delaySelection Is Nothing = False Then
                If Delays(i).delaySelection.getRuleKind(st) >= RuleClass.Rulekind.outLargestQ Then
                    If strOut = "" Then
                        strOut = Delays(i).getName
                    Else
                        strOut = strOut & ", " + Delays(i).getName
                    End If
                End If
            End If
        Next i
        If strOut <> "" Then
            strOut = cannotTranTxt(cannotTranTypes.bedOutR) & vbNewLine & " " & strOut & vbNewLine
        End If

        Return strOut

    End Function

    ''' <summary>
    ''' Performs two checks. An outEntity rule whose expression contains "(" lists the delay under
    ''' the same bedOutR heading that forbiddenOutRule uses, so a model can produce that heading
    ''' twice. Any entity sequence containing "(" adds a single badSeq line that names no entities.
    ''' </summary>
    Private Function ORinList() As String
        Dim i As Integer, st, delaySt, rHS As String
        Dim inter As Boolean
        Dim out As RuleClass.Rulekind
        st = ""
        For i = 0 To Ndelays - 1
            If Delays(i).delaySelection Is Nothing = False Then
                delaySt = ""
                out = Delays(i).delaySelection.getRuleKind(rHS)
                If out = RuleClass.Rulekind.outEntity Then
                    delaySt = Delays(i).delaySelection.ExRuleText.Expression
                End If
                If delaySt <> "" Then
                    ' InStr is 1-based and returns 0 when the text is absent, so any parenthesis
                    ' at all counts. An expression "a(1)" is listed, while "a" is not.
                    If InStr(delaySt, "(") > 0 Then
                        If st = "" Then
                            st = Delays(i).getName
                        Else
                            st = st & ", " + Delays(i).getName
                        End If
                    End If
                End If
            End If
        Next i
        inter = False
        For i = 0 To Nentities - 1
            If Entities(i).Sequence <> "" Then
                If InStr(Entities(i).Sequence, "(") <> 0 Then
                    inter = True
                End If
            End If
        Next i

        If st <> "" Then
            st = cannotTranTxt(cannotTranTypes.bedOutR) & vbNewLine & " " & st & vbNewLine
        End If

        If inter Then
            st = st & cannotTranTxt(cannotTranTypes.badSeq) & vbNewLine
        End If

        Return st
    End Function

    ''' <summary>
    ''' The exit test sits inside the task loop, so a delay is listed once for each Separate post
    ''' task it has. A delay with more than one exit and two such tasks appears twice.
    ''' </summary>
    Private Function unbatchHasMorexits() As String
        Dim i, j As Integer, st As String
        st = ""
        For i = 0 To Ndelays - 1
            If Delays(i).PostTasks Is Nothing = False Then
                For j = 0 To UBound(Delays(i).PostTasks)
                    If Delays(i).PostTasks(j).kind = TaskClass.taskKind.Separate And Delays(i).allExits > 1 Then
                        If st = "" Then
                            st = Delays(i).getName
                        Else
                            st = st & ", " + Delays(i).getName
                        End If
                    End If
                Next j
            End If
        Next i
        If st <> "" Then
            st = cannotTranTxt(cannotTranTypes.Aunbatch) & vbNewLine & " " & st & vbNewLine
        End If

        Return st
    End Function

    ''' <summary>
    ''' Converts the expressions of one task into its Arena* fields and returns one report line for
    ''' each part with no equivalent, each prefixed with the name of Delays(I). ArenaFirstLine is
    ''' cleared first because the Read/Record/Write branch appends to it, so repeated runs do not
    ''' build on old text. Assign converts only the second line. Count converts the first line and
    ''' copies the second unchanged.
    ''' </summary>
    Private Function checkTransibityOfTask(ByVal I As Integer, ByVal T As TaskClass) As String
        Dim Strng As String, Pcommma, startPos As Integer, isLast, noArenaEquivalent As Boolean
        Pcommma = 2
        startPos = 1 : checkTransibityOfTask = "" : T.ArenaFirstLine = ""

        Select Case T.getKind
            Case TaskClass.taskKind.Assign
                T.ArenaSecondLine = change2AreaFunc(T.secondLine, noArenaEquivalent, False)
                If noArenaEquivalent Then
                    checkTransibityOfTask = checkTransibityOfTask & Delays(I).getName & cannotTranTxt(cannotTranTypes.RHS) & T.firstLine & vbNewLine
                End If
            Case TaskClass.taskKind.Count
                T.ArenaSecondLine = T.secondLine
                T.ArenaFirstLine = change2AreaFunc(T.firstLine, noArenaEquivalent, False)
                If noArenaEquivalent Then
                    checkTransibityOfTask = checkTransibityOfTask & Delays(I).getName & cannotTranTxt(cannotTranTypes.RHS) & T.secondLine & vbNewLine
                End If
            Case TaskClass.taskKind.Read, TaskClass.taskKind.Record, TaskClass.taskKind.Write
                Do
                    ' Splits firstLine at the commas found by nextComma, converts each piece on
                    ' its own, and joins the pieces again with commas. For example, with startPos
                    ' 1 and a comma at 2, Mid(firstLine, 1, 1) takes the first item and startPos
                    ' moves to 3. The loop stops when the comma is the last character, when a
                    ' positive comma position is not past startPos, when startPos runs past the
                    ' end, or when Pcommma is 0 or less.
                    Pcommma = nextComma(T.firstLine, startPos, isLast, False)
                    If Pcommma = Len(T.firstLine) Or (Pcommma > 0 And startPos >= Pcommma) Or startPos > Len(T.firstLine) Then Exit Do
                    If isLast = True Then
                        ' When isLast is set, everything from startPos to the end is taken as the
                        ' final item, with no trailing comma.
                        Strng = change2AreaFunc(Mid(T.firstLine, startPos), noArenaEquivalent, False)
                        If noArenaEquivalent Then
                            checkTransibityOfTask = checkTransibityOfTask & Delays(I).getName & cannotTranTxt(cannotTranTypes.taskList) & Mid(T.firstLine, startPos) & vbNewLine
                        Else
                            T.ArenaFirstLine = T.ArenaFirstLine & Strng
                        End If
                    Else
                        Strng = change2AreaFunc(Mid(T.firstLine, startPos, Pcommma - startPos), noArenaEquivalent, False)
                        If noArenaEquivalent Then
                            ' When a piece fails, the report quotes the rest of the line from
                            ' startPos, not only the piece, and that piece is left out of
                            ' ArenaFirstLine.
                            checkTransibityOfTask = checkTransibityOfTask & Delays(I).getName & cannotTranTxt(cannotTranTypes.taskList) & Mid(T.firstLine, startPos) & vbNewLine
                        Else
                            T.ArenaFirstLine = T.ArenaFirstLine & Strng & ","
                        End If
                    End If
                    startPos = Pcommma + 1
                Loop Until Pcommma <= 0
            Case TaskClass.taskKind.Remove
                ' Only Remove tasks that choose by a given argument or by a condition carry a
                ' third-line expression to convert; other Remove tasks leave ArenaThirdLine
                ' untouched.
                If T.extrme = TaskClass.extremeKind.byGivenArg Or T.extrme = TaskClass.extremeKind.byCondition Then
                    T.ArenaThirdLine = change2AreaFunc(T.thirdLine, noArenaEquivalent, False)
                    If noArenaEquivalent Then
                        checkTransibityOfTask = checkTransibityOfTask & Delays(I).getName & cannotTranTxt(cannotTranTypes.minMax) & T.thirdLine & vbNewLine
                    End If
                End If

        End Select

    End Function

    ''' <summary>
    ''' Converts every expression in the model and records each one with no equivalent. The first
    ''' group is variable attributes that are not time functions, then per-delay rules, durations,
    ''' exit conditions and tasks, then entity arrival settings, and finally resource failure times.
    ''' All lines are collected under a single noAfunc heading.
    ''' </summary>
    Private Function cannotBeTranslated() As String
        Dim i, j, k As Integer, st As String
        Dim ruleSt As String
        Dim noArenaEquivalent As Boolean
        st = ""
        For i = 0 To Nattributes - 1
            If Attributes(i).VarNotAttrib And Not Attributes(i).isTimeFunction And Not Attributes(i).Ex Is Nothing Then
                ' ArenaExpression is resized to the same bounds as Ex, so each cell maps one to
                ' one. A failing cell at row 1, column 0 of attribute X is reported as "X(1,0)="
                ' followed by its expression.
                ReDim Attributes(i).ArenaExpression(0 To Attributes(i).maxRowN, 0 To Attributes(i).maxColN)
                For j = 0 To Attributes(i).maxRowN
                    For k = 0 To Attributes(i).maxColN
                        Attributes(i).ArenaExpression(j, k) = change2AreaFunc(Attributes(i).Ex(j, k).Expression, noArenaEquivalent, False)
                        If noArenaEquivalent Then
                            st = st & Attributes(i).name & "(" & CStr(j) & "," & CStr(k) & ")=" & Attributes(i).Ex(j, k).Expression & vbNewLine
                        End If
                    Next k
                Next j
            End If
        Next i
        For i = 0 To Ndelays - 1
            If Delays(i).delaySelection Is Nothing = False Then
                If Delays(i).delaySelection.getRuleKind(ruleSt) = RuleClass.Rulekind.outFunction Then
                    ' Only outFunction rules are converted here, and they are the one call in this
                    ' module that passes True as the third argument.
                    Delays(i).delaySelection.ArenaRuleText = change2AreaFunc(Delays(i).delaySelection.ExRuleText.Expression, noArenaEquivalent, True)
                    If noArenaEquivalent Then
                        st = st & Delays(i).getName & cannotTranTxt(cannotTranTypes.DselRule) & Delays(i).delaySelection.ExRuleText.Expression & vbNewLine
                    End If
                End If
            End If
            ' Durations are converted only for process delays, so ArenaDuration of other delays is
            ' not set by this pass.
            If Delays(i).getReason = DelayClass.DelayCause.process Then
                Delays(i).ArenaDuration = change2AreaFunc(Delays(i).ExDuration.Expression, noArenaEquivalent, False)
                If noArenaEquivalent Then
                    st = st & Delays(i).getName & cannotTranTxt(cannotTranTypes.dur) & Delays(i).ExDuration.Expression & vbNewLine
                End If
            End If
            If Delays(i).exitCondition Is Nothing = False Then
                ' Exit details are converted only when their kind is condition or batch.
                If Delays(i).exitCondition.exitDetailKind = ExitDetail.exitDetailKinds.condition Or Delays(i).exitCondition.exitDetailKind = ExitDetail.exitDetailKinds.batch Then
                    Delays(i).exitCondition.ArenaText = change2AreaFunc(Delays(i).exitCondition.ExText.Expression, noArenaEquivalent, False)
                    If noArenaEquivalent Then
                        st = st & Delays(i).getName & cannotTranTxt(cannotTranTypes.condORbatch) & Delays(i).exitCondition.ExText.Expression & vbNewLine
                    End If
                End If
            End If
            ' Task lines returned by checkTransibityOfTask already end with vbNewLine and are
            ' added to the same list.
            If Delays(i).PreTasks Is Nothing = False Then
                For k = 0 To UBound(Delays(i).PreTasks)
                    st = st + checkTransibityOfTask(i, Delays(i).PreTasks(k))
                Next k
            End If
            If Delays(i).PostTasks Is Nothing = False Then
                For k = 0 To UBound(Delays(i).PostTasks)
                    st = st + checkTransibityOfTask(i, Delays(i).PostTasks(k))
                Next k
            End If
        Next i
        For i = 0 To Nentities - 1
            Entities(i).ArenaEntPerArr = change2AreaFunc(Entities(i).ExEntPerArr.Expression, noArenaEquivalent, False)
            If noArenaEquivalent Then
                st = st & Entities(i).Name & cannotTranTxt(cannotTranTypes.entPerA) & Entities(i).ExEntPerArr.Expression & vbNewLine
            End If
            Entities(i).ArenaFirstArr = change2AreaFunc(Entities(i).ExFirstArr.Expression, noArenaEquivalent, False)
            If noArenaEquivalent Then
                st = st & Entities(i).Name & cannotTranTxt(cannotTranTypes.frstA) & Entities(i).ExFirstArr.Expression & vbNewLine
            End If
            ' holdCost is numeric, so its CStr text is converted and reported.
            Entities(i).ArenaHoldCost = change2AreaFunc(CStr(Entities(i).holdCost), noArenaEquivalent, False)
            If noArenaEquivalent Then
                st = st & Entities(i).Name & cannotTranTxt(cannotTranTypes.hldCost) & CStr(Entities(i).holdCost) & vbNewLine
            End If
            Entities(i).ArenaInterArrival = change2AreaFunc(Entities(i).ExInterArrival.Expression, noArenaEquivalent, False)
            If noArenaEquivalent Then
                st = st & Entities(i).Name & cannotTranTxt(cannotTranTypes.interA) & Entities(i).ExInterArrival.Expression & vbNewLine
            End If
            ' An empty maximum-arrivals expression is skipped, leaving ArenaMaxArr as it was.
            If Entities(i).ExMaxArr.Expression <> "" Then
                Entities(i).ArenaMaxArr = change2AreaFunc(Entities(i).ExMaxArr.Expression, noArenaEquivalent, False)
                If noArenaEquivalent Then
                    st = st & Entities(i).Name & cannotTranTxt(cannotTranTypes.maxA) & Entities(i).ExMaxArr.Expression & vbNewLine
                End If
            End If
        Next i
        ' The loop starts at 1, so Resources(0) is never checked; only resources that can fail
        ' have their down-time and up-time converted.
        For i = 1 To Nresources - 1
            If Resources(i).canFail Then
                Resources(i).ArenaFailDownTime = change2AreaFunc(Resources(i).ExFailDownTime.Expression, noArenaEquivalent, False)
                If noArenaEquivalent Then
                    st = st & Resources(i).Name & cannotTranTxt(cannotTranTypes.downT) & Resources(i).ExFailDownTime.Expression & vbNewLine
                End If
                Resources(i).ArenaFailUpTimeOrCount = change2AreaFunc(Resources(i).ExFailUpTime.Expression, noArenaEquivalent, False)
                If noArenaEquivalent Then
                    st = st & Resources(i).Name & cannotTranTxt(cannotTranTypes.upT) & Resources(i).ExFailUpTime.Expression & vbNewLine
                End If
            End If
        Next i
        ' The heading is written once, ahead of all collected lines; when nothing failed, the
        ' result stays "".
        If st <> "" Then
            st = cannotTranTxt(cannotTranTypes.noAfunc) & vbNewLine & st
        End If


        Return st
    End Function

End Module
