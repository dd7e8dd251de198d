Module modPvalues
#Region " P-values " 'the second set based on numbers from numerical recepies without test values

    ''' <summary>
    ''' Evaluates the continued fraction for the incomplete beta function by the modified Lentz
    ''' method. It converges quickly only for X below (A+1)/(A+B+2), and BETAI picks its branch to
    ''' keep it there.
    ''' </summary>
    Private Function BETACF(ByVal A As Single, ByVal B As Single, ByVal X As Single) As Single
        Const ITMAX As Integer = 100
        Const eps As Single = 0.0000003
        Const fpmin As Single = 1.0E-30

        Dim m As Integer, m2 As Integer
        Dim aa As Single, c As Single, d As Single, del As Single, h As Single, qab As Single, qam As Single, qap As Single
        qab = A + B
        qap = A + 1.0#
        qam = A - 1.0#
        c = 1.0#
        d = 1.0# - qab * X / qap
        ' fpmin replaces a near-zero denominator so the following reciprocal cannot divide by
        ' zero.
        If (Math.Abs(d) < fpmin) Then d = fpmin
        d = 1.0# / d
        h = d 'start iterating
        For m = 1 To ITMAX
            m2 = 2 * m
            aa = m * (B - m) * X / ((qam + m2) * (A + m2))
            d = 1.0# + aa * d
            If (Math.Abs(d) < fpmin) Then d = fpmin
            c = 1.0# + aa / c
            If (Math.Abs(c) < fpmin) Then c = fpmin
            d = 1.0# / d
            h = h * d * c
            aa = -(A + m) * (qab + m) * X / ((A + m2) * (qap + m2))
            d = 1.0# + aa * d
            If (Math.Abs(d) < fpmin) Then d = fpmin
            c = 1.0# + aa / c
            If (Math.Abs(c) < fpmin) Then c = fpmin
            d = 1.0# / d
            del = d * c
            h = h * del
            ' Stops once a term changes h by less than eps. After ITMAX terms the current h is
            ' returned as it stands.
            If (Math.Abs(del - 1.0#) < eps) Then Exit For
        Next m
        BETACF = h
    End Function ' beta continuous fraction

    ''' <summary>
    ''' Requires XX &gt; 0, since the result divides by XX. COF and STP are reassigned on every
    ''' call.
    ''' </summary>
    Private Function GAMMLN(ByVal XX As Single) As Single
        'Returns the value ln[§(xx)] for xx > 0.
        Static COF(6) As Double
        Static STP As Double
        COF(1) = 76.18009172947146R
        COF(2) = -86.50532032941678R
        COF(3) = 24.01409824083091R
        COF(4) = -1.231739572450155R
        COF(5) = 0.001208650973866179R
        COF(6) = -0.000005395239384953R
        STP = 2.5066282746310007R

        Dim TMP As Double, SER As Double
        Dim x As Double = XX, JJ As Integer
        TMP = x + 5.5R
        TMP = (x + 0.5R) * Math.Log(TMP) - TMP
        SER = 1.000000000190015R
        For JJ = 1 To 6
            x = x + 1.0R
            SER = SER + COF(JJ) / x
        Next JJ
        GAMMLN = TMP + Math.Log(STP * SER / XX)
    End Function 'Logarithm of the gamma function - used in Beta Function

    Private Function BETAI(ByVal A As Single, ByVal B As Single, ByVal X As Single) As Single
        'Returns the incomplete beta function Ix(a,b).
        If (X < 0.0# Or X > 1.0#) Then End 'pause Bad argument X in BETAI 
        Dim BT As Single
        If (X = 0.0# Or X = 1.0#) Then
            BT = 0.0#
        Else
            BT = CSng(Math.Exp(GAMMLN(A + B) - GAMMLN(A) - GAMMLN(B) + A * Math.Log(X) + B * Math.Log(1.0# - X)))
        End If
        ' Below this point the fraction is used directly. Above it, the symmetry I_x(a,b) = 1 -
        ' I_(1-x)(b,a) keeps the fraction in its fast range.
        If (X < (A + 1.0#) / (A + B + 2.0#)) Then
            BETAI = BT * BETACF(A, B, X) / A
        Else
            BETAI = CSng(1.0# - BT * BETACF(B, A, 1.0# - X) / B)
        End If
    End Function ' use continued fraction to find approximation for beta



    ''' <summary>
    ''' Returns the upper-tail probability P(F' &gt; F) for an F distribution with the given degrees
    ''' of freedom, computed as I_x(d2/2, d1/2) with x = d2/(d2 + d1*F). For F = 1 and equal df, x =
    ''' 0.5 and the result is 0.5.
    ''' </summary>
    Public Function pValueF(ByVal F As Double, ByVal dfNumerator As Integer, ByVal dfDenominator As Integer) As Double

        Dim dfLarger As Integer


        Dim changed As Boolean = False

        ' For F < 1 this uses P(F(d1,d2) > F) = 1 - P(F(d2,d1) > 1/F), so the beta is always
        ' evaluated with F >= 1. F = 0 becomes infinity, x = 0 and the result is 1.
        If F < 1 Then ' transform to avoid taking square root of number
            F = 1 / F ' that is less than one or errorunder 1.0E-10 appears
            changed = True ' for large degrees of freedom
            'exchange df
            dfLarger = dfDenominator
            dfDenominator = dfNumerator
            dfNumerator = dfLarger
        End If


        Dim x As Double = (dfDenominator / (dfDenominator + dfNumerator * F))

        Dim result As Double = BETAI(dfDenominator / 2, dfNumerator / 2, x)

        If changed Then
            result = 1 - result
        End If

        Return result

    End Function

    Public Function pValueT(ByVal t As Double, ByVal degreeFreedom As Integer) As Double
        ' A t statistic with v degrees of freedom, squared, follows F(1, v), so this gives the
        ' two-sided p-value.
        Return pValueF(t ^ 2, 1, degreeFreedom)
    End Function

#End Region

End Module
