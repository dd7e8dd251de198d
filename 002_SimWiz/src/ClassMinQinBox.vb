' Minimizes f(X) = b·X + XᵀQX over the box where every coordinate lies in [-1, 1], starting from a
' given point. The constructor copies the inputs and runs GRG, which repeats canMove2NewPoint.
' Each such step takes the descent direction, zeroes the components pushing against an active
' bound, walks to the box boundary with FarestPoint, and line-searches that segment with
' MinOnRayByGolden. The loop stops when every component is blocked or a step moves the point by at
' most 0.0001, and X then holds the result.
Imports System.Math

Public Class ClassMinQinBox
    ''' <summary>
    ''' X is the current point and, after construction, the result; Gr keeps the last computed
    ''' descent direction.
    ''' </summary>
    Public X() As Double, Gr() As Double
    Private Q(,) As Double, b() As Double
    Private N As Integer
    ''' <summary>
    ''' For each coordinate this holds 1 when it is held at the upper bound, -1 at the lower bound
    ''' and 0 when free; it is refilled on each step.
    ''' </summary>
    Private Fixed() As Integer
    Const eps = 1.0E-10
    '-------------------------------------------------------------------------------------------
    '   функция возвращает точку минимума фун. Func() на отр. [fromX, toX], найденную методом золотого сечения с точностью eps 
    Private Function MinOnRayByGolden(ByVal fromX() As Double, ByVal toX() As Double, ByVal eps As Double) As Double()
        If fromX Is Nothing Or toX Is Nothing Then Return Nothing
        Dim Nx As Integer '-> N
        Nx = UBound(fromX): If Nx <> UBound(toX) Then Return Nothing ' внутренняя ошибка
        Dim Lenth As Double
        Dim X1() As Double, X2() As Double, f1 As Double, _
            f2 As Double, t As Integer, Xn() As Double, fn As Double
        ReDim X1(Nx), X2(Nx), Xn(Nx)
        f1 = Func(fromX): f2 = Func(toX)
        ' задаем начальную точку Xn, как лучшую из концов отрезка
        If f1 < f2 Then
            For t = 0 To Nx: Xn(t) = fromX(t): Next t
            fn = f1
        Else
            For t = 0 To Nx: Xn(t) = toX(t): Next t
            fn = f2
        End If
        ' вычисляем длину отрезка и по ее величине останавиливаем ветвление
        For t = 1 To 20 'не более 20 сокращений отрезка
            Lenth = 0
            For Ix As Integer = 0 To Nx
                Dim delx As Double = toX(Ix) - fromX(Ix)
                Lenth += delx * delx
                'делим отрезок на 3 части, вычисляем новые концы и проверяем, лучше ли они текущей точки 
                X1(Ix) = fromX(Ix) + 0.38196601 * delx
                X2(Ix) = fromX(Ix) + 0.61803399 * delx
            Next Ix
            ' Xn is the best point evaluated so far, counting the two ends and every interior
            ' point, not the middle of the final segment.
            If Sqrt(Lenth) < eps Then Return Xn 'выходим из ф. 
            Dim f1X1 As Double = Func(X1), f1X2 As Double = Func(X2)
            If f1X1 < f1X2 Then
                For Ix As Integer = 0 To Nx
                    toX(Ix) = X2(Ix)
                Next Ix
                If f1X1 < fn Then
                    For Ix As Integer = 0 To Nx
                        Xn(Ix) = X1(Ix)
                    Next Ix
                    fn = f1X1
                End If
            Else
                For Ix As Integer = 0 To Nx
                    fromX(Ix) = X1(Ix)
                Next Ix
                If f1X2 < fn Then
                    For Ix As Integer = 0 To Nx
                        Xn(Ix) = X2(Ix)
                    Next Ix
                    fn = f1X2
                End If
            End If
        Next t
        Return Xn
    End Function
    '----------------------------------------------------------------
    Private Function FarestPoint(ByVal fromX() As Double, ByVal Dir() As Double) As Double()
        If fromX Is Nothing Or Dir Is Nothing Then Return Nothing
        Dim Nx As Integer
        Dim ik As Integer
        Nx = UBound(fromX)
        If UBound(Dir) <> Nx Then Return Nothing ' внутр. ошибка
        Dim t As Double, w As Double
        ' If every component of Dir is zero, w stays at this value and the result equals fromX.
        w = 3.0E+37 'беск.
        For ik = 0 To Nx
            If Dir(ik) < 0 Then
                t = (-1 - fromX(ik)) / Dir(ik)
                If t < w Then w = t
            ElseIf Dir(ik) > 0 Then
                t = (1 - fromX(ik)) / Dir(ik)
                If t < w Then w = t
            End If
        Next ik
        Dim FP(Nx) As Double
        For ik = 0 To Nx
            FP(ik) = fromX(ik) + w * Dir(ik)
        Next ik
        Return FP
    End Function

    ''' <summary>
    ''' Evaluates the objective b·Xin + XinᵀQXin, summing over every index pair.
    ''' </summary>
    Private Function Func(ByVal Xin() As Double) As Double
        Dim f As Double
        Dim ik, jk As Integer
        f = 0
        For ik = 0 To N
            f = f + b(ik) * Xin(ik)
            For jk = 0 To N
                f += Q(ik, jk) * Xin(ik) * Xin(jk)
            Next jk
        Next ik
        Return f
    End Function

    ''' <summary>
    ''' Computes -(b + 2QX), which is the negative gradient when Q is symmetric.
    ''' </summary>
    Private Function grad() As Double()
        Dim ik, jk As Integer
        Dim gradVec(N) As Double
        ReDim Gr(N)
        For ik = 0 To N
            gradVec(ik) = -b(ik)
            For jk = 0 To N
                gradVec(ik) = gradVec(ik) - 2 * Q(ik, jk) * X(jk)
            Next jk
            Gr(ik) = gradVec(ik)
        Next ik
        Return gradVec
    End Function

    Private Function IsProjectedGrad0(ByRef g() As Double) As Boolean
        Dim ik, Nz As Integer
        Nz = 0
        For ik = 0 To N
            Fixed(ik) = 0
            ' A coordinate within 1e-10 of a bound whose direction points further out is blocked,
            ' since moving it would leave the box.
            If g(ik) > 0 And X(ik) > 0.9999999999 Then
                g(ik) = 0
                Fixed(ik) = 1
                Nz += 1
            ElseIf g(ik) < 0 And X(ik) < -0.9999999999 Then
                g(ik) = 0
                Fixed(ik) = -1
                Nz += 1
            End If
        Next ik
        ' True only when every coordinate is blocked, which ends the search.
        If Nz = N + 1 Then IsProjectedGrad0 = True Else IsProjectedGrad0 = False
    End Function

    Private Function canMove2NewPoint() As Boolean
        Dim gradient() As Double
        gradient = grad()
        If IsProjectedGrad0(gradient) Then Return False
        Dim tp As Object = FarestPoint(X, gradient)
        X = MinOnRayByGolden(X, tp, 1.0E-08)
        Return True
    End Function
    '----------------------------------------------------------------
    Private Sub GRG()
        Dim ik As Integer
        Dim fx1, eps As Double
        Dim x1(UBound(X)) As Double
        For ik = 0 To UBound(x1)
            x1(ik) = X(ik)
        Next
        eps = 0.1
        Do While 2 > 1
            eps *= 10
            If Not Me.canMove2NewPoint Then Exit Sub
            fx1 = 0
            For ik = 0 To UBound(x1)
                fx1 = fx1 + (x1(ik) - X(ik)) ^ 2
                x1(ik) = X(ik)
            Next
            fx1 = Sqrt(fx1)
            ' Converged once a step moves X by a Euclidean distance of at most 0.0001.
            If fx1 <= 0.0001 Then
                Exit Do

            End If
        Loop
    End Sub

    ' a - симметрич., неотриц. определ.
    Public Sub New(ByVal Qi(,) As Double, ByVal bi() As Double, ByVal Xst() As Double)
        ' quadr=Qi*X*X +bi*X ->min
        ' -1 <= X[i] <= 1, i=0, 1 ... N
        Dim i, j As Integer
        N = UBound(bi)
        ReDim Q(N, N), b(N), X(N), Fixed(N)
        For i = 0 To N
            b(i) = bi(i)
            X(i) = Xst(i)
            Fixed(i) = 0
            For j = 0 To N
                Q(i, j) = Qi(i, j)
            Next j
        Next i
        'X() - начальное приближение
        GRG()
    End Sub
End Class
