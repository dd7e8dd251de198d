' Holds a piecewise-constant time schedule and uses it to thin candidate arrivals, report when the
' next segment change falls, and look up the scheduled value at a time. Each segment is a duration
' with a value; after the last segment the schedule either repeats (periodicSchedule) or switches
' to varAfterSchedule. String2Nby2matrix fills segments one line at a time, and setMaxRate must
' run afterwards because it sets both maxRate and period, which the lookups divide by or compare
' against.
Option Strict Off
Option Explicit On
Public Class ScedulClass

    ''' <summary>
    ''' Row 0 holds segment durations and row 1 segment values; columns are segments in time order.
    ''' </summary>
    Public Scedule(,) As Single
    Public periodicSchedule As Boolean
    Public varAfterSchedule As Single
    Public maxRate As Single
    Public r() As MyRandomClass
    Dim period As Single
    ''' <summary>
    ''' Tolerance so a time landing exactly on a segment end counts as the next segment in the
    ''' change lookups.
    ''' </summary>
    Const eps As Double = 0.0000001
    Sub ComputePeriod()
        period = 0
        For i As Integer = 0 To UBound(Scedule, 2)
            period = period + Scedule(0, i)
        Next

    End Sub
    ''' <summary>
    ''' Parses fixed columns: characters 1 to 7 are the duration, which must be positive, and
    ''' character 10 onward is the value; any failure discards the whole schedule. Scedule must
    ''' already have column I.
    ''' </summary>
    Function String2Nby2matrix(ByVal I As Integer, ByVal S As String, ByVal SecondNonNeg As Boolean) As Boolean
        Dim field As String

        field = Trim(Mid(S, 1, 7))
        If Not IsNumeric(field) Then
            MsgBoxTexts.OnePartMsg(MsgBoxTexts.OnePartTypes.ierrAllNum)
            Scedule = Nothing
            String2Nby2matrix = False
            Exit Function
        End If
        If CSng(field) <= 0 Then
            MsgBoxTexts.twoPartsMsg(MsgBoxTexts.twoPartsKind.timeFPos, S, MsgBoxTexts.MsgBoxHeadTypes.inputErr)
            Scedule = Nothing
            String2Nby2matrix = False
            Exit Function
        End If
        Scedule(0, I) = CSng(field)

        field = Trim(Mid(S, 10))
        If Not IsNumeric(field) Then
            MsgBoxTexts.OnePartMsg(MsgBoxTexts.OnePartTypes.ierrAllNum)
            Scedule = Nothing
            String2Nby2matrix = False
            Exit Function
        End If
        If SecondNonNeg And (CSng(field) < 0) Then
            MsgBoxTexts.twoPartsMsg(MsgBoxTexts.twoPartsKind.timeNonNeg, S, MsgBoxTexts.MsgBoxHeadTypes.inputErr)
            Scedule = Nothing
            String2Nby2matrix = False
            Exit Function
        End If
        Scedule(1, I) = CSng(field)
        String2Nby2matrix = True

    End Function


    ''' <summary>
    ''' The peak rate is value divided by duration, with the after-schedule value included only when
    ''' the schedule does not repeat.
    ''' </summary>
    Sub setMaxRate()
        maxRate = 0
        For I As Integer = 0 To UBound(Scedule, 2)
            If Scedule(0, I) > 0 Then
                If maxRate < Scedule(1, I) / Scedule(0, I) Then maxRate = Scedule(1, I) / Scedule(0, I)
            End If
        Next
        If Not periodicSchedule Then
            If maxRate < varAfterSchedule Then maxRate = varAfterSchedule
        End If
        ComputePeriod()
    End Sub

    ''' <summary>
    ''' Draws from the screen's own stream with antithetic use when isMultipScreen is set, otherwise
    ''' from the shared stream.
    ''' </summary>
    Private Function Bernuli(ByVal p As Double) As Boolean
        Dim u As Double

        Bernuli = False
        If isMultipScreen Then
            u = r(0).RandomUniform01(presentAntithetic)
        Else
            u = commonRand.RandomUniform01(False)
        End If
        If u < p Then Bernuli = True

    End Function

    Private Function simpleAccept(ByVal T As Double) As Boolean
        Dim S As Single
        Dim I As Integer
        S = 0
        For I = 0 To UBound(Scedule, 2)
            S = S + Scedule(0, I)
            ' Zero-length segments are skipped; a T beyond the total falls back to the last
            ' segment.
            If (T <= S) And Scedule(0, I) > 0 Then Exit For
        Next
        If I > UBound(Scedule, 2) Then I = UBound(Scedule, 2)
        simpleAccept = Bernuli(Scedule(1, I) / (Scedule(0, I) * maxRate))
    End Function

    ''' <summary>
    ''' Thinning: accepts with probability segment rate over maxRate. With durations 2 and 3 and
    ''' values 4 and 3, the rates are 2 and 1 and maxRate is 2; at T = 3 the second segment applies,
    ''' so p = 3/(3*2) = 0.5.
    ''' </summary>
    Function AcceptArrival(ByVal T As Double, ByRef CreateNoMore As Boolean) As Boolean
        If periodicSchedule Then
            AcceptArrival = simpleAccept(T Mod period)
        Else
            If T > period Then
                ' With no positive after-schedule value, arrivals stop for good through
                ' CreateNoMore.
                If varAfterSchedule <= 0 Then
                    CreateNoMore = True
                    AcceptArrival = False
                Else
                    AcceptArrival = Bernuli(varAfterSchedule / maxRate)
                End If
            Else
                AcceptArrival = simpleAccept(T)
            End If
        End If
    End Function
    ''' <summary>
    ''' Returns the duration of the segment containing T, or 0 when T is past the end. With
    ''' durations 2 and 3 and T = 2, the first test fails and 3 is returned.
    ''' </summary>
    Private Function simpleChange(ByVal T As Double) As Double
        Dim S As Double
        Dim I As Integer
        S = 0
        For I = 0 To UBound(Scedule, 2)
            S = S + Scedule(0, I)
            If T + eps < S Then Return Scedule(0, I)
        Next
    End Function
    ''' <summary>
    ''' noMoreChange is raised only for a non-repeating schedule once T reaches its total length.
    ''' </summary>
    Public Function nextChange( _
            ByVal T As Double, _
            ByRef noMoreChange As Boolean) As Double

        If periodicSchedule Then
            noMoreChange = False
            Return simpleChange(T Mod period)
        Else
            If T + eps > period Then
                noMoreChange = True
            Else
                noMoreChange = False
            End If
            Return simpleChange(T)
        End If

    End Function

    Private Function simpleSched(ByVal T As Double) As Single
        Dim S As Double
        Dim I As Integer
        S = 0
        For I = 0 To UBound(Scedule, 2)
            S = S + Scedule(0, I)
            If T < S Then
                Return Scedule(1, I)
            End If
        Next
        ' Times at or past the end read the last segment's value.
        Return Scedule(1, UBound(Scedule, 2))
    End Function

    Function ScheduledValFromTime(ByVal T As Double) As Double
        If periodicSchedule Then
            ScheduledValFromTime = simpleSched(T Mod period)
        Else
            ' Past the end of a non-repeating schedule, the after-schedule value applies.
            If T > period Then
                ScheduledValFromTime = varAfterSchedule
            Else
                ScheduledValFromTime = simpleSched(T)
            End If
        End If

    End Function
    ''' <summary>
    ''' Writes the name, the title and one line per segment, then a closing line saying whether the
    ''' schedule repeats or what value follows it.
    ''' </summary>
    Public Sub PrintSced( _
            ByVal fn As Integer, _
            ByVal Name As String, _
            ByVal title As String)
        PrintLineS(fn, outPrinTxt(21) & Name)
        PrintLineS(fn, outPrinTxt(22) & title)
        For I As Integer = 0 To UBound(Scedule, 2)
            PrintLineS(fn, "  " & Nby2matrix2String(Scedule, I))

        Next
        If periodicSchedule Then
            PrintLineS(fn, outPrinTxt(23) & outPrinTxt(67))
            PrintLine(fn, "")
        Else
            PrintLineS(fn, outPrinTxt(23) & outPrinTxt(24) & CStr(varAfterSchedule) & outPrinTxt(25))
            PrintLine(fn, "")
        End If
    End Sub

End Class '---------------------------end scedul code -----------------------
