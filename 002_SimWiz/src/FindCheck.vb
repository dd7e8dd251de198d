Option Strict Off
Option Explicit On
Module FindCheck
    Public Function canProcessIt(ByVal toProcess As Globals.canProcessKinds) As Boolean
        Dim t(3) As Boolean
        Dim i, nProcesses, nConvAndTrns As Integer

        nProcesses = 0
        nConvAndTrns = 0

        For i = 0 To 3
            t(i) = True
        Next i

        For i = 0 To Ndelays - 1
            If Delays(i).getReason = DelayClass.DelayCause.process Then
                nProcesses = nProcesses + 1
            ElseIf Delays(i).getReason = DelayClass.DelayCause.conveyor Or Delays(i).getReason = DelayClass.DelayCause.transporter Then
                nConvAndTrns = nConvAndTrns + 1
            End If
        Next i

        ' Past the size limit (more than 14 delays, more than 4 processes, or any conveyor or
        ' transporter), features are granted by edition letter. Any letter but "0" gets 0 and 1,
        ' any letter but "0" and "M" adds 2, and only "F" gets 3. Below the limit all four are
        ' allowed.
        If Ndelays > 14 Or nProcesses > 4 Or nConvAndTrns > 0 Then
            For i = 0 To 3
                t(i) = False
            Next i
            If VersionLetter <> "0" Then t(0) = True : t(1) = True
            If VersionLetter <> "0" And VersionLetter <> "M" Then t(2) = True
            If VersionLetter = "F" Then t(3) = True
        End If

        ' toProcess must be 0 to 3, or the array lookup throws.
        Return t(toProcess)
    End Function

    Public Function isNameInAllNames(ByVal N As String) As Boolean
        'returns TRUE if N is in table all names
        Dim i As Integer

        If AllNames Is Nothing Then Return False
        N = Trim(N)
        For i = 0 To UBound(AllNames, 2)
            ' Only row 1 of AllNames is compared, after trimming both sides.
            If N = Trim(AllNames(1, i)) Then Return True
        Next i
        Return False
    End Function

    Private Function varsInTask(ByVal T As TaskClass, ByVal reportError As Boolean) As Integer
        'returns the numbers of hidden variables in a task
        Dim i As Integer
        Dim dum1 As String

        varsInTask = 0
        Select Case T.getKind
            Case TaskClass.taskKind.Assign
                varsInTask = varsInTask + NofOKvars(T.firstLine, True, reportError) 'looking for the wanted variable & also for the three top level variables
                varsInTask = varsInTask + NofOKvars(T.secondLine, True, reportError)
            Case TaskClass.taskKind.Free
                varsInTask = varsInTask + NofOKvars(T.firstLine, True, reportError)
            Case TaskClass.taskKind.Read
                varsInTask = varsInTask + NofOKvars(T.firstLine, True, reportError)
                ' A new name in the second line adds one variable of the kind tied to the task.
                If isNewNameOK(T.secondLine, varKinds.inFile, dum1, True, False) Then varsInTask = varsInTask + 1
            Case TaskClass.taskKind.Record
                varsInTask = varsInTask + NofOKvars(T.firstLine, True, reportError)
                If isNewNameOK(T.secondLine, varKinds.statistic, dum1, True, False) Then varsInTask = varsInTask + 1
            Case TaskClass.taskKind.Count
                varsInTask = varsInTask + NofOKvars(T.firstLine, True, reportError)
                If isNewNameOK(T.secondLine, varKinds.sumCount, dum1, True, False) Then varsInTask = varsInTask + 1
            Case TaskClass.taskKind.Remove
                If isNewNameOK(T.firstLine, varKinds.delay, dum1, True, False) Then varsInTask = varsInTask + 1
                If isNewNameOK(T.secondLine, varKinds.delay, dum1, True, False) Then varsInTask = varsInTask + 1
                varsInTask = varsInTask + NofOKvars(T.thirdLine, True, reportError)
            Case TaskClass.taskKind.Write
                varsInTask = varsInTask + NofOKvars(T.firstLine, True, reportError)
                If isNewNameOK(T.secondLine, varKinds.outFile, dum1, True, False) Then varsInTask = varsInTask + 1
        End Select
    End Function

    Public Function AllVars(ByVal reportError As Boolean) As Integer
        'returns the numbers of hidden variables
        Dim i, j, k, l, n As Integer
        Dim s As String

        n = 0

        For i = 0 To Nentities - 1 'looking on entities' batch numbre, first arrival and arrival time 
            If Entities(i).ExEntPerArr IsNot Nothing Then n = n + NofOKvars(Entities(i).ExEntPerArr.Expression, True, reportError)
            If Entities(i).ExFirstArr IsNot Nothing Then n = n + NofOKvars(Entities(i).ExFirstArr.Expression, True, reportError)
            ' Interarrival time counts only for internally generated entities that have no
            ' schedule.
            If Entities(i).innerGener And Entities(i).Scedule Is Nothing Then
                If Entities(i).ExInterArrival IsNot Nothing Then n = n + NofOKvars(Entities(i).ExInterArrival.Expression, True, reportError)
            End If
            If Entities(i).ExMaxArr IsNot Nothing Then n = n + NofOKvars(Entities(i).ExMaxArr.Expression, True, reportError)
        Next i

        For i = 0 To Ndelays - 1 'delays' pretasks and postasks, condition in case of condition, queueSelect, delaySelect, Duration if not from file 
            If Delays(i).delaySelection IsNot Nothing Then
                ' Delay selection counts only for function out-rules, and queue selection only for
                ' function in-rules.
                If Delays(i).delaySelection.getRuleKind(s) = RuleClass.Rulekind.outFunction Then
                    If Delays(i).delaySelection.ExRuleText IsNot Nothing Then n = n + NofOKvars(Delays(i).delaySelection.ExRuleText.Expression, True, reportError)
                End If
            End If
            If Delays(i).queueSelection IsNot Nothing Then
                If Delays(i).queueSelection.getRuleKind(s) = RuleClass.Rulekind.inFunction Then
                    If Delays(i).queueSelection.ExRuleText IsNot Nothing Then n = n + NofOKvars(Delays(i).queueSelection.ExRuleText.Expression, True, reportError)
                End If
            End If
            If Delays(i).getReason = DelayClass.DelayCause.condition And Not Delays(i).exitCondition Is Nothing Then
                If Delays(i).exitCondition.ExText IsNot Nothing Then n = n + NofOKvars(Delays(i).exitCondition.ExText.Expression, True, reportError)
            End If
            If Delays(i).PreTasks IsNot Nothing Then 'looking in entering tasks
                For j = 0 To UBound(Delays(i).PreTasks)
                    n = n + varsInTask(Delays(i).PreTasks(j), reportError)
                Next j
            End If
            If Delays(i).PostTasks IsNot Nothing Then 'looking in leaving tasks
                For j = 0 To UBound(Delays(i).PostTasks)
                    n = n + varsInTask(Delays(i).PostTasks(j), reportError)
                Next j
            End If
        Next i

        For i = 0 To Ndelays - 1
            If Delays(i).durationFromFile = False Then 'looking of duration
                If Delays(i).ExDuration IsNot Nothing Then n = n + NofOKvars(Delays(i).ExDuration.Expression, True, reportError)
            End If
        Next i

        ' Resource 0 is skipped, and failure times count only for resources that can fail.
        For i = 1 To Nresources - 1 'looking in Resources' Failures
            If Resources(i).canFail Then
                If Resources(i).ExFailDownTime IsNot Nothing Then n = n + NofOKvars(Resources(i).ExFailDownTime.Expression, True, reportError)
                If Resources(i).ExFailUpTime IsNot Nothing Then n = n + NofOKvars(Resources(i).ExFailUpTime.Expression, True, reportError)
            End If
        Next i

        For i = 0 To Nattributes - 1
            ' Table cells are read as Ex(row, column) up to both maxima inclusive; time-function
            ' tables are left out.
            If Attributes(i).VarNotAttrib And Attributes(i).Ex IsNot Nothing And Not Attributes(i).isTimeFunction Then
                For k = 0 To Attributes(i).maxColN
                    For j = 0 To Attributes(i).maxRowN
                        If Attributes(i).Ex(j, k) IsNot Nothing Then n = n + NofOKvars(Attributes(i).Ex(j, k).Expression, True, reportError)
                    Next j
                Next k
            End If
        Next i

        Return n
    End Function

    Public Function make1array(ByVal P() As String) As String()
        'P may be nothing
        'if P contains comma, the function return an array that contains each of the parts as a separate elements
        Dim parts(), subParts() As String
        Dim i, n As Integer

        n = 0

        ' A missing list becomes the single element "?". An empty array returns Nothing, since the
        ' loop never runs.
        If P Is Nothing Then
            ReDim parts(0)
            parts(0) = "?"
            make1array = parts
            Exit Function
        End If

        ' Example: ("1","2,3") becomes ("1","2","3").
        For i = 0 To UBound(P)
            If InStr(P(i), ",") > 0 Then
                brakeToSubs(P(i), ",", subParts)
                If n = 0 Then
                    parts = subParts
                Else
                    parts = ConCat2arrays(parts, subParts)
                End If
                ' n is the next free slot; after concatenation it is recomputed from the merged
                ' length.
                n = UBound(parts) + 1
            Else
                If n = 0 Then
                    ReDim parts(n)
                Else
                    ReDim Preserve parts(n)
                End If
                parts(n) = P(i)
                n = n + 1
            End If
        Next i
        make1array = parts
    End Function

    Public Sub brakeToSubsWithBrackets(ByVal S As String, ByRef Parts() As String)
        'in the string S, strings between "(" and "," or ")" are extracted as separate strings and put in array Parts.
        'if also comma in between, they are again extracted as separate strings and put in array Parts.
        'examples: text: For item1 If(Stage9,(8,7,0)) by PORTION ==> Parts: ( "8","7")
        '          text: For item1 And(Stage9,8,7,0) by 0.3,0.7 ==> Parts: ("Stage9","8","7","0")

        Dim ref1, k As Integer
        Dim A() As String
        Dim startSearchFr As Integer = 1

        k = 0

        If S Is Nothing Then
            Parts = Nothing
            Exit Sub
        End If

        ref1 = InStr(startSearchFr, S, "(")
        ' Text inside brackets is kept as one element, commas included, and text outside brackets
        ' is split at commas. The character just before "(" and the one just after ")" are dropped
        ' as separators. Example: 1,(2,3),4 gives three elements: 1, "2,3" and 4.
        Do While ref1 > 0 Or startSearchFr <= Len(S)
            If ref1 = 0 And startSearchFr <= Len(S) Then
                brakeToSubs(Mid(S, startSearchFr), ",", A)
                If k = 0 Then
                    Parts = A
                    Exit Sub
                Else
                    Parts = ConCat2arrays(Parts, A)
                    Exit Sub
                End If
            End If
            If ref1 > startSearchFr + 1 Then
                ' The length stops one short of "(", so the separator right before it is not kept.
                brakeToSubs(Mid(S, startSearchFr, ref1 - (startSearchFr + 1)), ",", A)
                If k = 0 Then
                    Parts = A
                Else
                    Parts = ConCat2arrays(Parts, A)
                End If
                k = UBound(Parts) + 1
                startSearchFr = ref1
            ElseIf ref1 > 0 Then
                Dim ref2 As Integer
                ref2 = InStr(ref1, S, ")")
                ' With no closing ")", everything after "(" becomes the last element.
                If ref2 = 0 And ref1 < Len(S) Then
                    ReDim Preserve Parts(k)
                    Parts(k) = Mid(S, ref1 + 1)
                    Exit Sub
                Else
                    If k = 0 Then
                        ReDim Parts(0)
                    Else
                        ReDim Preserve Parts(k)
                    End If
                    Parts(k) = Mid(S, ref1 + 1, ref2 - (ref1 + 1))
                    k = k + 1
                    ' The +2 steps over ")" and the comma that follows it.
                    startSearchFr = ref2 + 2
                    ref1 = InStr(startSearchFr, S, "(")
                End If
            End If
        Loop
    End Sub

    Public Function isIfOK(ByVal IfFunction As String, ByRef ConditionParts() As String, ByRef Indexes() As Integer, ByRef ErrStr As String) As Boolean
        'IfFunction is a string that contains If statements
        'if function is correct returns to ConditionParts each of the the If conditions, and to integer argument R index of first if at the top refer to delay e R ane R-1 if 0 refers to last
        Dim i, Nifs, X, x1 As Integer
        Dim isEach() As Boolean
        Dim tmpStr As String
        Dim rr, tt As Integer
        Dim at() As Integer

        Nifs = 0
        IfFunction = Trim(IfFunction)
        ErrStr = ""

        X = 0
        Do
            ' Every "If" substring is counted, so a name containing "If" also raises Nifs.
            X = InStr(X + 1, IfFunction, "If")
            If X > 0 Then Nifs = Nifs + 1
        Loop While X > 0

        If Nifs = 0 Then
            ErrStr = ifErrStr(ifErrStrKind.pre) & IfFunction & ifErrStr(ifErrStrKind.nifsErr)
            Return False
        End If

        ReDim at(Nifs - 1)
        ReDim ConditionParts(Nifs - 1)
        ' There is one index more than there are conditions; the extra last slot holds the number
        ' after the final comma.
        ReDim Indexes(Nifs)
        X = 0
        For i = 0 To Nifs - 1
            at(i) = InStr(X + 1, IfFunction, "If")
            X = at(i)
        Next i
        X = InStrRev(IfFunction, ",")

        tmpStr = PickSubText(IfFunction, X, ",", ")", NotFoundResponse.ReturnEmpty, "", tt, False)
        If IsNumeric(tmpStr) Then
            Indexes(Nifs) = CInt(tmpStr)

            ' Conditions are found by walking commas from right to left, so the expected form is
            ' If(c1,i1,If(c2,i2,iLast)). A condition that itself holds a comma is cut at that
            ' comma. Example: If(a,1,If(b,2,3)) gives conditions a and b and indexes 1, 2 and 3.
            For i = Nifs - 1 To 0 Step -1
                rr = InStr(at(i), IfFunction, "(") + 1
                x1 = InStrRev(IfFunction, ",", X - 1) - 1
                ' rr is 1 when the If has no "(", so rr < 2 catches a missing bracket.
                If x1 < rr Or rr < 2 Then
                    ErrStr = ifErrStr(ifErrStrKind.pre) & IfFunction & ifErrStr(ifErrStrKind.noCondErr)
                    Return False
                End If
                ConditionParts(i) = Mid(IfFunction, rr, (x1 + 1) - rr)

                tmpStr = PickSubText(IfFunction, x1 + 2, "", ",", NotFoundResponse.ReturnEmpty, "", tt, False)
                If Not IsNumeric(tmpStr) Then
                    ErrStr = ifErrStr(ifErrStrKind.pre) & IfFunction & ifErrStr(ifErrStrKind.noNumErr)
                    Return False
                End If
                Indexes(i) = CInt(tmpStr)
                X = InStrRev(IfFunction, ",", at(i))
            Next i

            ReDim isEach(Nifs)
            For i = 0 To Nifs
                isEach(i) = False
            Next i

            ' The indexes must form a permutation of 1..Nifs+1: each one in range and none
            ' repeated.
            For i = 0 To Nifs
                If Indexes(i) < 1 Or Indexes(i) > Nifs + 1 Then
                    ErrStr = ifErrStr(ifErrStrKind.pre) & IfFunction & ifErrStr(ifErrStrKind.badRange)
                    Return False
                ElseIf isEach(Indexes(i) - 1) Then
                    ErrStr = "In condition " & IfFunction & " same delay is referred by different arguments"
                    Return False
                Else
                    isEach(Indexes(i) - 1) = True
                End If
            Next i
            Return True
        Else
            ErrStr = ifErrStr(ifErrStrKind.pre) & IfFunction & ifErrStr(ifErrStrKind.noNumErr)
            Return False
        End If
    End Function

    Public Function isIfFaulty(ByVal IfFunction As String, ByRef ConditionParts() As String, ByRef Indexes() As Integer) As Boolean
        'IfFunction is a string that contains If statements, if function is correct returns to ConditionParts
        'each of the the If conditions, and to integer argument R index of first if at the top refer to delay e R ane R-1 if 0 refers to last
        Dim i, Nifs, X, x1 As Integer
        Dim einit As Boolean
        Dim isEach() As Boolean
        Dim A As String
        Dim fs, isFaulty As Boolean
        Dim rr, tt As Integer

        x1 = 1
        Nifs = 0
        fs = False
        ' isFaulty stays True on every early exit, so any message-box path reports a fault; only the end
        ' returns False.
        isFaulty = True

        ' The scan runs left to right. When no further "If(" is found, the remaining number up to
        ' ")" is the closing index and ends the loop.
        While fs = False And x1 < Len(IfFunction)
            A = PickSubText(IfFunction, x1, "If(", ",", NotFoundResponse.ReturnEmpty, "", tt, False)
            If A = "" Then
                A = PickSubText(IfFunction, x1, "", ")", NotFoundResponse.ReturnEmpty, "", tt, False)
                If IsNumeric(A) Then
                    ReDim Preserve Indexes(Nifs)
                    ' Unlike isIfOK, indexes here are zero-based, and Fix drops any fraction, so
                    ' "2.7" becomes 1.
                    Indexes(Nifs) = CInt(Fix(A)) - 1
                    Nifs = Nifs + 1
                    fs = True
                    Exit While
                Else
                    MsgBoxTexts.OnePartMsg(MsgBoxTexts.OnePartTypes.If23)
                    Return isFaulty
                End If
            End If
            If Nifs = 0 Then
                ReDim ConditionParts(0)
                ReDim Indexes(0)
            Else
                ReDim Preserve ConditionParts(Nifs)
                ReDim Preserve Indexes(Nifs)
            End If
            ConditionParts(Nifs) = A
            x1 = tt + 1                                 'beginning passing else
            A = PickSubText(IfFunction, x1, "", ",", NotFoundResponse.ReturnEmpty, "", tt, False)
            If A = "" Then
                MsgBoxTexts.OnePartMsg(MsgBoxTexts.OnePartTypes.IfHave)
                Return isFaulty
            End If
            If Not IsNumeric(A) Then
                MsgBoxTexts.OnePartMsg(MsgBoxTexts.OnePartTypes.If23)
                Return isFaulty
            End If
            Indexes(Nifs) = CInt(Fix(A)) - 1
            x1 = tt + 1
            Nifs = Nifs + 1
            If x1 >= Len(IfFunction) Then
                MsgBoxTexts.OnePartMsg(MsgBoxTexts.OnePartTypes.IfEnd)
                Return isFaulty
            End If
        End While

        ReDim isEach(Nifs - 1)
        For i = 0 To Nifs - 1
            isEach(i) = False
        Next i
        ' Nifs here counts the closing index too, so the indexes must be a permutation of
        ' 0..Nifs-1.
        For i = 0 To Nifs - 1
            If Indexes(i) < 0 Or Indexes(i) > Nifs - 1 Then
                MsgBoxTexts.twoPartsMsg(MsgBoxTexts.twoPartsKind.InErrIf1N, CStr(Nifs), MsgBoxTexts.MsgBoxHeadTypes.IfErr)
                Return isFaulty
            ElseIf isEach(Indexes(i)) Then
                MsgBoxTexts.OnePartMsg(MsgBoxTexts.OnePartTypes.IfDifferent)
                Return isFaulty
            Else
                isEach(Indexes(i)) = True
            End If
        Next i
        isFaulty = False
        Return isFaulty
    End Function

    Private Enum ListWBkind
        WBnoNum
        WBoutR
        WBnoN
        WBOK
    End Enum

    Private Function checkListWithBrackets(ByVal sp() As String, ByVal found() As Boolean, ByVal N As Integer, Optional ByVal ZeroIndexOK As Boolean = False) As ListWBkind
        'checking that the elements of a list of numbers between "," and or brackets are integers, positive if not zero,
        'and smaller than N. sp contains the list, if N<0 there is no reference to it.
        'returning WBnoNum if one of the elements in the list is not numeric;
        '          WBoutR if one element is < 1 or > N
        '          WBOK if every thing ok
        'found(i)=TRUE for every index which appear in the list

        Dim i, k As Integer
        Dim y As Single
        Dim sp1() As String

        ' make1array first splits bracket groups such as "2,3" into separate numbers.
        sp1 = make1array(sp)

        For i = 0 To UBound(sp1)
            If Not IsNumeric(sp1(i)) Then Return ListWBkind.WBnoNum
            y = CSng(sp1(i))
            ' Int rounds downward, so "2.9" counts as 2 and "-0.5" as -1.
            k = CInt(Int(y))
            If ZeroIndexOK Then
                If k < 0 Or k > N Then Return ListWBkind.WBoutR
            Else
                If (k < 1 Or k > N) Then Return ListWBkind.WBoutR
                ' found is passed ByVal, but the array itself is shared, so the caller's flags are
                ' set. Only 1-based lists mark it; with ZeroIndexOK, 0 is accepted and nothing is
                ' marked.
                found(k - 1) = True
            End If
        Next i
        Return ListWBkind.WBOK
    End Function

    Public Function isRuleFaulty(ByVal R As RuleClass, ByVal forEntN As Integer, ByRef sp() As String, ByRef ErrStr As String, Optional ByVal fromD As DelayClass = Nothing) As Boolean
        'checking that a rule is legal and topological order is raw,
        'string in sp are changed as written in rule's string
        'if rule is Out rule number of elements has to be identical to number of entities, if in rule number of elements has to be
        'identical to number of queue entries. In Sequence rule checking all elements in every Out sequence of entity
        'When associated Delay is given, checking of sequence rule is done by checking the entity number of the sequence of that delay for all entities

        Dim Calcsum As Single = 0
        Dim i, j, k, Nsp, x As Integer
        Dim sp2() As String
        Dim ruleName As String
        Dim x1, y As Single
        Dim b() As Boolean
        Dim zeroIndexOK As Boolean = False
        Dim at() As Integer

        ErrStr = ""

        ' The expected element count depends on the rule: queue entries for entry rules, entities
        ' for outEntity, and otherwise all exits of the owner delay.
        If R.isEntryRule Then
            Nsp = R.ownerDelay.queueEntries
        ElseIf R.getRuleKind(ruleName) = RuleClass.Rulekind.outEntity Then
            Nsp = Nentities
        Else
            Nsp = R.ownerDelay.allExits
        End If

        ReDim b(Nsp - 1)
        For i = 0 To Nsp - 1
            b(i) = False
        Next i

        Select Case R.getRuleKind(ruleName)
            Case RuleClass.Rulekind.inFunction, RuleClass.Rulekind.outFunction
                ' A fault is reported only when isIfOK leaves a message. sp is not filled for
                ' function rules.
                If Not isIfOK(R.ExRuleText.Expression, sp2, at, ErrStr) Then
                    If ErrStr <> "" Then Return True
                End If
            Case RuleClass.Rulekind.inOrder
                brakeToSubs(R.ExRuleText.Expression, ",", sp)
                If UBound(sp) <> Nsp - 1 Then GoTo DiffNelements
                For i = 0 To Nsp - 1
                    If Not IsNumeric(sp(i)) Then GoTo NotNumeric
                    y = CSng(sp(i))
                    k = CInt(Int(y))
                    ' An inOrder list must be a permutation of 1..Nsp; k is kept so the repeated
                    ' index can be named in the message.
                    If k < 1 Or k > Nsp Then GoTo OutOfRange
                    If b(k - 1) = True Then
                        GoTo Already
                    Else
                        b(k - 1) = True
                    End If
                Next i
            Case RuleClass.Rulekind.inRandom
                brakeToSubs(R.ExRuleText.Expression, ",", sp)
                If UBound(sp) <> Nsp - 1 Then GoTo DiffNelements
                For i = 0 To Nsp - 1
                    If Not IsNumeric(sp(i)) Then GoTo NotNumeric
                    x1 = CSng(sp(i))
                    If x1 < 0 Or x1 > 1 Then GoTo Not01
                    Calcsum = Calcsum + x1
                Next i
                ' The allowed slack grows with the list: for 3 elements the sum must lie between
                ' 0.97 and 1.03.
                If Calcsum < 1 - 0.01 * Nsp Or Calcsum > 1 + 0.01 * Nsp Then GoTo Sumisnot1
                'Delay's bound IN Rule (inOrder and inRandom)
            Case RuleClass.Rulekind.outEntity
                brakeToSubsWithBrackets(R.ExRuleText.Expression, sp)
                zeroIndexOK = True
                ' There must be one entry per entity, and zero is allowed here through zeroIndexOK.
                If UBound(sp) <> Nentities - 1 Then GoTo NoRef
                Select Case checkListWithBrackets(sp, b, Nsp, zeroIndexOK)
                    Case ListWBkind.WBnoN
                        GoTo DiffNelements
                    Case ListWBkind.WBnoNum
                        GoTo NotNumeric
                    Case ListWBkind.WBoutR
                        GoTo OutOfRange
                End Select
            Case RuleClass.Rulekind.outRandom
                brakeToSubs(R.ExRuleText.Expression, ",", sp)
                If UBound(sp) <> Nsp - 1 Then GoTo DiffNelements
                For i = 0 To Nsp - 1
                    If Not IsNumeric(sp(i)) Then GoTo NotNumeric
                    x1 = CSng(sp(i))
                    If x1 < 0 Or x1 > 1 Then GoTo Not01
                    Calcsum = Calcsum + x1
                Next i
                If Calcsum < 1 - 0.01 * Nsp Or Calcsum > 1 + 0.01 * Nsp Then GoTo Sumisnot1
            Case RuleClass.Rulekind.outSequence
                ' A valid entity number checks only that entity's sequence. Otherwise, while
                ' creating the file, every entity's sequence is checked and the first bad one ends
                ' the check.
                If forEntN >= 0 And forEntN < Nentities Then
                    'looking at sequence related to the specific entity when in sub D menu
                    brakeToSubsWithBrackets(Entities(forEntN).Sequence, sp)
                    If sp Is Nothing Then GoTo NoSequence
                    Select Case checkListWithBrackets(sp, b, Nsp)
                        Case ListWBkind.WBnoN
                            GoTo DiffNelements
                        Case ListWBkind.WBnoNum
                            GoTo NotNumeric
                        Case ListWBkind.WBoutR
                            GoTo OutOfRange
                    End Select
                Else
                    'in create file, therefore checking every sequence of each entity
                    For i = 0 To Nentities - 1
                        brakeToSubsWithBrackets(Entities(i).Sequence, sp)
                        If sp Is Nothing Then GoTo NoSequence
                        Select Case checkListWithBrackets(sp, b, Nsp)
                            Case ListWBkind.WBnoN
                                GoTo DiffNelements
                            Case ListWBkind.WBnoNum
                                GoTo NotNumeric
                            Case ListWBkind.WBoutR
                                GoTo OutOfRange
                        End Select
                    Next i
                End If
        End Select
        Return False
' The labels below are reached only by GoTo; each sets ErrStr and reports a fault.
DiffNelements:
        ErrStr = ruleErrStr(ruleErrKind.noN, 0) & R.ExRuleText.Expression & ruleErrStr(ruleErrKind.noN, 1) & CStr(Nsp)
        Return True
NotNumeric:
        ErrStr = ruleErrStr(ruleErrKind.noNum, 0) & R.ExRuleText.Expression & ruleErrStr(ruleErrKind.noNum, 1)
        Return True
OutOfRange:
        ErrStr = ruleErrStr(ruleErrKind.outR, 0) & R.ExRuleText.Expression & ruleErrStr(ruleErrKind.outR, 1) & CStr(Nsp)
        Return True
Already:
        ErrStr = ruleErrStr(ruleErrKind.is2, 0) & CStr(k) & ruleErrStr(ruleErrKind.is2, 1) & R.ExRuleText.Expression
        Return True
Not01:
        ErrStr = ruleErrStr(ruleErrKind.noPr, 0) & R.ExRuleText.Expression & ruleErrStr(ruleErrKind.noPr, 1)
        Return True
Sumisnot1:
        ErrStr = ruleErrStr(ruleErrKind.no1, 0) & R.ExRuleText.Expression
        Return True
NoSequence:
        ErrStr = ruleErrStr(ruleErrKind.spNoth, 0)
        Return True
NoRef:
        ErrStr = ruleErrStr(ruleErrKind.noEntN, 0) & R.ExRuleText.Expression
        Return True
    End Function

    Public Sub checkProcessesResources(ByRef numProcesses As Integer, ByRef numResources As Integer)
        'checking number of processes and number of needed resources in all existing processes
        Dim i As Integer
        numProcesses = 0
        numResources = 0
        For i = 0 To Ndelays - 1
            If Delays(i).getReason = DelayClass.DelayCause.process Then
                numProcesses = numProcesses + 1
                ' Zero or negative resource counts add nothing.
                If Delays(i).NneededResources > 0 Then numResources = numResources + Delays(i).NneededResources
            End If
        Next i
    End Sub

    Public Function areAllExitDealysQtypesWhenShouldBe(ByVal D As DelayClass, ByVal R As RuleClass.Rulekind) As Boolean
        'R may be RuleClass.Rulekind.outLargestQ or RuleClass.Rulekind.outSmallestQ . If not multitask True is returned
        If D.allExits < 2 Then Return True
        If R <> RuleClass.Rulekind.outLargestQ And R <> RuleClass.Rulekind.outSmallestQ Then Return True
        If D.allExits = D.queueExits Then Return True
        Return False
    End Function

End Module
