' Evaluates the built-in functions of a stack-based expression evaluator for a simulation.
' EvalFunction receives a function code and reads that function's arguments from the top of the
' ExpressionClass stack. It writes the result into the lowest argument slot and moves the stack
' pointer SP to match. Entity functions read attributes of the entity chosen by getRelevantEntity,
' which is normally the current entity but is switched by findRankExtreme while it scores each
' entity in a delay's queue. Random-variate functions pass a uniform draw to the native invF
' routine, report its error codes through genError and substitute a fallback, while Udisc and
' Ucont sample from user tables.
Option Strict Off
Option Explicit On 
Module Functions
	''' <summary>
	''' Function codes as seen inside EvalFunction after Parser.FuncOffset has been subtracted; each
	''' value from 0 to 47 has its own Case there, and larger codes fall into Case Else.
	''' </summary>
	Private Const cAbs As Integer = 0
	Private Const cFix As Integer = 1
	Private Const cMod As Integer = 2
	Private Const cExp As Integer = 3
	Private Const cMin As Integer = 4
	Private Const cMax As Integer = 5
	Private Const cLog As Integer = 6
	Private Const cSqrt As Integer = 7
	Private Const cAtan As Integer = 8
	Private Const cCos As Integer = 9
	Private Const cSin As Integer = 10
	Private Const cTan As Integer = 11
	Private Const cRound As Integer = 12
	Private Const cBE As Integer = 13
	Private Const cCO As Integer = 14
	Private Const cDI As Integer = 15
	Private Const cER As Integer = 16
	Private Const cEX As Integer = 17
	Private Const cGA As Integer = 18
	Private Const cLO As Integer = 19
	Private Const cNO As Integer = 20
	Private Const cPO As Integer = 21
	Private Const cTR As Integer = 22
	Private Const cUN As Integer = 23
	Private Const cWE As Integer = 24
	Private Const cTnow As Integer = 25
	Private Const cSerial As Integer = 26
	Private Const cJstep As Integer = 27
	Private Const cCreatT As Integer = 28
	Private Const cStartT As Integer = 29
	Private Const cWaitT As Integer = 30
	Private Const cResT As Integer = 31
	Private Const cNQ As Integer = 32
	Private Const cBusy As Integer = 33
	Private Const cCap As Integer = 34
	Private Const cNot As Integer = 35
	Private Const cAnd As Integer = 36
	Private Const cOr As Integer = 37
	Private Const cIf As Integer = 38
	Private Const cRankMin As Integer = 39
	Private Const cRankMax As Integer = 40
	Private Const cArgMin As Integer = 41
	Private Const cArgMax As Integer = 42
	Private Const cX As Integer = 43
	Private Const cY As Integer = 44
	Private Const cDelay As Integer = 45
	Private Const cResource As Integer = 46
	Private Const cEntity As Integer = 47

	''' <summary>
	''' A negative value means entity functions read the current entity; findRankExtreme points it
	''' at each queued entity in turn and sets it back to -1 when it finishes or aborts.
	''' </summary>
	Public relevantEntity As Integer 'for some functions to be used to change the entity selection
	''' <summary>
	''' Every entity-attribute case in EvalFunction reads its entity through here, so changing
	''' relevantEntity redirects all of them at once.
	''' </summary>
	Public Function getRelevantEntity() As Integer
		If relevantEntity < 0 Then
			Return BasicEntityNet.getCurrentEntity()
		Else
			Return relevantEntity
		End If
    End Function
    ''' <summary>
    ''' Error codes that invF sets through its ByRef eRR argument; genError turns codes 1 to 4 into
    ''' message texts and ignores 0.
    ''' </summary>
    Private Const IFERR_NONE = 0
    Private Const IFERR_BAD_PARAMS = 1
    Private Const IFERR_BAD_U = 2
    Private Const IFERR_BETA_RESULT = 3
    Private Const IFERR_GAMMA_RESULT = 4
    ''' <summary>
    ''' Native inverse-distribution routine: maps the uniform draw U through the distribution
    ''' selected by dist, described by mean, standard deviation and the bounds minI and maxI, and
    ''' reports problems through eRR.
    ''' </summary>
    Declare Function invF Lib "invF" (ByVal dist As Integer, ByVal mean As Double, ByVal stdDev As Double, ByVal minI As Double, ByVal maxI As Double, ByVal U As Double, ByRef eRR As Integer) As Double
    ''' <summary>
    ''' Returns the 1-based queue position of the entity whose rank expression Ex4Qrank(attribIndex)
    ''' is smallest (c = cRankMin) or largest (any other c). It returns 0 when the delay index is
    ''' out of range, the delay has no queue or the queue is empty, and -1 when evaluation aborts
    ''' the simulation. Strict comparisons keep the earliest position on ties, so the values 5, 2,
    ''' 2, 8 give 2 for the minimum and 4 for the maximum.
    ''' </summary>
    Private Function findRankExtreme(ByVal c As Integer, ByVal delayIndex As Integer, ByVal attribIndex As Integer) As Integer
        Dim nInQue As Integer
        Dim entTmp As Integer
        Dim Vtmp, vDel As Double
        If delayIndex < 0 Or delayIndex >= Ndelays Then Return 0
        If Not Delays(delayIndex).isQueueType Then Return 0
        nInQue = Delays(delayIndex).OurQnumber
        If BasicEntityNet.getNumberInQueue(nInQue) < 1 Then Return 0
        entTmp = BasicEntityNet.getFirstHandle(nInQue)
        ' The rank expression reads its entity through getRelevantEntity, so pointing
        ' relevantEntity at this entity makes the expression's attribute functions read it instead
        ' of the current one.
        relevantEntity = entTmp
        findRankExtreme = 1
        Dim ranks As Integer = 1
        vDel = Delays(delayIndex).Ex4Qrank(attribIndex).EvalMe
        ' Abort is checked after every evaluation, and relevantEntity is reset before returning so
        ' that later evaluations are not left pointed at a queued entity.
        If SimulionEngine.abortSimulation Then
            relevantEntity = -1
            Return -1
        End If
        ' The walk follows queue handles and stops once getNextHandle returns a handle that is not
        ' positive; ranks holds the position of the entity just fetched.
        Do While entTmp > 0
            entTmp = BasicEntityNet.getNextHandle(entTmp)
            relevantEntity = entTmp
            ranks += 1
            If entTmp >= 0 Then
                Vtmp = Delays(delayIndex).Ex4Qrank(attribIndex).EvalMe
                If SimulionEngine.abortSimulation Then
                    relevantEntity = -1
                    Return -1
                End If
                If c = cRankMin Then
                    If vDel > Vtmp Then
                        vDel = Vtmp
                        findRankExtreme = ranks
                    End If
                Else
                    If vDel < Vtmp Then
                        vDel = Vtmp
                        findRankExtreme = ranks
                    End If
                End If
            End If
        Loop
        ' Restores the default, so entity functions again read the current entity.
        relevantEntity = -1
    End Function

    ''' <summary>
    ''' Shows a run-time random-variate message for a positive invF error code; zero and negative
    ''' codes show nothing.
    ''' </summary>
    Sub genError(ByVal eRR As Integer)
        'generates errors according to extended function invF()
        If eRR <= 0 Then Exit Sub
        Dim MsgBoxTxt As String
        Select Case eRR
            Case IFERR_BAD_PARAMS
                MsgBoxTxt = "wrong parameters"
            Case IFERR_BAD_U
                MsgBoxTxt = "U is not between 0 and 1"
            Case IFERR_BETA_RESULT
                MsgBoxTxt = "Computation problems in beta function. Review parameters or replace beta by triangular"
            Case IFERR_GAMMA_RESULT
                MsgBoxTxt = "Computation problems in gamma function. Review parameters or replace gamma by lognormal"
        End Select
        MsgBoxTexts.twoPartsMsg(MsgBoxTexts.twoPartsKind.RunErrRand, MsgBoxTxt, MsgBoxTexts.MsgBoxHeadTypes.runErr)
    End Sub
    ''' <summary>
    ''' Returns the row of NameInventory.AllFunctions whose column 2 exactly matches the text before
    ''' the separator found in F. It returns -1 when nearestSeparator gives a position below 2 or
    ''' when no row matches. A separator at position 4, for example, makes the first three
    ''' characters the name.
    ''' </summary>
    Function MathFunctionNumber(ByVal F As String) As Integer
        Dim FunctionText As String
        Dim PosSep, i As Integer
        PosSep = NameInventory.nearestSeparator(F, 1, i)
        If PosSep < 2 Then
            MathFunctionNumber = -1
            Exit Function
        End If
        FunctionText = Mid(F, 1, PosSep - 1)
        ' i was passed ByRef to nearestSeparator but is reused here as the row counter, so
        ' whatever that call left in it is overwritten.
        For i = 0 To UBound(NameInventory.AllFunctions, 1) Step 1
            If NameInventory.AllFunctions(i, 2) = FunctionText Then
                MathFunctionNumber = i
                Exit Function
            End If
        Next
        MathFunctionNumber = -1
    End Function
    ''' <summary>
    ''' Samples from a table held in 1-based arrays of values X and cumulative probabilities P, with
    ''' index 0 unused. It returns the first X(i) whose P(i) exceeds the uniform draw, or the last X
    ''' when none does. For P = 0.3, 0.7, 1.0 and X = 1, 2, 3, a draw of 0.5 returns 2; the Double
    ''' is converted to the Integer result.
    ''' </summary>
    Function Udisc(ByVal X() As Double, ByVal P() As Double, ByVal Ex As ExpressionClass, ByVal IP As Integer) As Integer
        Dim i, n As Integer
        Dim U As Double
        n = UBound(P)
        U = Ex.MyRnd(IP)
        For i = 1 To n Step 1
            If P(i) > U Then
                Udisc = X(i)
                Exit Function
            End If
        Next
        Udisc = X(n)
    End Function
    ''' <summary>
    ''' Samples by linear interpolation in the same kind of cumulative table, between the previous
    ''' point and the first point whose P exceeds the draw. With X = 0, 10 and P = 0, 1, a draw of
    ''' 0.25 gives 10 - (1 - 0.25) * 10 / 1 = 2.5. A one-row table always returns X(1) because the
    ''' loop starts at 2.
    ''' </summary>
    Function Ucont(ByVal X() As Double, ByVal P() As Double, ByVal Ex As ExpressionClass, ByVal IP As Integer) As Double
        Dim i, n As Integer
        Dim U, X0, P0 As Double
        n = UBound(P)
        U = Ex.MyRnd(IP)
        X0 = X(1)
        P0 = P(1)
        For i = 2 To n Step 1
            If P(i) > U Then
                Ucont = X(i) - (P(i) - U) * (X(i) - X0) / (P(i) - P0)
                Exit Function
            End If
            ' The current point becomes the lower end of the next segment.
            X0 = X(i)
            P0 = P(i)
        Next
        Ucont = X(n)
    End Function

    ''' <summary>
    ''' Returns 0 when Code is below Parser.FuncOffset (the value is not a function and the stack is
    ''' untouched), 1 after a function is applied and 2 after a reported error. SP is ByRef:
    ''' functions without arguments push a value, one-argument functions overwrite Stack(SP), and
    ''' functions with more arguments leave the result in the first argument's slot and lower SP to
    ''' it. Distribution parameter errors show a message and use a fallback value but still return
    ''' 1.
    ''' </summary>
    Public Function EvalFunction(ByVal Code As Integer, ByRef SP As Integer, ByVal ArgsNumber As Integer, ByVal IP As Integer, ByVal Ex As ExpressionClass) As Integer
        Dim i, J, K, Ek, Ej As Integer
        Dim a, b, C, P As Double
        Dim X() As Double
        Dim P1() As Double
        Dim eRR As Integer 'requested number to flag errors coming from invF 
        If Code < Parser.FuncOffset Then
            EvalFunction = 0
        Else
            EvalFunction = 1
            Code = Code - Parser.FuncOffset
            Select Case Code
                Case cAbs
                    Ex.Stack(SP) = System.Math.Abs(Ex.Stack(SP))
                Case cExp
                    Ex.Stack(SP) = System.Math.Exp(Ex.Stack(SP))
                Case cLog
                    ' Log of zero or a negative value shows a message, records the error type,
                    ' leaves 0 on the stack and returns 2; the square-root case below does the
                    ' same for negatives only, since Sqrt(0) is valid.
                    If Ex.Stack(SP) <= 0 Then
                        MsgBoxTexts.OnePartMsg(MsgBoxTexts.OnePartTypes.runLog)
                        Parser.EvalErrorType = Parser.evalErrnum.ln
                        Ex.Stack(SP) = 0
                        EvalFunction = 2
                    Else
                        Ex.Stack(SP) = System.Math.Log(Ex.Stack(SP))
                    End If
                Case cSqrt
                    If Ex.Stack(SP) < 0 Then
                        MsgBoxTexts.OnePartMsg(MsgBoxTexts.OnePartTypes.runSqrt)
                        Parser.EvalErrorType = Parser.evalErrnum.sqrt
                        Ex.Stack(SP) = 0
                        EvalFunction = 2
                    Else
                        Ex.Stack(SP) = System.Math.Sqrt(Ex.Stack(SP))
                    End If
                Case cSin
                    Ex.Stack(SP) = System.Math.Sin(Ex.Stack(SP))
                Case cTnow
                    ' Functions without arguments push a new slot rather than replacing the top
                    ' one.
                    SP = SP + 1
                    Ex.Stack(SP) = BasicEntityNet.getTime()
                Case cSerial
                    SP = SP + 1
                    Ex.Stack(SP) = BasicEntityNet.getAttribute(getRelevantEntity(), SimulionEngine.sysAttrib.SerialNumber)
                Case cJstep
                    SP = SP + 1
                    Ex.Stack(SP) = BasicEntityNet.getAttribute(getRelevantEntity(), SimulionEngine.sysAttrib.JobStep)
                Case cCreatT
                    SP = SP + 1
                    Ex.Stack(SP) = BasicEntityNet.getAttribute(getRelevantEntity(), SimulionEngine.sysAttrib.TimeCreated)
                Case cStartT
                    SP = SP + 1
                    Ex.Stack(SP) = BasicEntityNet.getAttribute(getRelevantEntity(), SimulionEngine.sysAttrib.TimeEntrance)
                Case cDelay
                    SP = SP + 1
                    Ex.Stack(SP) = BasicEntityNet.getSubType(getRelevantEntity())
                Case cEntity
                    SP = SP + 1
                    Ex.Stack(SP) = BasicEntityNet.getMainType(getRelevantEntity())
                Case cResource
                    SP = SP + 1
                    ' The relevant entity's delay type selects its delay; when that delay needs
                    ' resources the result is resourceIndexByClass of the first one, otherwise 0.
                    If Delays(BasicEntityNet.getSubType(getRelevantEntity())).NneededResources > 0 Then
                        Ex.Stack(SP) = resourceIndexByClass(Delays(BasicEntityNet.getSubType(getRelevantEntity())).NeededResources(0).Res)
                    Else
                        Ex.Stack(SP) = 0
                    End If
                Case cWaitT
                    SP = SP + 1
                    Ex.Stack(SP) = BasicEntityNet.getAttribute(getRelevantEntity(), SimulionEngine.sysAttrib.AccWaitT)
                Case cResT
                    SP = SP + 1
                    Ex.Stack(SP) = BasicEntityNet.getAttribute(getRelevantEntity(), SimulionEngine.sysAttrib.LeftOverT)
                Case cNQ
                    ' The argument is a delay index; delays with a queue report how many entities
                    ' wait in it, and other delays report OurNinProces.
                    If Delays(Ex.Stack(SP)).OurQnumber > 0 Then
                        Ex.Stack(SP) = BasicEntityNet.getNumberInQueue(Delays(Ex.Stack(SP)).OurQnumber)
                    Else 'non queue delay
                        Ex.Stack(SP) = Delays(Ex.Stack(SP)).OurNinProces
                    End If
                Case cX
                    ' These four cases replace a resource index on top of the stack with a
                    ' property of that resource; capacity is read at the current simulation time.
                    Ex.Stack(SP) = Resources(Ex.Stack(SP)).X
                Case cY
                    Ex.Stack(SP) = Resources(Ex.Stack(SP)).Y
                Case cBusy
                    Ex.Stack(SP) = Resources(Ex.Stack(SP)).OurUsedQuantity
                Case cCap
                    Ex.Stack(SP) = Resources(Ex.Stack(SP)).getRcapacity(BasicEntityNet.getTime)
                Case cCos
                    Ex.Stack(SP) = System.Math.Cos(Ex.Stack(SP))
                Case cTan
                    Ex.Stack(SP) = System.Math.Tan(Ex.Stack(SP))
                Case cAtan
                    Ex.Stack(SP) = System.Math.Atan(Ex.Stack(SP))
                Case cFix
                    ' Fix truncates toward zero (-2.7 gives -2), while the round case adds 0.5 and
                    ' takes Int, so halves go up: 2.5 gives 3 and -2.5 gives -2.
                    Ex.Stack(SP) = Fix(Ex.Stack(SP))
                Case cRound
                    Ex.Stack(SP) = Int(Ex.Stack(SP) + 0.5)
                Case cRankMin, cRankMax
                    'find rank of the min or max value in the queue of a relevant delay
                    Ek = Ex.Stack(SP)
                    ' The delay index is second from the top and the rank-expression index is on
                    ' top; the rank replaces the delay index.
                    Ej = Ex.Stack(SP - 1)
                    Ex.Stack(SP - 1) = findRankExtreme(Code, Ej, Ek)
                    SP = SP - 1
                Case cMin
                    ' The arguments occupy Stack(SP + 1 - ArgsNumber) through Stack(SP). For 4, 1,
                    ' 7 the loop finds 1, writes it to the first argument's slot and lowers SP by
                    ' 2. Starting from the top value does no harm because the loop visits it
                    ' again.
                    a = Ex.Stack(SP)
                    For i = 1 To ArgsNumber Step 1
                        If Ex.Stack(SP + i - ArgsNumber) < a Then a = Ex.Stack(SP + i - ArgsNumber)
                    Next
                    Ex.Stack(SP + 1 - ArgsNumber) = a
                    SP = SP + 1 - ArgsNumber
                Case cArgMin
                    ' Gives the 1-based position of the first smallest argument; strict < keeps
                    ' the earliest on ties, and with the 1E+50 start a list whose values are all
                    ' at least that large yields 1.
                    J = 1
                    a = 1.0E+50
                    For i = 1 To ArgsNumber Step 1
                        If Ex.Stack(SP + i - ArgsNumber) < a Then
                            a = Ex.Stack(SP + i - ArgsNumber)
                            J = i
                        End If
                    Next
                    Ex.Stack(SP + 1 - ArgsNumber) = J
                    SP = SP + 1 - ArgsNumber
                Case cMax
                    a = Ex.Stack(SP)
                    For i = 1 To ArgsNumber Step 1
                        If Ex.Stack(SP + i - ArgsNumber) > a Then a = Ex.Stack(SP + i - ArgsNumber)
                    Next
                    Ex.Stack(SP + 1 - ArgsNumber) = a
                    SP = SP + 1 - ArgsNumber
                Case cArgMax
                    ' Mirror of the argmin case, starting from -1E+50.
                    J = 1
                    a = -1.0E+50
                    For i = 1 To ArgsNumber Step 1
                        If Ex.Stack(SP + i - ArgsNumber) > a Then
                            a = Ex.Stack(SP + i - ArgsNumber)
                            J = i
                        End If
                    Next
                    Ex.Stack(SP + 1 - ArgsNumber) = J
                    SP = SP + 1 - ArgsNumber
                Case cMod
                    ' Remainder of the second-from-top value divided by the top value; the sign
                    ' follows the dividend, so -7 mod 3 gives -1.
                    Ex.Stack(SP - 1) = Ex.Stack(SP - 1) Mod Ex.Stack(SP)
                    SP = SP - 1
                Case cNot
                    ' Logical functions treat 0 as false and any other value as true, and produce
                    ' only 0 or 1.
                    If Ex.Stack(SP) = 0 Then
                        Ex.Stack(SP) = 1
                    Else
                        Ex.Stack(SP) = 0
                    End If
                Case cAnd
                    If Ex.Stack(SP) = 0 Or Ex.Stack(SP - 1) = 0 Then
                        Ex.Stack(SP - 1) = 0
                    Else
                        Ex.Stack(SP - 1) = 1
                    End If
                    SP = SP - 1
                Case cOr
                    If Ex.Stack(SP) = 0 And Ex.Stack(SP - 1) = 0 Then
                        Ex.Stack(SP - 1) = 0
                    Else
                        Ex.Stack(SP - 1) = 1
                    End If
                    SP = SP - 1
                Case cIf
                    ' Takes three arguments: condition, value if true, value if false. A zero
                    ' condition takes the third argument and anything else takes the second; the
                    ' result goes to the condition's slot and SP drops by 2.
                    If Ex.Stack(SP - 2) = 0 Then
                        Ex.Stack(SP - 2) = Ex.Stack(SP)
                    Else
                        Ex.Stack(SP - 2) = Ex.Stack(SP - 1)
                    End If
                    SP = SP - 2
                Case cBE
                    'Beta distribution
                    a = Ex.Stack(SP - 1)
                    b = Ex.Stack(SP - 1)
                    C = Ex.Stack(SP)
                    P = b / (C + b)
                    Dim stdDev As Double = System.Math.Sqrt(b * C / ((b + C) ^ 2 * (b + C + 1)))
                    Ex.Stack(SP - 1) = invF(0, P, stdDev, 0, 1, Ex.MyRnd(IP), eRR)
                    genError(eRR)
                    If eRR > 0 Then Ex.Stack(SP - 1) = P
                    SP = SP - 1

                Case cEX
                    'Exponential distribution
                    a = Ex.Stack(SP)
                    Ex.Stack(SP) = invF(2, a, 1, 0, 3, Ex.MyRnd(IP), eRR)
                    genError(eRR)
                    If eRR > 0 Then Ex.Stack(SP) = a
                Case cWE
                    'Weibull distribution
                    If Ex.Stack(SP - 1) <= 0 Or Ex.Stack(SP) <= 0 Then
                        genError(IFERR_BAD_PARAMS)
                    Else
                        ' The draw is repeated until U is below 1, so 1 - U stays positive for the
                        ' logarithm.
                        Do : a = Ex.MyRnd(IP) : Loop While a >= 1
                        Ex.Stack(SP - 1) = Ex.Stack(SP - 1) * (-Math.Log(1 - a)) ^ (1 / Ex.Stack(SP))
                    End If
                    SP = SP - 1
                Case cGA
                    'Gamma distribution
                    P = Ex.Stack(SP - 1) * Ex.Stack(SP)
                    C = System.Math.Sqrt(Ex.Stack(SP - 1) ^ 2 * Ex.Stack(SP))
                    Ex.Stack(SP - 1) = invF(4, P, C, 0, 1, Ex.MyRnd(IP), eRR)
                    genError(eRR)
                    If eRR > 0 Then Ex.Stack(SP - 1) = P
                    SP = SP - 1
                Case cER
                    'Gamma distribution (Erlang in Arena) - redundant
                    P = Ex.Stack(SP - 1) * Ex.Stack(SP)
                    C = System.Math.Sqrt(Ex.Stack(SP - 1) ^ 2 * Ex.Stack(SP))
                    Ex.Stack(SP - 1) = invF(4, P, C, 0, 1, Ex.MyRnd(IP), eRR)
                    genError(eRR)
                    If eRR > 0 Then Ex.Stack(SP - 1) = P
                    SP = SP - 1
                Case cLO
                    'Lognormal distribution
                    a = Ex.Stack(SP - 1)
                    Ex.Stack(SP - 1) = invF(5, Ex.Stack(SP - 1), Ex.Stack(SP), 0, 1, Ex.MyRnd(IP), eRR)
                    genError(eRR)
                    If eRR > 0 Then Ex.Stack(SP - 1) = a
                    SP = SP - 1
                Case cNO
                    'Normal distribution
                    a = Ex.Stack(SP - 1)
                    Ex.Stack(SP - 1) = invF(6, Ex.Stack(SP - 1), Ex.Stack(SP), 0, 1, Ex.MyRnd(IP), eRR)
                    genError(eRR)
                    If eRR > 0 Then Ex.Stack(SP - 1) = a
                    SP = SP - 1
                Case cPO
                    'Poisson distribution
                    a = Ex.Stack(SP)
                    Ex.Stack(SP) = invF(7, Ex.Stack(SP), 1, 0, 1, Ex.MyRnd(IP), eRR)
                    genError(eRR)
                    If eRR > 0 Then Ex.Stack(SP) = a
                Case cTR
                    'Triangular distribution
                    P = (Ex.Stack(SP - 2) + Ex.Stack(SP - 1) + Ex.Stack(SP)) / 3
                    C = Ex.Stack(SP - 2) ^ 2 + Ex.Stack(SP - 1) ^ 2 + Ex.Stack(SP) ^ 2
                    C = C - (Ex.Stack(SP - 2) * Ex.Stack(SP - 1) + Ex.Stack(SP - 2) * Ex.Stack(SP) + Ex.Stack(SP) * Ex.Stack(SP - 1))
                    C = System.Math.Sqrt(C / 18)
                    Ex.Stack(SP - 2) = invF(8, P, C, Ex.Stack(SP - 2), Ex.Stack(SP), Ex.MyRnd(IP), eRR)
                    genError(eRR)
                    If eRR > 0 Then Ex.Stack(SP - 2) = P
                    SP = SP - 2
                Case cUN
                    'uniform
                    a = 0.5 * (Ex.Stack(SP) + Ex.Stack(SP - 1))
                    If Ex.Stack(SP) <= Ex.Stack(SP - 1) Then
                        genError(IFERR_BAD_PARAMS)
                        Ex.Stack(SP - 1) = a
                    Else
                        Ex.Stack(SP - 1) = Ex.Stack(SP - 1) + Ex.MyRnd(IP) * (Ex.Stack(SP) - Ex.Stack(SP - 1))
                    End If
                    SP = SP - 1
                Case cDI
                    'discrete
                    If ArgsNumber Mod 2 <> 0 Or ArgsNumber < 2 Then
                        MsgBoxTexts.OnePartMsg(MsgBoxTexts.OnePartTypes.runCont)
                        Ex.Stack(SP + 1 - ArgsNumber) = 0
                        SP = SP + 1 - ArgsNumber
                        EvalFunction = 2
                        Exit Function
                    End If
                    ' The arrays are sized to the pair count plus an unused index 0, matching the
                    ' 1-based loops of Udisc and Ucont. K starts at 1 - ArgsNumber so that
                    ' Stack(SP + K) is the first argument; 0.3, 1, 1.0, 2 gives P1 = 0.3, 1.0 and
                    ' X = 1, 2.
                    ReDim X(ArgsNumber / 2), P1(ArgsNumber / 2)
                    K = 1 - ArgsNumber
                    For i = 1 To ArgsNumber / 2 Step 1
                        P1(i) = Ex.Stack(SP + K)
                        K = K + 1
                        X(i) = Ex.Stack(SP + K)
                        K = K + 1
                    Next
                    Ex.Stack(SP + 1 - ArgsNumber) = Udisc(X, P1, Ex, IP)
                    SP = SP + 1 - ArgsNumber
                Case cCO
                    'continuous
                    If ArgsNumber Mod 2 <> 0 Or ArgsNumber < 2 Then
                        MsgBoxTexts.OnePartMsg(MsgBoxTexts.OnePartTypes.runDisc)
                        Ex.Stack(SP + 1 - ArgsNumber) = 0
                        SP = SP + 1 - ArgsNumber
                        EvalFunction = 2
                        Exit Function
                    End If
                    ReDim X(ArgsNumber / 2), P1(ArgsNumber / 2)
                    K = 1 - ArgsNumber
                    For i = 1 To ArgsNumber / 2 Step 1
                        P1(i) = Ex.Stack(SP + K)
                        K = K + 1
                        X(i) = Ex.Stack(SP + K)
                        K = K + 1
                    Next
                    Ex.Stack(SP + 1 - ArgsNumber) = Ucont(X, P1, Ex, IP)
                    SP = SP + 1 - ArgsNumber
                Case Else
                    ' A code above the last defined constant shows a message, sets the error type
                    ' and returns 2 without touching the stack.
                    MsgBoxTexts.OnePartMsg(MsgBoxTexts.OnePartTypes.runUnknwnF)
                    Parser.EvalErrorType = Parser.evalErrnum.unknown
                    EvalFunction = 2
                    Exit Function
            End Select
        End If
    End Function
End Module
