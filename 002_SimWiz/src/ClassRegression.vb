''' <summary>
''' Linear least squares via normal equations solved in Single precision. isInterceptZero True means
''' no intercept column is added.
''' </summary>
Public Class ClassRegression
  'This class performs a regression once the intialize method
  '  is called with Dependent Variable, and n*k Independent Variable 
  '  vectors. 
  'If the Intercept is set to zero, then the initial fields of variable X() 
  '  must be set to Ones.
  Public noCorrectInput As Boolean = False, isSolved As Boolean = False, problemIsSingular As Boolean = False
  Public Enum ANOVAcaps
    Regression
    ErrorTerm
    Total
  End Enum
  Public Beta() As Double
  Public Correlation(,) As Double
  Public Residual() As Double
  Private Y() As Double, X(,) As Double 'X.length=k-1, Y.Length=n-1
  Private isInterceptZero As Boolean, sigmaSqrd, TotalSS, sumY As Double
  Public Structure AnovaRow
    Public Name As String
    Public df As Integer
    Public SS, MS, F, pValue As Double
  End Structure
  'The array index value in ANOVA or its Structure elements are as follows
  '    0= ANOVAcaps.Regression (SS, df, MS, F and pValue of regression) 
  '    1= ANOVAcaps.ErrorTerm (residual DF, SS and MS)
  '    2= ANOVAcaps.Total (SS and df of total)
  Public ANOVA() As AnovaRow

  ''' <summary>
  ''' Gauss-Jordan elimination with full pivoting. On return XtX holds its own inverse, XtY the
  ''' solution, and both are changed in place. IPVT counts how often each column has served as
  ''' pivot.
  ''' </summary>
  Private Sub SolveRegession(ByRef XtX(,) As Single, ByRef XtY(,) As Single)
    'Assume XtX(,) is p*p, XtY(,) is p*q, where q >0.
    '
    Dim I, J, K As Integer, Big, Save As Single
    Dim pivotInv As Single, IP, JP, P, Q As Integer
    Dim IPVT(), IPL(), JPL() As Integer
    P = UBound(XtX, 1)
    Q = 1
    ReDim JPL(P), IPL(P), IPVT(P)
    For J = 1 To P
      IPVT(J) = 0
    Next
    For I = 1 To P
      Big = 0.0
      For J = 1 To P
        If IPVT(J) <> 1 Then
          For K = 1 To P
            If IPVT(K) = 0 Then
              If Math.Abs(XtX(J, K)) >= Big Then
                Big = Math.Abs(XtX(J, K))
                IP = J : JP = K
              End If
              If IPVT(K) > 1 Then problemIsSingular = True : Return
            End If
          Next
        End If
      Next
      IPVT(JP) = IPVT(JP) + 1
      If IP <> JP Then
        For K = 1 To P
          Save = XtX(IP, K) : XtX(IP, K) = XtX(JP, K)
          XtX(JP, K) = Save
        Next
        For K = 1 To Q
          Save = XtY(IP, K) : XtY(IP, K) = XtY(JP, K)
          XtY(JP, K) = Save
        Next
      End If
      IPL(I) = IP : JPL(I) = JP 'For later use.
      ' A zero pivot leaves isSolved False, so solve stops before Beta is set.
      If XtX(JP, JP) = 0.0 Then problemIsSingular = True : Return
      pivotInv = 1 / XtX(JP, JP)
      XtX(JP, JP) = 1
      For K = 1 To P : XtX(JP, K) = XtX(JP, K) * pivotInv : Next
      For K = 1 To Q : XtY(JP, K) = XtY(JP, K) * pivotInv : Next
      For J = 1 To P
        If J <> JP Then
          Save = XtX(J, JP) : XtX(J, JP) = 0.0
          For K = 1 To P : XtX(J, K) -= XtX(JP, K) * Save : Next
          For K = 1 To Q : XtY(J, K) -= XtY(JP, K) * Save : Next
        End If
      Next
    Next
    ' Undoes the pivot swaps in reverse order as column swaps, so the inverse comes out in the
    ' original variable order.
    For K = P To 1 Step -1
      If IPL(K) <> JPL(K) Then
        For I = 1 To P
          Save = XtX(I, IPL(K)) : XtX(I, IPL(K)) = XtX(I, JPL(K))
          XtX(I, JPL(K)) = Save
        Next
      End If
    Next
    isSolved = True 'Beta values ARE CHANGED! These are in XtY
  End Sub
  Private Function interceptColumns(ByVal isInterCept0 As Object) As Integer
    ' Returns 1 when an intercept column is to be added.
    If CBool(isInterCept0) Then Return 0 Else Return 1
  End Function
  Public Sub solve()
    If noCorrectInput Then Exit Sub
    Dim icpt As Integer = interceptColumns(isInterceptZero)
    Dim I, J, K, N, P As Integer
    'Assume Y(n) has n equations. X(n, p-1) has p-1 uknown variables
    'b(i) is related to a(i, j) as follows. b=(X')y, and a=(X')X
    N = UBound(Y) + 1 : P = UBound(X, 2) + 1 + icpt
    Dim A(P, P) As Single, b(P, 1) As Single
    ' Row and column 1 of A are the intercept terms: A(1,1)=N, A(1,J) is the sum of regressor J-1.
    If icpt = 1 Then
      b(1, 1) = 0
      For I = 1 To N : b(1, 1) += Y(I - 1) : Next
      A(1, 1) = N
      For J = 2 To P
        A(1, J) = 0
        For I = 1 To N : A(1, J) += CSng(X(I - 1, J - 2)) : Next
        A(J, 1) = A(1, J)
      Next
    End If
    For I = 1 + icpt To P
      For J = 1 + icpt To P
        A(I, J) = 0
        For K = 0 To N - 1 'convert the index K to K-1
          ' Regressor columns start at index 1+icpt in A and b but at 0 in X.
          A(I, J) += X(K, I - (icpt + 1)) * X(K, J - (icpt + 1))
        Next
      Next
      b(I, 1) = 0
      For K = 0 To N - 1
        b(I, 1) += Y(K) * X(K, I - (1 + icpt))
      Next
    Next
    SolveRegession(A, b)
    If Not isSolved Then Exit Sub
    ReDim Beta(P - 1)
    For I = 1 To P : Beta(I - 1) = b(I, 1) : Next
    sigmaSqrd = 0.0 : TotalSS = 0.0 : sumY = 0
    ReDim Residual(N - 1)
    For I = 0 To N - 1
      Residual(I) = Y(I)
      ' With an intercept Beta(0) is the constant and Beta(J) pairs with X column J-1.
      If icpt = 1 Then Residual(I) -= Beta(0)
      For J = icpt To P - 1
        Residual(I) -= Beta(J) * X(I, J - icpt)
      Next
      sigmaSqrd += Residual(I) ^ 2 : sumY += Y(I) : TotalSS += Y(I) ^ 2
    Next
    ReDim ANOVA(2)
    ANOVA(0).Name = "Regression" : ANOVA(1).Name = "Residual" : ANOVA(2).Name = "Total"
    ANOVA(1).df = N - P : ANOVA(2).df = N - icpt : ANOVA(0).df = P - icpt
    ' With an intercept the total SS is corrected for the mean: Y=1,2,3 gives 14-6^2/3=2. Without
    ' one it stays the raw sum of squares.
    ANOVA(2).SS = TotalSS - icpt * sumY ^ 2 / N
    ANOVA(1).SS = sigmaSqrd 'SStotal - regression
    ANOVA(0).SS = ANOVA(2).SS - ANOVA(1).SS
    For I = 0 To 1
      ' Only Regression and Residual get a mean square; Total has none.
      ANOVA(I).MS = ANOVA(I).SS / ANOVA(I).df
    Next
    ' sigmaSqrd becomes the residual mean square used for F and Correlation.
    sigmaSqrd /= ANOVA(1).df
    ANOVA(0).F = ANOVA(0).MS / sigmaSqrd
    ANOVA(0).pValue = pValueF(ANOVA(0).F, ANOVA(0).df, ANOVA(1).df)
    ReDim Correlation(P - 1, P - 1)
    For I = 0 To P - 1
      For J = 0 To P - 1
        ' A now holds the inverse of X'X, so this is sigmaSqrd times that inverse.
        Correlation(I, J) = sigmaSqrd * A(I + 1, J + 1)
      Next
    Next
  End Sub

  Public Sub New(ByVal DependentVar() As Double, ByVal IndepVars(,) As Double _
                 , Optional ByVal isInterCept0 As Boolean = False)
    Dim I, J, N, K As Integer
    N = UBound(DependentVar)
    If N <> UBound(IndepVars, 1) Then
      MsgBox("Unequal number of rows of dependent and independent variables", MsgBoxStyle.Critical)
      noCorrectInput = True : Exit Sub
    End If
    K = UBound(IndepVars, 2)
    ' Needs more rows than parameters. For example, two regressors with an intercept need at least
    ' four rows, leaving one residual df.
    If UBound(DependentVar) <= (K + interceptColumns(isInterCept0)) Then
      MsgBox("Insufficient number of rows", MsgBoxStyle.Critical)
      noCorrectInput = True : Exit Sub
    End If
    isInterceptZero = isInterCept0
    ReDim Y(N), X(N, K)
    For I = 0 To N
      Y(I) = DependentVar(I)
      For J = 0 To K
        X(I, J) = IndepVars(I, J)
      Next
    Next
  End Sub
End Class
