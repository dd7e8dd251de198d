''' <summary>
''' Records a value's history in a two-row array, row 0 holding values and row 1 simulation times,
''' limited to the startTrace to endTrace window. addNewValue adds a column per call. Reduce then
''' marks redundant columns by setting their time to -1. add2Output prints the surviving columns
''' three to a line, under the columns that printHead lays out, so Reduce must run before printing.
''' </summary>
Public Class TraceClass
    
    Public VarTime(,) As Double
    ''' <summary>
    ''' Counts the entries printed since the last Reduce; its value mod 3 tells add2Output when to
    ''' start a new line.
    ''' </summary>
    Private entered2print As Integer
    ''' <summary>
    ''' Holds the last value kept by Reduce. It is not reset between calls, so a later Reduce also
    ''' drops a first entry equal to it.
    ''' </summary>
    Private lastVal As Double

    Public Sub New()
        lastVal = System.Double.MinValue
    End Sub
    Public Sub addNewValue(ByVal x As Double)
        If BasicEntityNet.getTime() > endTrace Then Exit Sub
        ' Before the window only column 0 is written, overwritten by each call and stamped with
        ' startTrace, so the trace opens with the value current at startTrace.
        If BasicEntityNet.getTime() < startTrace Then
            If VarTime Is Nothing Then
                ReDim VarTime(1, 0)
            End If
            VarTime(0, 0) = x
            VarTime(1, 0) = startTrace
            Exit Sub
        End If
        Dim k As Integer
        If VarTime Is Nothing Then
            ReDim VarTime(1, 0)
            k = 0
        Else
            k = UBound(VarTime, 2) + 1
            ReDim Preserve VarTime(1, k)
        End If
        VarTime(0, k) = x
        VarTime(1, k) = BasicEntityNet.getTime()
    End Sub
    Public Sub Reduce()
        Dim i As Integer
        ' Where consecutive times are equal only the last column survives; times 2,2,3 mark the
        ' first column.
        For i = 1 To UBound(VarTime, 2)
            If VarTime(1, i) = VarTime(1, i - 1) Then
                VarTime(1, i - 1) = -1.0
            End If
        Next i
        ' Unchanged values are dropped next: values 5,5,7 at times 1,2,3 keep only times 1 and 3.
        For i = 0 To UBound(VarTime, 2)
            If VarTime(1, i) >= 0 Then
                If VarTime(0, i) = lastVal Then
                    VarTime(1, i) = -1.0
                Else
                    lastVal = VarTime(0, i)
                End If
            End If
        Next i
        entered2print = 0
    End Sub
    Public Function add2Output(ByVal title As String, ByVal name As String, ByVal J As Integer) As String
        If VarTime Is Nothing Then Exit Function
        ' Out-of-range or removed columns return Nothing, so callers can ask for every index.
        If J > UBound(VarTime, 2) Or J < 0 Then Exit Function
        If VarTime(1, J) < 0 Then Exit Function
        Select Case entered2print Mod 3
            Case 0
                entered2print += 1
                Return vbNewLine + MyFormat(title, ColWidthTime, Justify.Left) _
                    + "  " + MyFormat(name, ColWidthTime, Justify.Left) _
                    + "  " + MyFormat(VarTime(1, J), ColWidthTime, decPlacesTime) _
                    + "  " + MyFormat(VarTime(0, J), ColWidthTime, decPlacesTime)

            Case Else
                entered2print += 1
                Return "  " + MyFormat(VarTime(1, J), ColWidthTime, decPlacesTime) _
                    + "  " + MyFormat(VarTime(0, J), ColWidthTime, decPlacesTime)
        End Select
    End Function
    Public Shared Function printHead() As String
        Dim S As String
        ' The header's eight columns match add2Output's line of title, name and three time-value
        ' pairs, and the eight dash cells below.
        S = vbNewLine + MyFormat(SummaryTxt(16), ColWidthTime, Justify.Middle) _
            + "  " + MyFormat(SummaryTxt(17), ColWidthTime, Justify.Middle)
        Dim k As Integer
        For k = 1 To 3
            S = S & "  " & MyFormat(SummaryTxt(18), ColWidthTime, Justify.Middle) _
            & "  " & MyFormat(SummaryTxt(19), ColWidthTime, Justify.Middle)
        Next k
        S = S & vbNewLine & MyFormat("-----------------------------------", ColWidthTime, Justify.Middle)
        For k = 2 To 8
            S = S & "  " & MyFormat("-----------------------------------", ColWidthTime, Justify.Middle)
        Next k
        Return S
    End Function
End Class
