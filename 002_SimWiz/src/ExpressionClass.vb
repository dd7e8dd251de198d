' Wraps one expression string: ParseMe compiles it with Parse into ByteCode and Immed and sizes
' the evaluation Stack, and EvalMe then evaluates it through Eval. When isMultipScreen is set,
' ParseMe also records the bytecode position of each random-variate opcode and gives each one its
' own MyRandomClass generator. MyRnd looks these generators up during evaluation, and
' return2previousSeed rewinds all of them together. Otherwise every random draw comes from the
' shared commonRand. ParseMe must run before EvalMe or MyRnd, because it creates the stack and the
' generators.
Option Strict On
Imports System.Math
Public Class ExpressionClass
    Public Expression As String
    ''' <summary>
    ''' Stays -1 until ParseMe runs, then holds the number of random-variate opcodes found, which is
    ''' zero outside multiple-screen mode.
    ''' </summary>
    Public Nrandomizations As Integer = -1
    Public involvingQueueRank As Boolean = False
    Public Immed() As Double
    Public ByteCode() As Integer
    Private IP4random() As Integer  ' immed array id for random variates
    Public Stack() As Double
    Public Value As Double
    ''' <summary>
    ''' When True, EvalMe returns the stored Value without evaluating anything.
    ''' </summary>
    Public varNotExpression As Boolean = False
    Public r() As MyRandomClass

    Public Sub return2previousSeed(ByVal K As Integer)
        Dim i As Integer

        ' Does nothing for expressions without per-variate generators; otherwise every generator
        ' receives the same K.
        If r Is Nothing Then Exit Sub
        For i = 0 To UBound(r)
            r(i).return2previousSeed(K)
        Next
    End Sub
    Public Function isAnumber() As Boolean
        If Expression Is Nothing Then Return False
        ' Nothing is never a number, and surrounding spaces are ignored.
        If IsNumeric(Trim(Expression)) Then Return True
        Return False
    End Function

    Public Function EvalMe() As Double
        If Not varNotExpression Then Value = Eval(Me)
        Return Value
    End Function


    Public Function ParseMe(ByRef isError As Boolean) As Integer
        Dim i As Integer
        Dim stacksize As Integer = Parse(Expression, ByteCode, Immed, isError)
        Nrandomizations = 0
        If Not isMultipScreen Then
            If stacksize > 0 Then Return stacksize
            ' A non-positive stacksize allocates 11 - stacksize slots, so -3 gives Stack(13),
            ' which has 14 entries; a positive stacksize returns without allocating.
            ReDim Stack(10 - stacksize)
            Return stacksize
        End If
        If Not isError And stacksize >= 0 Then
            If Not ByteCode Is Nothing Then
                For i = 0 To UBound(ByteCode)
                    ' Opcodes strictly between 12 and 25 above FuncOffset count as random
                    ' variates, and their bytecode index i is the value MyRnd later matches.
                    If ByteCode(i) > 12 + FuncOffset And ByteCode(i) < 25 + FuncOffset Then
                        If Nrandomizations = 0 Then
                            ReDim IP4random(Nrandomizations)
                        Else
                            ReDim Preserve IP4random(Nrandomizations)
                        End If
                        IP4random(Nrandomizations) = i
                        Nrandomizations = Nrandomizations + 1
                        ' NradomVariates is shared across expressions, so it numbers the variates
                        ' over the whole model.
                        NradomVariates = NradomVariates + 1
                    End If
                Next
            End If
        End If
        If Nrandomizations > 0 Then
            ReDim r(Nrandomizations - 1)
            For i = 0 To Nrandomizations - 1
                r(i) = New MyRandomClass(679887723)
                ' Seeds count down from the shared counter: if it is 0 before parsing and two
                ' variates are found, it becomes 2, and r(0) and r(1) get seeds 2 and 1.
                r(i).resetSeed(NradomVariates - i)
            Next
        End If
        If stacksize > 0 Then Return stacksize
        ReDim Stack(10 - stacksize)
        Return stacksize
    End Function

    ''' <summary>
    ''' finds index of R, given the Immed index, IP. if negative, non-random
    ''' </summary>
    Private Function mineR(ByVal IP As Integer) As Integer
        Dim i As Integer
        If IP4random Is Nothing Then Return -1
        For i = 0 To UBound(IP4random)
            If IP4random(i) = IP Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Finds the random number for the desired variate, given the immediate index (IP)
    ''' When parsing the expression the index in Immed for the intended random variate is saved as random variate id. 
    ''' </summary>
    Public Function MyRnd(ByVal IP As Integer) As Double
        Dim i As Integer

        ' Outside multiple-screen mode no per-variate generators exist, so the shared generator is
        ' used without antithetic draws.
        If Not isMultipScreen Then Return commonRand.RandomUniform01(False)


        i = mineR(IP)


        ' A position that ParseMe did not record gets the midpoint 0.5 instead of a random draw.
        If i < 0 Or r Is Nothing Then Return 0.5
        If i > UBound(r) Then Return 0.5

        Return r(i).RandomUniform01(presentAntithetic)
    End Function

    Public Sub New(ByVal expressn As String)
        Expression = expressn
        varNotExpression = False
        ' Non-numeric text leaves Value at 0 until EvalMe runs.
        If IsNumeric(expressn) Then Value = CDbl(expressn)
    End Sub

End Class
