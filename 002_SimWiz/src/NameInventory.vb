Friend Module NameInventory

    ''' <summary>
    ''' Values follow the order of FuncKindVerbose.
    ''' </summary>
    Enum FuncKinds
        writeFunc = 0
        random = 1
        simualtive = 2
        argMnMx = 3
    End Enum
    ''' <summary>
    ''' Looks a symbol up among the built-in entity attributes. FuncIndex is its AllFunctions row
    ''' and SSSindex its position in sysAttribNames.
    ''' </summary>
    Public Function isSysAttrib(ByVal name As String, ByRef FuncIndex As Integer, ByRef SSSindex As Integer) As Boolean
        Dim i, j As Integer

        For i = 0 To UBound(AllFunctions)
            ' Every "E" row's symbol is in sysAttribNames, so a match here always ends in True
            ' with SSSindex from 1 to 6.
            If name = AllFunctions(i, 2) AndAlso AllFunctions(i, 9) = "E" Then
                FuncIndex = i
                For j = 1 To UBound(sysAttribNames)
                    If name = sysAttribNames(j) Then
                        SSSindex = j
                        Return True
                    End If
                Next
            End If
        Next
        Return False
    End Function
    Private Function isSameAsFuncName(ByVal name As String) As Boolean

        Dim i As Integer

        For i = 0 To UBound(AllFunctions)
            If name = AllFunctions(i, 2) Then Return True
        Next
        Return False

    End Function
    Public Function isLegalName(ByVal name As String, ByVal canBeMultiple As Boolean, _
        ByVal isFileName As Boolean, ByRef errorString As String) As Boolean
        Dim i, j As Integer

        errorString = ""
        If name = "" Then
            errorString = nameErrorStr(nameErrorKinds.no0length)
            Return False
        End If

        ' File names are checked only as file names; the digit, separator and function-name rules
        ' do not apply to them.
        If isFileName Then
            If FileNameRoutines.isLegalFileName(name) Then
                Return True
            Else
                errorString = name & nameErrorStr(nameErrorKinds.notLegalFileN)
                Return False
            End If
        End If

        If IsNumeric(Mid(name, 1, 1)) Then
            errorString = name & nameErrorStr(nameErrorKinds.startsDigit)
            Return False
        End If

        For i = 0 To UBound(separator)
            If InStr(name, separator(i)) > 0 Then
                errorString = name & nameErrorStr(nameErrorKinds.forbiddedTok) & separator(i) & "]"
                Return False
            End If
        Next
        If isSameAsFuncName(name) Then
            errorString = name & nameErrorStr(nameErrorKinds.sameAsFunc)
            Return False
        End If

        ' Erased entries are ignored; with canBeMultiple the repeat check is skipped.
        If Not AllNames Is Nothing And Not canBeMultiple Then
            For j = 0 To UBound(AllNames, 2)
                If AllNames(1, j) = name And AllNames(0, j) <> varKindVerbose(varKinds.erased) Then
                    errorString = name & nameErrorStr(nameErrorKinds.sameAsEarlier)
                    Return False
                End If
            Next
        End If

        Return True
    End Function
    Public Function isNewNameOK(ByVal name As String, ByVal kind As varKinds, _
        ByRef errorString As String, ByVal canBeMultiple As Boolean, ByVal canBeInbuiltAttrib As Boolean) As Boolean
        Dim i As Integer
        Dim isFile As Boolean = kind = varKinds.inFile Or kind = varKinds.outFile

        If canBeInbuiltAttrib And kind = varKinds.attribute Then
            For i = 0 To UBound(AllFunctions)
                If name = AllFunctions(i, 2) AndAlso AllFunctions(i, 9) = "E" Then Return True
            Next
        End If

        If Not isLegalName(name, canBeMultiple, isFile, errorString) Then Return False

        Dim N As Integer

        ' The first registration creates a 3 x 1 array.
        If AllNames Is Nothing Then
            ReDim AllNames(2, 0)
            AllNames(0, 0) = varKindVerbose(kind)
            AllNames(1, 0) = name
            AllNames(2, 0) = ""
        Else
            N = UBound(AllNames, 2) + 1

            For i = 0 To N - 1
                If name = AllNames(1, i) And AllNames(0, i) <> varKindVerbose(varKinds.erased) Then
                    If Not canBeMultiple And (AllNames(0, i) = varKindVerbose(varKinds.delay) _
                        Or AllNames(0, i) = varKindVerbose(varKinds.entity) Or AllNames(0, i) = varKindVerbose(varKinds.resource)) Then
                        errorString = name & nameErrorStr(nameErrorKinds.sameAsEarlier1) & AllNames(0, i)
                        Return False
                    End If
                    ' A registered, non-erased name is never added twice. Its kind is overwritten
                    ' and False is returned with errorString left empty, so callers use
                    ' errorString to tell an already known name from an illegal one.
                    AllNames(0, i) = varKindVerbose(kind)
                    Return False
                End If
            Next
            ' ReDim Preserve can only resize the last dimension, which is why each name is a
            ' column: row 0 holds the kind text, row 1 the name, row 2 an empty string.
            ReDim Preserve AllNames(2, N)
            AllNames(0, N) = varKindVerbose(kind)
            AllNames(1, N) = name
            AllNames(2, N) = ""
        End If

        Return True
    End Function
    ''' <summary>
    ''' The code indexes columns from 0, one lower than the list below: the symbol is column 2, the
    ''' Arena name column 1, the argument count column 4 (-1 for any number), and the "E" flag
    ''' column 9. functionIndex tries rows in this order.
    ''' </summary>
    Public AllFunctions(,) As String = {{"writeFunc", "ABS", "ABS", "Absolute Value", "1", "", "", "", "", ""}, _
            {"writeFunc", "AINT", "Trunc", "Truncate", "1", "", "", "", "", ""}, _
            {"writeFunc", "MOD", "MOD", "Reminder", "2", "", "", "", "Divides the first argument by the second and yealds the remainder", ""}, _
            {"writeFunc", "EP", "Exp", "Exponentiate", "1", "", "", "", "", ""}, _
            {"writeFunc", "MN", "Min", "Minimum", "-1", "", "", "", "|Takes any number of arguments separated by commas", ""}, _
            {"writeFunc", "MX", "Max", "Maximum", "-1", "", "", "", "|Takes any number of arguments separated by commas", ""}, _
            {"writeFunc", "LN", "LN", "Natural Logarithm", "1", "argument", "", "", "", ""}, _
            {"writeFunc", "SQRT", "SQRT", "Square Root", "1", "argument", "", "", "", ""}, _
            {"writeFunc", "ATAN", "ATAN", "Arctangent", "1", "argument", "", "", "|The result is in radians", ""}, _
            {"writeFunc", "COS", "COS", "Cosine", "1", "", "", "", "|argument in radians", ""}, _
            {"writeFunc", "SIN", "SIN", "Sine", "1", "", "", "", "|argument in radians", ""}, _
            {"writeFunc", "TAN", "TAN", "Tangent", "1", "", "", "", "|argument in radians", ""}, _
            {"writeFunc", "ANINT", "Round", "Round", "1", "argument", "", "", "", ""}, _
            {"random", "BETA", "BETA", "Beta", "2", "Alpha parameter", "Beta parameter", "", "", ""}, _
            {"random", "CONT", "CONT", "Empiric continous", "-1", "Pairs:", "", "", "|Any number of pairs, 1st of the pair is comulative probability up to x, 2nd the value of x. All the numbers are delimited with commas, e.g. 0.5,1,1.0,2", ""}, _
            {"random", "DISC", "DISC", "Empiric discrete", "-1", "Pairs:", "", "", "|Any number of pairs, 1st of the pair is comulative probability up to x, 2nd the value of x. All the numbers are delimited with commas, e.g. 0.5,1,1.0,2", ""}, _
            {"random", "ERLA", "ERLA", "Erlang", "2", "Exponentional mean", "Number of stages", "", "", ""}, _
            {"random", "EXPO", "EXPO", "Exponential", "1", "Mean", "", "", "", ""}, _
            {"random", "GAMM", "GAMM", "Gamma", "2", "Scale parameter", "Shape parameter", "", "", ""}, _
            {"random", "LOGN", "LOGN", "Lognormal", "2", "Lognormal mean", "Lognormal standard deviation", "", "", ""}, _
            {"random", "NORM", "NORM", "Normal", "2", "Mean", "Standard deviation", "", "", ""}, _
            {"random", "POIS", "POIS", "Poisson", "1", "Mean", "", "", "", ""}, _
            {"random", "TRIA", "TRIA", "Triangular", "3", "Minimum", "Mode", "Maximum", "", ""}, _
            {"random", "UNIF", "UNIF", "Uniform", "2", "Minimum", "Maximum", "", "", ""}, _
            {"random", "WEIB", "WEIB", "Weibull", "2", "Scale parameter", "Shape parameter", "", "", ""}, _
            {"writeFunc", "TNOW", "TNOW", "Simulated time", "0", "", "", "", "", ""}, _
            {"writeFunc", "SerialNumber", "SerialNo", "Serial number", "0", "", "", "", "Unique serial number of entity", "E"}, _
            {"writeFunc", "Jobstep", "JobStep", "Job step", "0", "", "", "", "", "E"}, _
            {"writeFunc", "CreateTime", "CreateT", "Time of entrance to the system", "0", "", "", "", "", "E"}, _
            {"writeFunc", "StartTime", "StartT", "Time of entrance to current delay", "0", "", "", "", "", "E"}, _
            {"writeFunc", "WaitTime", "WaitT", "Accumulated waiting time", "0", "", "", "", "", "E"}, _
            {"writeFunc", "", "ResidualT", "Left-over time from latest process", "0", "", "", "", "", "E"}, _
            {"simulative", "NQ", "EntitiesIn", "Number of entities in a delay", "1", "Delay", "", "", "", "D"}, _
            {"simulative", "NR", "Busy", "Number of busy resources", "1", "Resource", "", "", "", "R"}, _
            {"simulative", "MR", "Cap", "Resource capacity", "1", "Resource", "", "", "", "R"}, _
            {"writeFunc", "", "Not", "Not", "1", "Argument", "", "", "|Chenges from False(=0) to True(=1) and conversely", ""}, _
            {"writeFunc", "And", "And", "And", "2", "", "", "", "|Results True(=1) only if both expressions are true", ""}, _
            {"writeFunc", "Or", "Or", "Or", "2", "", "", "", "+Results False(=0) only if both expressions are false", ""}, _
            {"writeFunc", "", "If", "If", "3", "", "", "", "If first expression is true, 2nd expression is returned, otherwise 3rd expression is returned", ""}, _
            {"argMnMx", "MIN", "rankMin", "Rank of entity with minimal value", "2", "Delay where entities are", "", "", "Returns the rank of entity in the delay (1st argument) that minimizes the expression in the 2nd argument. Entity with rank 1 is the one that gets resource next, 0 is returned for Delay with no entities", "D"}, _
            {"argMnMx", "MAX", "rankMax", "Rank of entity with maximal value", "2", "Delay where entities are", "", "", "Returns the rank of entity in the delay (1st argument) that maximizes the expression in the 2nd argument. Entity with rank 1 is the one that gets resource next, 0 is returned for Delay with no entities", "D"}, _
            {"writeFunc", "", "argMin", "Index of minimal value", "-1", "", "", "", "Returns the index of the argument that is minimal", ""}, _
            {"writeFunc", "", "argMax", "Index of maximal value", "-1", "", "", "", "Returns the index of the argument that is maximal", ""}, _
            {"simulative", "", "X", "Position X of resource", "1", "Resource", "", "", "", "R"}, _
            {"simulative", "", "Y", "Position Y of resource", "1", "Resource", "", "", "", "R"}, _
            {"writeFunc", "", "delay", "Current delay", "0", "", "", "", "", "DS"}, _
            {"writeFunc", "Resource", "resource", "Current resource", "0", "", "", "", "", "RS"}, _
            {"writeFunc", "Entity", "entity", "Current entity type", "0", "", "", "", "", "ES"}}
    '--AllFunctions-----------------------------------------------------
    '#1: writeFunc, random, simulative or argMnMx
    '#2: Arena's name
    '#3: as symbol, 
    '#4: its verbose name 
    '#5: number of  arguments
    '#6: Verbose name of 1st argument (if any)
    '#7: Verbose name of 2nd argument (if any)
    '#8: similary for 3d 
    '#9: remarks about the function
    '#10: if "E"  attribute of the Entity
    '----------------------------------------------------------------

    Public PlotName(,) As String = {{"TNOW", "Time"}, _
        {"SerialNo", "Serial #"}, _
        {"JobStep", "Job step"}, _
        {"CreateT", "Arrival Time"}, _
        {"WaitT", "Waiting Time"}, _
        {"ResidualT", "Residual Time"}, _
        {"EntitiesIn(", "Entities in "}, _
        {"Busy(", "# of Busy of "}, _
        {"Cap(", "Capacity of "}, _
        {"X(", "X Position of "}, _
        {"Y(", "Y Position of "}}

    Public Const separator1String As String = "+-*/^=<> )(,.[]_\:?""|"

    ''' <summary>
    ''' Positions 1 to 6 are the SSSindex values of isSysAttrib; the lookup starts at 1, so position
    ''' 0 is never returned.
    ''' </summary>
    Public sysAttribNames() As String = {"", "SerialNo", "JobStep", "CreateT", "StartT", "WaitT", "ResidualT"}

    ''' <summary>
    ''' Read by nameErrorKinds value, so both must keep the same order. Some messages are appended
    ''' to the name, others are used alone.
    ''' </summary>
    Public nameErrorStr() As String = {" is the same as an earlier defined name", " is the same as an earlier defined ", _
        "Name should not be a zero length string", " starts with a digit", " contains the forbidden token [", _
        " is the same as a function name", "Expression cannot be empty", "Error in ", _
        "Error found in symbol name", " is either not a legal file name or the file is open. (If file is open, please, close it.)", _
        "Quantity or left-hand side is missing"}

    Enum nameErrorKinds
        sameAsEarlier
        sameAsEarlier1
        no0length
        startsDigit
        forbiddedTok
        sameAsFunc
        noEmpty
        ErrorHead
        ErrorHeadSymbol
        notLegalFileN
        quantityOrLHSmissing
    End Enum

    Public FuncKindVerbose() As String = {"writeFunc", "random", "simulative", "argMnMx"}

    ''' <summary>
    ''' AllNames stores these texts rather than the enum, so changing one also changes which stored
    ''' entries match.
    ''' </summary>
    Public varKindVerbose() As String = {"erased", "varOrAttr", "variable", "attribute", _
        "entity", "delay", "resource", "time function", _
        "stochastic", "statistic", "inFileName", "outFileName", "sumORcount"}

    Enum varKinds   'this and varKindVerbose should be synchronized!
        erased          '= 0
        varOrAttr       '= 1    acceptable as a variable or an attribute
        variable        '= 2
        attribute       '= 3
        entity          '= 4
        delay           '= 5
        resource        '= 6
        timeFunc        '= 7
        stochastic      '= 8
        statistic       '= 9
        inFile          '= 10
        outFile         '= 11
        sumCount        '= 12
    End Enum

    Public VarsValue() As Double

    ''' <summary>
    ''' separatorIndex and nearestSeparator take the first listed entry that matches, so a
    ''' two-character operator must come before the one-character operators it begins with ("&lt;="
    ''' before "&lt;", "==" before "=").
    ''' </summary>
    Public separator() As String = {"+", "-", "*", "/", "^", "==", "<>", "<=", ">=", "<", ">", "=", _
        " ", ")", "(", ",", ".", "[", "]", "_", "\", ":", "?", """", "|"}
    '1. Operators (2 char ones should precede single char, e.g. < after <=, and multy-char operators must 
    'be located before single char operators that are part of them, e.g. ** before *)
    '2. [ and ] are symbols of indexes (like Matrix[x/y/z])
    '---end of Separator definitions
    Private Function functionIndex(ByVal S As String, ByRef Pos As Integer)
        Dim i, endPos As Integer
        '------- Recognizes that an expression is starts with a function name
        If S Is Nothing Then Return -1
        If Pos > Len(S) Then Return -1

        For i = 0 To UBound(AllFunctions)
            If InStr(Mid(S, Pos), AllFunctions(i, 2)) = 1 Then
                ' A symbol that ends the string needs no separator after it; Pos is then Len(S)+1.
                If Pos + Len(AllFunctions(i, 2)) > Len(S) Then
                    Pos = Pos + Len(AllFunctions(i, 2))
                    Return i
                End If
                endPos = Pos + Len(AllFunctions(i, 2))
                ' The symbol counts only when a separator follows it, so Cap is not matched inside
                ' Capacity. separatorIndex also moves endPos past that separator: for "ABS(x)" at
                ' Pos 1, Pos comes back as 5, after the bracket.
                If separatorIndex(S, endPos) >= 0 Then
                    Pos = endPos
                    Return i
                End If
            End If
        Next
        Return -1
    End Function
    Private Function separatorIndex(ByVal S As String, ByRef Pos As Integer)
        Dim i As Integer
        '------- Recognizes that an expression is starts with a separator
        If S Is Nothing Then Return -1
        If Pos > Len(S) Then Return -1

        For i = 0 To UBound(separator)
            If InStr(Mid(S, Pos), separator(i)) = 1 Then
                Pos = Pos + Len(separator(i))
                Return i
            End If
        Next
        Return -1
    End Function
    Public Function nearestSeparator(ByVal S As String, ByVal from As Integer, ByRef widthSep As Integer) As Integer
        Dim i, where, firstPos, firstW As Integer
        '--- looks for the nearest separator starting from "from" position and yealds the start position of the 
        'nearest separator, or (length of the string+1) if no separator is found. Width of the separator is passed 
        'in parameter "widthSep":
        firstPos = Len(S) + 1 : firstW = 0

        If from > Len(S) Then Return firstPos   '---- there is no separator

        For i = 0 To UBound(separator)
            where = InStr(Mid(S, from), separator(i))
            ' The strict less-than keeps the earlier listed separator when two start at the same
            ' place. Example: in "ab<=c" from 1 the result is 3 with widthSep 2, because "<=" is
            ' listed before "<". With no separator the result is Len(S)+1 with width 0.
            If where > 0 AndAlso where + from - 1 < firstPos Then
                firstPos = where + from - 1
                firstW = Len(separator(i))
            End If
        Next
        widthSep = firstW
        Return firstPos
    End Function
    Private Function fishOutNextName(ByVal S As String, ByRef startPos As Integer) As String
        Dim nextPos, nextW As Integer
        Dim value As String
        Do
            nextPos = nearestSeparator(S, startPos, nextW)
            If nextPos > startPos Then
                ' Example: in "a+bc*2", successive calls from 1 return "a", "bc" and "2", leaving
                ' startPos at 3, 6 and 7; the next call returns "".
                value = Mid(S, startPos, nextPos - startPos)
                startPos = nextPos + nextW
                Return value
            Else
                ' A separator right at startPos gives no text, so it is stepped over and the
                ' search repeats; runs such as ")*(" are skipped this way.
                startPos = nextPos + nextW
            End If
        Loop Until startPos > Len(S)
        Return ""
    End Function
    Private Function fishOutNextFunction(ByVal S As String, ByRef startPos As Integer) As Integer
        '-------- Looking for the next function in "S" starting from startPos, if one exists of -1 is returned,
        'at the end startPos is set to the end of the function [at the first separator after function name]
        'or it is moved past the end of S if no function is found
        Dim nextW As Int32
        Dim ReturnValue As Integer
        Do
            ' A separator at startPos is stepped over; otherwise a function is tried there and,
            ' failing that, the scan jumps to the next separator. startPos grows every pass, so
            ' the loop ends, and only names at a token start are matched.
            If separatorIndex(S, startPos) < 0 Then
                ReturnValue = functionIndex(S, startPos)
                If ReturnValue >= 0 Then Return ReturnValue
                startPos = nearestSeparator(S, startPos, nextW)
                If startPos > Len(S) Then Exit Do
            End If
        Loop
        Return -1
    End Function
    Public Function fishOutNextVar(ByVal S As String, ByRef startPos As Integer) As String
        '-------- mishOutName plus it does not yealds anything that starts with a digit or is a function name.
        'When function has a variable name as part of its name, like SIN, this function does not recognize SIN as a function
        'but does recognizes X in SIN(X). In this respect it is different from FishoutNextFunction
        Dim letsGoAgain As Boolean = True
        Dim vName As String
        Dim i As Integer

        Do While letsGoAgain
            letsGoAgain = False

            vName = fishOutNextName(S, startPos)    'skips over empty strings
            ' Tokens starting with a digit are returned as they are; callers drop the numeric ones
            ' with IsNumeric.
            If Not IsNumeric(Mid(vName, 1, 1)) Then
                For i = 0 To UBound(AllFunctions)
                    ' A token that is a function symbol or a registered, non-erased
                    ' name is passed over, so only unregistered or erased names come back.
                    If vName = AllFunctions(i, 2) Then
                        letsGoAgain = True
                        Exit For
                    End If
                Next

                If Not letsGoAgain And Not AllNames Is Nothing Then
                    For i = 0 To UBound(AllNames, 2)
                        If vName = AllNames(1, i) And AllNames(0, i) <> varKindVerbose(NameInventory.varKinds.erased) Then
                            letsGoAgain = True
                            Exit For
                        End If
                    Next
                End If
            End If
        Loop

        Return vName
    End Function
    Private Function TwoArguments(ByVal S As String, ByVal startfunc As Integer, ByRef endfunc As Integer) As String()
        '-----------------------
        Dim Dbrackets As Integer
        Dim newArgument As String
        Dim curChar As String
        Dim ParsStart As Integer
        Dim T(1) As String
        Dim i As Integer
        '-------- Here we look for the arguments of a function starting from "startFunc". An argument counts if it starts
        'when there is no open double brackets and ends with "," or ")". The first argument is returned in T(0),
        'the rest up to the closing bracket in T(1), and endfunc is set to the position of the closing bracket
        ParsStart = InStr(startfunc, S, "(") + 1    'ParsStart is the position of the next "(" after startfunc
        ' Without a "(" after startfunc both elements stay Nothing, which VB compares equal to "",
        ' so change2AreaJunction treats the call as not convertible.
        If ParsStart = 1 Then Return T
        For i = ParsStart To Len(S)     'scan argument by argument
            curChar = Mid(S, i, 1)
            ' Brackets opened inside an argument are counted so that commas and ")" of nested
            ' calls do not end the argument.
            If curChar = "(" Then
                Dbrackets = Dbrackets + 1
            ElseIf Dbrackets = 0 And curChar = ")" And i > ParsStart Then
                ' Example: for "Or(a>1,b)" from 1, ParsStart is 4, the comma at 7 gives T(0) =
                ' "a>1", and the bracket at 9 gives T(1) = "b" with endfunc = 9.
                T(1) = Mid(S, ParsStart, i - ParsStart)
                endfunc = i
                Return T 'the last argument is found, leave the function
            ElseIf curChar = ")" Then
                Dbrackets = Dbrackets - 1
            ElseIf curChar = "," And Dbrackets = 0 And i > ParsStart Then
                T(0) = Mid(S, ParsStart, i - ParsStart)
                ParsStart = i + 1
            End If
        Next
        Return T
    End Function
    'Changes the first indexed variable found from position L to the Arena's structure
    '["MATRIX(i)" is changed to "MATRIX(MEMIDX(ResourcesSet,i))", "MATRIX(i,j)" to "MATRIX(Entity.Type, MEMIDX(ResourcesSet,j))"
    'or "MATRIX(Entity.JobStep,MEMIDX(ResourcesSet,j))"]. L is set to the position found, or 0 if none is found
    Public Sub change2ArenaMatrix(ByRef S As String, ByRef cannotChange As Boolean, ByRef L As Integer)
        Dim sbu1, sbu2 As String
        Dim newSbu1, newSbu2 As String
        Dim fromSbu, toSbu, firstComa As Integer
        Dim inTwoDim As Boolean
        Dim i, j As Integer
        Dim maxPos, j0 As Integer
        Dim ar() As String

        ' An out-of-range L returns 0, which ends the caller's loop; cannotChange keeps its
        ' earlier value.
        If L > Len(S) Or L < 1 Then L = 0 : Return

        cannotChange = False

        j0 = 0
        ' Only variables (VarNotAttrib) that have rows and a row or column index kind are
        ' considered; among them, the occurrence found first from L is rewritten.
        For i = 0 To Nattributes - 1
            If Attributes(i).VarNotAttrib Then
                If Attributes(i).maxRowN <> 0 AndAlso (Attributes(i).rowIndexKind > 0 Or Attributes(i).colIndexKind > 0) Then
                    j = InStr(Mid(S, L), Attributes(i).name)
                    If j > 0 Then
                        j = j + (L - 1)
                        If j0 = 0 Or j0 > j Then j0 = j : maxPos = i
                    End If
                End If
            End If
        Next
        L = j0
        If L = 0 Then Return
        i = maxPos
        fromSbu = L + Len(Attributes(i).name) + 1
        ' The index ends at the first ")" after the name; with no ")" nothing is changed.
        toSbu = InStr(Mid(S, fromSbu), ")")
        If toSbu = 0 Then cannotChange = True : Return
        toSbu = toSbu + (fromSbu - 1)
        firstComa = InStr(Mid(S, L, toSbu + 1 - L), ",")
        If firstComa > 0 Then
            inTwoDim = True
            j = firstComa + L - 2
            firstComa = L + firstComa
            maxPos = toSbu - 1
            sbu1 = Mid(S, fromSbu, j + 1 - fromSbu)
            sbu2 = Mid(S, firstComa, maxPos + 1 - firstComa)
        Else
            inTwoDim = False
            j = toSbu - 1
            sbu1 = Mid(S, fromSbu, j + 1 - fromSbu)
            sbu2 = ""
        End If

        Select Case (Attributes(i).rowIndexKind)
            ' A delay index has no replacement here, so the rewriting stops with cannotChange set.
            Case (AttribClass.indexKind.delay) : cannotChange = True : Return
            Case (AttribClass.indexKind.entity) : newSbu1 = "Entity.Type"
            Case (AttribClass.indexKind.resource) : newSbu1 = "MEMIDX(ResourcesSet," & sbu1 & ")"
            Case (AttribClass.indexKind.jobstep) : newSbu1 = "Entity.JobStep"
        End Select

        If inTwoDim Then
            Select Case (Attributes(i).colIndexKind)
                Case (AttribClass.indexKind.delay) : cannotChange = True : Return
                Case (AttribClass.indexKind.entity) : newSbu2 = "Entity.Type"
                Case (AttribClass.indexKind.resource) : newSbu2 = "MEMIDX(ResourcesSet," & sbu2 & ")"
                Case (AttribClass.indexKind.jobstep) : newSbu2 = "Entity.JobStep"
            End Select
        End If
        If inTwoDim Then
            S = Mid(S, 1, fromSbu - 1) & newSbu1 & "," & newSbu2 & Mid(S, maxPos + 1)
        Else
            ' Example: "M(3)" with a resource row index gives fromSbu = 3 and toSbu = 4, and S
            ' becomes "M(MEMIDX(ResourcesSet,3))".
            S = Mid(S, 1, fromSbu - 1) & newSbu1 & Mid(S, j + 1)
        End If
    End Sub
    Public Sub change2AreaJunction(ByRef S As String, ByRef cannotChange As Boolean)
        Dim firstfunc, firstbracket, eF As Integer
        Dim junctionSymbol As String = ""
        Dim ar() As String
        '-- change Or(arg1,arg2) to ((arg1).OR.(arg2)) and And(arg1,arg2) to ((arg1).AND.(arg2)). If possible, 
        'yealds modified S; if can not change, cannotChange is set to True
        If S Is Nothing Then Return
        If Trim(S) = "" Then Return
        cannotChange = False

        Do
            ' Or( is searched for before And(, so every Or call is rewritten before any And call.
            ' Each pass removes one call name, so the loop ends; a call nested in an argument is
            ' found on a later pass.
            junctionSymbol = ""
            firstfunc = InStr(S, "Or(")
            If firstfunc = 0 Then
                firstfunc = InStr(S, "And(")
            Else
                junctionSymbol = ".OR."
            End If
            If firstfunc = 0 Then Exit Do

            If junctionSymbol = "" Then junctionSymbol = ".AND."

            ar = TwoArguments(S, firstfunc, eF)
            If ar(0) = "" Or ar(1) = "" Then 'the function does not has two arguments - can not properly interpret it
                cannotChange = True
                Return
            End If

            If firstfunc = 1 Then
                ' Mid(S, eF) keeps the call's own ")", which closes the outer "((": "Or(a,b)"
                ' becomes "((a).OR.(b))".
                S = "((" & ar(0) & ")" & junctionSymbol & "(" & ar(1) & ")" & Mid(S, eF)
            Else
                S = Mid(S, 1, firstfunc - 1) & "((" & ar(0) & ")" & junctionSymbol & "(" & ar(1) & ")" & Mid(S, eF)
            End If
        Loop Until firstfunc <= 0
    End Sub
    Private Function change2ArenaExpon(ByRef S As String) As String
        'The function replaces "^" wit "**" and returns an error message if finding any
        'anomaly, "" if the replacement is successful
        Dim firstfunc As Integer

        Do
            firstfunc = InStr(S, "^")
            If firstfunc = 0 Then Return ""
            ' A "^" with no operand on one side stops the conversion with a message.
            If firstfunc = 1 Or firstfunc = Len(S) Then Return "^ is first or last charcter"
            ' Each pass replaces one "^", so the loop ends through one of the Returns; "a^2"
            ' becomes "a**2".
            S = Mid(S, 1, firstfunc - 1) & "**" & Mid(S, firstfunc + 1)
        Loop Until firstfunc <= 0
    End Function

    'Returns expressions changed to the Arena's syntax, if the change is impossible yealds S (unchanged)
    'and on output noArenaEquivalent is set to True
    '
    ' disregardIf is a property of the argument of bracket If function deletes "If" name from this bracket,
    'i.e. If(X>0,YES,NO) changes to (X>0,YES,NO) (No "If" in front of the open bracket). This option is 
    'used with option for the change to matrixAttributes if their names are the same as function name, e.g.
    'ATTNAME (J) --> PCL( ... ).
    Public Function change2AreaFunc(ByVal S As String, ByRef noArenaEquivalent As Boolean, ByVal disregardIf As Boolean) As String
        Dim cannotChange As Boolean
        Dim D As DelayClass
        Dim q As Integer
        Dim newName As String
        Dim funcStarts, dNamePos, a0, a1, q0, q1 As Integer
        Dim funcName, arenaName As String
        Dim p As Integer        'position where the function to be looked for

        a1 = 1
        a0 = 1
        StringPlus.removeSpaces(S)

        ' "^" is converted first; a misplaced "^" returns at once with noArenaEquivalent set.
        If change2ArenaExpon(S) <> "" Then noArenaEquivalent = True : Return S
        noArenaEquivalent = False
        'replace function names (except of MIN and MAX) with Areana's synonyms
        Do    'process all functions in string S
            funcStarts = fishOutNextFunction(S, a1)
            If funcStarts >= 0 Then  'function is found
                ' With disregardIf, an If call is left alone only while S itself begins with "If";
                ' otherwise If has no Arena name and ends the conversion on the next line.
                If Not (AllFunctions(funcStarts, 2) = "If" And disregardIf And Mid(S, 1, 2) = "If") Then
                    ' A function with no Arena name in the table ends the conversion with
                    ' noArenaEquivalent set.
                    If AllFunctions(funcStarts, 1) = "" Then noArenaEquivalent = True : Return S
                    ' "E" rows are always rewritten so that "Entity." is put in front; other rows
                    ' only when the Arena name differs from the symbol. This leaves And and Or
                    ' untouched for change2AreaJunction.
                    If AllFunctions(funcStarts, 1) <> AllFunctions(funcStarts, 2) Or AllFunctions(funcStarts, 9) = "E" Then
                        ' fishOutNextFunction has moved a1 past the name and the separator after
                        ' it, so the name is searched for only in the segment from a0 to a1.
                        dNamePos = InStr(Mid(S, a0, a1 - a0), AllFunctions(funcStarts, 2)) + a0 - 1  'where function name is
                        If AllFunctions(funcStarts, 9) = "E" Then
                            funcName = "Entity." & AllFunctions(funcStarts, 1)
                        Else
                            funcName = AllFunctions(funcStarts, 1)
                        End If

                        If funcName = "NQ" Then     'the name in the list of Q is inserted automatically
                            ' Example: for "EntitiesIn(D1)" at 1, q0 = 12 and q1 = 2, so arenaName
                            ' is "D1". The call, including its ")", becomes "D1.WIP" for a process
                            ' delay or "NQ(D1.Queue)" otherwise. If no delay has that name, the
                            ' text is left as it is.
                            q0 = dNamePos + Len(AllFunctions(funcStarts, 2)) + 1
                            If q0 < Len(S) Then
                                q1 = InStr(Mid(S, q0), ")") - 1
                                If q1 > 0 Then
                                    arenaName = Mid(S, q0, q1)
                                    D = Find.delayClassByName(arenaName, False, "")
                                    If Not D Is Nothing Then
                                        If D.getReason = DelayClass.DelayCause.process Then
                                            funcName = arenaName & ".WIP"
                                        Else
                                            funcName = "NQ(" & arenaName & ".Queue)"
                                        End If
                                        If dNamePos = 1 Then
                                            S = funcName & Mid(S, q0 + q1 + 1)
                                        Else
                                            S = Mid(S, 1, dNamePos - 1) & funcName & Mid(S, q0 + q1 + 1)
                                        End If
                                        a1 = dNamePos + Len(funcName) - (Len(AllFunctions(funcStarts, 2)) + q1 + 2)
                                        ' Clamped so that the rescan never starts before the first
                                        ' character.
                                        If a1 < 1 Then a1 = 1
                                    End If
                                End If
                            End If
                        Else
                            If dNamePos = 1 Then
                                S = funcName & Mid(S, dNamePos + Len(AllFunctions(funcStarts, 2)))
                            Else
                                S = Mid(S, 1, dNamePos - 1) & funcName & Mid(S, dNamePos + Len(AllFunctions(funcStarts, 2)))
                            End If
                            ' Shifts the scan position by the change in length so it stays just
                            ' after the bracket. Example: "Exp(x)" is found with a1 = 5; it
                            ' becomes "EP(x)" and a1 = 5 + 2 - 3 = 4, the position of x.
                            a1 = a1 + Len(funcName) - Len(AllFunctions(funcStarts, 2))
                        End If
                    End If
                End If
                a0 = a1
            End If
        Loop Until funcStarts = -1   'all functions are processed
        'replace global arrays' indixes, change And Or functions
        change2AreaJunction(S, noArenaEquivalent)

        funcStarts = 0
        Do
            ' Each search restarts one character after the last match, so an occurrence already
            ' rewritten is not found again. The loop stops when none is left (0) or at a delay
            ' index.
            funcStarts = funcStarts + 1
            change2ArenaMatrix(S, cannotChange, funcStarts)
        Loop Until funcStarts <= 0 Or cannotChange
        If cannotChange Then noArenaEquivalent = True : Return S

        If InStr(S, "MIN") = 1 Or InStr(S, "MAX") = 1 Then
            newName = StringPlus.PickSubText(S, 4, "(", ",", StringPlus.NotFoundResponse.ReturnEmpty, "", p, False)
            funcStarts = InStr(S, "(")
            If funcStarts > 3 And funcStarts + Len(newName) + 2 > Len(S) Then
                S = Mid(S, 1, funcStarts) & Mid(S, funcStarts + Len(newName) + 2)
            End If
        End If

        Return S
    End Function

    Public Function NofOKvars(ByVal S As String, ByVal canBeMultiple As Boolean, _
        ByVal reportError As Boolean) As Integer
        '---------- Returns the number of variables and attributes that OK as variables.
        'if any variable (or attribute) is invalid [can not be reinstated] the function reports
        'varOrAttr    '= 1    acceptable as a variable or an attribute
        'variable        '= 2
        'attribute       '= 3
        'entity          '= 4
        'delay           '= 5
        'resource        '= 6
        Dim position, vInd As Integer
        Dim counter As Integer
        Dim V As String
        Dim errorString As String

        position = 1
        counter = 0
        Do
            V = fishOutNextVar(S, position)
            If V <> "" AndAlso Not IsNumeric(V) Then
                '--------- next variable stored in V and it is not numeric: if numeric, it could be an enumerator
                '('1' in 'Exp(1)' and well, it is better be a number
                If isNewNameOK(V, NameInventory.varKinds.varOrAttr, errorString, canBeMultiple, False) Then counter = counter + 1
                If errorString <> "" Then MsgBox(errorString, MsgBoxStyle.Critical, nameErrorStr(nameErrorKinds.ErrorHeadSymbol))
            End If
        Loop Until V = ""
        Return counter
    End Function
    Public Function hasErasedSymbol(ByVal S As String) As Boolean
        '---------- True if a symbol in "S" is erased
        Dim position, vInd As Integer
        Dim V As String
        Dim nameIsErased As Boolean

        position = 1
        Do
            V = fishOutNextVar(S, position)
            If V <> "" AndAlso Not IsNumeric(V) Then
                '--------- next variable stored in V and it is not numeric: if numeric, it could be an enumerator
                '('1' in 'Exp(1)' and well, it is better be a number
                vInd = Find.nameIndexByName(V, nameIsErased)
                If nameIsErased Then Return True
            End If
        Loop Until V = ""
        Return False
    End Function
    Public Function allVarsOK(ByVal S As String) As Boolean
        Dim position, vInd As Integer
        Dim counter As Integer
        Dim V As String
        Dim errorString As String
        Dim ok As Boolean

        position = 1
        ok = True
        Do
            V = fishOutNextVar(S, position)
            If V <> "" AndAlso Not IsNumeric(V) Then
                '--------- next variable stored in V and it is not numeric: if numeric, it could be an enumerator
                '('1' in 'Exp(1)' and well, it is better be a number
                isNewNameOK(V, NameInventory.varKinds.varOrAttr, errorString, True, False)
                If errorString <> "" Then MsgBox(errorString, MsgBoxStyle.Critical, nameErrorStr(nameErrorKinds.ErrorHeadSymbol)) : ok = False
            End If
        Loop Until V = ""
        Return ok
    End Function
    Public Function CheckAndStore(ByVal name As String, ByVal expression As String, ByVal canBeEmpty As Boolean) As Boolean
        '--------------------
        Dim errorstr As String
        Dim hasMultipleVar As Boolean
        ' An empty expression passes only when canBeEmpty; otherwise the noEmpty message is shown.
        If expression = "" Then
            If canBeEmpty Then
                Return True
            Else
                MsgBox(nameErrorStr(nameErrorKinds.noEmpty), MsgBoxStyle.Critical, nameErrorStr(nameErrorKinds.ErrorHead))
                Return False
            End If
        Else
            Return NofOKvars(expression, True, True)
        End If
    End Function
End Module
