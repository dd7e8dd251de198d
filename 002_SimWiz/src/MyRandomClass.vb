''' <summary>
''' Produces pseudo-random numbers from a multiplicative sequence modulo 2147483647 kept in seed.
''' RandomInteger returns the current seed and advances it, and RandomUniform01 scales that value
''' into (0,1). return2previousSeed either saves the seed or restores the saved one, so a run of
''' draws can be replayed.
''' </summary>
Public Class MyRandomClass
    Private Const Modlus As Integer = 2147483647
    Private Const LENGTH As Double = 2147483647
    Private Const TwoP16 As Integer = 65535
    Private Const TwoP15 As Integer = 32767
    Private mult() As Long = {24112, 26143}
    Private seed As Long = 679887723
    Private previousSeed As Long = 679887723

    Public Function RandomUniform01(ByVal isAntithetic As Boolean) As Double
        Dim result As Long = RandomInteger(isAntithetic)
        ' (r+1)/(M+2) stays strictly inside (0,1); r = 1 gives about 9.3e-10.
        Return (result + 1) / 2147483649.0
    End Function

    Public Function RandomInteger(ByVal isAntithetic As Boolean) As Integer
        Dim hi As Long, lo As Long, k As Long
        Dim prev As Integer = seed
        k = seed
        ' Each pass multiplies k by mult(i) modulo 2147483647 using 16-bit halves, which keeps
        ' every partial product below 2^31.
        For i = 0 To 1
            lo = (k And TwoP16) * mult(i)
            hi = (k \ 65536) * mult(i) + (lo \ 65536)
            k = ((lo And TwoP16) - Modlus) + ((hi And TwoP15) * 65536) + (hi \ 32768)
            If k < 0 Then k += Modlus
        Next i
        seed = k
        If isAntithetic Then
            Return Modlus - prev
        Else
            Return prev
        End If
    End Function

    Public Sub setSeed(ByVal toValue As Long)
        seed = toValue
        previousSeed = seed
    End Sub

    Public Sub resetSeed(ByVal multiplier100K As Integer)
        seed = 1973272912
        ' Zero steps leaves seed at 1973272912. nseed's three factors together amount to
        ' multiplying by 1047710950 modulo 2147483647.
        For tmp = 1 To multiplier100K
            seed = nseed(seed)
        Next
        previousSeed = seed
    End Sub

    Private Function nseed(ByVal previous As Long) As Long
        Dim n As Double
        n = previous
        n = moduler(715.0, n)
        n = moduler(1058.0, n)
        n = moduler(1385.0, n)
        Return CLng(n)
    End Function

    Private Function moduler(ByVal CS As Double, ByVal zz As Double) As Double
        Return ((zz * CS) Mod LENGTH)
    End Function

    Sub New(Optional ByVal newSeed As Long = 679887723)
        seed = newSeed
        previousSeed = seed
    End Sub

    Public Sub return2previousSeed(ByVal K As Integer)
        If K = 1 Then
            seed = previousSeed ' return to previous seed
        Else
            previousSeed = seed ' remember this seed
        End If
    End Sub
End Class
