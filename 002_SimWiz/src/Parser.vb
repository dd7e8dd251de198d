Module Parser

    Public Enum evalErrnum
        OK
        division
        ln
        sqrt
        unknown
        indexErr
        index1err
        index2err
    End Enum

    ''' <summary>
    ''' -1 means no error, and ErrorMsg then returns "".
    ''' </summary>
    Public ParseErrorType As Integer    '  The parser's error and its type.
    Public EvalErrorType As evalErrnum
    ''' <summary>
    ''' Indexed by ParseErrorType, so the order must not change.
    ''' </summary>
    Public ParseErrorMessage() As String = {"Syntax error", "Mismatched parenthesis", "Missing ')'", _
        "Empty parentheses", "Operator expected", "Not enough memory", "Unexpected end of or empty expression", _
        "No '(' after function name", "Wrong variable name or missing argument(s)", "Incorrect number of arguments", _
        "No comma is allowed here", "Incorrect argument(s) in function", _
        "Equal sign ('=') must be followed by one of the charcters =,>,<", "This symbol is erased", _
        "This symbol is not defined as a variable or attribute", "Unbalanced parantheses", _
        "Number of arguments in DISC or CONT is not even or less than 2"}
    ''' <summary>
    ''' Each row holds title, text before the expression, and text after it.
    ''' </summary>
    Dim evalErrMsg(,) As String = New String(2, 2) {{"Division Error", "In expression ", _
        " the devider is zero. The simulation may continue when the quotient is replaced by 0, or the simulation may be aborted." & _
        " To continue the simulation? (Answer No aborts.)"}, {"Argument Error", "In expression ", _
        "the argument of LN is not positive. The simulation may continue when the the result of LN is replaced by 0," & _
        " or the simulation may be aborted. To continue the simulation? (Answer No aborts.)"}, _
        {"Argument Error", "In expression ", "the the function name is not recognized. The simulation " & _
        "may continue when the the function result is replaced by 0, or the simulation may be aborted. " & _
        "To continue the simulation? (Answer No aborts.)"}}
    Dim IndexErrMsg() As String = {"Index Error", "The ", "index of the expression ", " is ", _
        ", less than 1 that is forbidden. The simulation may continue when the wrong index is replaced by 1, or the simulation may be aborted." & _
        "To continue the simulation? (Answer No aborts.)"}
    Dim IndexErrMsg1() As String = {"", "first ", "second "}

    ''' <summary>
    ''' nArgs holds the arguments still expected. It drops by one at each comma.
    ''' </summary>
    Public Structure FuncDet
        Dim parenthLevel As Integer
        Dim nArgs As Integer
    End Structure

    ''' <summary>
    ''' compileSubstr tries operators in this order and splits at the first one found, so earlier
    ''' characters bind more loosely. '=' must come before '&lt;' and '&gt;' so that "&lt;=" and
    ''' "&gt;=" are split at the '=' as one operator, not at '&lt;' leaving "=b".
    ''' </summary>
    Const Ops As String = "=<>+-*/^"    '= before any other sign in this list
    ''' <summary>
    ''' Opcode ranges: below 128, operator codes (0 ends the code); 128 to 1023, a name as 128 +
    ''' AllNames index; 1024 and up, a function as 1024 + its number; -1024 and below, -(1024 +
    ''' argument count) before a variable-argument function.
    ''' </summary>
    Public Const FuncOffset As Integer = 1024

    Private cImmed As Integer = 32
    Private cNeg As Integer = 95
    ''' <summary>
    ''' Must stay equal to Asc of its operator character, because compileSubstr emits Asc(C) for
    ''' single-character operators and Eval matches on these values.
    ''' </summary>
    Private cAdd As Integer = 43
    Private cSub As Integer = 45
    Private cMul As Integer = 42
    Private cDiv As Integer = 47
    Private cPow As Integer = 94
    Private cLess As Integer = 60
    Private cMore As Integer = 62
    Private cEq As Integer = 61
    Private cLE As Integer = 76
    Private cGE As Integer = 71

    ''' <summary>
    ''' Returns True and sets abortSimulation only when the answer is No. indexKind 0, 1 or 2
    ''' selects "", "first " or "second ", and value is the user's 1-based index.
    ''' </summary>
    Function ToStopOnIndexErr(ByVal indexKind As Integer, ByVal expr As String, ByVal value As Integer) As Boolean
        If MsgBox(IndexErrMsg(1) & IndexErrMsg1(indexKind) & IndexErrMsg(2) & expr & IndexErrMsg(3) & value & _
            IndexErrMsg(4), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, IndexErrMsg(0)) = MsgBoxResult.No Then _
            ToStopOnIndexErr = True : SimulionEngine.abortSimulation = True
    End Function

    ''' <summary>
    ''' k selects a row of evalErrMsg: 0 division, 1 LN, 2 unrecognized function.
    ''' </summary>
    Private Function ToStopOnArgErr(ByVal expr As String, ByVal k As Integer) As Boolean
        If MsgBox(evalErrMsg(k, 1) & expr & evalErrMsg(k, 2), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, _
            evalErrMsg(k, 0)) = MsgBoxResult.No Then _
            ToStopOnArgErr = True : SimulionEngine.abortSimulation = True
    End Function

    ''' <summary>
    ''' uptoN is clipped to the last index. uptoN = 1 on {2,3.5,7} gives "[2,3.5]".
    ''' </summary>
    Function printStack(ByVal uptoN As Integer, ByVal myStack() As Double) As String
        Dim tempStr As String, i As Integer
        If UBound(myStack) < uptoN Then
            uptoN = UBound(myStack)
        End If
        For i = 0 To uptoN
            tempStr = tempStr & myStack(i) & ","
        Next
        printStack = "[" & Left(tempStr, Len(tempStr) - 1) & "]" 'remove the final comma
    End Function

    ''' <summary>
    ''' Only the first character is tested, and only ASCII letters count. An empty string is False.
    ''' </summary>
    Public Function isAlpha(ByVal S As String) As Boolean
        Dim i As Integer
        If S = "" Then
            isAlpha = False
        Else
            i = Asc(S)
            If i > 64 And i < 91 Or i > 96 And i < 123 Then
                isAlpha = True
            Else
                isAlpha = False
            End If
        End If
    End Function

    Function hasForbiddenChar(ByVal S As String) As Boolean
        Dim i As Integer
        For i = 1 To Len("()+-*/^, <>=")
            If InStr(1, S, Mid$("()+-*/^, <>=", i, 1)) > 0 Then hasForbiddenChar = True : Exit Function
        Next i
        hasForbiddenChar = False
    End Function

    ''' <summary>
    ''' An empty S1 is a prefix of every S2 and returns True.
    ''' </summary>
    Function IsEqual(ByVal S1 As String, ByVal S2 As String) As Boolean
        Dim B1 As Integer
        ' If S1 is a substring of S2, starting at the beginning, function returns true
        B1 = Len(S1)
        If Len(S2) < B1 Then
            IsEqual = False
        ElseIf Left(S2, B1) = S1 Then
            IsEqual = True
        Else
            IsEqual = False
        End If
    End Function

    ''' <summary>
    ''' Success always gives a negative value, because an error position is at least 1. "a+b" needs
    ''' two stack slots and returns -2.
    ''' </summary>
    Public Function Parse(ByVal F As String, ByRef ByteCode() As Integer, ByRef Immed() As Double, ByRef isError As Boolean) As Integer
        '** Parses string F and generates a private bytecode.
        '** Returns the negative needed stack size if success, else the position (index) of the
        '** parse error within the string.
        Dim R1, C As Integer
        Dim F1 As String

        StrCpyRemovingSpaces(F1, F)
        C = CheckSyntax(F1)
        ' The error position refers to F1, with spaces removed, not to F.
        If C >= 0 Then isError = True : Return C    '** exit on error
        R1 = Compile(F1, ByteCode, Immed)             '** Compile to private bytecode
        ' A formula can compile with a counted depth of 0, for example a function with no
        ' arguments. Forcing 1 keeps the result negative.
        If R1 = 0 Then R1 = 1

        ParseErrorType = -1 '  No error.
        Return -R1 ' Return -(stack size) if no error.
    End Function

    ''' <summary>
    ''' Only the space character is removed. Tabs stay.
    ''' </summary>
    Sub StrCpyRemovingSpaces(ByRef Dest As String, ByVal Source As String)
        Dim temp As String
        Dim SourceIndex, DestIndex As Integer
        SourceIndex = 1 : DestIndex = 1
        Dest = "" '** Copy source to Dest removing spaces
        For SourceIndex = 1 To Len(Source)
            temp = myMid(Source, SourceIndex, 1)
            If temp <> " " Then Dest = Dest & temp : DestIndex = DestIndex + 1
        Next
    End Sub

    Function RealIndexPos(ByVal S As String, ByVal Pos As Integer) As Integer
        Dim i, cnt As Integer
        For i = 1 To Pos
            cnt = cnt + 1   '** cnt goes from 1 to Pos
            While Mid(S, cnt, 1) = " " : cnt = cnt + 1 : End While      '** Ignore the spaces in S
        Next
        While Mid(S, cnt, 1) = " " : cnt = cnt + 1 : End While
        RealIndexPos = cnt   '*** This is the 'real' index of Pos
    End Function

    Private Function IsOperator(ByVal C As String) As Boolean
        ' Test If C is an operator.
        If InStr(1, Ops, C) = 0 Then IsOperator = False Else IsOperator = True
    End Function

    ''' <summary>
    ''' Returns the AllNames index of the name, or -1. Only entity, delay and resource names set
    ''' doesVlaueMakesSence. Their index is then compiled as a constant immediate, fixed at compile
    ''' time.
    ''' </summary>
    Private Function isVariable(ByVal C As String, ByRef doesVlaueMakesSence As Boolean, ByRef value As Double) As Integer
        Dim separatorIndex As Integer, start As Integer, varName As String
        separatorIndex = nearestSeparator(C, 1, start)
        If separatorIndex > Len(C) Then
            varName = C
        ElseIf separatorIndex > 1 Then
            varName = Mid(C, 1, separatorIndex - 1)
        Else
            isVariable = -1 : Exit Function
        End If
        If AllNames Is Nothing Then isVariable = -1 : Exit Function
        For start = 0 To UBound(AllNames, 2)
            If varName = AllNames(1, start) Then
                Select Case AllNames(0, start)
                    ' Entity and delay indexes are reduced by 1. Resource indexes are used as
                    ' returned.
                    Case "entity" : value = Find.indexOfEntity(Find.entityClassByName(varName, "")) - 1 : doesVlaueMakesSence = True
                    Case "delay" : value = Find.indexOfDelay(Find.delayClassByName(varName, False, "")) - 1
                        doesVlaueMakesSence = True
                    Case "resource" : value = Find.resourceIndexByClass(Find.resourceClassByName(varName, False, "")) : doesVlaueMakesSence = True
                    Case Else : doesVlaueMakesSence = False
                End Select
                Return start
            End If
        Next
        doesVlaueMakesSence = False
        Return -1
    End Function

    ''' <summary>
    ''' Only "variable" takes its dimension from Attributes. Entity, delay and resource leave
    ''' attribIndex at -1. Kinds not listed return -1.
    ''' </summary>
    Private Function dimensOfVar(ByVal C As String, ByRef attribIndex As Integer, ByRef nameIndex As Integer) As Integer
        ' Retrun '0' if scalar, '1' if vector, '2' if matrix. 'nameIndex' is the index of C in AllNames.
        '-1 if C is an array name but C is not followed by '('. -2 if C is not found in AllNames.
        '-3 if C is an attribute name but not found in Attributes. -4 if C is erased
        'return 'attribIndex', the index of C in Attributes ONLY AFTER one of cases 1 or 2 occur.
        Dim separatorIndex As Integer, start As Integer, varName As String, i As Integer, ai As Integer
        attribIndex = -1 : nameIndex = -1
        separatorIndex = nearestSeparator(C, 1, start)
        If separatorIndex > Len(C) Then
            varName = C : separatorIndex = 1
        ElseIf separatorIndex > 1 Then
            varName = Mid(C, 1, separatorIndex - 1)
        Else                                                ' '-2 if C is not found in AllNames.
            dimensOfVar = -2 : Exit Function
        End If
        If AllNames Is Nothing Then dimensOfVar = -2 : Exit Function
        For i = 0 To UBound(AllNames, 2)
            If varName = AllNames(1, i) Then
                nameIndex = i
                If AllNames(0, i) = "variable" Then
                    ai = Find.AttribIndexByName(varName)
                    If ai < 0 Then dimensOfVar = -3 : Exit Function
                    attribIndex = ai
                    ' Both maxColN and maxRowN 0 means a scalar, only maxColN 0 a vector,
                    ' otherwise a matrix.
                    If Attributes(ai).maxColN = 0 And Attributes(ai).maxRowN = 0 Then dimensOfVar = 0 : Exit Function
                    If Attributes(ai).maxColN = 0 Then dimensOfVar = 1 : Exit Function
                    dimensOfVar = 2 : Exit Function
                ElseIf AllNames(0, i) = "time function" Then
                    ai = Find.AttribIndexByName(varName)
                    If ai < 0 Then dimensOfVar = -3 : Exit Function
                    dimensOfVar = 0 : Exit Function
                ElseIf AllNames(0, i) = "stochastic" Then
                    ai = Find.AttribIndexByName(varName)
                    If ai < 0 Then dimensOfVar = -3 : Exit Function
                    dimensOfVar = 0 : Exit Function
                ElseIf AllNames(0, i) = "attribute" Then
                    ai = Find.AttribIndexByName(varName)
                    If ai < 0 Then dimensOfVar = -3 : Exit Function
                    dimensOfVar = 0 : Exit Function
                ElseIf AllNames(0, i) = "entity" Then
                    dimensOfVar = 0
                ElseIf AllNames(0, i) = "delay" Then
                    dimensOfVar = 0

                ElseIf AllNames(0, i) = "resource" Then
                    dimensOfVar = 0
                ElseIf AllNames(0, i) = "varOrAttr" And (Mid(C, separatorIndex, 1) = "(") Then
                    ai = findNargs(C, separatorIndex + 1)
                    If ai >= 1 And ai <= 2 Then dimensOfVar = ai : Exit Function
                    dimensOfVar = 0

                ElseIf AllNames(0, i) = "erased" Then
                    dimensOfVar = -4
                Else
                    dimensOfVar = -1    '-1 if C is an array name but C is not followed by '('.
                End If
                Exit Function
            End If
        Next
        dimensOfVar = -2    '-2 if C is not found in AllNames.
    End Function

    ''' <summary>
    ''' Finish becomes the position of the last digit or '.', or Len(S) if every character is
    ''' numeric. For "3.5+x" from 1, Finish = 3 and the result is 3.5.
    ''' </summary>
    Private Function StrToD(ByVal S As String, ByVal Start As Integer, ByRef Finish As Integer) As Double
        Dim B1, B2 As Integer
        If Start > Len(S) Then  ' There is no number in S, Start beyond S
            StrToD = 0 : Finish = Start : Exit Function
        End If
        Finish = Len(S)
        For B1 = Start To Len(S)
            B2 = Asc(Mid(S, B1, 1))
            If B2 < 48 Or B2 > 57 Then
                If B2 <> Asc(".") Then ' '.' czech decimal sign ???
                    Finish = B1 - 1
                    Exit For
                End If
            End If
        Next
        ' Finish = 0 can only arise when Start is 1 and the first character is not numeric. Len(S)
        ' + 2 then tells MathItemNumber that there is no number.
        If Finish = 0 Then Finish = Len(S) + 2 : StrToD = 0 : Exit Function '***   No number in S
        StrToD = Val(Mid(S, Start, Finish + 1 - Start))
    End Function
    ''' <summary>
    ''' Mid throws when Start is below 1, so Start is clamped here. myMid("abc", 0, 2) gives "a",
    ''' and myMid("abc", -1, 2) gives "". A length below 1 means the rest of the string.
    ''' </summary>
    Private Function myMid(ByVal S As String, ByVal Start As Integer, Optional ByVal length As Integer = -1) As String
        ' If length < 1 returns mid(S, Start) but avoinding the 0 start problem of Mid()
        If length < 1 Then
            If Start < 1 Then Start = 1
            myMid = Mid(S, Start)
        Else
            If Start < 1 Then
                If Start + length - 1 < 1 Then Return ""
                length += Start - 1
            End If
            myMid = Mid(S, Start, length)
        End If
    End Function

    ''' <summary>
    ''' Function numbers out of range pass. CONT and DISC need an even count of at least 2: 4
    ''' passes, 1 and 3 fail.
    ''' </summary>
    Private Function isdiscUcontOK(ByVal FuncNo As Integer, ByVal ArgsNumber As Integer) As Boolean
        If FuncNo < 0 Or FuncNo > UBound(AllFunctions) Then isdiscUcontOK = True : Exit Function
        If AllFunctions(FuncNo, 1) = "CONT" Or AllFunctions(FuncNo, 1) = "DISC" Then
            If ArgsNumber < 2 Then isdiscUcontOK = False : Exit Function
            If ArgsNumber Mod 2 = 1 Then isdiscUcontOK = False : Exit Function
        End If
        isdiscUcontOK = True
    End Function

    ''' <summary>
    ''' Returns the 1-based error position in the space-free text, or -1. ParseErrorType indexes
    ''' ParseErrorMessage. The inner loop reads one operand. The outer loop then reads closing
    ''' parentheses and one comma or operator.
    ''' </summary>
    Public Function CheckSyntax(ByVal F As String) As Integer
        '*** Checks the syntax of F. If error return the index at which the error occures,
        '*** else return -1.
        Dim C, temp As String
        Dim i, p, ArgsNumber, testdim As Integer
        Dim lastIndex As Integer = -1   '  Index of comparison operator
        Dim pos As Integer = 1       'the current symbol
        Dim p_level As Integer = 0  'the current level of parenthesis
        Dim lastFunction As Integer = -1    'the index of the most recent function
        ' This is a stack of open functions and indexed variables. lastFunction = -1 means none is
        ' open.
        Dim functionArr(0) As FuncDet

        StrCpyRemovingSpaces(temp, F)
        F = temp
        Do
            Do While True
                C = myMid(F, pos, 1)
                ' Only one leading minus is skipped before an operand.
                If C = "-" Then                         '** Possible sign before the following number ,
                    pos += 1                            'variable or function
                    C = myMid(F, pos, 1)
                End If

                If C = "" Then                           '   Simply a missing argument
                    ParseErrorType = 6
                    Return pos
                End If

                p = MathFunctionNumber(Mid(F, pos))      '** Test for a function name

                If p > -1 Then '*** Yes, it is a function
                    pos = pos + Len(AllFunctions(p, 2))
                    ' Column 4 = -1 means a variable argument count, counted from the text after
                    ' '('. Otherwise it is the fixed count.
                    If CInt(AllFunctions(p, 4)) = -1 Then
                        ArgsNumber = findNargs(F, pos + 1)
                    Else
                        ArgsNumber = AllFunctions(p, 4)
                    End If
                    If ArgsNumber < 0 Then ParseErrorType = 15 : Return pos 'unbalanced parantheses
                    ' A zero-argument function gets no entry and must be written without
                    ' parentheses. A following '(' is rejected as "Operator expected".
                    If ArgsNumber = 0 Then C = myMid(F, pos, 1) : Exit Do 'function takes no parameters
                    If Not isdiscUcontOK(p, ArgsNumber) Then ParseErrorType = 16 : Return pos
                    lastFunction += 1
                    ReDim Preserve functionArr(lastFunction)
                    functionArr(lastFunction).nArgs = ArgsNumber
                    ' The level inside its '('. The ')' seen while p_level equals this level
                    ' closes it.
                    functionArr(lastFunction).parenthLevel = p_level + 1
                    C = myMid(F, pos, 1)
                    If C <> "(" Then        '** Error: It is not the start of the argument
                        ParseErrorType = 7
                        Return pos
                    End If
                End If

                If C = "(" Then                                         '** openning parenthesis
                    p_level += 1
                    pos += 1
                    Continue Do     '*** start the while loop again
                ElseIf IsNumeric(C) Or C = "." Then
                    Do
                        pos += 1
                    Loop While IsNumeric(myMid(F, pos, 1)) Or myMid(F, pos, 1) = "." '  pos advances
                    C = myMid(F, pos, 1)   '  pos points to the first non-numeric char
                Else                                               '** Should be a variable name
                    ' testdim receives the Attributes index and i the AllNames index. Only i is
                    ' used, to skip the name.
                    p = dimensOfVar(Mid(F, pos), testdim, i)       '   '-2 if C is not found in AllNames.
                    Select Case p
                        Case -4     'erased
                            ParseErrorType = 13
                            Return pos
                        Case -3     'not defined as entity, attribute, variable, time function, stochastic, delay or resource
                            ParseErrorType = 14
                            Return pos
                        Case -2     'Not found in AllNames
                            ParseErrorType = 8
                            Return pos
                        Case -1, 0  '   It is an attribute, entity, or res, delay
                            pos += Len(AllNames(1, i))  'set the pos to the character right after the name
                            C = myMid(F, pos, 1)
                            If C = "(" Then
                                '       A time or stochastic function.
                            End If
                        Case 1, 2  'vector or matrix
                            pos += Len(AllNames(1, i))
                            lastFunction += 1
                            ReDim Preserve functionArr(lastFunction)
                            functionArr(lastFunction).nArgs = p
                            functionArr(lastFunction).parenthLevel = p_level + 1
                            C = myMid(F, pos, 1)
                            If C <> "(" Then        '** Error: It is not the start of the argument
                                ParseErrorType = 7
                                Return pos
                            End If
                            p_level += 1
                            pos += 1
                            Continue Do     '*** start the while loop again
                    End Select
                End If '  C = "("
                Exit Do
            Loop

            Do While C = ")"                                 '** A closing parenthesis
                If lastFunction >= 0 AndAlso functionArr(lastFunction).parenthLevel = p_level _
                    Then        '  It is the closing parenthesis of a function.
                    ' nArgs counts down by one per comma. A value above 1 at the closing
                    ' parenthesis means too few commas.
                    If functionArr(lastFunction).nArgs > 1 Then ParseErrorType = 9 : Return pos
                    lastFunction -= 1
                End If
                p_level -= 1
                If p_level < 0 Then ParseErrorType = 1 : Return pos    '  First test which may return pos
                pos += 1
                C = myMid(F, pos, 1)
            Loop

            If C = "" Then Exit Do                          '   End of expression was reached.

            ' A comma beyond the declared count fails this test and is reported as "Operator
            ' expected".
            If C = "," And lastFunction >= 0 AndAlso (functionArr(lastFunction).parenthLevel = p_level _
                    And functionArr(lastFunction).nArgs > 1) _
                    Then                'It is a comma that separates 2 arguments of a function
                functionArr(lastFunction).nArgs -= 1
                pos += 1
            Else
                If InStr(1, Ops, C) = 0 Then                '** C should be an operator
                    ParseErrorType = 4
                    Return pos
                End If
                ' A lone '=' is rejected. "==", "=>" and "=<" are accepted, as are "<=", ">=", '<'
                ' and '>'.
                If C = "=" Then
                    If myMid(F, pos + 1, 1) = "=" Or myMid(F, pos + 1, 1) = ">" Or myMid(F, pos + 1, 1) = "<" Then
                        pos += 1    '**.. For ==, =>, =<
                    Else
                        ParseErrorType = 12 : Return pos
                    End If
                ElseIf (C = ">" Or C = "<") AndAlso myMid(F, pos + 1, 1) = "=" Then
                    '** It is an operator that may be followed by "="
                    pos += 1
                End If

                pos += 1
            End If
        Loop
        '   End of expression was reached.
        If p_level > 0 Then '  Unbalanced parantheses
            ParseErrorType = 2 : Return pos
        Else
            ParseErrorType = -1 : Return -1
        End If
    End Function

    ''' <summary>
    ''' Returns the largest stack depth. Starting ByteCodeSize at 0 makes the first AddCompiledByte
    ''' discard any earlier contents of ByteCode.
    ''' </summary>
    Public Function Compile(ByVal F As String, ByRef ByteCode() As Integer, ByRef Immed() As Double) As Integer
        '** Compiles the string F into bytecode.
        Dim ByteCodeSize, StackSize, StackPtr, ImmedSize As Integer

        ImmedSize = 0 : ByteCodeSize = 0 : StackPtr = 0  '*** Start with empty code and zero stack

        StackSize = 0        '*** Needed stack size (will be calculated)
        compileSubstr(F, 1, Len(F), ByteCode, ByteCodeSize, Immed, ImmedSize, StackSize, StackPtr)

        Compile = StackSize
    End Function

    Private Sub AddCompiledByte(ByVal C As Integer, ByRef ByteCode() As Integer, ByRef ByteCodeSize As Integer)
        '** Add compiled byte to the array of bytes ByteCode
        If ByteCodeSize = 0 Then ReDim ByteCode(1) Else ReDim Preserve ByteCode(ByteCodeSize + 1)
        ByteCode(ByteCodeSize) = C
        ByteCodeSize = ByteCodeSize + 1
    End Sub

    Private Function MathItemNumber(ByVal F As String, ByRef Immed() As Double, ByRef ImmedSize As Integer) As Integer
        '** If F is a number then adds value of the number at the end of the Immed array
        '** and returns cImmed. The value of ImmedSize is increased by 1.
        Dim I As Integer
        Dim Num As Double
        Num = StrToD(F, 1, I)

        If I <= Len(F) Then                 '** A number
            ' Immed is grown the same way, so it also ends in one spare unused slot. Its last real
            ' value is at UBound(Immed) - 1.
            If ImmedSize = 0 Then ReDim Immed(1) Else ReDim Preserve Immed(ImmedSize + 1)
            Immed(ImmedSize) = Num
            ImmedSize = ImmedSize + 1
            Return cImmed
        End If

        '** It is a variable, or an unknown string
        Dim value As Double, good_value As Boolean
        ' Real variables also return 0 here. compileSubstr then looks them up as names.
        isVariable(F, good_value, value)
        If good_value Then                      ' simple variable, currently an entity name
            If ImmedSize = 0 Then ReDim Immed(1) Else ReDim Preserve Immed(ImmedSize + 1)
            Immed(ImmedSize) = value
            ImmedSize = ImmedSize + 1
            Return cImmed
        End If

        '**  F is not a variable ( it is an unknown string )
        Return 0
    End Function

    ''' <summary>
    ''' True only when the '(' at B matches the ')' at E. "((a)+b)" is True. "(a)+(b)" is False,
    ''' because the level reaches 0 at position 3.
    ''' </summary>
    Private Function CompletelyEnclosed(ByVal F As String, ByVal B As Integer, ByVal E As Integer) As Boolean
        'F(B) and F(E) are mathching parenthesis
        Dim Level, i As Integer

        If F = "" Then CompletelyEnclosed = False : Exit Function
        If Mid$(F, B, 1) = "(" And Mid$(F, E, 1) = ")" Then
            Level = 1
            For i = B + 1 To E - 1                  ' Minumul closed expression between input values B and E is "()"
                '** Level = number of opened parentheses
                If Mid$(F, i, 1) = "(" Then
                    Level = Level + 1
                ElseIf Mid$(F, i, 1) = ")" Then
                    Level = Level - 1
                End If
                If Level = 0 Then Exit For
            Next
            ' After a full For loop i equals E, and after Exit For it is smaller. "()" gives True
            ' because the empty loop leaves i = B + 1 = E.
            If i = E Then                           ' End of function (E) = end of expression 
                ' - there is no other open parenthesis
                CompletelyEnclosed = True
                Exit Function
            End If
        End If
        CompletelyEnclosed = False
    End Function

    Private Function FindEndOfFunction(ByVal F As String, ByVal B As Integer) As Integer
        ' In string F find the end of the previously processed function  or variable with indexes. F(B-1) is the beginning.
        '** B points to the beginning of the function arguments
        Dim Level, i As Integer

        i = B
        ' Get the end of Function name
        While Mid$(F, i, 1) <> "("                       '  i will point to the first openning parenthesis
            i = i + 1
        End While
        i = i + 1                                        '  i points to the first character after the openning parenthesis
        '**  Find the end of function
        '   It is assumed that in expression before the parsing starts every math function name is followed by openning parenthessi.
        Level = 1               '  Indicated the first openning parenthesis after the function name.
        Do While Level > 0              '
            If Mid$(F, i, 1) = "(" Then     ' Subsequent openning parentheses increase Level 
                '   as anticipeted for end of functions with arguments or indexed variavles.
                Level = Level + 1
            ElseIf Mid$(F, i, 1) = ")" Then
                Level = Level - 1
            End If
            i = i + 1
        Loop
        FindEndOfFunction = i - 1
    End Function

    ''' <summary>
    ''' Returns 1 plus the number of commas that nextComma reports at this level before the closing
    ''' parenthesis, or -1.
    ''' </summary>
    Private Function findNargs(ByVal F As String, ByVal B As Integer) As Integer
        ' F(B) is the first char after openning parens of a function name. First find the end of Func.
        '   Return the number of arguments of a function that may contain commas inside
        '   due to argument or another function with arguments, or vector indexing, or matrix, m(3.4)
        ' If the parentheses are unbalanced return -1.
        Dim isEndOfFunction As Boolean = False, pos, Narg As Integer
        pos = B : Narg = 0
        Do
            pos = nextComma(F, pos, isEndOfFunction, True)
            If pos < 1 And isEndOfFunction Then     ' end of previous loop should be closing parens for a function
                Return Narg + 1                     ' with at least 1 parameter - return number of params.
            ElseIf pos < 1 Then '   unbalanced parantheses, can not happen
                Return -1
            End If
            pos += 1  ' F(pos) is the first char after the previous comma or '('
            Narg += 1
        Loop Until isEndOfFunction  'exits loop when it reaches a closing parens at corresponging level.
        Return -1   ' Unexpected end of loop. clauses should return before it can be reached.

    End Function

    ''' <summary>
    ''' Emits postfix code by splitting at the loosest, rightmost operator outside parentheses.
    ''' "a*(b+c)" becomes a b c + *. Assumes F has already passed CheckSyntax, so nothing here
    ''' reports errors.
    ''' </summary>
    Private Sub compileSubstr(ByVal F As String, ByVal B As Integer, ByVal E As Integer, ByRef ByteCode() As Integer, _
            ByRef ByteCodeSize As Integer, ByRef Immed() As Double, ByRef ImmedSize As Integer, _
            ByRef StackSize As Integer, ByRef StackPtr As Integer)
        '** Compiles substring F(B)..F(E) to private bytecode.
        'B is the current position in the string being processed.
        'StackSize, StackPtr are never used befor they are initialized to 0 in Compile.

        Dim n As Integer
        If CompletelyEnclosed(F, B, E) Then
            compileSubstr(F, B + 1, E - 1, ByteCode, ByteCodeSize, Immed, ImmedSize, StackSize, StackPtr)
            Return
        End If
        If myMid(F, B, 1) = "-" Then
            n = MathFunctionNumber(Mid(F, B + 1))
            If CompletelyEnclosed(F, B + 1, E) Then
                compileSubstr(F, B + 2, E - 1, ByteCode, ByteCodeSize, Immed, ImmedSize, StackSize, StackPtr)
                AddCompiledByte(cNeg, ByteCode, ByteCodeSize)
                Return
            ElseIf n >= 0 AndAlso CInt(AllFunctions(n, 4)) <> 0 AndAlso _
                    FindEndOfFunction(F, B + 1) = E Then        ' sin(-x) minus in front of a function with arguments
                compileSubstr(F, B + 1, E, ByteCode, ByteCodeSize, Immed, ImmedSize, StackSize, StackPtr)
                AddCompiledByte(cNeg, ByteCode, ByteCodeSize)
                Return
            End If
        End If

        Dim nb As Integer           ' number of arguments, or number of characters before the operator.
        Dim o As Integer            ' number of bytes in Ops that belong to this operator.
        Dim s As Integer            ' index of operator.
        Dim f1 As Integer           '  position after end of function name in F.
        Dim e1 As Integer           ' for math functions - index of end of argument list, i.e,
        '   of a closing buracket or a comma.
        Dim C As String
        Dim hasArgComma As Boolean
        Dim p As Integer, attNameIndex As Integer, nameIndex As Integer, pos As Integer
        Dim ex4q As DelayClass
        Dim nextExQpos As Integer
        Dim foundEqExp As Boolean

        ' The function branch is taken only when the call covers all of B..E. "sin(x)+1" is split
        ' at '+' instead.
        If isAlpha(myMid(F, B, 1)) Then            '** If it is a math function extract its arguments
            n = MathFunctionNumber(Mid(F, B))
            If n >= 0 Then '** It is a function
                '** Find the number of arguments
                f1 = B + Len(AllFunctions(n, 2))    '** F(f1) is the first character
                s = f1 + 1                          ' after the function name.
                If CompletelyEnclosed(F, f1, E) Then              '** if this function is
                    '** the whole expression.
                    If CInt(AllFunctions(n, 4)) = -1 Then       ' n__ arguments, n positive
                        nb = findNargs(F, f1 + 1)                ' Determine number of arguments
                    Else
                        nb = AllFunctions(n, 4)                  ' functions with fixed number of arguments
                    End If

                    ' Arguments are compiled left to right, so they reach the stack in that order.
                    For pos = 1 To nb        ' loop to "complile" every argument
                        If pos = nb Then '  The last argument 
                            e1 = E - 1
                        Else
                            e1 = nextComma(F, s, hasArgComma, True) - 1
                            'is the index of a comma in this function 's' is the index of the first location
                            'inside of the function being examined and after its previous comma.
                            'Immed[ InmedSize - 1 ] (index to Immed array ) is the number of qrank expressions attached
                            'to the current delay without counting the current/next optional qrank expression. 
                        End If    '**  e1 is the position of first cooma or closing parenthesis after s.
                        If (n = 39 Or n = 40) And pos = 2 Then
                            'If the function is rankMin or rankMax and hits a comma it means the function has an optional argumnet.
                            'the qrank argument is ALWAYS the 2nd argumet. pos is uzed for argument counter.
                            'Start a new expression form F.
                            ex4q = Globals.Delays(CInt(Immed(UBound(Immed) - 1)))
                            'If there are previous qrank expressions read them and add the current one at the end
                            If ex4q.Ex4Qrank Is Nothing Then
                                ReDim ex4q.Ex4Qrank(0) : nextExQpos = 0
                            Else
                                nextExQpos = UBound(ex4q.Ex4Qrank) + 1
                                ReDim Preserve ex4q.Ex4Qrank(nextExQpos)
                            End If
                            ' Every compilation appends a new entry to Ex4Qrank. Compiling the
                            ' same formula twice therefore adds two entries.
                            ex4q.Ex4Qrank(nextExQpos) = New ExpressionClass(Mid(F, s, e1 + 1 - s))
                            ex4q.Ex4Qrank(nextExQpos).ParseMe(foundEqExp)

                            'Replace F with the segment of F before the expression, nextExQpos, and the segment after the end of expression.
                            F = Mid(F, 1, s - 1) & Trim(CStr(nextExQpos)) & Mid(F, e1 + 1)
                            e1 = s + Len(Trim(CStr(nextExQpos))) - 1     'new e1, the last digit of the number, needed for code two lines below
                        End If
                        compileSubstr(F, s, e1, ByteCode, ByteCodeSize, Immed, ImmedSize, StackSize, StackPtr)
                        s = e1 + 2   'next iteration of loop starts after e1 index of cooma or last parenth.
                    Next   'pos
                    ' For example, nb = 3 gives -1027. Eval reads this into p before it runs the
                    ' function opcode.
                    If CInt(AllFunctions(n, 4)) = -1 Then '  Put the number of argumnets on the Stack
                        AddCompiledByte(-(FuncOffset + nb), ByteCode, ByteCodeSize)
                    End If
                    AddCompiledByte(n + FuncOffset, ByteCode, ByteCodeSize)
                    Return
                End If
            End If
        End If

        For p = 1 To Len(Ops) ' For every operator
            ' nextExQpos is used here as the parenthesis depth counted from the right. Only
            ' operators at depth 0 split the range.
            nextExQpos = 0
            ' The scan runs right to left, so equal operators group to the left: "a-b-c" is
            ' (a-b)-c, and "2^3^2" is (2^3)^2 = 64. The scan stops at B+1, so a sign at position B
            ' is never taken as a binary operator.
            For attNameIndex = E To B + 1 Step -1 '** Ignore plus or minus signes at
                'position B (possible sign)
                If myMid(F, attNameIndex, 1) = ")" Then
                    nextExQpos += 1
                ElseIf myMid(F, attNameIndex, 1) = "(" Then
                    nextExQpos -= 1
                End If
                C = myMid(Ops, p, 1)                    ' = < > + - * / ^
                If nextExQpos = 0 And myMid(F, attNameIndex, 1) = C Then ' the length of the string is 1
                    ' A '-' is unary, not a split point, when it follows another operator, a '('
                    ' or a digit followed by 'e', as in 1e-5. And binds tighter than Or, so the
                    ' 'e' test includes the digit check.
                    If Not (C = "-" And (IsOperator(myMid(F, attNameIndex - 1, 1)) _
                            Or myMid(F, attNameIndex - 1, 1) = "(" _
                            Or myMid(F, attNameIndex - 1, 1) = "e" _
                            And attNameIndex > 1 And IsNumeric(myMid(F, attNameIndex - 2, 1)))) Then    'search for minus as a unary minus.
                        ' nb characters before the operator and o after it are excluded from the
                        ' operands. For "a<=b" the '=' is at position 3 with '<' before it, so nb
                        ' = 2, o = 1, and the operands are "a" and "b". For "a=<b", nb = 1 and o =
                        ' 2.
                        If C = "=" And myMid(F, attNameIndex - 1, 1) = "=" Then ' ==
                            nb = 2 : o = 1 : s = cEq
                        ElseIf C = "=" And myMid(F, attNameIndex + 1, 1) = "<" Then     '<=
                            nb = 1 : o = 2 : s = cLE
                        ElseIf C = "=" And myMid(F, attNameIndex + 1, 1) = ">" Then     '>=
                            nb = 1 : o = 2 : s = cGE
                        ElseIf C = "=" And myMid(F, attNameIndex - 1, 1) = "<" Then ' =<
                            nb = 2 : o = 1 : s = cLE
                        ElseIf C = "=" And myMid(F, attNameIndex - 1, 1) = ">" Then ' =>
                            nb = 2 : o = 1 : s = cGE
                        Else                                            ' None of the above
                            nb = 1 : o = 1                             'nb and o are numbers of charcters
                            s = Asc(C)                              ' skipped before and after the position attNameIndex
                        End If
                        compileSubstr(F, B, attNameIndex - nb, ByteCode, ByteCodeSize, Immed, ImmedSize, StackSize, StackPtr)
                        compileSubstr(F, attNameIndex + o, E, ByteCode, ByteCodeSize, Immed, ImmedSize, StackSize, StackPtr)
                        AddCompiledByte(s, ByteCode, ByteCodeSize)
                        attNameIndex = attNameIndex - (nb - 1)
                        ' A binary operator pops two values and pushes one, so the depth drops by
                        ' one. StackSize keeps the largest depth seen.
                        StackPtr = StackPtr - 1
                        Return
                    End If
                End If
            Next
        Next

        C = ""              '** C is the sign in front of the recognized string
        f1 = B          '   f1 is the location in F where the name of function or variable starts.
        '     B is the location in F where current name or number started.
        If myMid(F, B, 1) = "-" Or myMid(F, B, 1) = "~" Then       '** Minus or NOT sign there is needs to be handled later.
            f1 = f1 + 1 : C = myMid(F, B, 1)
        End If
        ' Mid(F, f1) runs to the end of F, not to E. StrToD stops at the first character that is
        ' not a digit or '.', so "3+a" still yields 3.
        n = MathItemNumber(Mid(F, f1), Immed, ImmedSize) '*** n = cImmed if current name was simple number or fixed value
        If n = cImmed Then '** A simple number is found
            AddCompiledByte(cImmed, ByteCode, ByteCodeSize)
        Else '** Current name is variable, attribute, entity, delay or function 
            'First find the end of variable with indexes or a function call (if function name is not followed by parenthesis
            'an error saying "open paranthesis expected" is returned ithe begining of the code.
            'First check if is it a variable adressed through indexes
            ' NOTE: comparison should be done after full name of  function or variable is extracted.
            p = dimensOfVar(Mid(F, f1), attNameIndex, nameIndex)
            If p > 0 And attNameIndex >= 0 Then        '***   variable might be attirbute, resource or delay
                ' ByteCode will hold this as a VarAttr, regardless of its true type.
                'parse f and replace actual names by their index number in the in the corresponding array
                e1 = f1 + Len(Attributes(attNameIndex).name)          'f1 is index of first character of a syntaxicaly correct 
                'full name of function or attribute
                f1 = e1 + 1                     ' f1 is the index of the character after the openning braces
                If CompletelyEnclosed(F, e1, E) Then      ' there is an expression in indexing parentheses.
                    ' the original string is replaced by expression of indexes
                    For s = 1 To p
                        If s = p Then '  The last argument 
                            e1 = E - 1
                        Else
                            e1 = nextComma(F, f1, hasArgComma, True) - 1
                        End If

                        compileSubstr(F, f1, e1, ByteCode, ByteCodeSize, Immed, ImmedSize, StackSize, StackPtr)
                        f1 = e1 + 2             '   f1 is moved after the comma before the loop is started again
                    Next        ' s
                    ' nameIndex + 128 must stay below FuncOffset, so AllNames indexes above 895
                    ' would read back as function opcodes.
                    AddCompiledByte((nameIndex + 128), ByteCode, ByteCodeSize)
                    If C = "-" Then AddCompiledByte(cNeg, ByteCode, ByteCodeSize)
                    Return
                End If              '   CompletelyEnclosed(F, e1, E). End of case " () are before the end of F
            Else            ' p = 0 or -1 or p>2  The case p > 0 && attNameIndex<0 should not happen.
                If p = 0 Then
                    AddCompiledByte((nameIndex + 128), ByteCode, ByteCodeSize)
                    If C = "-" Then AddCompiledByte(cNeg, ByteCode, ByteCodeSize)
                    Return      '  Return in all non error cases. Errors should have been dealt with before compile.
                End If       ' p = 0
                ' Because otherwise F should start with a function name without parentheses
                n = MathFunctionNumber(Mid(F, f1))       ' It is a name of a function without parentheses
                ' A name of a zero-argument function, without parentheses, compiles to its
                ' function opcode alone.
                If n >= 0 AndAlso CInt(AllFunctions(n, 4)) = 0 Then '
                    AddCompiledByte(n + FuncOffset, ByteCode, ByteCodeSize)
                End If
            End If 'p > 0
        End If  'simple number
        ' Every operand that reaches this point counts as one more stack slot.
        StackPtr = StackPtr + 1
        If StackPtr > StackSize Then StackSize = StackSize + 1

        ' f1 > B only when a sign was skipped at B.
        If f1 > B AndAlso C = "-" Then AddCompiledByte(cNeg, ByteCode, ByteCodeSize)

    End Sub


    Public Function Code2Printable(ByVal ByteCode() As Integer, ByVal Vars() As String, _
            ByVal Immediate() As Double) As String
        Dim n, p, pos, nImm As Integer
        Dim s As String
        nImm = 0 : pos = 0 : p = 0
        For n = pos To UBound(ByteCode) - 1
            p = ByteCode(n)
            If p < 0 And p > FuncOffset Then
                s = s & "((" & Vars(-128 - p) & "))"
            ElseIf p > 127 And p < FuncOffset Then
                s = s & "{" & Vars(p - 128) & "}"
            ElseIf p >= FuncOffset Then
                s = s & AllFunctions(p - FuncOffset, 2)
            ElseIf p = cImmed Then
                s = s & "[" & Immediate(nImm) & "]"
                nImm = nImm + 1
            ElseIf p <= -FuncOffset Then
                s = s & "/" & (-p - FuncOffset) & " arguments/"
            Else
                s = s & " " & Chr(p) & " "
            End If
        Next
        Code2Printable = s
    End Function

    Function ErrorMsg() As String
        If ParseErrorType >= 0 Then ErrorMsg = ParseErrorMessage(ParseErrorType) Else ErrorMsg = ""
    End Function

    Public Function Eval(ByVal Ex As ExpressionClass) As Double
        '**  Evaluate an expression from its bytcode.
        Dim p, Sptr As Integer
        Dim atr As AttribClass
        Dim iInmd, iOpCode, iIndex1, iIndex2 As Integer
        Dim idim As Integer
        ' For entity attributes
        Dim V As String, ent As Integer
        iInmd = 0 : Sptr = -1 : iOpCode = 0
        EvalErrorType = evalErrnum.OK
        '** Evaluate the bytecode
        '** Run through the bytecode
        Do While Ex.ByteCode(iOpCode) <> 0
            ' The argument-count prefix is consumed here, so the next opcode is the function
            ' itself, with p set.
            If Ex.ByteCode(iOpCode) <= -FuncOffset Then
                p = -Ex.ByteCode(iOpCode) - FuncOffset  'p = numbe of arguments for variable function or number of commas
                iOpCode += 1
            End If
            ' A result of 1, or 2 for an error with 0 in place of the result, means EvalFunction
            ' handled the opcode, so the Select below is skipped.
            Select Case EvalFunction(Ex.ByteCode(iOpCode), Sptr, p, iOpCode, Ex)
                Case 1
                    iOpCode += 1
                    Continue Do
                Case 2
                    ' evalErrMsg has rows for LN (1) and for an unknown function (2), which SQRT shares.
                    If EvalErrorType >= evalErrnum.ln And EvalErrorType <= evalErrnum.unknown Then
                        If ToStopOnArgErr(Ex.Expression, If(EvalErrorType = evalErrnum.ln, 1, 2)) Then Return 0.0
                    End If
                    iOpCode += 1
                    Continue Do
            End Select

            Select Case Ex.ByteCode(iOpCode)
                Case 0  '** End of bytecode
                    Exit Do

                Case cImmed '** Variable or a number
                    ' cImmed opcodes consume Immed values in order. This works because compile
                    ' appends to ByteCode and Immed at the same moment.
                    Sptr = Sptr + 1 : Ex.Stack(Sptr) = Ex.Immed(iInmd) : iInmd = iInmd + 1
                Case cNeg
                    Ex.Stack(Sptr) = -Ex.Stack(Sptr)
                Case cLess
                    ' Comparisons leave 1 or 0, so they can be combined with + and *.
                    If Ex.Stack(Sptr - 1) < Ex.Stack(Sptr) Then Ex.Stack(Sptr - 1) = 1 _
                                 Else Ex.Stack(Sptr - 1) = 0
                    Sptr = Sptr - 1
                Case cMore
                    If Ex.Stack(Sptr - 1) > Ex.Stack(Sptr) Then Ex.Stack(Sptr - 1) = 1 _
                                Else Ex.Stack(Sptr - 1) = 0
                    Sptr = Sptr - 1
                Case cEq
                    If Ex.Stack(Sptr) = Ex.Stack(Sptr - 1) Then Ex.Stack(Sptr - 1) = 1 _
                           Else Ex.Stack(Sptr - 1) = 0
                    Sptr = Sptr - 1
                Case cLE
                    If Ex.Stack(Sptr - 1) <= Ex.Stack(Sptr) Then Ex.Stack(Sptr - 1) = 1 _
                         Else Ex.Stack(Sptr - 1) = 0
                    Sptr = Sptr - 1
                Case cGE
                    If Ex.Stack(Sptr - 1) >= Ex.Stack(Sptr) Then Ex.Stack(Sptr - 1) = 1 _
                  Else Ex.Stack(Sptr - 1) = 0
                    Sptr = Sptr - 1
                Case cAdd
                    Ex.Stack(Sptr - 1) = Ex.Stack(Sptr - 1) + Ex.Stack(Sptr) : Sptr = Sptr - 1
                Case cSub
                    Ex.Stack(Sptr - 1) = Ex.Stack(Sptr - 1) - Ex.Stack(Sptr) : Sptr = Sptr - 1
                Case cMul
                    Ex.Stack(Sptr - 1) = Ex.Stack(Sptr - 1) * Ex.Stack(Sptr) : Sptr = Sptr - 1
                Case cDiv
                    If Ex.Stack(Sptr) = 0 Then      ' Divide by 0
                        ' Answering No sets abortSimulation and returns 0 at once; Yes replaces the quotient by 0.
                        If ToStopOnArgErr(Ex.Expression, 0) Then Return 0.0
                        Ex.Stack(Sptr - 1) = 0 : Ex.Stack(Sptr) = 1     ' so the line below gives 0 / 1
                    End If
                    Ex.Stack(Sptr - 1) = Ex.Stack(Sptr - 1) / Ex.Stack(Sptr) : Sptr = Sptr - 1
                Case cPow
                    Ex.Stack(Sptr - 1) = (Ex.Stack(Sptr - 1)) ^ Ex.Stack(Sptr) : Sptr = Sptr - 1
                Case Else
                    ' Name opcodes are 128 + index into AllNames. For an indexed variable, the
                    ' index values were pushed before this opcode.
                    Sptr = Sptr + 1 : iIndex1 = Ex.ByteCode(iOpCode) - 128
                    V = AllNames(0, iIndex1)
                    If V = "stochastic" Then       ' a stochastic variable
                        atr = Find.attribClassByName(AllNames(1, iIndex1), True, False, varKinds.stochastic)
                        Ex.Stack(Sptr) = atr.Ex(0, 0).Value
                    ElseIf V = "time function" Then        ' a time function
                        atr = Find.attribClassByName(AllNames(1, iIndex1), True, False, varKinds.timeFunc)
                        Ex.Stack(Sptr) = atr.Scedule.ScheduledValFromTime(BasicEntityNet.getTime)
                    ElseIf V = "variable" Then            ' entityAttribute, local or global variable name
                        atr = Find.attribClassByName(AllNames(1, iIndex1), True, False, varKinds.variable)
                        ' For matrix m(2,3) the stack ends [...,2,3] and Sptr has just moved to a
                        ' free slot. Row = Stack(Sptr-2) = 2 and col = Stack(Sptr-1) = 3. Numeric
                        ' indexes are shifted to 0-based (1,2). Then Sptr -= 2 stores the result
                        ' where the 2 was.
                        If atr.maxColN + atr.maxRowN = 0 Then
                            iIndex1 = 0 : iIndex2 = 0 : idim = 0
                        ElseIf atr.maxColN = 0 Then
                            ' The Double index is converted to Integer by rounding, not
                            ' truncation.
                            iIndex1 = Ex.Stack(Sptr - 1)
                            If atr.rowIndexKind = AttribClass.indexKind.numeric Then iIndex1 -= 1
                            ' A negative value here means the user's 1-based index was below 1,
                            ' and the message shows that user value. Continuing uses index 0,
                            ' which is the user's index 1.
                            If iIndex1 < 0 Then '     **** index error attribute that should stop the simulation
                                If ToStopOnIndexErr(0, Ex.Expression, iIndex1 + 1) Then Return 0.0
                                iIndex1 = 0
                            End If
                            iIndex2 = 0 : idim = 1
                        Else
                            iIndex1 = Ex.Stack(Sptr - 2)
                            If atr.rowIndexKind = AttribClass.indexKind.numeric Then iIndex1 -= 1
                            If iIndex1 < 0 Then '     **** index error attribute that should stop the simulation
                                If ToStopOnIndexErr(1, Ex.Expression, iIndex1 + 1) Then Return 0.0
                                iIndex1 = 0
                            End If
                            iIndex2 = Ex.Stack(Sptr - 1)
                            If atr.colIndexKind = AttribClass.indexKind.numeric Then iIndex2 -= 1
                            If iIndex2 < 0 Then '     **** index error attribute that should stop the simulation
                                If ToStopOnIndexErr(2, Ex.Expression, iIndex2 + 1) Then Return 0.0
                                iIndex2 = 0
                            End If
                            idim = 2
                        End If
                        Sptr = Sptr - idim : Ex.Stack(Sptr) = atr.Ex(iIndex1, iIndex2).EvalMe
                    ElseIf V = "attribute" Then            ' entityAttribute, local or global variable name
                        ent = getRelevantEntity()
                        If ent >= 0 Then
                            Ex.Stack(Sptr) = getAttribute(ent, NameInventory.VarsValue(iIndex1))
                        Else
                            Ex.Stack(Sptr) = 0
                        End If
                    Else
                        Ex.Stack(Sptr) = VarsValue(iIndex1)
                    End If
            End Select
            iOpCode += 1
        Loop
        ' Reset only on normal completion. The early returns above leave the error state set.
        EvalErrorType = evalErrnum.OK
        ' The result is the bottom stack slot. Ex.Stack must hold at least the size Parse
        ' reported.
        Eval = Ex.Stack(0)
    End Function
End Module
