''' <summary>
''' Computes the eigenvalues and eigenvectors of a real symmetric matrix with the cyclic Jacobi
''' rotation method. The constructor passes the matrix to reNew and keeps the result in State. reNew
''' validates the input, copies it into a 1-based Single array and runs JACOBI. It then copies the
''' 1-based results into the 0-based public arrays EigenVals and EigenVecs. isConvex reads those
''' arrays only when State is OK.
''' </summary>
Public Class ClassSymEigen
  Public State As ErrRet
  Public Enum ErrRet
    OK
    MatrixIsNull
    MatrixIsNotSquare
    MatrixIsNotSymm
    NumericProblem
  End Enum
  ''' <summary>
  ''' The matrix and the work arrays use indices 1 to N, and index 0 is unused. ByVal on an array
  ''' still shares its elements, so the rotations zero the upper triangle of the caller's array.
  ''' </summary>
  Private Function JACOBI(ByVal A(,) As Single, ByRef D() As Single, ByRef V(,) As Single, ByVal NROT As Integer) As ErrRet
    Dim J, IQ, IP, I As Integer
    Dim SM, TRESH, THETA, TAU, T, S, H, G, C As Single
    If A Is Nothing Then Return ErrRet.MatrixIsNull
    Dim N As Integer = UBound(A, 1)
    Dim M As Integer = UBound(A, 2)
    If N <> M Then Return ErrRet.MatrixIsNotSquare
    Dim B(M), Z(M) As Single
    ReDim D(N), V(N, N)
    '1.  Initialize
    For IP = 1 To N
      For IQ = 1 To N
        V(IP, IQ) = 0
      Next
      V(IP, IP) = 1
    Next
    For IP = 1 To N
      B(IP) = A(IP, IP)
      D(IP) = B(IP)
      Z(IP) = 0
    Next
    NROT = 0

    '2.  Start
    For I = 1 To 50
      SM = 0.0
      For IP = 1 To N - 1
        For IQ = IP + 1 To N
          SM = SM + Math.Abs(A(IP, IQ))
        Next
      Next
      ' Convergence is declared only when the sum of the absolute values of the upper off-diagonal
      ' elements is exactly zero.
      If SM = 0.0 Then Return ErrRet.OK

      '2.1.   Convergence test & next step
      If I < 4 Then
        ' For the first three sweeps, only elements larger than a fifth of the average
        ' off-diagonal size are rotated. Later sweeps rotate every nonzero element.
        TRESH = 0.2 * SM / N ^ 2
      Else
        TRESH = 0.0
      End If
      For IP = 1 To N - 1
        For IQ = IP + 1 To N
          G = 100.0 * Math.Abs(A(IP, IQ))
          ' After four sweeps, an element is too small to change either diagonal magnitude in
          ' Single precision once multiplied by 100. Such an element is set to zero without a
          ' rotation.
          If ((I > 4) And (Math.Abs(D(IP)) + G = Math.Abs(D(IP))) _
              And (Math.Abs(D(IQ)) + G = Math.Abs(D(IQ)))) Then
            A(IP, IQ) = 0.0
          ElseIf (Math.Abs(A(IP, IQ)) > TRESH) Then
            H = D(IQ) - D(IP)
            If (Math.Abs(H) + G = Math.Abs(H)) Then
              T = A(IP, IQ) / H
            Else
              THETA = 0.5 * H / A(IP, IQ)
              ' T is the smaller root of T^2 + 2*THETA*T - 1 = 0, which keeps the rotation angle
              ' at or below 45 degrees.
              T = 1.0 / (Math.Abs(THETA) + Math.Sqrt(1.0 + THETA ^ 2))
              If (THETA < 0.0) Then T = -T
            End If
            C = 1.0 / Math.Sqrt(1 + T ^ 2)
            S = T * C
            TAU = S / (1.0 + C)
            H = T * A(IP, IQ)
            Z(IP) = Z(IP) - H
            Z(IQ) = Z(IQ) + H
            D(IP) = D(IP) - H
            D(IQ) = D(IQ) + H
            A(IP, IQ) = 0.0
            ' The three loops split J by its position relative to IP and IQ, so that only
            ' upper-triangle elements are read and written.
            For J = 1 To IP - 1
              G = A(J, IP)
              H = A(J, IQ)
              A(J, IP) = G - S * (H + G * TAU)
              A(J, IQ) = H + S * (G - H * TAU)
            Next
            For J = IP + 1 To IQ - 1
              G = A(IP, J)
              H = A(J, IQ)
              A(IP, J) = G - S * (H + G * TAU)
              A(J, IQ) = H + S * (G - H * TAU)
            Next
            For J = IQ + 1 To N
              G = A(IP, J)
              H = A(IQ, J)
              A(IP, J) = G - S * (H + G * TAU)
              A(IQ, J) = H + S * (G - H * TAU)
            Next
            For J = 1 To N
              G = V(J, IP)
              H = V(J, IQ)
              V(J, IP) = G - S * (H + G * TAU)
              V(J, IQ) = H + S * (G - H * TAU)
            Next
            NROT = NROT + 1
          End If
        Next
      Next

      '3.  Update d with the smation of T*A(IP,IQ), and reinitialize z.
      For IP = 1 To N
        ' B collects the diagonal changes once per sweep and D is reset from it, which limits
        ' accumulated rounding.
        B(IP) = B(IP) + Z(IP)
        D(IP) = B(IP)
        Z(IP) = 0.0
      Next
    Next
    ' Reaching this point means 50 sweeps left off-diagonal values that were not zero.
    Return ErrRet.NumericProblem
  End Function
  Public EigenVals() As Double, EigenVecs(,) As Double
  Private D() As Single, V(,) As Single, Nrot As Integer, A(,) As Single
  Public Function reNew(ByVal SymmMatrix(,) As Double) As ErrRet
    If SymmMatrix Is Nothing Then Return ErrRet.MatrixIsNull
    If UBound(SymmMatrix, 1) <> UBound(SymmMatrix, 2) Then Return ErrRet.MatrixIsNotSquare
    Dim I, J, N As Integer, Retv As ErrRet
    N = UBound(SymmMatrix, 1)
    For I = 0 To N
      For J = I To N
        ' Symmetry is tested by exact equality, so any rounding difference between mirrored
        ' entries is rejected.
        If I <> J AndAlso SymmMatrix(J, I) <> SymmMatrix(I, J) Then Return ErrRet.MatrixIsNotSymm
      Next
    Next
    ' For example, a 3x3 input has a UBound of 2, so N becomes 3 and A gets indices 0 to 3 with
    ' row and column 0 unused.
    N += 1
    ReDim A(N, N)
    For I = 1 To N
      For J = 1 To N
        A(I, J) = CSng(SymmMatrix(I - 1, J - 1))
      Next
    Next
    Retv = JACOBI(A, D, V, Nrot)
    If Retv <> ErrRet.OK Then Return Retv
    ReDim EigenVals(N - 1), EigenVecs(N - 1, N - 1)
    For I = 1 To N
      EigenVals(I - 1) = D(I)
      For J = 1 To N
        ' JACOBI stores each eigenvector as a column of V, so column j of EigenVecs pairs with
        ' EigenVals(j).
        EigenVecs(I - 1, J - 1) = V(I, J)
      Next
    Next
    Return Retv
  End Function
  ''' <summary>
  ''' Returns True when all eigenvalues are non-negative, which means the matrix is positive
  ''' semi-definite. State is set only by the constructor, so a later direct call to reNew does not
  ''' change it.
  ''' </summary>
  Public Function isConvex() As Boolean
    'Checks positive semi-definiteness of SymmatrixMatrix 
    If State <> ErrRet.OK Then Return False
    If EigenVals Is Nothing Then Return False
    For I As Integer = 0 To UBound(EigenVals)
      If EigenVals(I) < 0.0 Then Return False
    Next
    Return True
  End Function
  Public Sub New(ByVal SymmMatrix(,) As Double)
    State = reNew(SymmMatrix)
  End Sub
End Class
