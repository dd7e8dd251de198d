Option Explicit On 

Module PDFmodule
    ''' <summary>
    ''' Every PDF function sets err this way and returns 0 when err is not OK. wrongParams means bad
    ''' parameters, wrongX means x outside the support, and numericError means the formula raised a
    ''' runtime error.
    ''' </summary>
    Enum errorKind
        OK = 0
        wrongParams = 1
        wrongX = 2
        numericError = 3
    End Enum

    'parameters x, shape, scale, mean, stdev, min, max, mode must be nonnegative

    Function betaPDF(ByVal alpha As Single, ByVal beta As Single, ByVal x As Single, ByRef err As errorKind) As Single
        'alpha, beta ... shape parameters (number >= 0), x from <0; 1> (be careful), result from <0; +inf)
        'estimated function

        If x < 0 Or x > 1 Then
            err = errorKind.wrongX
            Return 0
        Else : err = errorKind.OK
        End If

        ' A negative shape parameter, and any runtime error or NaN result from LNGAMMA or the powers,
        ' is reported as wrongParams. With alpha = beta = 1 the result is 1 across <0; 1>.
        On Error GoTo errLabel
        betaPDF = CSng(Math.Exp(LNGAMMA(alpha + beta) - LNGAMMA(alpha) - LNGAMMA(beta)) * _
        x ^ (alpha - 1) * (1 - x) ^ (beta - 1))
        If Single.IsNaN(betaPDF) Or alpha < 0 Or beta < 0 Then GoTo errLabel
        Exit Function
errLabel:
        err = errorKind.wrongParams
        Return 0
    End Function

    ''' <summary>
    ''' stages is passed to gammaPDF as its shape, so stages &lt;= 0 yields wrongParams there.
    ''' </summary>
    Function erlangPDF(ByVal mean As Single, ByVal stages As Integer, _
    ByVal x As Single, ByRef err As errorKind) As Single
        Return gammaPDF(mean, stages, x, err)
    End Function

    ''' <summary>
    ''' x is checked before mean, so when both are invalid err is wrongX. At x = 0 the result is
    ''' 1/mean, e.g. 0.5 for mean 2.
    ''' </summary>
    Function exponentialPDF(ByVal mean As Single, ByVal x As Single, ByRef err As errorKind) As Single
        'mean > 0
        'x from <0; +inf)
        'result from (0; +inf)

        If x < 0 Then
            err = errorKind.wrongX
            Return 0
        ElseIf mean <= 0 Then
            err = errorKind.wrongParams
            Return 0
        End If

        On Error GoTo errLabel
        err = errorKind.OK
        exponentialPDF = CSng(Math.Exp((-x) / mean) / mean)
        Exit Function
errLabel:
        err = errorKind.numericError
        Return 0
    End Function

    Function gammaPDF(ByVal mean As Single, ByVal shape As Single, ByVal x As Single, ByRef err As errorKind) As Single
        'mean > 0, shape > 0
        'x from <0; +inf)
        'result from (0; +inf)

        If x < 0 Then
            err = errorKind.wrongX
            Return 0
        ElseIf shape <= 0 Or mean <= 0 Then
            err = errorKind.wrongParams
            Return 0
        End If

        On Error GoTo errLabel
        err = errorKind.OK
        ' mean acts as the scale, so the distribution's own average is shape * mean. Shape 2 and
        ' mean 3 average 6, and shape 1 matches exponentialPDF.
        gammaPDF = CSng(x ^ (shape - 1) * Math.Exp(-x / mean - LNGAMMA(shape)) / mean ^ shape)

        Exit Function
errLabel:
        err = errorKind.numericError
        Return 0
    End Function

    ''' <summary>
    ''' mean and stdev belong to ln(x), not to x. Dividing by x turns the density of ln(x) into that
    ''' of x, and err comes from normalPDF.
    ''' </summary>
    Function lognormalPDF(ByVal mean As Single, ByVal stdev As Single, ByVal x As Single, ByRef err As errorKind) As Single
        If x <= 0 Then
            err = errorKind.wrongX
            Return 0
        Else : Return normalPDF(mean, stdev, CSng(Math.Log(x)), err) / x
        End If
    End Function

    Function normalPDF(ByVal mean As Single, ByVal stdev As Single, ByVal x As Single, ByRef err As errorKind) As Single
        'mean..., stdev > 0
        'x from <-inf;+inf>
        'result from (0; +inf)

        If stdev <= 0 Then
            err = errorKind.wrongParams
            Return 0
        End If

        On Error GoTo errLabel
        err = errorKind.OK
        normalPDF = CSng(Math.Exp(-((x - mean) ^ 2) / (2 * stdev ^ 2)) / (Math.Sqrt(2 * Math.PI) * stdev))
        Exit Function
errLabel:
        err = errorKind.numericError
        Return 0
    End Function

    ''' <summary>
    ''' Unlike the other functions, parameters are checked before x.
    ''' </summary>
    Function triangularPDF(ByVal min As Single, ByVal mode As Single, ByVal max As Single, ByVal x As Single, ByRef err As errorKind) As Single
        'if one of these conditions is not satisfied, we return 0 and error is set to wrongParams or wrongX :
        'min <= mode <= max, min <= x <= max
        'we don't test condition max > min, because we presume that mode > min and that mode < max is right
        'function should be estimated (it could be problems, because of division by zero)

        If min > mode Or max < mode Then ' wrong parameters
            err = errorKind.wrongParams
            Return 0
        ElseIf x < min Or x > max Then     ' wrong x
            err = errorKind.wrongX
            Return 0
        End If

        ' x = mode is handled apart, so the peak 2 / (max - min) needs no division by mode - min
        ' or max - mode. Example: min 0, mode 1, max 4 and x 2 give 4 / 12 = 1/3.
        err = errorKind.OK
        If x < mode Then
            triangularPDF = (2 * (x - min)) / ((max - min) * (mode - min))
        ElseIf x > mode Then
            triangularPDF = (2 * (max - x)) / ((max - min) * (max - mode))
        Else : triangularPDF = 2 / (max - min)
        End If
    End Function

    Function weibullPDF(ByVal scale As Single, ByVal shape As Single, ByVal x As Single, ByRef err As errorKind) As Single
        'scale > 0, shape > 0
        'x from <0; +inf)
        'result from (0; +inf)

        If x < 0 Then
            err = errorKind.wrongX
            Return 0
        ElseIf scale <= 0 Or shape <= 0 Then
            err = errorKind.wrongParams
            Return 0
        End If
        err = errorKind.OK

        On Error GoTo errLabel

        ' Shape 1 gives exp(-x/scale)/scale, the exponential density with mean scale.
        weibullPDF = CSng(shape * scale ^ (-shape) * x ^ (shape - 1) * Math.Exp(-(x / scale) ^ shape))
        Exit Function
errLabel:
        err = errorKind.numericError
        Return 0
    End Function

    ''' <summary>
    ''' Returns the natural log of Gamma(XX) from a fixed six-term series, with X running from XX+1
    ''' to XX+6.
    ''' </summary>
    Private Function LNGAMMA(ByVal XX As Single) As Single
        'XX from (0; +inf)
        'result from (-inf; +inf)

        Static COF(6) As Double
        Static STP As Double
        Dim SER As Double
        Dim J As Integer

        COF(1) = 76.18009172947146
        COF(2) = -86.50532032941677
        COF(3) = 24.01409824083091
        COF(4) = -1.231739572450155
        COF(5) = 0.1208650973866179 * 10 ^ -2
        COF(6) = -0.5395239384953 * 10 ^ -5
        STP = 2.5066282746310005

        Dim X, TMP As Double
        X = XX
        TMP = X + 5.5
        TMP = (X + 0.5) * Math.Log(TMP) - TMP
        SER = 1.000000000190015
        For J = 1 To 6
            X += 1
            SER += COF(J) / X
        Next J
        Return CSng(TMP + Math.Log(STP * SER / XX))
    End Function

    ''' <summary>
    ''' Gamma(n) equals (n-1)! for whole n, so Gamma(5) comes out near 24.
    ''' </summary>
    Private Function Gamma(ByVal x As Single) As Single
        'returns values from (0; +inf), for x from <0; +inf)

        Gamma = CSng(Math.Exp(LNGAMMA(x)))
    End Function

End Module
