''' <summary>
''' Solves a square linear system and inverts its matrix by Gauss-Jordan elimination with full
''' pivoting. The constructor checks the 0-based inputs and copies them into 1-based Single arrays.
''' SolveRegession then works on those arrays in place, and only after it sets isSolved are the
''' inverse and the solution copied back into the 0-based Double arrays Inverse and Solution. The
''' flags report missing or mismatched input, a zero pivot, or success.
''' </summary>
Public Class ClassMatrixInv
    'from Fortran 1963
    ' SOLUTION OF SIMULTANEOUS LINEAR EQUATIONS AX=B
    ' A IS LOADED BY COLUMNS AND REPLACED BY THE INVERSE
    ' B IS LOADED BY COLUMNS AND REPLACED BY THE SOLUTIONS
    ' N=ORDER OF MATRIX  A
    ' M=NUMBER OF RIGHT HAND SIDES CONTAINED IN B
    ' PIVOTAL CONDENSATION METHOD

    Public noCorrectInput As Boolean
    Public isSolved As Boolean
    Public problemIsSingular As Boolean
    Public Inverse(,) As Double, Solution() As Double
    ''' <summary>
    ''' The working copies are sized one larger than the input and used from index 1, so row and
    ''' column 0 stay unused and the elimination keeps its 1-based loops.
    ''' </summary>
    Private XtX(,) As Single, XtY(,) As Single
    ''' <summary>
    ''' K counts how often each column has served as pivot. Each pass picks the largest remaining
    ''' element among unused rows and columns, swaps rows so that it lands on the diagonal, and
    ''' clears its column in every other row.
    ''' </summary>
    Private Sub SolveRegession(ByRef XtX(,) As Single, ByRef XtY(,) As Single)
        Dim I, J, L, M, col As Integer, BIGA, Y As Single
        Dim IROW, JCOL, NN As Integer
        Dim INDXR() As Integer, INDXC() As Integer, K() As Integer
        NN = UBound(XtX, 1)
        M = 1
        ReDim INDXR(NN), INDXC(NN), K(NN)
        For I = 1 To NN
            K(I) = 0
        Next I
        For L = 1 To NN
            BIGA = 0.0
            For I = 1 To NN
                If K(I) <> 1 Then
                    For J = 1 To NN
                        If K(J) = 0 Then
                            ' Because the comparison is >= against a start of 0, a pivot is chosen
                            ' even when every candidate is zero, and the zero check below then
                            ' catches it.
                            If Math.Abs(XtX(I, J)) >= BIGA Then
                                BIGA = Math.Abs(XtX(I, J))
                                IROW = I
                                JCOL = J
                            End If
                            If K(J) > 1 Then
                                problemIsSingular = True
                                Exit Sub
                            End If
                        End If
                    Next J
                End If
            Next I
            K(JCOL) = K(JCOL) + 1
            If IROW = JCOL Then
                GoTo 38
            End If
            For col = 1 To NN
                Y = XtX(IROW, col)
                XtX(IROW, col) = XtX(JCOL, col)
                XtX(JCOL, col) = Y
            Next col
            For col = 1 To M
                Y = XtY(IROW, col)
                XtY(IROW, col) = XtY(JCOL, col)
                XtY(JCOL, col) = Y
            Next col
38:         INDXR(L) = IROW
            INDXC(L) = JCOL

            If XtX(JCOL, JCOL) = 0 Then
                problemIsSingular = True
                Exit Sub
            End If
            BIGA = 1 / XtX(JCOL, JCOL)
            ' Writing 1 into the pivot before the row is scaled leaves 1/pivot there, which is the
            ' in-place inverse's entry; a pivot of 4 becomes 0.25.
            XtX(JCOL, JCOL) = 1.0
            For col = 1 To NN
                XtX(JCOL, col) = XtX(JCOL, col) * BIGA
            Next col
            For col = 1 To M
                XtY(JCOL, col) = XtY(JCOL, col) * BIGA
            Next col
            For I = 1 To NN
                If I = JCOL Then
                    GoTo 28
                Else
                    Y = XtX(I, JCOL)
                    ' Zeroing this entry before the row update leaves -Y times the scaled pivot
                    ' there, which is the matching inverse entry.
                    XtX(I, JCOL) = 0.0
                    For col = 1 To NN
                        XtX(I, col) = XtX(I, col) - XtX(JCOL, col) * Y
                    Next col
                    For col = 1 To M
                        XtY(I, col) = XtY(I, col) - XtY(JCOL, col) * Y
                    Next col
                End If
28:         Next I
        Next L
        ' Row swaps made while pivoting appear as column swaps in the inverse, so they are undone
        ' in reverse order.
        For L = NN To 1 Step -1
            If INDXR(L) = INDXC(L) Then
                GoTo 58
            End If
            For J = 1 To NN
                Y = XtX(J, INDXR(L))
                XtX(J, INDXR(L)) = XtX(J, INDXC(L))
                XtX(J, INDXC(L)) = Y
            Next J
58:     Next L
        isSolved = True
    End Sub

    Public Sub New(ByVal CoeffMatrix(,) As Double, ByVal RiteHandSide() As Double)
        noCorrectInput = False
        isSolved = False
        problemIsSingular = False
        If CoeffMatrix Is Nothing Or RiteHandSide Is Nothing Then
            noCorrectInput = True : Exit Sub
        End If
        Dim s1 As Integer, s2 As Integer
        s1 = UBound(CoeffMatrix, 1)
        s2 = UBound(CoeffMatrix, 2)
        ' The matrix must be square and the right-hand side as long as its side; otherwise nothing
        ' is computed and Inverse and Solution stay Nothing.
        If s1 <> s2 Or s1 <> UBound(RiteHandSide) Or s2 <> UBound(RiteHandSide) Then
            noCorrectInput = True : Exit Sub
        End If
        ReDim XtX(s1 + 1, s1 + 1)
        ReDim XtY(s1 + 1, 1)
        Dim ik0 As Integer, jk0 As Integer
        For ik0 = 0 To s1
            XtY(ik0 + 1, 1) = RiteHandSide(ik0)
            For jk0 = 0 To s1
                XtX(ik0 + 1, jk0 + 1) = CoeffMatrix(ik0, jk0)
            Next jk0
        Next ik0
        SolveRegession(XtX, XtY)
        If Not isSolved Then Exit Sub

        ReDim Inverse(s1, s1), Solution(s1)
        For ik0 = 0 To s1
            Solution(ik0) = XtY(ik0 + 1, 1)
            For jk0 = 0 To s1
                Inverse(ik0, jk0) = XtX(ik0 + 1, jk0 + 1)
            Next
        Next
    End Sub
End Class
