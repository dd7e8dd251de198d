' Checks a simulation model held in the shared global tables (Delays, Entities, Resources,
' Attributes, AllNames) for missing or inconsistent definitions. isModelOK is the entry point. It
' runs a fixed sequence of checks, some in this module and some in CheckModel2, and each check
' returns StepKind.Epilogue when it finds no problem. With onScreen set, the first problem found
' is shown as a yes/no question built from checkErrStr, and the returned StepKind is the step the
' user is sent to, or Introduction if they decline. Without onScreen, the checks in this module
' append each message to retTxt and keep going. Some checks also change the model: CheckAttributes
' sets toErase on attributes, and checkTaskLHS sets canBeLeftSide.
Imports SimWiz.Globals
Imports SimWiz.AttribClass
Imports SimWiz.NameInventory
Imports SimWiz.DelayClass
Imports SimWiz.TaskClass
Imports SimWiz.ExitDetail
Imports SimWiz.delayRuleClass.RuleClass
Imports SimWiz.Utility

Module CheckModel
    ''' <summary>
    ''' Each value's position is the row index into checkErrStr, so a new value must be added at the
    ''' same position as its new row. There are 43 values and 43 rows. The value question is not an
    ''' error: its row holds the shared ". Do you want to " text and the message box title.
    ''' </summary>
    Public Enum checkErrNum
        graph
        variables
        no1stdelay
        VarOrAtt
        noReason
        noQfollow
        batchDetail
        condDetail
        synchDetail
        exitRule
        entryRule
        bothSeparate
        noBatch
        noTargetOK
        noSeparate
        moreSeqs
        syntax
        badFailor
        badAttrInExit
        badInRule
        badExRule
        badLHS
        qAreNotAll
        must1exit
        question
        delayNoRes
        Qassoc
        WrongFileDur
        WrongFileInterA
        WrongWait4R
        resCapMust1
        noBatchBefore
        RpriorPree1
        RpriorPreeRel
        RpriorRes
        FailReq1
        moreResWait
        separInResWait
        Eentry2Proc
        Q4Rmust1out
        neitherCapNorSched
        undefVar
        NoRecNeeded
    End Enum
    Public Enum how2run
        doNotRun
        runArena
        runOurs
    End Enum
    Public Enum hasSeparate
        doesNotHave
        hasInFront
        hasInBack
        hasBothEnd
    End Enum

    ''' <summary>
    ''' Each row has three columns: the text placed before the subject name, the text placed after
    ''' it, and the action offered in the closing question. For example, row noReason with subject
    ''' D3 reads "Delay D3 is declared but its cause is not defined".
    ''' </summary>
    Public checkErrStr(,) As String = { _
        {"Not all the delays are connected or delays with no incoming arrows are not first delays of any entity. Their list is shawn.", "", "connect"}, _
        {"Unrecognized variables in the expressions in the pop-up window. You may either correct the expressions or define the variables", "", "define the variables"}, _
        {"Entity ", " does not enter to any delay", "define its first delay"}, _
        {"Symbol ", " is not yet defined as attribute or variable", "define"}, _
        {"Delay ", " is declared but its cause is not defined", "define it"}, _
        {"Delay ", " is a process using resourse(s). Such a delay must be preceeded by a delay that waits for resource(s), but this is not the case here", "refine definitions of delays"}, _
        {"Entities in delay ", " are waiting for to be collected to a batch. However, no details are given for this action", "set the details"}, _
        {"Entities in delay ", " are waiting for condition. However, no condition is defined", "state the condition"}, _
        {"Entities in delay ", " are waiting for synchronizing with other exits. However, no details are given for this action", "set the details"}, _
        {"Delay ", " has a few exits but no rule is defined how to choose among them", "define the rules"}, _
        {"Delay ", " has a few entries but no rule is defined how to choose among them", "define the rules"}, _
        {"Delay ", " has more than a single separation tasks. At most one separation task is permitted for any delay", "erase one of them"}, _
        {"Delay ", " has separation tasks wihout temporary batching before it", "add a batching delay"}, _
        {"Delay ", ". However, one or both of these are not proper (must exist, source cannot be dummy type, target cannot be process type)", "edit the removal"}, _
        {"Delay ", " collects a temporary batch but there are no delay reachable from it that performs a separation", "redefine the batch as permanent"}, _
        {"Delay ", " is the second delay with a sequence rule. There must be at most one delay with a sequence rule in a model", "redefine the delay causes"}, _
        {"", "There is a syntax error in the expression displayed above left", "return to the window where it is defined"}, _
        {"Resource ", " does not have times or number of uses well defined", "define them"}, _
        {"Delay ", " acts according to the an attribute. However, such attrbute does not exists", "define it"}, _
        {"Bad rule of entry in delay ", "", "correct it"}, _
        {"Bad rule of exit in delay ", "", "correct it"}, _
        {"Attribute or variable name at left hand of assignment (", " is either not defined or is an expression that is not a number", "define"}, _
        {"In delay ", " number of entering delays are not all of queue type (waiting for resource/conveyor/trasporter)", "to redifine the connections"}, _
        {"Delay ", " must have exactly one exit", "to redifine the connections"}, _
        {". Do you want to ", "Model is not ready", ""}, _
        {"Not all the resources are defined properly for delay ", "", "to make the necessary definitions"}, _
        {"Processing delay ", " needs a resource. However, it is not well-defined in wich delay is seized", "associte the seizing delays"}, _
        {"Duration of delay ", " is read from a file. This file is not found", "redefine the duration"}, _
        {"Interarrival times for entity type ", " is read from a file. This file is not found", "redefine interarrival times"}, _
        {"All delays in front of delay ", " must wait for the same kind of objects (one from resource, convayor or transporter). This is not so", "redefine causes of delays"}, _
        {"Resource ", " is prone to failures. In this case its capacity must be fixed at 1 all the time. This is not so", "redifine resource charcteristic"}, _
        {"In front of delay ", " that demands resources is a delay that is either of batch, condition or synchronization type. Such sequence is forbidden", "redefine causes of delays"}, _
        {"In delay ", " the additional task is a removal of an entity from process type delay. In such case exectly one resource should be required by that process type delay", "redefine resource of that delay"}, _
        {"In delay ", " the additional task is a removal of an entity from process type delay. In such case the resource should be released at end the process type delay", "redefine resource data of that delay"}, _
        {"Resource ", " is used by more than one delay. In such case, it should be the only resource used by those delays", "redefine resource allocation"}, _
        {"Delay ", " uses a resource subject to brakedown. In such a case one delay for waiting that resource is expected to lead to that delay. This is not the case", "add delays"}, _
            {"Delay ", " must be preceeded by exactly one queue-type delay. This is not the case", "redefine some delays"}, _
            {"Delay ", " has a batch-separation task while this is forbidden", "erase that task"}, _
             {"Delay ", " is the first for some entities. As such it is forbidden to be a process than needs resources", "add more delays"}, _
            {"Delay ", " is waiting for a resource. Such a delay must have exacly one outgoing arrow, but this is not the case", "redefine some delays"}, _
            {"Resource ", " has neither a capacity function nor a schedule. At least one of them should be defined", "define resource data"}, _
            {"Varibale ", " is declared but not defined", "define symbols"}, _
            {"Process ", " does not need any resouce, but delay(s) in front of it wait for some resorce(s)", "redefine reasons of delays"}}

    ''' <summary>
    ''' Builds the message as prefix + S + suffix + ". Do you want to " + action + "?", with "Model
    ''' is not ready" as the title. For noReason and S = "D3" the text is "Delay D3 is declared but
    ''' its cause is not defined. Do you want to define it?". Yes returns gotoIfErr and No returns
    ''' StepKind.Introduction, so the caller always gets a step other than Epilogue.
    ''' </summary>
    Public Function checkErrAnnounce(ByVal kind As checkErrNum, ByVal S As String, ByVal gotoIfErr As StepKind) As StepKind
        If MsgBox(checkErrStr(kind, 0) + S + checkErrStr(kind, 1) + _
                   checkErrStr(checkErrNum.question, 0) + checkErrStr(kind, 2) + "?", _
                  MsgBoxStyle.YesNo Or MsgBoxStyle.Question, checkErrStr(checkErrNum.question, 1)) = MsgBoxResult.Yes Then
            checkErrAnnounce = gotoIfErr
        Else
            checkErrAnnounce = StepKind.Introduction
        End If
    End Function
    ''' <summary>
    ''' Off-screen form of checkErrAnnounce: the same prefix, subject and suffix, with a period and
    ''' newline instead of the question, so several messages can be joined in retTxt.
    ''' </summary>
    Public Function checkErrList(ByVal kind As checkErrNum, ByVal S As String) As String
        checkErrList = checkErrStr(kind, 0) + S + checkErrStr(kind, 1) + "." + vbNewLine
    End Function
    Public Sub debugA()
        If Nattributes > 0 And Attributes IsNot Nothing Then
        End If
    End Sub

    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first check that returns something other
    ''' than Epilogue. In on-screen mode that is the first problem found. In off-screen mode the
    ''' checks in this module only append to retTxt, so the result is usually Epilogue and the
    ''' caller must inspect retTxt to learn whether anything was wrong. retTxt is cleared on entry.
    ''' </summary>
    Public Function isModelOK(onScreen As Boolean, ByRef retTxt As String) As StepKind
        Dim modelGraphRtn As DelayClass()
        Dim i As Integer
        Dim S As String
        retTxt = ""
        Dim L As DisplayNonEditableText
        ' On failure, checkModelGraph returns through its ByRef argument the delays that no entity
        ' can reach. If it fails but returns Nothing, nothing is reported and checking continues.
        If Not checkModelGraph(modelGraphRtn) Then
            If modelGraphRtn IsNot Nothing Then
                S = ""
                For i = 0 To UBound(modelGraphRtn)
                    S = S + modelGraphRtn(i).getName() + vbNewLine
                Next
                If onScreen Then
                    ' The list window is shown without blocking, so it stays open beside the
                    ' yes/no question, which points the user to the delay chart.
                    L = New DisplayNonEditableText
                    L.Text = "List of Delays without Inflow of Entities"
                    L.TextBox1.Text = S
                    L.Show()
                    Return checkErrAnnounce(checkErrNum.graph, "", StepKind.DelayChart)
                Else
                    retTxt = retTxt + vbNewLine + "List of Delays without Inflow of Entities" + vbNewLine + S
                End If
            End If
        End If

        AllVars(onScreen)  ' returns the list of all expressions that contains erased symbols; see description in proc comment
        ' A non-empty result lists the entries that still refer to erased symbols, one per line,
        ' each starting with a newline. An empty string means none were found.
        S = ExpressionsWithErased()
        If S <> "" Then
            If onScreen Then
                L = New DisplayNonEditableText
                L.Text = "Expresions with Erased Symbols"
                L.TextBox1.Text = S
                ' Moved to the north-east corner so it does not sit under the message box that
                ' follows.
                L.Location = location4corner(L.Size, FourCorners.NE)
                L.Show()
                Return checkErrAnnounce(checkErrNum.variables, "", StepKind.IdentifySymbols)
            Else
                retTxt = retTxt + vbNewLine + "Expresions with Erased Symbols" + S + vbNewLine
            End If
        End If

        Dim aReturn As StepKind
        ' The formula check is delegated to CheckModel2. Like every later check, anything other
        ' than Epilogue ends isModelOK at once, in either mode.
        aReturn = CheckModel2.areAllFormulasOK(onScreen, retTxt)
        If aReturn <> StepKind.Epilogue Then Return aReturn

        ' Every entity type needs a first delay to enter. The entity name is the message subject,
        ' and the user is sent to the entity data step.
        For i = 0 To Nentities - 1
            If Entities(i).firstDelay Is Nothing Then
                If onScreen Then
                    Return checkErrAnnounce(checkErrNum.no1stdelay, Entities(i).Name, StepKind.EntitiesData)
                Else
                    retTxt = retTxt + checkErrList(checkErrNum.no1stdelay, Entities(i).Name)
                End If
            End If
        Next i
        aReturn = CheckAttributes(onScreen, retTxt)
        If aReturn <> StepKind.Epilogue Then Return aReturn

        aReturn = checkDelays(onScreen, retTxt)
        If aReturn <> StepKind.Epilogue Then Return aReturn


        ' Resource index 0 is skipped here, as in ExpressionsWithErased. Only resources that can
        ' fail get the checks below.
        For i = 1 To Nresources - 1
            If Resources(i).canFail Then
                ' A failing resource needs both a down-time and an up-time expression. Off screen,
                ' a resource that also breaks the capacity rule below adds a second message.
                If Resources(i).ExFailDownTime Is Nothing _
                    Or Resources(i).ExFailUpTime Is Nothing Then
                    If onScreen Then
                        Return checkErrAnnounce(checkErrNum.badFailor, Resources(i).Name, StepKind.ResourceData)
                    Else
                        retTxt = retTxt + checkErrList(checkErrNum.badFailor, Resources(i).Name)
                    End If
                End If
                ' A failing resource must have a fixed capacity of exactly 1, or it is reported
                ' with resCapMust1.
                If Resources(i).fixedCapacity <> 1 Then
                    If onScreen Then
                        Return checkErrAnnounce(checkErrNum.resCapMust1, Resources(i).Name, StepKind.ResourceData)
                    Else
                        retTxt = retTxt + checkErrList(checkErrNum.resCapMust1, Resources(i).Name)
                    End If
                End If
                Dim j As Integer
                ' Every delay that uses a failing resource must have exactly one queue-type entry,
                ' and that entry must be a delay waiting for a resource. Both violations report
                ' FailReq1 against the using delay.
                Dim cnt As Integer = Resources(i).numberDelaysUsing()
                For j = 0 To cnt - 1
                    If Resources(i).delalyUsing(j).queueEntries <> 1 Then
                        If onScreen Then
                            Return checkErrAnnounce(checkErrNum.FailReq1, Resources(i).delalyUsing(j).getName, StepKind.DeleyDef)
                        Else
                            retTxt = retTxt + checkErrList(checkErrNum.FailReq1, Resources(i).delalyUsing(j).getName)
                        End If
                    ElseIf Not Resources(i).delalyUsing(j).queueEntryDelays(0).isQ4resourceType Then
                        If onScreen Then
                            Return checkErrAnnounce(checkErrNum.FailReq1, Resources(i).delalyUsing(j).getName, StepKind.DeleyDef)
                        Else
                            retTxt = retTxt + checkErrList(checkErrNum.FailReq1, Resources(i).delalyUsing(j).getName)
                        End If
                    End If
                Next

            End If
        Next
        aReturn = CheckModel2.isRsearchSeizureOK(onScreen, retTxt)
        If aReturn <> StepKind.Epilogue Then Return aReturn

        ' This runs after CheckAttributes, so symbol kinds in AllNames are already checked.
        ' Besides returning a step, this check marks assignable symbols with canBeLeftSide.
        aReturn = checkAttrbLHS(onScreen, retTxt)  ' check that all expression at LHS have discrete-type names declared
        ' in this test we also declare to Canbelef=true the atributes that can be assigned in the LHS
        If aReturn <> StepKind.Epilogue Then Return aReturn

        aReturn = CheckModel2.areReseourceWaitsOK(onScreen, retTxt)
        If aReturn <> StepKind.Epilogue Then Return aReturn

        aReturn = CheckModel2.checkRpriorityAndPreempts(onScreen, retTxt)
        If aReturn <> StepKind.Epilogue Then Return aReturn

        aReturn = CheckModel2.ResourceWaitingCheck(onScreen, retTxt)
        If aReturn <> StepKind.Epilogue Then Return aReturn

        ' Every check passed, or all problems were only appended to retTxt in off-screen mode.
        Return StepKind.Epilogue
    End Function

    ''' <summary>
    ''' Any non-empty return means the assignment target is rejected. Only Assign tasks are
    ''' examined. A valid target also has its AttribClass marked with canBeLeftSide = True, so this
    ''' function changes the model as well as checking it.
    ''' </summary>
    Private Function checkTaskLHS(ByVal T As TaskClass) As String
        ' if the task have a left hand side then check that it refers to an existing variable or attribute
        ' of proper type. If so then return "" else return the erroenous LHS
        If T.getKind <> taskKind.Assign Then Return "" 'no problem if not an assignment

        Dim TL As String, isErased As Boolean
        Dim i As Integer
        Dim AA As AttribClass
        'check that first agument is well defined
        TL = T.firstLine
        ' InStr is 1-based. For "X(2,3)" it returns 2, and Mid(TL, 1, 1) leaves "X" as the name to
        ' look up. A target without "(" is looked up whole.
        i = InStr(TL, "(")  ' check if the expression follows the form name(...)
        If i > 1 Then
            TL = Mid(TL, 1, i - 1)
        ElseIf i = 1 Then
            ' A first line that starts with "(" gets no name lookup and returns a single space.
            ' Because that string is not empty, the caller treats it as a rejected target.
            Return " "   ' this allows to assign also to arrays
        End If
        i = Find.nameIndexByName(TL, isErased)
        ' The name is rejected when the lookup sets isErased or finds no index.
        If isErased Or i < 0 Then Return TL
        ' The name must be tagged in AllNames as variable, attribute or stochastic. Other kinds,
        ' such as varOrAttr for an undeclared symbol, are returned as the bad name.
        If Not (AllNames(0, i) = "variable" Or AllNames(0, i) = "attribute" Or AllNames(0, i) = "stochastic") Then Return TL
        ' The lookup always passes varKinds.variable, whatever the symbol's tag is. The returned
        ' name is taken from AllNames, so it may differ from TL in letter case or spacing if the
        ' lookup is not exact.
        AA = Find.attribClassByName(AllNames(1, i), False, False, varKinds.variable)    ' this symbol is already defined, it must have a class instance
        If AA Is Nothing Then Return AllNames(1, i)  ' problem, should never get here
        ' The class decides whether assignment is allowed. Recording canBeLeftSide here is how
        ' later code learns which symbols are assigned.
        If AA.canBeLeftHandSide Then
            AA.canBeLeftSide = True
        Else : Return AllNames(1, i)
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Two checks are made per delay: the attribute named in a same-attribute exit condition must
    ''' exist, and every pre- and post-task assignment target must pass checkTaskLHS. Off screen,
    ''' every problem is appended and the result is always Epilogue. On screen, the first problem
    ''' returns, so canBeLeftSide is set only for tasks checked before it.
    ''' </summary>
    Private Function checkAttrbLHS(ByVal onScreen As Boolean, ByRef retTxt As String) As StepKind
        ' if the task have a left hand side then check that it refers to an existing variable or attribute
        ' of proper type
        Dim i, j As Integer, S As String
        For i = 0 To Ndelays - 1
            If Delays(i).exitCondition IsNot Nothing Then
                ' Only exit conditions that batch by a shared attribute name one.
                ' AttribIndexByName returning a negative index means no such attribute.
                If Delays(i).exitCondition.isSameAttr Then
                    If Find.AttribIndexByName(Delays(i).exitCondition.batchAttrName) < 0 Then
                        If onScreen Then
                            Return checkErrAnnounce(checkErrNum.badAttrInExit, Delays(i).getName, StepKind.IdentifySymbols)
                        End If
                        retTxt += checkErrList(checkErrNum.badAttrInExit, Delays(i).getName)
                    End If
                End If
            End If
            If Delays(i).PreTasks IsNot Nothing Then
                For j = 0 To UBound(Delays(i).PreTasks)    ' The task here may be of kinds "Assign", "Hold", "Report"...
                    S = checkTaskLHS(Delays(i).PreTasks(j))
                    If S <> "" Then
                        If onScreen Then
                            ' The badLHS prefix ends with "(", so a bad target X in delay D1 reads
                            ' "Attribute or variable name at left hand of assignment (X) in delay
                            ' D1 is either not defined ...".
                            Return checkErrAnnounce(checkErrNum.badLHS, S + ") in delay " + Delays(i).getName, StepKind.IdentifySymbols)
                        End If
                        retTxt += checkErrList(checkErrNum.badLHS, S + ") in delay " + Delays(i).getName)
                    End If
                Next
            End If
            If Delays(i).PostTasks IsNot Nothing Then
                For j = 0 To UBound(Delays(i).PostTasks)    ' The task here may be of kinds "Assign", "Hold", "Report"...
                    S = checkTaskLHS(Delays(i).PostTasks(j))
                    If S <> "" Then
                        If onScreen Then
                            Return checkErrAnnounce(checkErrNum.badLHS, S + ") in delay " + Delays(i).getName, StepKind.IdentifySymbols)
                        End If
                        retTxt += checkErrList(checkErrNum.badLHS, S + ") in delay " + Delays(i).getName)
                    End If
                Next
            End If
        Next
        Return StepKind.Epilogue
    End Function
    ''' <summary>
    ''' Non-Remove tasks always pass. For a Remove task, firstLine names the source delay and
    ''' secondLine names the target. Both must exist, the target must be queue type, and the source
    ''' must not have the dummy cause. The names are copied to the ByRef arguments before any test,
    ''' so on failure they identify the offending task.
    ''' </summary>
    Private Function isRemoveOK(ByVal T As TaskClass, ByRef DfromName As String, ByRef DtoName As String) As Boolean
        If T.getKind() <> taskKind.Remove Then Return True
        DfromName = T.firstLine
        DtoName = T.secondLine
        Dim Dfrom, Dto As DelayClass
        Dfrom = Find.delayClassByName(T.firstLine, False, "")
        Dto = Find.delayClassByName(T.secondLine, False, "")
        If Dto Is Nothing Or Dfrom Is Nothing Then Return False
        ' Or evaluates both sides, but both delays are already known to be non-Nothing at this
        ' point.
        If Not Dto.isQueueType() Or Dfrom.getReason() = DelayCause.dummy Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Stops at the first failing Remove, pre-tasks before post-tasks, leaving that task's source
    ''' and target names in the ByRef arguments. When all tasks pass, the names hold those of the
    ''' last Remove task checked, or "" if there was none.
    ''' </summary>
    Private Function hasRemoveGoodDelays(ByVal D As DelayClass, ByRef DfromName As String, ByRef DtoName As String) As Boolean
        ' checks that all tasks in a delay that involves a remove are accompany by delay names that are found
        DtoName = ""
        DfromName = ""
        If D.PreTasks Is Nothing And D.PostTasks Is Nothing Then Return True
        Dim i As Integer
        If D.PreTasks IsNot Nothing Then
            For i = 0 To UBound(D.PreTasks)
                If Not isRemoveOK(D.PreTasks(i), DfromName, DtoName) Then Return False
            Next
        End If
        If D.PostTasks IsNot Nothing Then
            For i = 0 To UBound(D.PostTasks)
                If Not isRemoveOK(D.PostTasks(i), DfromName, DtoName) Then Return False
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' Pre-tasks and post-tasks are counted together. A delay with one Separate before and one
    ''' after returns 2, which checkDelays reports as bothSeparate.
    ''' </summary>
    Private Function delayWithHowManySeparate(ByVal D As DelayClass) As Integer
        ' counts the number of separation tasks
        If D.PreTasks Is Nothing And D.PostTasks Is Nothing Then Return 0
        Dim i As Integer, Cnt As Integer = 0
        If D.PreTasks IsNot Nothing Then
            For i = 0 To UBound(D.PreTasks)
                If D.PreTasks(i).getKind = taskKind.Separate Then
                    Cnt += 1
                End If
            Next
        End If
        If D.PostTasks IsNot Nothing Then
            For i = 0 To UBound(D.PostTasks)
                If D.PostTasks(i).getKind = taskKind.Separate Then
                    Cnt += 1
                End If
            Next
        End If

        Return Cnt
    End Function
    ''' <summary>
    ''' True means the exit detail is missing or incomplete for the delay's cause. Batch and
    ''' condition kinds need an expression. Synchronizing also needs every comma-separated name in
    ''' that expression to be an existing delay. Unspecified is always wrong, and any other kind
    ''' passes.
    ''' </summary>
    Private Function wrongExit(ByVal E As ExitDetail) As Boolean
        If E Is Nothing Then Return True
        Dim i As Integer, AllD() As String
        With E
            Select Case .exitDetailKind
                Case exitDetailKinds.batch
                    If .ExText Is Nothing Then Return True
                Case exitDetailKinds.condition
                    If .ExText Is Nothing Then Return True
                Case exitDetailKinds.synchronizing
                    If .ExText Is Nothing Then Return True
                    ' Splits the expression at commas into AllD. For example, "D1,D2" gives two
                    ' names, and each must be found by delayClassByName.
                    brakeToSubs(.ExText.Expression, ",", AllD)
                    For i = 0 To UBound(AllD)
                        If Find.delayClassByName(AllD(i), False, "") Is Nothing Then Return True
                    Next
                Case exitDetailKinds.unspecified
                    Return True
            End Select
        End With
        Return False
    End Function
    ''' <summary>
    ''' Scans delays from the given index upward and returns the first one that has a Separate task
    ''' among its pre-tasks or post-tasks. Returns -1 when there is none, including when the start
    ''' is at or past Ndelays. Repeated calls with the last result plus one walk through all
    ''' separating delays in index order.
    ''' </summary>
    Private Function nextSeparateDindex(ByVal fromDindex) As Integer
        'returns the index of the nexst delay that performs a Separate-batch task
        Dim d1 As Integer
        ' The parameter has no declared type, so it arrives as Object and is converted here.
        d1 = CInt(fromDindex)
        Dim D As Integer, i As Integer
        For D = d1 To Ndelays - 1
            If Delays(D).PreTasks IsNot Nothing Then
                For i = 0 To UBound(Delays(D).PreTasks)
                    If Delays(D).PreTasks(i).kind = taskKind.Separate Then Return D
                Next
            End If
            If Delays(D).PostTasks IsNot Nothing Then
                For i = 0 To UBound(Delays(D).PostTasks)
                    If Delays(D).PostTasks(i).kind = taskKind.Separate Then Return D
                Next
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Runs the per-delay structural rules in one pass over all delays. On screen it returns at the
    ''' first violation with the step where it can be fixed. Off screen it appends each message, so
    ''' one delay can produce several lines. np counts the delays in the whole model whose exit rule
    ''' is a sequence.
    ''' </summary>
    Private Function checkDelays(ByVal onScreen As Boolean, ByRef retTxt As String) As StepKind
        Dim i, sepI, cnt As Integer, np As Integer = 0
        Dim FromA, toA, Sarr() As String, numS As String
        For i = 0 To Ndelays - 1
            ' Each delay cause has its own requirement. A batch, condition or synchronizing delay
            ' needs a complete exit detail (see wrongExit), and an undefined cause is reported
            ' alone.
            Select Case Delays(i).getReason()
                Case DelayCause.undefined
                    If onScreen Then
                        Return checkErrAnnounce(checkErrNum.noReason, Delays(i).getName, StepKind.DelayReason)
                    End If
                    retTxt += checkErrList(checkErrNum.noReason, Delays(i).getName)
                Case DelayCause.batch
                    If wrongExit(Delays(i).exitCondition) Then
                        If onScreen Then
                            Return checkErrAnnounce(checkErrNum.batchDetail, Delays(i).getName, StepKind.Qcharcteristics)
                        End If
                        retTxt += checkErrStr(checkErrNum.batchDetail, 0) + Delays(i).getName + checkErrStr(checkErrNum.batchDetail, 1) + "." + vbNewLine
                    End If

                    If Delays(i).exitCondition IsNot Nothing Then
                        If Delays(i).exitCondition.exitDetailKind = exitDetailKinds.batch Then
                            ' A temporary batch must be split again somewhere downstream. The loop
                            ' walks through the separating delays in index order until one is
                            ' reachable from delay i. modelAdj is indexed from 1, hence the +1 on
                            ' both delay indices.
                            If Delays(i).exitCondition.isTemporary Then
                                sepI = -1
                                ' Example: delay i = 2 is a temporary batch, and delays 1 and 5
                                ' separate, but only 5 is reachable. The first pass gives sepI =
                                ' 1, and Reachable(3, 2) <= 0 continues the loop. The next pass
                                ' gives sepI = 5, and Reachable(3, 6) > 0 stops it. With no
                                ' reachable separator, sepI ends at -1.
                                Do
                                    sepI = nextSeparateDindex(sepI + 1)
                                Loop While modelAdj.Reachable(i + 1, sepI + 1) <= 0 _
                                    AndAlso sepI >= 0

                                If sepI < 0 Then
                                    If onScreen Then
                                        Return checkErrAnnounce(checkErrNum.noSeparate, Delays(i).getName, StepKind.Qcharcteristics)
                                    End If
                                    retTxt += checkErrStr(checkErrNum.noSeparate, 0) + Delays(i).getName + checkErrStr(checkErrNum.noSeparate, 1) + "." + vbNewLine
                                End If
                            End If
                        End If
                    End If
                Case DelayCause.condition
                    If wrongExit(Delays(i).exitCondition) Then
                        If onScreen Then
                            Return checkErrAnnounce(checkErrNum.condDetail, Delays(i).getName, StepKind.Qcharcteristics)
                        End If
                        retTxt += checkErrStr(checkErrNum.condDetail, 0) + Delays(i).getName + checkErrStr(checkErrNum.condDetail, 1) + "." + vbNewLine
                    End If
                Case DelayCause.synchronizing
                    If wrongExit(Delays(i).exitCondition) Then
                        If onScreen Then
                            Return checkErrAnnounce(checkErrNum.synchDetail, Delays(i).getName, StepKind.Qcharcteristics)
                        End If
                        retTxt += checkErrStr(checkErrNum.synchDetail, 0) + Delays(i).getName + checkErrStr(checkErrNum.synchDetail, 1) + "." + vbNewLine
                    End If
            End Select
            ' Choosing among more than one exit needs a selection rule.
            If Delays(i).allExits > 1 And Delays(i).delaySelection Is Nothing Then
                If onScreen Then
                    Return checkErrAnnounce(checkErrNum.exitRule, Delays(i).getName, StepKind.DelayExitRule)
                End If
                retTxt += checkErrStr(checkErrNum.exitRule, 0) + Delays(i).getName + checkErrStr(checkErrNum.exitRule, 1) + "." + vbNewLine
            End If

            If Delays(i).delaySelection IsNot Nothing Then
                ' isRuleFaulty returns extra detail in numS, which is joined to the delay name
                ' after a colon to form the message subject.
                If isRuleFaulty(Delays(i).delaySelection, -1, Sarr, numS, Delays(i)) Then
                    If onScreen Then
                        Return checkErrAnnounce(checkErrNum.badExRule, Delays(i).getName + ":" + numS, StepKind.DelayExitRule)
                    End If
                    retTxt += checkErrStr(checkErrNum.badExRule, 0) + Delays(i).getName + ":" + numS + checkErrStr(checkErrNum.badExRule, 1) + "." + vbNewLine
                End If
            End If

            If Delays(i).delaySelection IsNot Nothing Then
                ' Only one delay in the whole model may use an outSequence exit rule. The count
                ' persists across the delay loop, so the second such delay, in index order, is the
                ' one reported.
                If Delays(i).delaySelection.getRuleKind(FromA) = RuleClass.Rulekind.outSequence Then
                    np = np + 1
                    If np > 1 Then
                        If onScreen Then
                            Return checkErrAnnounce(checkErrNum.moreSeqs, Delays(i).getName, StepKind.DelayReason)
                        End If
                        retTxt += checkErrStr(checkErrNum.moreSeqs, 0) + Delays(i).getName + checkErrStr(checkErrNum.moreSeqs, 1) + "." + vbNewLine
                    End If
                End If
            End If

            ' A delay may be entered from at most one delay that waits for a resource.
            If Delays(i).resourceWaitingEntries > 1 Then
                If onScreen Then
                    Return checkErrAnnounce(checkErrNum.moreResWait, Delays(i).getName, StepKind.DelayReason)
                End If
                retTxt += checkErrStr(checkErrNum.moreResWait, 0) + Delays(i).getName + checkErrStr(checkErrNum.moreResWait, 1) + "." + vbNewLine
            End If

            ' A delay entered from a resource-waiting delay must itself need at least one
            ' resource.
            If Delays(i).NneededResources < 1 And Delays(i).resourceWaitingEntries > 0 Then
                If onScreen Then
                    Return checkErrAnnounce(checkErrNum.NoRecNeeded, Delays(i).getName, StepKind.DelayReason)
                End If
                retTxt += checkErrStr(checkErrNum.NoRecNeeded, 0) + Delays(i).getName + checkErrStr(checkErrNum.NoRecNeeded, 1) + "." + vbNewLine

            End If

            ' An entry rule is required only when there are several entries and all of them are
            ' queue-type entries. A mix of queue and other entries needs none.
            If Delays(i).queueEntries > 1 And _
                Delays(i).queueEntries = Delays(i).allEntries And Delays(i).queueSelection Is Nothing Then
                If onScreen Then
                    Return checkErrAnnounce(checkErrNum.entryRule, Delays(i).getName, StepKind.DelayEntryRule)
                End If
                retTxt += checkErrStr(checkErrNum.entryRule, 0) + Delays(i).getName + checkErrStr(checkErrNum.entryRule, 1) + "." + vbNewLine
            End If

            If Delays(i).queueSelection IsNot Nothing Then
                If isRuleFaulty(Delays(i).queueSelection, -1, Sarr, numS, Delays(i)) Then
                    If onScreen Then
                        Return checkErrAnnounce(checkErrNum.badInRule, Delays(i).getName + ":" + numS, StepKind.DelayEntryRule)
                    End If
                    retTxt += checkErrStr(checkErrNum.badInRule, 0) + Delays(i).getName + ":" + numS + checkErrStr(checkErrNum.badInRule, 1) + "." + vbNewLine
                End If
            End If

            ' At most one Separate task per delay. A single one must have a temporary batch
            ' somewhere upstream, as checked by doesSeparateHasBatch.
            cnt = delayWithHowManySeparate(Delays(i))
            If cnt > 1 Then
                If onScreen Then
                    Return checkErrAnnounce(checkErrNum.bothSeparate, Delays(i).getName, StepKind.AddionalTasks)
                End If
                retTxt += checkErrStr(checkErrNum.bothSeparate, 0) + Delays(i).getName + checkErrStr(checkErrNum.bothSeparate, 1) + "." + vbNewLine

            ElseIf cnt = 1 And Not doesSeparateHasBatch(i) Then
                If Not doesSeparateHasBatch(i) Then
                    If onScreen Then
                        Return checkErrAnnounce(checkErrNum.noBatch, Delays(i).getName, StepKind.DeleyDef)
                    End If
                    retTxt += checkErrStr(checkErrNum.noBatch, 0) + Delays(i).getName + checkErrStr(checkErrNum.noBatch, 1) + "." + vbNewLine
                End If
            End If
            If Not hasRemoveGoodDelays(Delays(i), FromA, toA) Then
                If onScreen Then
                    ' The subject is built to fit the noTargetOK prefix and suffix, for example
                    ' "Delay D4 removes the entity from source P1 to target Q2. However, one or
                    ' both of these are not proper ...".
                    Return checkErrAnnounce(checkErrNum.noTargetOK, Delays(i).getName + " removes the entity from source " + FromA + " to target " + toA, StepKind.AddionalTasks)
                End If
                retTxt += checkErrStr(checkErrNum.noTargetOK, 0) + Delays(i).getName + " removes the entity from source " + FromA + " to target " + toA + checkErrStr(checkErrNum.noTargetOK, 1) + "." + vbNewLine
            End If

            ' check that a process type delay if precedeed by a delay that waits for resource and it is not waiting for a condition/batch/synchronization
            If Delays(i).NneededResources > 0 And Delays(i).getReason = DelayCause.process Then
                If Delays(i).queueEntryDelays IsNot Nothing Then
                    For sepI = 0 To UBound(Delays(i).queueEntryDelays)
                        If Delays(i).queueEntryDelays(sepI).getReason() = DelayCause.batch Or _
                            Delays(i).queueEntryDelays(sepI).getReason() = DelayCause.synchronizing Or _
                            Delays(i).queueEntryDelays(sepI).getReason() = DelayCause.condition Then
                            If onScreen Then
                                Return checkErrAnnounce(checkErrNum.noBatchBefore, Delays(i).getName, StepKind.DelayReason)
                            End If
                            retTxt += checkErrStr(checkErrNum.noBatchBefore, 0) + Delays(i).getName + checkErrStr(checkErrNum.noBatchBefore, 1) + "." + vbNewLine
                        End If
                    Next

                End If
            End If


            ' A delay that waits for a resource must have exactly one exit.
            If Delays(i).isQ4resourceType And Delays(i).allExits <> 1 Then
                If onScreen Then
                    Return checkErrAnnounce(checkErrNum.Q4Rmust1out, Delays(i).getName, StepKind.DelayReason)
                End If
                retTxt += checkErrStr(checkErrNum.Q4Rmust1out, 0) + Delays(i).getName + checkErrStr(checkErrNum.Q4Rmust1out, 1) + "." + vbNewLine
            End If
        Next
        Return StepKind.Epilogue
    End Function
    ''' <summary>
    ''' True when some delay with the batch cause, whose exit condition is temporary, can reach
    ''' delay DseparI in modelAdj, which is indexed from 1.
    ''' </summary>
    Private Function doesSeparateHasBatch(ByVal DseparI As Integer) As Boolean
        Dim j As Integer
        For j = 0 To Ndelays - 1
            ' CShort(True) is -1, with all bits set, and CShort(False) is 0. The bitwise And
            ' therefore yields the reachability value itself for a batch delay and 0 otherwise,
            ' and any nonzero result counts as true.
            If CShort(Delays(j).getReason() = DelayCause.batch) And _
                modelAdj.Reachable(j + 1, DseparI + 1) Then
                If Delays(j).exitCondition IsNot Nothing Then
                    If Delays(j).exitCondition.isTemporary Then Return True

                End If
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Reports symbols still tagged varOrAttr, meaning they are used but not declared as either
    ''' kind. Declared symbols are looked up with the kind their tag selects. Variable entries that
    ''' no longer appear in AllNames are then marked toErase. Apart from the on-screen early return,
    ''' the result is always Epilogue.
    ''' </summary>
    Private Function CheckAttributes(ByVal onScreen As Boolean, ByRef retTxt As String) As StepKind
        'Check that all attributes and variables are well defined
        Dim i As Integer, T1 As AttribClass
        ' AllNames is a two-row table: row 0 holds each symbol's kind tag and row 1 its name. The
        ' loop runs over its columns.
        For i = 0 To UBound(AllNames, 2)
            If AllNames(0, i) = "varOrAttr" Then
                If onScreen Then
                    Return checkErrAnnounce(checkErrNum.VarOrAtt, AllNames(1, i), StepKind.IdentifySymbols)
                End If
                retTxt += checkErrStr(checkErrNum.VarOrAtt, 0) + AllNames(1, i) + checkErrStr(checkErrNum.VarOrAtt, 1) + "." + vbNewLine
            End If
            ' The tag selects the lookup kind. A variable tag uses varKinds.variable, a stochastic
            ' tag uses varKinds.statistic, and an attribute tag uses varKinds.attribute.
            ' Attributes pass False where the other two pass True.
            If AllNames(0, i) = "variable" Or AllNames(0, i) = "attribute" Or AllNames(0, i) = "stochastic" Then
                Dim VA As Boolean
                If AllNames(0, i) = "variable" Then
                    VA = True
                    T1 = Find.attribClassByName(AllNames(1, i), VA, True, varKinds.variable)
                ElseIf AllNames(0, i) = "stochastic" Then
                    VA = True
                    T1 = Find.attribClassByName(AllNames(1, i), VA, True, varKinds.statistic)

                Else : VA = False
                    T1 = Find.attribClassByName(AllNames(1, i), VA, True, varKinds.attribute)
                End If
            End If
        Next
        ' Only entries with VarNotAttrib set are considered. Those whose name is missing from
        ' AllNames are flagged with toErase rather than removed here.
        For i = 0 To Nattributes - 1
            If Attributes(i).VarNotAttrib AndAlso Not isNameInAllNames(Attributes(i).name) Then Attributes(i).toErase = True
        Next
        Return StepKind.Epilogue
    End Function
    ''' <summary>
    ''' Scans every stored expression (entity arrivals, delay rules, tasks, exit conditions,
    ''' durations, resource failure times and variable tables) with hasErasedSymbol. Each hit
    ''' appends a newline followed by a description, so an empty result means nothing refers to an
    ''' erased symbol.
    ''' </summary>
    Private Function ExpressionsWithErased() As String
        ' See comments in AllVars function.
        ' This is for non interactive case.
        ' If the interactive case is executed then a popup window displays all expressions with
        ' erased symbols besides the symbols that do not matter anymore
        Dim S As String = "", i, T, row, col As Integer
        For i = 0 To Nentities - 1
            With Entities(i)
                ' The per-arrival, first-arrival and interarrival expressions are always tested.
                ' The maximum-arrivals expression is tested only when it is non-empty.
                If hasErasedSymbol(.ExEntPerArr.Expression) Then S = S + vbNewLine + "Entites per arrival of " + Entities(i).Name
                If hasErasedSymbol(.ExFirstArr.Expression) Then S = S + vbNewLine + "Time of 1st arrival for " + Entities(i).Name
                If hasErasedSymbol(.ExInterArrival.Expression) Then S = S + vbNewLine + "Interarrival time of " + Entities(i).Name
                If .ExMaxArr.Expression <> "" Then
                    If hasErasedSymbol(.ExMaxArr.Expression) Then S = S + vbNewLine + "Maximum arrivals for " + Entities(i).Name
                End If
            End With
        Next
        For i = 0 To Ndelays - 1
            With Delays(i)
                If .delaySelection IsNot Nothing Then
                    ' Only function-type rules carry an expression, so other rule kinds are not
                    ' scanned.
                    If .delaySelection.getRuleKind(Nothing) = RuleClass.Rulekind.outFunction Then
                        If hasErasedSymbol(.delaySelection.ExRuleText.Expression) Then S = S + vbNewLine + "Rule " + .delaySelection.ExRuleText.Expression + " for " + .getName
                    End If
                End If
                If .queueSelection IsNot Nothing Then
                    If .queueSelection.getRuleKind(Nothing) = RuleClass.Rulekind.inFunction Then
                        If hasErasedSymbol(.queueSelection.ExRuleText.Expression) Then S = S + vbNewLine + "Rule " + .queueSelection.ExRuleText.Expression + " for " + .getName
                    End If
                End If
                If .PreTasks IsNot Nothing Then
                    For T = 0 To UBound(.PreTasks)
                        ' Which task line holds an expression depends on the task kind. Remove
                        ' uses thirdLine, since firstLine and secondLine are delay names. Separate
                        ' has none. Other kinds use firstLine, and Assign also uses secondLine.
                        If .PreTasks(T).getKind = taskKind.Remove Then
                            If hasErasedSymbol(.PreTasks(T).thirdLine) Then S = S + vbNewLine + "Pre-task expression " + .PreTasks(T).thirdLine + " for " + .getName
                        ElseIf .PreTasks(T).getKind <> taskKind.Separate Then
                            If hasErasedSymbol(.PreTasks(T).firstLine) Then S = S + vbNewLine + "Pre-task expression " + .PreTasks(T).firstLine + " for " + .getName
                        End If
                        If .PreTasks(T).getKind = taskKind.Assign Then
                            If hasErasedSymbol(.PreTasks(T).secondLine) Then S = S + vbNewLine + "Pre-task expression " + .PreTasks(T).secondLine + " for " + .getName
                        End If
                    Next
                End If
                If .PostTasks IsNot Nothing Then
                    For T = 0 To UBound(.PostTasks)
                        If .PostTasks(T).getKind = taskKind.Remove Then
                            If hasErasedSymbol(.PostTasks(T).thirdLine) Then S = S + vbNewLine + "Post-task expression " + .PostTasks(T).thirdLine + " for " + .getName
                        ElseIf .PostTasks(T).getKind <> taskKind.Separate Then
                            If hasErasedSymbol(.PostTasks(T).firstLine) Then S = S + vbNewLine + "Post-task expression " + .PostTasks(T).firstLine + " for " + .getName
                        End If
                        If .PostTasks(T).getKind = taskKind.Assign Then
                            If hasErasedSymbol(.PostTasks(T).secondLine) Then S = S + vbNewLine + "Post-task expression " + .PostTasks(T).secondLine + " for " + .getName
                        End If
                    Next
                End If
                If .exitCondition IsNot Nothing Then
                    ' Only condition and batch exit details are scanned here. Synchronizing
                    ' details hold delay names and are checked by wrongExit instead.
                    If .exitCondition.exitDetailKind = exitDetailKinds.condition Or _
                        .exitCondition.exitDetailKind = exitDetailKinds.batch Then
                        If .exitCondition.ExText IsNot Nothing AndAlso hasErasedSymbol(.exitCondition.ExText.Expression) Then S = S + vbNewLine + "Condtion or batch size in " + .exitCondition.ExText.Expression + " of " + .getName
                    End If
                End If
            End With
        Next
        For i = 0 To Ndelays - 1
            If hasErasedSymbol(Delays(i).ExDuration.Expression) Then S = S + vbNewLine + "Duration of " + Delays(i).getName
        Next
        ' As in isModelOK, resource 0 is skipped, and failure times are scanned only for resources
        ' that can fail.
        For i = 1 To Nresources - 1
            If Resources(i).canFail Then
                If Resources(i).ExFailDownTime IsNot Nothing AndAlso hasErasedSymbol(Resources(i).ExFailDownTime.Expression) Then S = S + vbNewLine + "Downtime of resource " + Resources(i).Name
                If Resources(i).ExFailUpTime IsNot Nothing AndAlso hasErasedSymbol(Resources(i).ExFailUpTime.Expression) Then S = S + vbNewLine + "Uptime (in time or usage count) of resource " + Resources(i).Name
            End If
        Next

        For i = 0 To Nattributes - 1
            With Attributes(i)
                ' Only variables that are not time functions have a table of expressions. Every
                ' cell from (0,0) to (maxRowN, maxColN) is tested, and each hit is reported as
                ' column then row.
                If .VarNotAttrib And Not .isTimeFunction Then
                    If .Ex IsNot Nothing Then
                        For col = 0 To .maxColN
                            For row = 0 To .maxRowN
                                If hasErasedSymbol(.Ex(row, col).Expression) Then S = S + vbNewLine + "Expression " + CStr(col) + " " + CStr(row) + " of " + .name
                            Next row
                        Next col
                    End If
                End If
            End With
        Next
        If Len(S) > 1 Then S = Mid(S, 1)
        ' isModelOK treats any non-empty return as a failure to report.
        Return S

    End Function
End Module
