' Models one simulation resource: its capacity (fixed, or taken from a schedule), cost rates,
' failure settings, and the run-time counters and statistics used for display. numberDelaysUsing
' rebuilds delalyUsing from the global Delays list, and sortDelaysUsing then reorders it by
' priority. updateUponRelease depends on that list: when a release pushes the failure counter past
' the evaluated up time, it marks every delay in the list as Failed, sets the resource to broken
' and schedules an END_FAIL event. getRcapacity is the single capacity source for both the
' utilization percentage and doesCapacityIncrease.
#Region "Imports"

Imports SimWiz.General
Imports SI = SimWiz.GeneralWiz.SimAll.strcSimulation.Siman
Imports Microsoft.Office.Interop

#End Region

#Region "Public class ResourceClass"
Public Class ResourceClass
    Public Name As String
    Public remName As String
    Public codeName As String = ""      ' name used in simulation (in netwk portion) to circumvent Siman's 10-char-only limit
    Public fixedCapacity As Double
    ''' <summary>
    ''' When set, this schedule replaces fixedCapacity in getRcapacity.
    ''' </summary>
    Public Scedule As ScedulClass
    Public canFail As Boolean
    Public failTimeDependent As Boolean
    Public failAgeDependent As Boolean
    Public ExFailUpTime As ExpressionClass      ' meaning either up time' or counter
    Public ExFailDownTime As ExpressionClass
    Public costPerUse As Double
    Public costPerBusyHour As Double
    Public costOverHperTU As Double
    Public costPerUnitR As Double
    ''' <summary>
    ''' Filled by numberDelaysUsing and reordered by sortDelaysUsing; updateUponRelease indexes it
    ''' when a failure occurs.
    ''' </summary>
    Public delalyUsing As DelayClass()
    Public ArenaFailUpTimeOrCount As String = ""
    Public ArenaFailDownTime As String = ""
    Public resourceKind As sourceSug    ' 1-transporter, 2-conveyor
    Public X As Double = 0
    Public Y As Double = 0
    'the following for display purposes:
    Public OurUsedQuantity As Double = 0            ' initial S = idle
    Public OurState As State = State.idle
    ''' <summary>
    ''' Its meaning depends on the failure mode: elapsed age, accumulated busy time, or a count of
    ''' releases, compared against the value of ExFailUpTime.
    ''' </summary>
    Public OurFailCounter As Double = 0
    Public OurStartWorking As Double = 0
    Public OurTimeLastSiezed As Double
    Public OurPCused As StochasticClass    ' requires right restart -- percentage
    Public OurComPCused As Statistic   ' requires right restart -- final...
    Public OurTimeUsed As StochasticClass     ' requires right restart --- final...
    Public OurComTimeUsed As Statistic ' requires right restart - final...
    Public OurNumberOfUses As Double = 0     ' requires right restart -- final....
    Public OurComNumberOfUses As Statistic   ' requires right restart -- final...
    Public OurUnitsConsumed As Double = 0    ' requires right restart -- final....
    Public OurComUnitsConsumed As Statistic  ' requires right restart -- final...
    Public Rtrace As TraceClass

    ' Arena's resources can break, bring to repair (queue for it too), etc.
    Enum State      'resource's possible states
        idle
        working         'once work started
        broken
        toCustomer     'used by Transporter only
    End Enum
    Enum sourceSug      'used for OurSuggestedModelFiles resources
        simple
        transporter
        conveyor
    End Enum

    ' for Constructor to function:
    Sub New(ByVal aname As String)
        Name = aname
        fixedCapacity = 1
        remName = ""
        costPerUse = 0
        costPerBusyHour = 0
        canFail = False
        ' the rest are default by New construct
    End Sub

    ''' <summary>
    ''' Keeps one value per collect kind in a Static array, which belongs to each instance. With
    ''' antithetic runs on, kinds above 0 store Value and zero the caller's variable; kind 0 returns
    ''' the mean of the two stored values. For example, storing 6 and then 10 makes kind 0 return 8.
    ''' With antithetic runs off, the function returns 0.
    ''' </summary>
    Public Function calculateAntiMeans(ByRef Value As Integer, _
            ByVal k As Statistic.collectKind) As Double
        Static TmpVal(2) As Double
        If useAntithetic Then
            If k > 0 Then
                TmpVal(k) = Value
                Value = 0
            Else
                TmpVal(k) = (TmpVal(1) + TmpVal(2)) / 2
            End If
            Return TmpVal(k)
        End If
    End Function

    Public Function properName(ByVal isEncoded As Boolean) As String
        ' The code name is used only when an encoded name is requested and one has been assigned;
        ' otherwise the display name is returned.
        If isEncoded And codeName <> "" Then
            properName = codeName
        Else
            properName = Name
        End If
    End Function
    Public Function getRcapacity(ByVal atTime As Double) As Double
        If Scedule Is Nothing Then
            getRcapacity = fixedCapacity
        Else
            getRcapacity = Scedule.ScheduledValFromTime(atTime)
        End If
    End Function

    ''' <summary>
    ''' Selection sort that moves the smallest Priority first, so priorities 3, 1, 2 become 1, 2, 3.
    ''' Because the comparison is strict, a tie keeps the earlier index.
    ''' </summary>
    Public Sub sortDelaysUsing()        ' orders by process's priority
        Dim sortedDelays() As DelayClass
        Dim maxPriority, maxI, i, j, arsize As Integer

        If delalyUsing Is Nothing Then Exit Sub
        ' A list with a single entry is already in order.
        If UBound(delalyUsing) = 0 Then Exit Sub    ' no sorting needed
        arsize = UBound(delalyUsing) + 1
        ReDim sortedDelays(arsize - 1)
        For i = 0 To UBound(delalyUsing)
            maxPriority = 4
            maxI = -1       ' means NOT found
            For j = 0 To UBound(delalyUsing)
                If Not delalyUsing(j) Is Nothing Then
                    If delalyUsing(j).Priority < maxPriority Then
                        maxI = j
                        maxPriority = delalyUsing(j).Priority
                    End If
                End If
            Next j
            If maxI >= 0 Then
                sortedDelays(i) = delalyUsing(maxI)
                ' Clearing the entry that was taken stops it from being picked again in a later
                ' pass.
                delalyUsing(maxI) = Nothing
            End If
        Next i
        ' On post: now sort delalyUsing in proper order:
        For i = 0 To UBound(delalyUsing)
            delalyUsing(i) = sortedDelays(i)
        Next i
    End Sub

    ''' <summary>
    ''' Collects every delay whose cause is process and that lists this resource by Name, and
    ''' returns how many it found. A delay that names this resource in several needed-resource slots
    ''' is added once for each slot.
    ''' </summary>
    Public Function numberDelaysUsing() As Integer
        Dim i, j, k As Integer

        delalyUsing = Nothing
        numberDelaysUsing = 0
        For i = 0 To Ndelays - 1
            For j = 0 To Delays(i).NneededResources - 1
                If Delays(i).NeededResources(j).Res.Name = Me.Name And _
                        Delays(i).getReason = DelayClass.DelayCause.process Then
                    If delalyUsing Is Nothing Then
                        ReDim delalyUsing(numberDelaysUsing)
                    Else
                        ReDim Preserve delalyUsing(numberDelaysUsing)
                    End If
                    delalyUsing(numberDelaysUsing) = Delays(i)
                    numberDelaysUsing = numberDelaysUsing + 1
                End If
            Next j
        Next i
    End Function

    Public Function updateUponRelease(ByVal relsdQuant As Double) As Integer
        ' first, update statistics:
        Dim currTime As Double = getTime()
        updateUponRelease = 0
        ' Usage is clamped at zero so that releasing more than is held cannot produce a negative
        ' quantity.
        OurUsedQuantity = OurUsedQuantity - relsdQuant
        If OurUsedQuantity < 0 Then OurUsedQuantity = 0
        ' Utilization is recorded as a percentage of the capacity at the current time. For
        ' example, capacity 2 with 2 in use, releasing 1, records 50.
        OurPCused.addObservation(100 * OurUsedQuantity / getRcapacity(currTime), currTime)
        ' Cost and consumption statistics are updated only after the warm-up period.
        If getTime() >= WarmUp Then
            OurTimeUsed.addObservation(OurUsedQuantity * costPerBusyHour, currTime)
            OurUnitsConsumed = OurUnitsConsumed - relsdQuant
            If OurUnitsConsumed < 0 Then OurUnitsConsumed = 0
        End If
        If RtraceDo Then Rtrace.addNewValue(OurUsedQuantity)
        ' first determine if it's time to fail
        If Not Me.canFail Then Exit Function
        ' Age mode measures the time since work started; time mode adds the busy span since the
        ' last seize; otherwise each release counts as one use.
        If failAgeDependent Then            ' failure is time of utilization related
            OurFailCounter = getTime() - OurStartWorking
        ElseIf failTimeDependent Then
            OurFailCounter = OurFailCounter + getTime() - OurTimeLastSiezed
        Else
            OurFailCounter = OurFailCounter + 1
        End If
        Dim currFailUpTime As Double = ExFailUpTime.EvalMe
        ' If evaluating the expression aborted the run, runTooLong is returned and no failure is
        ' decided.
        If abortSimulation Then Return runTooLong
        If OurFailCounter >= currFailUpTime Then
            ' time to make resource fail:
            Dim tmpI As Integer
            For tmpI = 0 To UBound(Me.delalyUsing)
                delalyUsing(tmpI).OurLastProcessState = DelayClass.ProcessState.Failed
            Next tmpI
            ' The counter is reset so the next up time is measured from this failure.
            OurFailCounter = 0      ' restart counter...
            OurState = State.broken
            '... create failure event for it:
            Dim downTme As Double = ExFailDownTime.EvalMe
            If abortSimulation Then Return runTooLong
            ' A trace value of -1 marks the broken state in the trace.
            If RtraceDo Then Rtrace.addNewValue(-1)
            Dim ourIndexAtArray As Integer = Find.resourceIndexByClass(Me)
            ' The END_FAIL event is scheduled downTme later and carries this resource's array
            ' index so it can be restored. A result below failGhost is an error: the run exits the
            ' function if the message box returns True, and otherwise ends the program.
            updateUponRelease = Create(eventTypes.END_FAIL, downTme, failGhost, ourIndexAtArray)
            If updateUponRelease < failGhost Then  '-3 simulation ERROR
                If SSSerrMsgBox("", updateUponRelease) Then
                    Exit Function
                Else
                    End
                End If
            End If
        End If
    End Function

    Public Function doesCapacityIncrease() As Boolean
        Dim cteA, cteB As Double
        Dim currTime As Double
        If Me.Scedule Is Nothing Then
            doesCapacityIncrease = False
        Else
            currTime = getTime()
            ' Capacity is sampled just before and just after now, so only an upward schedule step
            ' at this moment returns True. For example, a schedule of 1 until t=8 and 3 afterwards
            ' gives True at t=8.
            cteA = Me.getRcapacity(currTime - 0.000001)
            cteB = Me.getRcapacity(currTime + +0.000001)
            If cteB > cteA Then
                doesCapacityIncrease = True
            Else
                doesCapacityIncrease = False
            End If
        End If
    End Function

End Class
#End Region     ' public class ResourceClass
