''' <summary>
''' Turns model text and expression arrays into indexed notation. Delay-list text is split into
''' bracketed groups, and each group's " or " alternatives become a parenthesised list of one-based
''' delay positions. A two-dimensional expression array is flattened into "name(i, j) = expr" lines,
''' with each index labelled as a delay, entity, step, number or resource. numberJustBefore reads
''' the run of digits at the end of a string as an integer.
''' </summary>
Module Inner2outerAndvv
    ''' <summary>
    ''' A group with no " or " becomes just its trimmed delay's index. Otherwise it becomes a list
    ''' such as "(1,3)" when the alternatives sit at positions 0 and 2.
    ''' </summary>
    Private Function fromOrtoComma(ByVal txt As String, ByVal D() As DelayClass) As String
        Dim Subs() As String
        If (InStr(txt, " or ") = 0) Then
            fromOrtoComma = Find.delayIndexInDelayArray(D, Trim(txt)) + 1
        Else
            brakeToSubs(txt, " or ", Subs)
            fromOrtoComma = "("
            For i = 0 To UBound(Subs)
                If (i = UBound(Subs)) Then
                    fromOrtoComma = fromOrtoComma & (Find.delayIndexInDelayArray(D, Subs(i)) + 1)
                Else
                    fromOrtoComma = fromOrtoComma & (Find.delayIndexInDelayArray(D, Subs(i)) + 1) & ","
                End If
            Next
            fromOrtoComma = fromOrtoComma & ")"
        End If
    End Function
    ''' <summary>
    ''' Each piece from brakeToSubsWithBrackets is converted and joined with commas, with no comma
    ''' after the last.
    ''' </summary>
    Public Function entity2deayList(ByVal txt As String, ByVal D() As DelayClass) As String
        Dim Subs() As String
        FindCheck.brakeToSubsWithBrackets(txt, Subs)
        entity2deayList = ""
        For i = 0 To UBound(Subs)
            If (i = UBound(Subs)) Then
                entity2deayList = entity2deayList & fromOrtoComma(Subs(i), D)
            Else
                entity2deayList = entity2deayList & fromOrtoComma(Subs(i), D) & ","
            End If
        Next
    End Function

    Public Function fromArray2strings(ByVal S(,) As ExpressionClass, ByVal name As String, ByVal I As AttribClass.indexKind, ByVal J As AttribClass.indexKind) As String()
        ' One slot per cell, rows times columns, filled row by row through d. A 2 by 3 array gives
        ' 6 strings.
        Dim res((((UBound(S) + 1) * (UBound(S, 2) + 1)) - 1)) As String
        Dim d As Integer = 0
        For row = 1 To (UBound(S) + 1)
            For col = 1 To (UBound(S, 2) + 1)
                res(d) = name & "("
                Select Case I
                    Case AttribClass.indexKind.delay
                        res(d) = res(d) & Delays(row - 1).getName
                    Case AttribClass.indexKind.entity
                        res(d) = res(d) & Entities(row - 1).Name
                    Case AttribClass.indexKind.jobstep
                        res(d) = res(d) & "Step" & row
                    Case AttribClass.indexKind.numeric
                        res(d) = res(d) & row
                    Case AttribClass.indexKind.resource
                        res(d) = res(d) & Resources(row).Name
                End Select
                ' The second index is written only when there is more than one column, so a
                ' single-column array gives "name(x) = expr".
                If ((UBound(S, 2) + 1) > 1) Then
                    res(d) = res(d) & ", "
                    Select Case J
                        Case AttribClass.indexKind.delay
                            res(d) = res(d) & Delays(col - 1).getName
                        Case AttribClass.indexKind.entity
                            res(d) = res(d) & Entities(col - 1).Name
                        Case AttribClass.indexKind.jobstep
                            res(d) = res(d) & "Step" & col
                        Case AttribClass.indexKind.numeric
                            res(d) = res(d) & col
                        Case AttribClass.indexKind.resource
                            res(d) = res(d) & Resources(col).Name
                    End Select
                End If
                res(d) = res(d) & ") = " & S(row - 1, col - 1).Expression
                d = d + 1
            Next
        Next
        fromArray2strings = res
    End Function


    Public Function numberJustBefore(ByVal S As String) As Integer
        If S Is Nothing Then
            Return (0)
        End If
        Dim N As Integer = Len(S)
        If N = 0 Then
            Return (0)
        End If
        ' Walks left from the last character while it is a digit. For "Step12", N stops at 4 and
        ' Mid returns "12".
        While N > 0 AndAlso IsNumeric(Mid(S, N, 1))
            N = N - 1
        End While
        N = N + 1
        ' No trailing digit leaves N past the end, so the result is 0.
        If N > Len(S) Then
            Return (0)
        End If
        numberJustBefore = CInt(Mid(S, N))
    End Function
End Module
