''' <summary>
''' Checks a simulation model held in shared global tables (Delays, Entities, Resources, Attributes
''' and their counts) before it runs, and keeps those tables consistent when a delay, resource or
''' entity is erased. Each public check takes onScreen and retTxt. On screen it returns at the first
''' problem through checkErrAnnounce, with the step kind the user should revisit. Offline it appends
''' a message to retTxt, keeps going and returns Epilogue at the end. areAllFormulasOK parses every
''' formula, records the deepest evaluation stack in StackSize, and hands failures to SyntaxErrRet,
''' which draws a caret under the bad spot. The upon...Erase routines and eraseItemsReferring2 strip
''' references to a removed item, so later checks do not meet dangling names or objects.
''' </summary>
Module CheckModel2

    ''' <summary>
    ''' Set by badSyntaxInTask when an assignment's left-hand name is not a known attribute. It is
    ''' reset at the start of every call and read by areAllFormulasOK straight after each call, so
    ''' its value only describes the last task checked.
    ''' </summary>
    Private LHSsAisNoOK As Boolean

    '********************************************************************************************
    Function areArrayIndecesOK(ByVal array As String, ByRef VarName As String, ByRef Index1 As String, ByRef Index2 As String, ByRef errStr As String) As Boolean
        array = Trim(array) ' to erase leading and trailing spaces and tabs
        If array = "" Then
            errStr = nameErrorStr(nameErrorKinds.quantityOrLHSmissing)
            Return False
        End If
        Dim nextIndex As Integer 'the index of the next comma after the opening bracket: on input it muct be  the 1st or 2nd argument. 
        Dim isLast As Boolean, Lena As Object

        ' Both indices are cleared first, so a caller sees empty strings for any index the text
        ' does not have, including on the plain-name path and on every failure path.
        Index1 = "" : Index2 = ""
        Lena = Len(array)
        Dim LeftP As Integer = InStr(array, "(")
        ' Without a bracket the whole text must be a legal name, and it is returned as VarName
        ' with no indices, so "X" gives VarName "X".
        If LeftP = 0 Then 'There is ano LeftP at all
            If Not isLegalName(array, True, False, errStr) Then Return False
            VarName = array
            Return True
        End If
        ' The name is everything before the first "(". Indices are then read between that bracket
        ' and the final character, which is assumed to be the closing bracket and is never itself
        ' examined.
        VarName = Mid(array, 1, LeftP - 1)
        If Not isLegalName(VarName, True, False, errStr) Then Return False

        ' nextComma is asked for the first comma after the bracket; a result of -1 with isLast set
        ' is taken to mean a single index.
        nextIndex = nextComma(array, LeftP + 1, isLast, True)
        If nextIndex = -1 And isLast Then ' means we have exactly one argument between LeftP and RightP
            ' Length Lena-1-LeftP drops the closing character: for "A(3)" LeftP is 2 and Lena is
            ' 4, so Mid takes 1 character from position 3, giving Index1 "3".
            Index1 = Mid(array, LeftP + 1, Lena - 1 - LeftP)
            Return True
        End If

        ' the index of the 2nd comma after next. On input it must be 2nd or 3rd argument
        Dim nextIndex2 As Integer

        ' -1 without isLast means no usable comma was found, so the text is rejected.
        If nextIndex = -1 Then  'here the entire argument is writen between LeftP and comma
            Return False
        End If

        ' The search resumes after the first comma, and isLast must now be set, so text with a
        ' third index fails on the next line.
        nextIndex2 = nextComma(array, nextIndex + 1, isLast, True)
        If Not isLast Then Return False
        ' For "M(1,2)" LeftP is 2 and the comma is at 4. Index1 is Mid from 3 of length 1 ("1"),
        ' and Index2 is Mid from 5 of length 6-1-4 = 1 ("2").
        Index1 = Mid(array, LeftP + 1, nextIndex - (LeftP + 1))
        Index2 = Mid(array, nextIndex + 1, Lena - 1 - nextIndex)

        Return True
    End Function


    '****************************************************************************************************
    ' must guarantee that each delay must have a resource waiting queue before any resouce is released
    ' hence in a delayChart or in additinal tasks (in this delay or in any other) in which a separate task for 
    ' this delay is the first task to occur that delay must wait 
    ' otherwise the program may execute the removal before the delay have taken place

    Private Function areReseourceWaitsD(ByVal D As DelayClass) As Boolean
        ' Fewer than two entry routes, or none that waits for a resource, needs no further
        ' agreement.
        If D.allEntries < 2 Then Return True
        If D.resourceWaitingEntries = 0 Then Return True
        ' A mix is rejected, so allEntries 3 with resourceWaitingEntries 2 returns False. The
        ' entry delays are compared only when every entry waits for resources.
        If D.resourceWaitingEntries < D.allEntries Then Return False
        Dim i As Integer
        ' Every entry delay must share the cause of the first one; any other cause in
        ' queueEntryDelays fails the check.
        Dim D1 As DelayClass = D.queueEntryDelays(0)
        Dim reason1 As DelayClass.DelayCause = D1.getReason
        For i = 1 To UBound(D.queueEntryDelays)
            If D.queueEntryDelays(i).getReason <> reason1 Then Return False
        Next i
        Return True

    End Function

    '***************************************************************************************************************************
    Function ResourceWaitingCheck(ByVal onScreen As Boolean, ByRef retTxt As String) _
   As GlobalStepping.StepKind
        Dim d As DelayClass
        Dim i As Integer

        ' An entity's first delay may not be a process delay that seizes resources; such a delay
        ' is reported under the delay definition step.
        For i = 0 To Nentities - 1
            d = Entities(i).firstDelay
            If d.getReason = DelayClass.DelayCause.process Then
                If d.NneededResources > 0 Then
                    If onScreen Then
                        ' On screen the first problem ends the check and returns the step to
                        ' revisit; offline the message is appended and the scan continues.
                        Return checkErrAnnounce(checkErrNum.Eentry2Proc, d.getName, GlobalStepping.StepKind.DeleyDef)
                    End If
                    retTxt &= checkErrList(checkErrNum.Eentry2Proc, d.getName)
                End If
            End If
        Next i

        For i = 0 To Ndelays - 1
            d = Delays(i)
            If d.getReason = DelayClass.DelayCause.process Then
                If d.NneededResources > 0 Then
                    ' A process delay that seizes resources must be entered through exactly one
                    ' resource-waiting route; zero routes and several routes are both reported.
                    If d.resourceWaitingEntries <> 1 Then

                        If onScreen Then
                            Return checkErrAnnounce(checkErrNum.moreResWait, d.getName, GlobalStepping.StepKind.DelayChart)
                        End If
                        retTxt &= checkErrList(checkErrNum.moreResWait, d.getName)
                    Else
                        ' The single entry delay is queueEntryDelays(0). A Separate task in its
                        ' pre or post tasks is reported as separInResWait, and offline this
                        ' happens once for each such task.
                        If Not d.queueEntryDelays Is Nothing Then
                            Dim Dele As DelayClass = d.queueEntryDelays(0)
                            Dim j As Integer
                            If Not Dele.PreTasks Is Nothing Then
                                For j = 0 To UBound(Dele.PreTasks)
                                    If Dele.PreTasks(j).kind = TaskClass.taskKind.Separate Then
                                        If onScreen Then
                                            Return checkErrAnnounce(checkErrNum.separInResWait, Dele.getName, GlobalStepping.StepKind.AddionalTasks)
                                        End If
                                        retTxt &= checkErrList(checkErrNum.separInResWait, Dele.getName)
                                    End If
                                Next j
                            End If
                            If Not Dele.PostTasks Is Nothing Then
                                For j = 0 To UBound(Dele.PostTasks)
                                    If Dele.PostTasks(j).kind = TaskClass.taskKind.Separate Then
                                        If onScreen Then
                                            Return checkErrAnnounce(checkErrNum.separInResWait, Dele.getName, GlobalStepping.StepKind.AddionalTasks)
                                        End If
                                        retTxt &= checkErrList(checkErrNum.separInResWait, Dele.getName)
                                    End If
                                Next j
                            End If
                        End If
                    End If
                End If
            End If
        Next i
        ' Epilogue means no on-screen error was raised; offline callers inspect retTxt instead.
        Return GlobalStepping.StepKind.Epilogue

    End Function
    '*************************************************************************************************************************
    Function areReseourceWaitsOK(ByVal onScreen As Boolean, ByRef retTxt As String) As GlobalStepping.StepKind
        Dim i As Integer
        ' Every delay is tested with areReseourceWaitsD, and failures send the user to the delay
        ' reason step.
        For i = 0 To Ndelays - 1
            If Not areReseourceWaitsD(Delays(i)) Then
                If onScreen Then
                    Return checkErrAnnounce(checkErrNum.WrongWait4R, Delays(i).getName, GlobalStepping.StepKind.DelayReason)
                End If
                retTxt &= checkErrList(checkErrNum.WrongWait4R, Delays(i).getName)
            End If
        Next i
        Return GlobalStepping.StepKind.Epilogue
    End Function
    '***********************************************************************************
    '  checks if for any delay for other than writing info, accumulating, or any other similar activities there is resource seizure
    Function isRsearchSeizureOK(ByVal onScreen As Boolean, ByRef retTxt As String) As GlobalStepping.StepKind
        Dim i As Integer
        For i = 0 To Ndelays - 1
            ' Only process delays that claim a positive resource count are checked. Their
            ' NeededResources array must exist with exactly that many slots, so a count of 2 needs
            ' UBound 1.
            If Delays(i).getReason = DelayClass.DelayCause.process And Delays(i).NneededResources > 0 Then
                ' GoTo leaves the loop with i still naming the failing delay, which the report
                ' below uses.
                If Delays(i).NeededResources Is Nothing Then GoTo foundNoRes
                If UBound(Delays(i).NeededResources) <> Delays(i).NneededResources - 1 Then GoTo foundNoRes
            End If
        Next i
        Return GlobalStepping.StepKind.Epilogue
' Unlike the other checks, only the first failing delay is reported, even offline, since both
' paths return right after it.
foundNoRes:
        If onScreen Then
            Return checkErrAnnounce(checkErrNum.delayNoRes, Delays(i).getName, GlobalStepping.StepKind.DeleyDef)
        End If
        retTxt &= checkErrList(checkErrNum.delayNoRes, Delays(i).getName)
        Return GlobalStepping.StepKind.Epilogue

    End Function

    '**********************************************************************************
    Private Function NoErasedDinRemove(ByRef T() As TaskClass, ByVal D As DelayClass) As Boolean
        Dim i As Integer, j As Integer
        ' T is ByRef, so removals change the caller's task array; Nothing counts as nothing to
        ' remove.
        If T Is Nothing Then Return True
        For i = 0 To UBound(T)
            If T(i).kind = TaskClass.taskKind.Remove Then
                ' A Remove task refers to D when either its first or its second line holds D's
                ' name exactly.
                If T(i).firstLine = D.getName Or T(i).secondLine = D.getName Then
                    ' Removing the only task empties the array to Nothing and returns True, since
                    ' nothing can remain.
                    If UBound(T) = 0 Then
                        T = Nothing
                        Return True
                    End If
                    ' Otherwise the later tasks shift down one place and the array shrinks. False
                    ' tells the caller to scan again, because only one task goes per call:
                    ' [Assign, Remove D, Write] becomes [Assign, Write] and returns False, and the
                    ' next call returns True.
                    For j = i To UBound(T) - 1
                        T(j) = T(j + 1)
                    Next j
                    ReDim Preserve T(UBound(T) - 1) : Return False
                End If
            End If
        Next i
        ' True means no Remove task referring to D was found.
        Return True
    End Function

    '********************************************************************************************************
    ' searching for all occurance of the erased delay in attributes identyfing the delay duration or exit condition
    Sub uponDelayErase(ByVal D As DelayClass)

        Dim i As Integer, ind As Integer, Lst As Integer, ind2 As Integer
        Dim strEx As String

        ' Entities that started at D lose their first delay.
        For i = 0 To Nentities - 1
            If Entities(i).firstDelay Is D Then Entities(i).firstDelay = Nothing
        Next i
        Dim b As Boolean
        For i = 0 To Ndelays - 1
            If Not Delays(i).exitCondition Is Nothing Then
                ' A synchronizing exit condition holds a comma-separated list of names, and D's
                ' name is cut out of it.
                If Delays(i).exitCondition.exitDetailKind = ExitDetail.exitDetailKinds.synchronizing AndAlso Delays(i).exitCondition.ExText IsNot Nothing Then
                    strEx = Trim(Delays(i).exitCondition.ExText.expression)
                    removeSpaces(strEx)
                    ' Padding both the list and the name with commas makes only whole names match,
                    ' so erasing A does not hit AB. The found position equals the name's position
                    ' in strEx, so for "A,B,C" and C it is 5.
                    ind = InStr("," & strEx & ",", "," & D.getName & ",")
                    If ind > 0 Then
                        ' Lst is the position of the next comma counted from the name, or 0 when
                        ' the name is last.
                        Lst = InStr(Mid(strEx, ind), ",")
                        If ind = 1 And Lst > 1 And Lst < Len(strEx) Then
                            ' First name: keep the text after its comma, so "A,B,C" without A
                            ' becomes "B,C" (Lst is 2, Mid from 3).
                            Delays(i).exitCondition.ExText.expression = Mid(strEx, Lst + 1)
                        ElseIf ind > 2 And Lst = 0 Then
                            ' Last name: keep the text before its leading comma, so "A,B,C"
                            ' without C becomes "A,B" (ind is 5, Mid of length 3).
                            Delays(i).exitCondition.ExText.expression = Mid(strEx, 1, ind - 2)
                        ElseIf ind > 2 And Lst > 1 And ind + Lst < Len(strEx) Then
                            ' Middle name: keep the text up to and including the preceding comma,
                            ' then the text after the following comma.
                            Delays(i).exitCondition.ExText.expression = Mid(strEx, 1, ind - 1) & Mid(strEx, ind + Lst)
                        Else
                            ' Any other layout, such as D being the only name, drops the exit
                            ' condition altogether.
                            Delays(i).exitCondition = Nothing
                        End If
                    End If
                End If
            End If
            ' Each NoErasedDinRemove call removes at most one task, so the pair is repeated until
            ' both lists report none left. And does not short-circuit, so both lists are processed
            ' on every pass.
            Do
                b = (NoErasedDinRemove(Delays(i).PreTasks, D) And NoErasedDinRemove(Delays(i).PostTasks, D))
            Loop Until b
        Next i

        Dim j As Integer
        ' Resource scans in this module start at index 1. Only the first entry equal to D is
        ' removed from a resource's list of using delays.
        For i = 1 To Nresources - 1
            If Not Resources(i).delalyUsing Is Nothing Then
                Lst = UBound(Resources(i).delalyUsing)
                For j = 0 To Lst
                    If Resources(i).delalyUsing(j) Is D Then
                        ' A one-element list becomes Nothing rather than an empty array.
                        If UBound(Resources(i).delalyUsing) = 0 Then
                            Resources(i).delalyUsing = Nothing
                            Exit For
                        End If
                        For ind2 = j To Lst - 1
                            Resources(i).delalyUsing(ind2) = Resources(i).delalyUsing(ind2 + 1)
                        Next ind2
                        ReDim Preserve Resources(i).delalyUsing(Lst - 1)
                        Exit For
                    End If
                Next j
            End If
        Next i

    End Sub

    '***********************************************************************************
    Private Function badSyntaxInTask(ByVal T As TaskClass, ByRef Result As Integer, ByRef S As String) As Boolean
        Dim ind As Integer, pos As Integer
        Dim A As AttribClass, parseError As Boolean, maxParsed As Integer
        maxParsed = 2
        ' Cleared so the flag only reflects this task.
        LHSsAisNoOK = False
        ' Returns True when the task has something to report, with S set to the formula text and
        ' Result to the parser's outcome; kinds without a formula return False.
        Select Case T.getKind

            Case TaskClass.taskKind.Assign
                S = T.secondLine
                'indexes relating to T.firstline are handled later on by checking variables 
                'within ibnexesANDdurations and times as part of handleBracketsForScreen
                'indices in  T.secondLine are part of T.ExLine
                If T.ExIndex1 IsNot Nothing Then T.ExIndex1.ParseMe(parseError)
                If T.ExIndex2 IsNot Nothing Then T.ExIndex2.ParseMe(parseError)

                ' The left-hand side may be indexed, so only the part before "(" is looked up as
                ' an attribute.
                pos = InStr(1, T.firstLine, "(")
                If pos = 0 Then
                    ind = Find.AttribIndexByName(T.firstLine)
                Else
                    ind = Find.AttribIndexByName(Mid(T.firstLine, 1, pos - 1))
                End If
                If ind < 0 Then ' The array of variable on the left hand side is illegal
                    LHSsAisNoOK = True
                    Return True
                End If
                A = Attributes(ind)

                ' For a scalar target with no formula yet, the assigned text becomes the
                ' attribute's single 1x1 formula, created and parsed here; a parse result of 0 or
                ' more is reported.
                If A.maxColN = 0 And A.maxRowN = 0 Then ' Means we have a scalar assignment not from file or to an array 
                    If A.Ex Is Nothing Then
                        ReDim A.Ex(0, 0)
                        A.Ex(0, 0) = New ExpressionClass(S)
                        Result = A.Ex(0, 0).ParseMe(parseError)
                        If Result >= 0 Then Return True
                    End If
                ElseIf T.ExIndex2 IsNot Nothing Then
                    Exit Select
                End If


            ' These task kinds keep their formula in firstLine.
            Case TaskClass.taskKind.Plot, TaskClass.taskKind.Write, _
                     TaskClass.taskKind.Count, TaskClass.taskKind.Record
                S = T.firstLine

            Case TaskClass.taskKind.Remove
                ' Only removals chosen by a given argument or by a condition carry a formula, in
                ' thirdLine; other removals have nothing to parse.
                If T.extrme = TaskClass.extremeKind.byGivenArg Or T.extrme = TaskClass.extremeKind.byCondition Then
                    S = T.thirdLine
                Else
                    Return False
                End If

            Case TaskClass.taskKind.Free
                S = T.secondLine

            Case Else
                Return False
        End Select

        ' S is ByRef, so the caller receives the exact text that was parsed, which SyntaxErrRet
        ' needs to place its caret.
        T.ExLine = New ExpressionClass(S) ' Remark that S = T.secondLine in real assignment
        Result = T.ExLine.ParseMe(parseError)
        ' A Result of 0 or more is treated as a failure position; a negative Result is the stack
        ' depth the formula needs.
        If Result >= 0 Then Return True
        ' A plot also has a Y formula in secondLine, parsed only after the X formula succeeds; if
        ' the Y formula fails, S holds the Y text.
        If T.getKind = TaskClass.taskKind.Plot Then
            ind = -Result
            S = T.secondLine
            T.ExLineOfY = New ExpressionClass(S)
            Result = T.ExLineOfY.ParseMe(parseError)
            If Result >= 0 Then Return True
            ' ind saved the X depth, so StackSize becomes at least the larger of the two depths:
            ' results of -3 and -5 leave it at 5 or more.
            If StackSize < ind Then StackSize = ind
        End If
        If StackSize < -Result Then StackSize = -Result
        Return False

    End Function

    '******************************************************************************************************
    Private Function SyntaxErrRet(ByVal F As String, ByVal Result As Integer, ByVal retVal As GlobalStepping.StepKind, _
                                  ByVal whichFormula As String, ByVal onScreen As Boolean, ByRef retTxt As String) _
            As GlobalStepping.StepKind
        Dim formulaShow As String = ""
        Dim i As Integer, ind As Integer, ind2 As Integer
        Dim e As SyntaxErrFrm

        ' RealIndexPos turns the parser result into the column of the error in F. The marker line
        ' is that column minus one spaces followed by a caret, so column 5 gives four spaces then
        ' ^.
        ind = RealIndexPos(F, Result)
        For i = 1 To ind - 1
            formulaShow &= " "
        Next i
        formulaShow &= "^"
        If onScreen Then

            e = New SyntaxErrFrm : e.F = Nothing
            e.lblReason.Text = ParseErrorMessage(ParseErrorType)
            ' The shown window ends 10 characters past the caret, capped at the formula's end, and
            ' is cut to about 80 characters. For a 200-character formula with the error at 150,
            ' ind2 is 160 and both lines start at character 80, putting the caret at column 71.
            ind2 = ind + 10
            If ind2 > Len(F) Then
                ind2 = Len(F)
            End If
            If ind2 > 80 Then
                F = Mid(F, ind2 - 80)
                formulaShow = Mid(formulaShow, ind2 - 80)
            End If
            e.lblFormula.Text = F
            e.lblShow.Text = formulaShow
            e.Button1.Text = "Close"
            e.btnOK.Visible = False
            e.Location = location4corner(e.Size, FourCorners.NW)
            e.Text = "Syntax error in " + whichFormula
            e.Show()
            ' The form is shown without waiting; the step returned by checkErrAnnounce tells the
            ' caller where to go.
            Return checkErrAnnounce(checkErrNum.syntax, "", retVal)
        End If
        ' Offline the message replaces retTxt instead of adding to it, so callers pass a scratch
        ' string and append it themselves.
        retTxt = "Syntax error in " & whichFormula & ": " & ParseErrorMessage(ParseErrorType) & _
            " - the ^ shaws the occurence" & vbCrLf & F & vbCrLf & formulaShow & vbCrLf
        Return GlobalStepping.StepKind.Epilogue


    End Function

    '************************************************************************************************
    Sub uponResourceErase(ByVal R As ResourceClass)

        Dim i As Integer, ind As Integer, Nres As Integer, j As Integer
        For i = 0 To Ndelays - 1
            If Delays(i).NneededResources > 0 Then
                ' The loop exits with ind on R. If R is absent, ind ends equal to NneededResources
                ' and nothing changes.
                For ind = 0 To Delays(i).NneededResources - 1
                    If Delays(i).NeededResources(ind).Res Is R Then Exit For
                Next ind
                If ind < Delays(i).NneededResources Then
                    Nres = Delays(i).NneededResources
                    If Nres = 1 Then
                        ' Removing the last resource leaves a count of -1 rather than 0; the
                        ' checks here test NneededResources > 0, so both mean no resources.
                        Delays(i).NneededResources = -1
                        Delays(i).NeededResources = Nothing
                    Else
                        ' Later entries shift down one place before the array shrinks, keeping the
                        ' count equal to UBound+1, so removing index 0 of three leaves two.
                        For j = ind To Nres - 2
                            Delays(i).NeededResources(j) = Delays(i).NeededResources(j + 1)
                        Next j
                        ReDim Preserve Delays(i).NeededResources(Nres - 2)
                        Delays(i).NneededResources = Nres - 1
                    End If
                End If
            End If
        Next i

    End Sub

    '************************************************************************************************
    Sub uponEntityErase()

        Dim i As Integer, ruleAttrName As String
        For i = 0 To Ndelays - 1
            If Not Delays(i).delaySelection Is Nothing Then
                ' Exit rules that choose by an entity lose their rule; the attribute name returned
                ' through ruleAttrName is not used.
                If Delays(i).delaySelection.getRuleKind(ruleAttrName) = RuleClass.Rulekind.outEntity Then
                    Delays(i).delaySelection = Nothing
                End If
            End If
        Next i
    End Sub

    '***********************************************************************************************
    Function areAllFormulasOK(ByVal onScreen As Boolean, ByRef retTxt As String) As GlobalStepping.StepKind
        ' This Function does 2 things:
        'init StackSize to zero and prepare nextRandom for the next replication
        'Checks if all formulas have expression for evaluation and if these expressions are writen in 
        'correct syntax which must be Reverse Polish notation
        'During this part the variablles in byteCode are replased by their memory address so it is important
        ' the we use Parse tree only once before any iteration
        Dim result As Integer, ruleAttrName As String
        Dim parseError As Boolean

        ' Every successful parse below raises StackSize to that formula's depth, so on return it
        ' holds the deepest formula in the model.
        StackSize = 0
        NradomVariates = SubStream1
        relevantEntity = -1

        Dim i As Integer, row As Integer, col As Integer, nVarElements As Integer
        ' Undefined variables are reported before any parsing. A variable with no expression would
        ' fail at Ex(row, col) below.
        For i = 0 To Nattributes - 1 ' Checking that all attributes are defined
            ' Time functions and time-averaged variables are exempt. Offline each undefined
            ' variable is listed and the function goes on, skipping it in the parse loop below.
            If Attributes(i).VarNotAttrib And Not Attributes(i).isTimeFunction And Not Attributes(i).isTimeAveraged And Attributes(i).Ex Is Nothing Then
                If onScreen Then
                    Return checkErrAnnounce(checkErrNum.undefVar, Attributes(i).name, GlobalStepping.StepKind.IdentifySymbols)
                End If
                retTxt &= checkErrList(checkErrNum.undefVar, Attributes(i).name)
            End If
        Next i


        Dim retStepKind As GlobalStepping.StepKind
        Dim formaA As String
        ' Every cell of an array variable has its own formula, so a 2x3 matrix (maxRowN 1, maxColN
        ' 2) parses six expressions.
        For i = 0 To Nattributes - 1 'all expressions are equivalent

            If Attributes(i).VarNotAttrib And Not Attributes(i).isTimeFunction And Not Attributes(i).isTimeAveraged _
                    And Not (Attributes(i).Ex Is Nothing) Then
                nVarElements = 0 'counts the elements that are given by a variable name
                For row = 0 To Attributes(i).maxRowN
                    For col = 0 To Attributes(i).maxColN
                        result = Attributes(i).Ex(row, col).ParseMe(parseError)
                        ' Here an error is parseError together with Result >= 0. Not parseError is
                        ' success, and -result is the depth that formula needs.
                        If parseError And result >= 0 Then
                            ' Offline the message comes back in formaA and is appended, and the
                            ' scan moves on to the next cell.
                            retStepKind = SyntaxErrRet(Attributes(i).Ex(row, col).expression, result, _
                                            GlobalStepping.StepKind.IdentifySymbols, Attributes(i).name, onScreen, formaA)
                            If onScreen Then
                                Return retStepKind
                            Else : retTxt &= formaA
                            End If
                        ElseIf Not parseError Then
                            ' A cell whose bytecode marks a bare variable name is counted and
                            ' flagged, and its Value is set to that name's text.
                            If Attributes(i).Ex(row, col).ByteCode(0) = 32 And _
                                    Attributes(i).Ex(row, col).ByteCode(1) = 0 Then 'expression is a variabeName and not a real expression
                                nVarElements += 1
                                Attributes(i).Ex(row, col).varNotExpression = True
                                Attributes(i).Ex(row, col).Value = Attributes(i).Ex(row, col).expression
                            End If
                            If StackSize < -result Then StackSize = -result
                        End If
                    Next col
                Next row
            End If
            If nVarElements > 0 And nVarElements < (Attributes(i).maxRowN + 1) * (Attributes(i).maxColN + 1) Then
                'checking that when variable is set to a vector or a matrix then check that all values are given explicitely or none
            End If
        Next i

        ' Delay formulas follow the same pattern: function-based exit and entry rules, the process
        ' duration, then condition or batch exit details, then task formulas.
        For i = 0 To Ndelays - 1 ' all formulas of transition rules DelayExitR() and DalayEntryR() 
            If Not Delays(i).delaySelection Is Nothing Then
                If Delays(i).delaySelection.getRuleKind(ruleAttrName) = RuleClass.Rulekind.outFunction Then
                    result = Delays(i).delaySelection.ExRuleText.ParseMe(parseError)
                    If parseError And result >= 0 Then
                        retStepKind = SyntaxErrRet(Delays(i).delaySelection.ExRuleText.expression, result, _
                                                    GlobalStepping.StepKind.DelayExitRule, "rules of leaving " & Delays(i).getName, _
                                                    onScreen, formaA)
                        If onScreen Then
                            Return retStepKind
                        Else : retTxt &= formaA
                        End If
                    ElseIf Not parseError Then
                        If StackSize < -result Then StackSize = -result
                    End If
                End If
            End If
            If Not Delays(i).queueSelection Is Nothing Then
                If Delays(i).queueSelection.getRuleKind(ruleAttrName) = RuleClass.Rulekind.inFunction Then
                    result = Delays(i).queueSelection.ExRuleText.ParseMe(parseError)
                    If parseError And result >= 0 Then
                        retStepKind = SyntaxErrRet(Delays(i).queueSelection.ExRuleText.expression, result, _
                                                    GlobalStepping.StepKind.DelayEntryRule, "rules of entry to " & Delays(i).getName, _
                                                    onScreen, formaA)
                        If onScreen Then
                            Return retStepKind
                        Else : retTxt &= formaA
                        End If
                    ElseIf Not parseError Then
                        If StackSize < -result Then StackSize = -result
                    End If
                End If
            End If
            If Delays(i).getReason = DelayClass.DelayCause.process Then
                If Delays(i).durationFromFile Then
                    ' A duration read from a file keeps the file name in its expression. A missing
                    ' file stops the whole check, offline as well.
                    If Not FileNameRoutines.ExistsFile(Delays(i).ExDuration.expression) Then
                        If onScreen Then
                            Return checkErrAnnounce(checkErrNum.WrongFileDur, Delays(i).getName, GlobalStepping.StepKind.ResourceDef)
                        End If
                        retTxt &= checkErrList(checkErrNum.WrongFileDur, Delays(i).getName)
                        Return GlobalStepping.StepKind.Epilogue
                    End If
                Else
                    result = Delays(i).ExDuration.ParseMe(parseError)
                    If parseError And result >= 0 Then
                        retStepKind = SyntaxErrRet(Delays(i).ExDuration.expression, result, _
                                                     GlobalStepping.StepKind.ResourceDef, " duration of stay in " & Delays(i).getName, _
                                                     onScreen, formaA)
                        If onScreen Then
                            Return retStepKind
                        Else : retTxt &= formaA
                        End If
                    ElseIf Not parseError Then
                        If StackSize < -result Then StackSize = -result
                    End If
                End If
            End If

            If Not Delays(i).exitCondition Is Nothing AndAlso Not Delays(i).exitCondition.ExText Is Nothing Then
                ' Synchronizing details are name lists, not formulas, so only condition and batch
                ' details are parsed.
                If Delays(i).exitCondition.exitDetailKind = ExitDetail.exitDetailKinds.condition _
                        Or Delays(i).exitCondition.exitDetailKind = ExitDetail.exitDetailKinds.batch Then
                    result = Delays(i).exitCondition.ExText.ParseMe(parseError)
                    If parseError And result >= 0 Then
                        retStepKind = SyntaxErrRet(Delays(i).exitCondition.ExText.expression, result, _
                                                    GlobalStepping.StepKind.Qcharcteristics, _
                                                    " details of " & Delays(i).getName, onScreen, formaA)
                        If onScreen Then
                            Return retStepKind
                        Else : retTxt &= formaA
                        End If
                    ElseIf Not parseError Then
                        If StackSize < -result Then StackSize = -result
                    End If
                End If
            End If

            Dim j As Integer, formula As String
            If Not Delays(i).PreTasks Is Nothing Then
                For j = 0 To UBound(Delays(i).PreTasks)
                    ' A task reported by badSyntaxInTask may have a bad left-hand name, a parse
                    ' error, or both, and each is handled separately.
                    If badSyntaxInTask(Delays(i).PreTasks(j), result, formula) Then
                        ' The badLHS message is built from the task's first line, the text ") in
                        ' delay" and the delay name.
                        If LHSsAisNoOK Then
                            If onScreen Then
                                Return checkErrAnnounce(checkErrNum.badLHS, _
                                     Delays(i).PreTasks(j).firstLine & ") in delay " & Delays(i).getName, GlobalStepping.StepKind.IdentifySymbols)
                            End If
                            retTxt &= checkErrList(checkErrNum.badLHS, Delays(i).PreTasks(j).firstLine & ") in delay " & Delays(i).getName)
                        End If
                        ' Only a Result of 0 or more is a syntax error position passed on to
                        ' SyntaxErrRet.
                        If result >= 0 Then
                            retStepKind = SyntaxErrRet(formula, result, GlobalStepping.StepKind.AddionalTasks, _
                                 "task of " & Delays(i).getName, onScreen, formaA)
                            If onScreen Then
                                Return retStepKind
                            Else : retTxt &= formaA
                            End If
                        End If
                    End If
                Next j
            End If
            If Not Delays(i).PostTasks Is Nothing Then
                For j = 0 To UBound(Delays(i).PostTasks)
                    If badSyntaxInTask(Delays(i).PostTasks(j), result, formula) Then
                        If LHSsAisNoOK Then
                            If onScreen Then
                                Return checkErrAnnounce(checkErrNum.badLHS, _
                                Delays(i).PostTasks(j).firstLine & ") in delay " & Delays(i).getName, GlobalStepping.StepKind.IdentifySymbols)
                            End If
                            retTxt &= checkErrList(checkErrNum.badLHS, Delays(i).PostTasks(j).firstLine & ") in delay " & Delays(i).getName)
                        End If
                        If result >= 0 Then
                            retStepKind = SyntaxErrRet(formula, result, GlobalStepping.StepKind.AddionalTasks, _
                                 " task of " & Delays(i).getName, onScreen, formaA)
                            If onScreen Then
                                Return retStepKind
                            Else : retTxt &= formaA
                            End If

                        End If
                    End If
                Next j
            End If
        Next i

        For i = 0 To Nentities - 1
            ' Each entity's per-arrival and first-arrival formulas are always parsed.
            result = Entities(i).ExEntPerArr.ParseMe(parseError)
            If parseError And result >= 0 Then
                retStepKind = SyntaxErrRet(Entities(i).ExEntPerArr.expression, result, _
                                            GlobalStepping.StepKind.EntitiesData, " data of " & Entities(i).Name, _
                                            onScreen, formaA)
                If onScreen Then
                    Return retStepKind
                Else : retTxt &= formaA
                End If
            ElseIf Not parseError Then
                If StackSize < -result Then StackSize = -result
            End If
            result = Entities(i).ExFirstArr.ParseMe(parseError)
            If parseError And result >= 0 Then
                retStepKind = SyntaxErrRet(Entities(i).ExFirstArr.expression, result, _
                                            GlobalStepping.StepKind.EntitiesData, " data of " & Entities(i).Name, _
                                            onScreen, formaA)
                If onScreen Then
                    Return retStepKind
                Else : retTxt &= formaA
                End If
            ElseIf Not parseError Then
                If StackSize < -result Then StackSize = -result
            End If
            ' Inter-arrival times are parsed as a formula only for internally generated entities
            ' without a schedule. Without a schedule and without internal generation, the
            ' expression is a file name that must exist, and a missing file ends the check.
            If Entities(i).innerGener And Entities(i).Scedule Is Nothing Then
                result = Entities(i).ExInterArrival.ParseMe(parseError)
                If parseError And result >= 0 Then
                    retStepKind = SyntaxErrRet(Entities(i).ExInterArrival.expression, result, _
                                                GlobalStepping.StepKind.EntitiesData, " data of " & Entities(i).Name, _
                                                onScreen, formaA)
                    If onScreen Then
                        Return retStepKind
                    Else : retTxt &= formaA
                    End If
                ElseIf Not parseError Then
                    If StackSize < -result Then StackSize = -result
                End If
            ElseIf Entities(i).Scedule Is Nothing Then
                If Not FileNameRoutines.ExistsFile(Entities(i).ExInterArrival.expression) Then
                    If onScreen Then
                        Return checkErrAnnounce(checkErrNum.WrongFileInterA, Entities(i).Name, GlobalStepping.StepKind.EntitiesData)
                    End If
                    retTxt &= checkErrList(checkErrNum.WrongFileInterA, Entities(i).Name)
                    Return GlobalStepping.StepKind.Epilogue
                End If
            End If
            ' The maximum-arrivals formula is optional and is parsed only when it is not empty.
            If Not Entities(i).ExMaxArr.expression = "" Then
                result = Entities(i).ExMaxArr.ParseMe(parseError)
                If parseError And result >= 0 Then
                    retStepKind = SyntaxErrRet(Entities(i).ExMaxArr.expression, result, _
                                                GlobalStepping.StepKind.EntitiesData, " data of " & Entities(i).Name, _
                                                onScreen, formaA)
                    If onScreen Then
                        Return retStepKind
                    Else : retTxt &= formaA
                    End If
                ElseIf Not parseError Then
                    If StackSize < -result Then StackSize = -result
                End If
            End If
        Next i

        For i = 1 To Nresources - 1
            ' Failure times are parsed only for resources that can fail and have both formulas.
            If Resources(i).canFail AndAlso Resources(i).ExFailDownTime IsNot Nothing AndAlso Resources(i).ExFailUpTime IsNot Nothing Then
                result = Resources(i).ExFailDownTime.ParseMe(parseError)
                If parseError And result >= 0 Then
                    retStepKind = SyntaxErrRet(Resources(i).ExFailDownTime.expression, result, _
                                                GlobalStepping.StepKind.ResourceDef, " failure of " & Resources(i).Name, _
                                                onScreen, formaA)
                    If onScreen Then
                        Return retStepKind
                    Else : retTxt &= formaA
                    End If
                ElseIf Not parseError Then
                    If StackSize < -result Then StackSize = -result
                End If
                result = Resources(i).ExFailUpTime.ParseMe(parseError)
                If parseError And result >= 0 Then
                    retStepKind = SyntaxErrRet(Resources(i).ExFailUpTime.expression, result, _
                                                GlobalStepping.StepKind.ResourceDef, " failure of " & Resources(i).Name, _
                                                onScreen, formaA)
                    If onScreen Then
                        Return retStepKind
                    Else : retTxt &= formaA
                    End If
                ElseIf Not parseError Then
                    If StackSize < -result Then StackSize = -result
                End If
            End If
        Next i
        Return GlobalStepping.StepKind.Epilogue 'for the case in which there are no errors
    End Function
    '***************************************************************************************
    Private Function checkPreempt(ByVal T As TaskClass, ByVal onScreen As Boolean, ByVal D As DelayClass, _
          ByRef retTxt As String) As GlobalStepping.StepKind
        ' Only Remove tasks matter; every other kind passes.
        If T.kind <> TaskClass.taskKind.Remove Then Return GlobalStepping.StepKind.Epilogue
        ' The delay named in the task's first line is looked up. Removing a delay that is not a
        ' process delay needs no resource check.
        Dim D1 As DelayClass = Find.delayClassByName(T.firstLine, False, "")
        If D1.getReason <> DelayClass.DelayCause.process Then Return GlobalStepping.StepKind.Epilogue
        'This is a removing of a process delay. we have to check if this process delay needs exactly one resource
        If D1.NneededResources <> 1 Then
            ' A wrong count is reported against the delay owning the task, not the removed delay,
            ' and ends the check for this task.
            If onScreen Then
                Return checkErrAnnounce(checkErrNum.RpriorPree1, D.getName, GlobalStepping.StepKind.ResourceDef)
            End If
            retTxt &= checkErrList(checkErrNum.RpriorPree1, D.getName)
            Return GlobalStepping.StepKind.Epilogue
        End If

        ' That single resource must also be marked released.
        If Not D1.NeededResources(0).released Then
            If onScreen Then
                Return checkErrAnnounce(checkErrNum.RpriorPreeRel, D.getName, GlobalStepping.StepKind.ResourceDef)
            End If
            retTxt &= checkErrList(checkErrNum.RpriorPreeRel, D.getName)
        End If
        Return GlobalStepping.StepKind.Epilogue

    End Function
    '*******************************************************************************************************
    Function checkRpriorityAndPreempts(ByVal onScreen As Boolean, ByRef retTxt As String) As GlobalStepping.StepKind
        Dim i As Integer, j As Integer
        Dim RDN As Integer

        For i = 1 To Nresources - 1
            ' Each delay using a resource shared by more than one delay must need only that one
            ' resource. Offline the resource is listed once for each using delay that needs
            ' several.
            RDN = Resources(i).numberDelaysUsing()
            If RDN > 1 Then
                'in that case the corresponding resource is R-priority or pre-emption one
                For j = 0 To UBound(Resources(i).delalyUsing)
                    If Resources(i).delalyUsing(j).NneededResources > 1 Then
                        If onScreen Then
                            Return checkErrAnnounce(checkErrNum.RpriorRes, Resources(i).Name, _
                                                           GlobalStepping.StepKind.ResourceDef)
                        End If
                        retTxt &= checkErrList(checkErrNum.RpriorRes, Resources(i).Name)
                    End If
                Next j
            End If
        Next i

        Dim Ret As GlobalStepping.StepKind, k As Integer
        ' Each pre and post task goes to checkPreempt. Offline it always returns Epilogue, so
        ' every task is examined; on screen the first reported step is returned.
        For i = 0 To Ndelays - 1
            If Delays(i).PreTasks IsNot Nothing Then
                For k = 0 To UBound(Delays(i).PreTasks)
                    Ret = checkPreempt(Delays(i).PreTasks(k), onScreen, Delays(i), retTxt)
                    If Ret <> GlobalStepping.StepKind.Epilogue Then Return Ret
                Next k
            End If
            If Delays(i).PostTasks IsNot Nothing Then
                For k = 0 To UBound(Delays(i).PostTasks)
                    Ret = checkPreempt(Delays(i).PostTasks(k), onScreen, Delays(i), retTxt)
                    If Ret <> GlobalStepping.StepKind.Epilogue Then Return Ret
                Next k
            End If

        Next i
        Return GlobalStepping.StepKind.Epilogue
    End Function
    '*********************************************************************************************************
    Private Sub changeNamein(ByVal ex As ExpressionClass, ByVal serchName As String, ByVal newContent As String)
        If ex Is Nothing Then Exit Sub
        ' The test is a plain substring search, so any expression containing the text, even inside
        ' a longer name, is replaced whole by newContent rather than edited.
        If InStr(ex.expression, serchName) > 0 Then ex.expression = newContent
    End Sub
    '********************************************************************************************************
    Function eraseItemsReferring2(ByVal name As String)
        Dim i As Integer, A As AttribClass, j As Integer, k As Integer
        ' find all resource fail time expounted under contition of a failed resource and replace the resource name by zero 
        For i = 1 To Nresources - 1
            changeNamein(Resources(i).ExFailDownTime, name, "0")
            changeNamein(Resources(i).ExFailUpTime, name, "1")
        Next i

        For i = 0 To Nattributes - 1
            A = Attributes(i)
            ' Attributes marked toErase and time functions are left alone. The nested loops cover
            ' every cell, columns outer and rows inner, and a matching cell becomes 0.
            If A.VarNotAttrib And Not A.isTimeFunction And Not A.toErase And Not A.Ex Is Nothing Then
                For j = 0 To A.maxColN
                    For k = 0 To A.maxRowN
                        changeNamein(A.Ex(k, j), name, "0")
                    Next k
                Next j
            End If
        Next i

        ' Entity per-arrival and inter-arrival formulas become 1 and the first arrival 0. The
        ' maximum is emptied, which areAllFormulasOK then skips.
        For i = 0 To Nentities - 1
            changeNamein(Entities(i).ExEntPerArr, name, "1")
            changeNamein(Entities(i).ExFirstArr, name, "0")
            changeNamein(Entities(i).ExInterArrival, name, "1")
            changeNamein(Entities(i).ExMaxArr, name, "")
        Next i
        ' A duration becomes 1, while rule texts, exit texts and task formulas are emptied.
        For i = 0 To Ndelays - 1
            changeNamein(Delays(i).ExDuration, name, "1")
            If Not Delays(i).delaySelection Is Nothing Then
                changeNamein(Delays(i).delaySelection.ExRuleText, name, "")
            End If
            If Not Delays(i).queueSelection Is Nothing Then
                changeNamein(Delays(i).queueSelection.ExRuleText, name, "")
            End If

            If Not Delays(i).exitCondition Is Nothing Then
                changeNamein(Delays(i).exitCondition.ExText, name, "")
            End If
            If Not Delays(i).PreTasks Is Nothing Then
                For j = 0 To UBound(Delays(i).PreTasks)
                    changeNamein(Delays(i).PreTasks(j).ExLine, name, "")
                Next j
            End If
            If Not Delays(i).PostTasks Is Nothing Then
                For j = 0 To UBound(Delays(i).PostTasks)
                    changeNamein(Delays(i).PostTasks(j).ExLine, name, "")
                Next j
            End If
        Next i

    End Function


End Module
