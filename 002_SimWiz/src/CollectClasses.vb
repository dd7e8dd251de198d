' Provides string helpers for parsing input lines and building fixed-width report columns, plus
' two collectors of simulation output statistics. The StringPlus functions are independent of each
' other: clamped substrings, command-line argument extraction, bracket-aware comma search, number
' and text padding, splitting and line wrapping, delimited-text extraction with a chosen failure
' behavior, and array joining and de-duplication. StochasticClass integrates a level over time
' between observations, while Statistic sums count, total and sum of squares of separate
' observations. Both keep per-run results in index 1 (original) and 2 (antithetic) of their
' arrays. Calling calculateAntiMeans with original, then antithetic, then neutral fills index 0
' with the average of the two runs.
Option Explicit On 

Imports Arena

Module StringPlus

    ' Mid that returns an empty string instead of failing on bad arguments
    Public Function myMid( _
            ByVal S As String, _
            ByVal from As Integer, _
            Optional ByVal length As Integer = 65000 _
            ) As String

        ' Out-of-range arguments are clamped instead of raising, so myMid("abc", 0, 2) starts at 1
        ' and gives "ab", and a start past the end gives "".
        If S Is Nothing Then Return ""
        If from < 1 Then from = 1
        If from > Len(S) Then Return ""
        If length <= 0 Then Return ""
        ' The default length of 65000 returns the rest of the string for any shorter string.
        Return Mid(S, from, length)
    End Function

    ' in full Windows command line extracts the first argument after .exe
    Public Function FirstArgument( _
            ByVal wholeCommandLine As String _
            ) As String

        ' i is late-bound Object, so the comparisons and additions below are resolved at run time
        ' and CInt converts it where InStr and Mid need an Integer.
        Dim i As Object
        ' Only the first "exe" in the line counts. For "C:\p\sim.exe" run.doe (quoted program
        ' path) it is found at 11, i becomes 14 on the closing quote, 15 on the space, and the
        ' result is "run.doe".
        i = InStr(wholeCommandLine, "exe")
        ' An "exe" at position 1 or 2 is rejected, so at least two characters must precede it.
        If i < 3 Then Return ""
        i += 3
        ' Skips one closing quote that ends a quoted program path.
        If InStr(CInt(i), wholeCommandLine, Chr(34)) = i Then i += 1
        While InStr(CInt(i), wholeCommandLine, " ") = i
            i += 1
            ' A line holding only spaces after the program name yields "".
            If i > Len(wholeCommandLine) Then Return ""
        End While
        ' Returns everything after the program name, so later arguments stay attached to the first
        ' one.
        Return Mid(wholeCommandLine, CInt(i))
    End Function

    ' finds the next comma outside brackets; sets findEnd when the closing bracket is reached
    Public Function nextComma( _
            ByVal S As String, _
            ByVal Start As Integer, _
            ByRef findEnd As Boolean, _
            ByVal endsBracket As Boolean _
            ) As Integer

        ' countLevels is the current bracket depth relative to Start. Commas are only accepted at
        ' depth 0.
        Dim countLevels As Integer, charNo As Integer

        findEnd = False
        ' A Start past the end returns -1 with findEnd left False.
        If Len(S) < Start Then Return -1
        countLevels = 0
        For charNo = Start To Len(S)
            ' For "a(b,c),d)" from 1 the comma at 4 is inside brackets and skipped, and 7 is
            ' returned.
            If StrComp(Mid(S, charNo, 1), ",") = 0 And countLevels = 0 Then
                Return charNo
            ElseIf StrComp(Mid(S, charNo, 1), ")") = 0 Then
                If countLevels = 0 Then
                    ' A ")" at depth 0 closes the enclosing list, so -1 with findEnd True tells
                    ' the caller no further element follows.
                    findEnd = True
                    Return -1
                Else
                    countLevels = countLevels - 1
                End If
            ElseIf StrComp(Mid(S, charNo, 1), "(") = 0 Then
                countLevels = countLevels + 1
            End If
        Next
        ' Reaching the end without a closing bracket ends the list only when the caller does not
        ' expect one (endsBracket False). Otherwise findEnd stays False.
        If Not endsBracket Then findEnd = True

        Return -1
    End Function

    ' rounds the number and pads it to totalChars
    Public Function MyFormat( _
            ByVal number As Double, _
            ByVal totalChars As Integer, _
            ByVal decimals As Integer _
            ) As String

        If decimals < 0 Then decimals = 0
        If totalChars < 1 Then totalChars = 1

        Dim extraDeci As Integer, roundTo As Double

        ' Rounds half away from zero by scaling. With decimals 1, 1.25 becomes 12.5, plus 0.5
        ' gives 13, Fix gives 13 and the result is 1.3. For -1.25 the 0.5 is subtracted, giving
        ' -1.3.
        roundTo = System.Math.Pow(CDbl(10), CDbl(decimals))

        roundTo = roundTo * Number
        If roundTo >= 0 Then
            roundTo = roundTo + 0.5
        Else
            roundTo = roundTo - 0.5
        End If
        roundTo = Fix(roundTo)
        roundTo = roundTo / System.Math.Pow(CDbl(10), CDbl(decimals))


        Dim newNumberS As String, lenS As Integer, positionPoint As Object

        ' The invariant culture guarantees "." as the decimal separator, which the search for "."
        ' below relies on.
        newNumberS = roundTo.ToString(System.Globalization.CultureInfo.InvariantCulture)

        lenS = Len(newNumberS)

        positionPoint = InStr(newNumberS, "E")
        If positionPoint = 0 Then positionPoint = InStr(newNumberS, "e")
        ' Numbers printed in exponent form are not given extra decimals. They are only
        ' right-aligned, or replaced when too wide.
        If positionPoint > 0 Then
            If Len(newNumberS) = totalChars Then Return newNumberS
            If Len(newNumberS) > totalChars Then
                If totalChars = 1 Then Return "?"
                ' A value that does not fit keeps the column width by returning spaces followed by
                ' "?".
                Return Space(totalChars - 1) & "?"
            Else
                Return Space(totalChars - Len(newNumberS)) & newNumberS
            End If
        End If

        positionPoint = InStr(newNumberS, ".")
        extraDeci = 0
        If decimals > 0 Then
            ' A whole number gets a point and all its decimals, so 5 with decimals 2 becomes
            ' "5.00".
            If positionPoint = 0 Then
                extraDeci = decimals
                lenS = lenS + 1
                newNumberS = newNumberS & "."
            ElseIf lenS - CInt(positionPoint) < decimals Then
                ' Counts missing trailing zeros. "1.3" with decimals 3 has one digit after the
                ' point, so two zeros are added, giving "1.300".
                extraDeci = decimals - (lenS - CInt(positionPoint))
            End If
        End If
        If extraDeci > 0 Then
            lenS = lenS + extraDeci
            Dim counter As Integer
            For counter = 1 To extraDeci
                newNumberS = newNumberS & "0"
            Next
        End If

        If lenS > totalChars Then
            If totalChars = 1 Then Return "?"
            Return Space(totalChars - 1) & "?"
        ElseIf lenS = totalChars Then
            Return newNumberS
        Else
            ' Right-aligns, so 5 with decimals 2 and totalChars 6 gives "  5.00".
            Return Space(totalChars - lenS) & newNumberS
        End If
    End Function

    ' pads the string S into total width Char by adding lft, right or spaces in between
    Public Enum Justify
        Left = 0
        Right = 1
        Middle = 2
    End Enum
    Public Function MyFormat( _
            ByVal text As String, _
            ByVal totalChars As Integer, _
            ByVal just As Justify _
            ) As String

        Dim addSp As Integer, lenS As Integer

        lenS = Len(text)

        If totalChars < 1 Then totalChars = 1

        If lenS > totalChars Then
            ' Text longer than the width is cut on the right rather than marked.
            Return Mid(text, 1, totalChars)
        ElseIf lenS = totalChars Then
            Return text
        End If

        Select Case just
            Case Justify.Left
                Return text & Space(totalChars - lenS)
            Case Justify.Middle
                ' With a single spare column the space goes to the right.
                If totalChars - lenS < 2 Then Return text & " "
                ' CInt rounds halves to even. "ab" in width 5 leaves 3 spare columns, 1.5 rounds
                ' to 2, giving "  ab ". Width 7 leaves 5 spare, 2.5 rounds to 2, giving "  ab   ".
                addSp = CInt((totalChars - lenS) / 2)
                Return Space(addSp) & text & Space(totalChars - (lenS + addSp))
            Case Justify.Right
                Return Space(totalChars - lenS) & text
        End Select
    End Function

    ' returns S without any spaces.
    Public Sub removeSpaces(ByRef S As String)

        Dim SpaceAt As Integer

        ' S is ByRef, so the caller's variable is changed in place. Only the space character is
        ' removed, not tabs.
        If S Is Nothing Then Exit Sub
        S = Trim(S)
        If S = "" Then Exit Sub
        Do
            SpaceAt = InStr(S, " ")
            If SpaceAt > 0 Then S = Mid(S, 1, SpaceAt - 1) & Mid(S, SpaceAt + 1)
        Loop Until SpaceAt = 0
    End Sub

    ' returns the first word in the string
    Public Function firstWord(ByVal S As String) As String

        Dim firstSpace As Integer, word As String

        firstSpace = InStr(S, " ")
        ' When the string has no space, or starts with one (firstSpace is 1), the whole string is
        ' returned unchanged. "run 5" gives "run".
        If firstSpace > 1 Then
            word = Left(S, firstSpace - 1)
        Else
            word = S
        End If
        Return word
    End Function

    ' returns the last word (text) in the string
    Public Function lastWord(ByVal S As String) As String

        Dim lastSpace As Integer, wordStart As Integer, word As String

        lastSpace = 1
        wordStart = 1
        ' Each InStr below restarts just after the previous space, so the loop ends at the last
        ' one.
        If S = "" Then
            word = ""
        Else
            Do
                lastSpace = InStr(lastSpace, S, " ")
                If lastSpace > 0 Then
                    lastSpace = lastSpace + 1
                    wordStart = lastSpace
                End If
            Loop Until lastSpace = 0
            ' wordStart holds the position after the last space, so "a b c" gives "c" and a
            ' trailing space gives "".
            word = Trim(Mid(S, wordStart))
        End If
        Return word
    End Function

    ' array to string
    Public Function Nby2matrix2String(ByVal V(,) As Single, ByVal I As Integer) As String

        Dim Times As String
        Dim Capacities As String
        Dim lent As Integer, lenC As Integer

        ' Row 0 of V is printed as a 7-character column and row 1 as a 17-character column, both
        ' right-aligned. Longer values keep only their leading characters. 12.5 and 3 become "
        ' 12.5", three spaces, then 16 spaces and "3".
        Times = CStr(V(0, I))
        Capacities = CStr(V(1, I))
        lent = Len(Times)
        lenC = Len(Capacities)
        If lent > 7 Then
            Times = Mid(Times, 1, 7)
        ElseIf lent < 7 Then
            Times = Space(7 - lent) & Times
        End If
        If lenC > 17 Then
            Capacities = Mid(Capacities, 1, 17)
        ElseIf lenC < 17 Then
            Capacities = Space(17 - lenC) & Capacities
        End If
        Return Times & "   " & Capacities

    End Function

    ' breaks down the string into subs of the character breakChar
    Public Sub brakeToSubs( _
            ByVal S As String, _
            ByVal breakChar As String, _
            ByRef SBrokenUp() As String _
            )

        Dim NextBreak As Integer, Cou As Integer, fromWhere As Integer

        Cou = 0
        fromWhere = 1
        Do
            ' breakChar may be longer than one character, because the next search starts
            ' Len(breakChar) past the match.
            NextBreak = InStr(fromWhere, S, breakChar)
            ' The array is grown before each element is known, so the check below can shrink it
            ' again.
            ReDim Preserve SBrokenUp(Cou)

            ' Running past the end after a trailing delimiter drops the empty last piece. "a,b,"
            ' gives {"a","b"}, while ",a" keeps its leading "" and an empty S gives one ""
            ' element.
            If fromWhere > Len(S) Then
                If Cou = 0 Then
                    SBrokenUp(Cou) = ""
                    Exit Do
                Else
                    ReDim Preserve SBrokenUp(Cou - 1)
                    Exit Do
                End If
            End If

            If NextBreak = 0 Then
                SBrokenUp(Cou) = Mid(S, fromWhere)
                Exit Do
            Else
                SBrokenUp(Cou) = Mid(S, fromWhere, NextBreak - fromWhere)
                Cou = Cou + 1
            End If

            fromWhere = NextBreak + Len(breakChar)
        Loop

    End Sub

    ' breaks down the string into fetures of about (and not more than) LineWidth chars per feture
    Public Sub brakeToLines( _
            ByVal S As String, _
            ByVal LineWidth As Integer, _
            ByRef SbrokenUp() As String _
            )

        Dim NextBreak As Integer, Cou As Integer, fromWhere As Integer

        Dim roughEnd As Integer

        roughEnd = LineWidth
        fromWhere = 1
        Cou = 0
        ' Always returns at least one element, which is "" for an empty S.
        ReDim SbrokenUp(0)
        Do

            ReDim Preserve SbrokenUp(Cou)

            ' roughEnd is the last position the current line may reach, so once it covers the end
            ' of S the remainder becomes the last line.
            If roughEnd >= Len(S) Then
                If StrComp(S, "") = 0 Then
                    SbrokenUp(Cou) = S
                Else
                    SbrokenUp(Cou) = Mid(S, fromWhere)
                End If
                Exit Do
            End If

            ' Searches back from roughEnd for a space. A space found before fromWhere belongs to
            ' an earlier line and is treated as none.
            For NextBreak = roughEnd To 1 Step -1
                If StrComp(Mid(S, NextBreak, 1), " ") = 0 Then Exit For
            Next

            If NextBreak < fromWhere Then
                ' Without a space in the window the line is cut hard at exactly LineWidth
                ' characters.
                SbrokenUp(Cou) = Mid(S, fromWhere, roughEnd + 1 - fromWhere)
                fromWhere = roughEnd + 1
            Else
                ' The breaking space is dropped. "aaa bbb ccc" with width 5 gives "aaa", "bbb",
                ' "ccc".
                SbrokenUp(Cou) = Mid(S, fromWhere, NextBreak - fromWhere)
                fromWhere = NextBreak + 1
            End If

            roughEnd = fromWhere + LineWidth - 1
            Cou = Cou + 1
        Loop
    End Sub

    ' finds the rightmost of the brakeChars between fromCharNo and toCharNo
    Private Function findRightmostBrakeChar( _
            ByVal S As String, _
            ByVal fromCharNo As Integer, _
            ByVal toCharNo As Integer, _
            Optional ByVal brakeChars As String = " " _
            ) As Integer

        Dim charNo As Integer, brakeNo As Integer

        ' Returns 0 only for an empty string or a start past its end. Otherwise it returns a
        ' position.
        If StrComp(S, "") = 0 Then Return 0
        If fromCharNo > Len(S) Then Return 0
        ' The window is widened to at least six characters, so a very small LineWidth can still
        ' produce longer pieces.
        If toCharNo - fromCharNo < 5 Then toCharNo = fromCharNo + 5
        If toCharNo > Len(S) Then toCharNo = Len(S)

        ' fromCharNo itself is excluded, so a break character at the start of a piece cannot
        ' produce an empty piece.
        For charNo = toCharNo To fromCharNo + 1 Step -1
            For brakeNo = 1 To Len(brakeChars)
                ' Any single character of brakeChars counts as a break point.
                If StrComp(Mid(S, charNo, 1), Mid(brakeChars, brakeNo, 1)) = 0 Then Return charNo
            Next
        Next

        ' With no break character in the window it returns the window end, which causes a hard cut
        ' there.
        Return toCharNo
    End Function

    ' breaks down the line into lines of about LineWidth chars, breaking at any of the brakeChars
    Public Function brakeToLines( _
            ByVal originalLine As String, _
            Optional ByVal LineWidth As Integer = 59, _
            Optional ByVal brakeChars As String = " " _
            ) As String()

        Dim NextBreak As Integer, Cou As Integer, fromWhere As Integer
        Dim roughEnd As Integer
        Dim brokenUp() As String

        roughEnd = LineWidth
        fromWhere = 1
        Cou = 0
        ReDim brokenUp(0)
        Do

            ReDim Preserve brokenUp(Cou)

            If roughEnd >= Len(originalLine) Then
                If StrComp(originalLine, "") = 0 Then
                    brokenUp(Cou) = originalLine
                Else
                    brokenUp(Cou) = Mid(originalLine, fromWhere)
                End If
                ' Returns the pieces as a new array instead of filling a ByRef argument like the
                ' Sub of the same name.
                Return brokenUp
            End If

            NextBreak = findRightmostBrakeChar(originalLine, fromWhere, roughEnd, brakeChars)

            If NextBreak = 0 Then
                brokenUp(Cou) = Mid(originalLine, fromWhere, roughEnd + 1 - fromWhere)
                fromWhere = roughEnd + 1
            Else
                ' Unlike the Sub, the break character stays at the end of its piece. "aaa bbb ccc"
                ' with width 5 finds the space at 4 in window 1..6, giving "aaa ", then "bbb ",
                ' then "ccc".
                brokenUp(Cou) = Mid(originalLine, fromWhere, NextBreak + 1 - fromWhere)
                fromWhere = NextBreak + 1
            End If

            roughEnd = fromWhere + LineWidth - 1
            Cou = Cou + 1
        Loop
    End Function

    ''' <summary>
    ''' Selects what PickSubText does on failure. ExitProgram shows a message and ends the program,
    ''' ReturnEmpty returns "" after optional reporting, and ReturnNotFound returns the caller's
    ''' errorReturnText.
    ''' </summary>
    Public Enum NotFoundResponse
        ExitProgram = 0
        ReturnEmpty = 1
        ReturnNotFound = 2
    End Enum

    ' finds char b before char e in the originalLine and returns them inside.
    ' the text is part of the original line starting at fromCharNumber.
    Public Function PickSubText( _
            ByVal fromLine As String, _
            ByVal fromCharNumber As Integer, _
            ByVal TextBefore As String, _
            ByVal TextAfter As String, _
            ByVal ifNotFound As NotFoundResponse, _
            ByVal errorReturnText As String, _
            ByRef lastPos As Integer, _
            Optional ByVal reportError As Boolean = False _
            ) As String

        Dim posText As Integer
        ' With no TextBefore, extraction starts at fromCharNumber itself, and a value of 0 is not
        ' corrected to 1 on this path.
        If StrComp(TextBefore, "") = 0 Then
            posText = fromCharNumber
        Else
            If fromCharNumber = 0 Then fromCharNumber = 1
            posText = InStr(fromCharNumber, fromLine, TextBefore)
            If posText = 0 Then GoTo failure
            ' posText is the first character after TextBefore. In "name = [abc] x" with "[" and
            ' "]" it is 9, and "]" at 12 gives "abc", trimmed.
            posText = posText + Len(TextBefore)
        End If


        ' TextBefore at the very end of the line leaves nothing to pick and counts as failure.
        If posText < fromCharNumber Or posText > Len(fromLine) Then GoTo failure

        ' Without TextAfter the rest of the line is returned trimmed, and lastPos is left
        ' unchanged.
        If StrComp(TextAfter, "") = 0 Then
            Return Trim(Mid(fromLine, posText))
        End If
        
        ' lastPos is ByRef and, on success, holds the position of TextAfter so the caller can
        ' continue scanning from there.
        lastPos = InStr(posText, fromLine, TextAfter)
        If lastPos = 0 Then If posText > Len(fromLine) Then GoTo failure Else PickSubText = Trim(Mid(fromLine, posText))

        ' TextAfter must lie after posText, so an empty field like "[]" counts as not found. A
        ' lastPos of 0 also fails here.
        If lastPos <= posText Or lastPos > 1 + Len(fromLine) Then GoTo failure

        Return Trim(Mid(fromLine, posText, lastPos - posText))


failure:
        Dim errText As String
        Select Case ifNotFound
            Case NotFoundResponse.ExitProgram
                errText = "In line [" & fromLine & "]"
                If Len(TextBefore) > 0 And Len(TextAfter) > 0 Then
                    errText = errText & " strings [" & TextBefore & _
                    "] or [" & TextAfter & "] were not found or "
                ElseIf Len(TextBefore) > 0 Then
                    errText = errText & " string [" & TextBefore & _
                    "] was not found or "
                ElseIf Len(TextAfter) > 0 Then
                    errText = errText & " string [" & TextAfter & _
                    "] was not found or "
                End If
                errText = errText & "the line is shorter than " & CStr(fromCharNumber) & _
                ". Aborting"
                ' End terminates the whole program immediately after the message is dismissed.
                MsgBox(errText, MsgBoxStyle.Exclamation)
                End

            Case NotFoundResponse.ReturnEmpty
                ' Reporting happens only when reportError is set and errorReturnText is non-empty.
                ' The message box also needs ErrRepFileOn, but the text is appended to
                ' ErrRepFileOnSaveFile either way.
                If reportError And Not StrComp(errorReturnText, "") = 0 Then
                    If ErrRepFileOn And Not StrComp(errorReturnText, "") = 0 Then
                        MsgBox(errorReturnText & readErrTxt(1) & "[" & fromLine & "]", _
                        MsgBoxStyle.Exclamation, readErrTxt(0))
                    End If
                    ErrRepFileOnSaveFile = ErrRepFileOnSaveFile & errorReturnText & _
                    readErrTxt(1) & "[" & fromLine & "]" & vbCrLf
                End If
                Return ""

            Case NotFoundResponse.ReturnNotFound
                Return errorReturnText

        End Select
    End Function

    ' joins elements of arrays A and B into C
    Public Function ConCat2arrays( _
            ByVal A() As String, _
            ByVal B() As String _
            ) As String()

        Dim i As Integer
        Dim C() As String

        ' When only one array is given, that same array object is returned rather than a copy.
        If A Is Nothing And B Is Nothing Then Return Nothing
        If A Is Nothing Then Return B
        If B Is Nothing Then Return A
        ' Upper bound UBound(A)+UBound(B)+1 holds every element. Three plus two elements give
        ' bounds 2 and 1, so C(4) has five slots.
        ReDim C(UBound(A) + UBound(B) + 1)
        For i = 0 To UBound(A)
            C(i) = A(i)
        Next
        For i = 0 To UBound(B)
            C(UBound(A) + 1 + i) = B(i)
        Next
        Return C
    End Function

    ' returns tru if any string is a perfect duplicate of any other.
    ' if toEraseDuplicate then removes it from the array.
    Public Function isAnyMulty( _
            ByRef S() As String, _
            ByVal toEraseDuplicate As Boolean _
            ) As Boolean

        Dim r As Integer, c As Integer, m As Integer
        Dim total As Integer
        Dim foundAnyMulty As Boolean
        Dim actuallyElim As Boolean

        If S Is Nothing Then Return False
        ' VB evaluates For limits once, so total can shrink below the loop limits. The extra
        ' checks on r and c stop the loops at the current total.
        total = UBound(S)
        For r = 0 To total - 1
            If r >= total Then Exit For
            For c = r + 1 To total
                If c > total Then Exit For
                ' Elements are compared after Trim, so "a" and "a " count as duplicates.
                If StrComp(Trim(S(r)), Trim(S(c))) = 0 Then
                    foundAnyMulty = True
                    ' Without erasing, the function stops at the first duplicate and leaves S
                    ' untouched.
                    If Not toEraseDuplicate Then Return foundAnyMulty
                    ' Shifts later elements left, keeping order and the first occurrence.
                    ' Decrementing c rechecks the element moved into position c. {"a","b","a
                    ' ","a"} becomes {"a","b"}.
                    For m = c To total - 1
                        S(m) = S(m + 1)
                    Next
                    total = total - 1
                    c = c - 1
                End If
            Next
        Next
        ReDim Preserve S(total)
        Return foundAnyMulty

    End Function

End Module


''' <summary>
''' Time-weighted statistic of a level that changes in steps. Each observation closes the interval
''' during which the previous level held, adding level times duration to accomulated.
''' </summary>
Public Class StochasticClass

    Private previousLevel As Double
    Private timePreviousChange As Double
    Private start As Double
    ''' <summary>
    ''' Area under the level curve since start, which is the sum of level times elapsed time.
    ''' Dividing by accomTime gives the time average.
    ''' </summary>
    Public accomulated As Double
    Private accomTime As Double
    ''' <summary>
    ''' Min and Max start at the largest Double magnitudes so the first counted observation replaces
    ''' both. A Min still near its start value means nothing was counted.
    ''' </summary>
    Private Min As Double
    Private Max As Double
    Private UpperBound As Double
    Private LowerBound As Double
    Public Name As String

    ' the following is to accumulate antithetic mean of means etc
    Public mean(2) As Double
    ''' <summary>
    ''' Index 1 and 2 hold the original and antithetic run and index 0 their average, indexed by
    ''' Statistic.collectKind.
    ''' </summary>
    Public mini(2) As Double
    Public maxi(2) As Double

    Public Sub calculateAntiMeans( _
            ByVal k As Statistic.collectKind, _
            Optional ByVal forAccomulation As Boolean = False _
            )

        ' Nothing is recorded unless useAntithetic is set.
        If Not useAntithetic Then Exit Sub
        If k > Statistic.collectKind.neutral Then
            mini(CInt(k)) = Min
            maxi(CInt(k)) = Max
            If forAccomulation Then
                ' forAccomulation stores the raw area instead of the time average. With no elapsed
                ' time and forAccomulation False, mean(k) keeps its previous value.
                mean(CInt(k)) = accomulated
            ElseIf accomTime > 0 Then
                mean(CInt(k)) = accomulated / accomTime
            End If
            ' Resets so the next run is collected from Globals.WarmUp as its new start.
            Me.Reset(Globals.WarmUp)
        Else
            ' Must follow the original and antithetic calls, because it averages whatever indexes
            ' 1 and 2 hold.
            mean(CInt(k)) = (mean(1) + mean(2)) / 2
            mini(CInt(k)) = (mini(1) + mini(2)) / 2
            maxi(CInt(k)) = (maxi(1) + maxi(2)) / 2
        End If
    End Sub

    Public Sub New( _
            ByVal theName As String, _
            ByVal startTime As Double, _
            ByVal Lo As Double, _
            ByVal Hi As Double _
            )

        Name = theName
        previousLevel = 0
        timePreviousChange = 0
        start = startTime
        accomulated = 0
        ' The first interval counted begins at startTime, so time before it adds nothing to the
        ' area.
        timePreviousChange = start
        Min = 1.79769313486231E+308
        Max = -1.79769313486231E+308
        UpperBound = Hi
        LowerBound = Lo
        accomTime = 0

    End Sub
    Public Sub Reset(ByVal startTime As Double)
        previousLevel = 0
        timePreviousChange = 0
        start = startTime
        accomulated = 0
        accomTime = 0
        timePreviousChange = start
        Min = 1.79769313486231E+308
        ' Name, the bounds and the per-run arrays are kept across a reset.
        Max = -1.79769313486231E+308

    End Sub
    Public Sub New( _
            ByVal theName As String, _
            ByVal startTime As Double _
            )

        Name = theName
        previousLevel = 0
        timePreviousChange = 0
        start = startTime
        accomulated = 0
        timePreviousChange = start
        Min = 1.79769313486231E+308
        Max = -1.79769313486231E+308
        ' This overload leaves levels unbounded by using the Double limits as bounds.
        UpperBound = 1.79769313486231E+308
        LowerBound = -1.79769313486231E+308
        accomTime = 0

    End Sub

    Function Minimum(ByRef SizeIs0 As Boolean) As Double
        If Min < 1.79769313486231E+307 Then
            SizeIs0 = False
            Return Min
        Else
            SizeIs0 = True
            Return 0
        End If
    End Function

    Function Maximum(ByRef SizeIs0 As Boolean) As Double

        ' Tests Min rather than Max, which works because addObservation always sets both together.
        If Min < 1.79769313486231E+307 Then
            SizeIs0 = False
            Return Max
        Else
            SizeIs0 = True
            Return 0
        End If
    End Function

    Function TimeAverage( _
            ByVal atTime As Double, _
            ByRef SizeIs0 As Boolean _
            ) As Double

        ' Once any level is counted, accomTime is positive, because the first counted observation
        ' comes strictly after start.
        If Min < 1.79769313486231E+307 Then
            SizeIs0 = False
            Return accomulated / accomTime
        Else
            SizeIs0 = True
            Return 0
        End If
    End Function

    Sub addObservation( _
            ByVal newLevel As Double, _
            ByVal atTime As Double _
            )

        ' Observations at or before start only set the level in force, so a warm-up level is
        ' integrated from start but never enters Min or Max.
        If atTime <= start Then
            previousLevel = newLevel
            Exit Sub
        End If

        ' Clamping happens after the warm-up check, so only counted levels are bounded.
        If newLevel < LowerBound Then newLevel = LowerBound
        If newLevel > UpperBound Then newLevel = UpperBound

        ' Start 0, level 2 set at time 0, then level 5 at time 4 adds 2*4=8 over 4. Then level 0
        ' at time 6 adds 5*2=10, so the time average is 18/6=3.
        accomulated = accomulated + previousLevel * (atTime - timePreviousChange)
        accomTime = accomTime + (atTime - timePreviousChange)
        timePreviousChange = atTime

        If Min > newLevel Then Min = newLevel
        If Max < newLevel Then Max = newLevel
        previousLevel = newLevel
    End Sub

End Class

''' <summary>
''' Collects independent observations and keeps only count, sum and sum of squares. From these it
''' gives mean, sample standard deviation and a 95% confidence interval of the mean.
''' </summary>
Public Class Statistic

    Private Size As Integer
    Public Accumulated As Double
    Private Min As Double
    Private Max As Double
    Private SOS As Double
    Public Name As String

    ' the following is to accumulate antithetic mean of means, s, stdevs, n-s etc
    Public mean(2) As Double
    Public mini(2) As Double
    Public maxi(2) As Double
    Public s(2) As Double
    Public n(2) As Integer
    Public Enum collectKind
        neutral = 0
        original = 1
        antithetic = 2
    End Enum
    Public Sub calculateAntiMeans(ByVal k As collectKind)

        If Not useAntithetic Then Exit Sub

        If k > collectKind.neutral Then
            ' An empty run divides by zero here. Indexes are collectKind values 1 and 2.
            mean(CInt(k)) = Accumulated / Size
            mini(CInt(k)) = Min
            maxi(CInt(k)) = Max
            ' With one observation s(k) keeps its previous value, because a sample deviation needs
            ' at least two.
            If Size > 1 Then
                If SOS - ((Accumulated ^ 2) / Size) < 0 Then
                    s(CInt(k)) = 0
                Else
                    s(CInt(k)) = System.Math.Sqrt((SOS - ((Accumulated ^ 2) / Size)) / (Size - 1))
                End If
            End If
            n(CInt(k)) = Size
            ' Clears the collector for the next run while keeping the per-run arrays.
            Me.Reset()

        Else
            mean(CInt(k)) = (mean(1) + mean(2)) / 2
            mini(CInt(k)) = (mini(1) + mini(2)) / 2
            maxi(CInt(k)) = (maxi(1) + maxi(2)) / 2
            s(CInt(k)) = (s(1) + s(2)) / 2
            ' CInt rounds halves to even, so run sizes 6 and 7 average to 6 and 7 and 8 average to
            ' 8.
            n(CInt(k)) = CInt((n(1) + n(2)) / 2)

        End If
    End Sub

    ' returns the x between X1 and X2 that has
    ' f(x)=0 with a given accuracy (false position)
    Private Function RTFLSP( _
                ByVal X1 As Single, _
                ByVal X2 As Single, _
                ByVal XACC As Single, _
                ByVal degFreedom As Integer, _
                ByVal pValue As Double _
                ) As Single

        Dim FL As Single
        Dim FH As Single
        Dim XL As Single
        Dim DX As Single
        Dim DEL As Single
        Dim SWAP As Single
        Dim F As Single
        Dim J As Integer
        Dim XH As Single
        Dim RTF As Single
        Dim MAXIT As Integer

        MAXIT = 30
        ' The function whose root is sought is pValueT(x, degFreedom) - pValue.
        FL = CSng(pValueT(X1, degFreedom) - pValue)
        FH = CSng(pValueT(X2, degFreedom) - pValue)
        ' Both ends on the same side of zero ends the program outright.
        If FL * FH > 0 Then End ' root must be bracketed
        ' Orients the bracket so XL always has a negative function value and XH a non-negative
        ' one.
        If FL < 0 Then
            XL = X1
            XH = X2
        Else
            XL = X2
            XH = X1
            SWAP = FL
            FL = FH
            FH = SWAP
        End If
        DX = XH - XL
        For J = 1 To MAXIT
            ' Each step takes the point where the line through (XL,FL) and (XH,FH) crosses zero,
            ' then replaces the endpoint whose function value has the same sign.
            RTF = XL + DX * FL / (FL - FH)
            F = CSng(pValueT(RTF, degFreedom) - pValue)
            If F < 0 Then
                DEL = XL - RTF
                XL = RTF
                FL = F
            Else
                DEL = XH - RTF
                XH = RTF
                FH = F
            End If
            DX = XH - XL
            ' Stops when the replaced endpoint moved less than XACC or the value is exactly zero.
            ' After 30 steps the last estimate is returned unconverged.
            If Math.Abs(DEL) < XACC Or F = 0 Then Exit For
        Next
        RTFLSP = RTF

    End Function

    ' gives 1.96 or so by searching for the t value.
    ' system has no standard t function for the 95% value of t distrib
    ' as a function of its degrees of freedom.
    Private Function TvalueFor95pc(ByVal degFreedom As Integer) As Double

        ' Searches between 1.8 and 15 to within 0.005 for the t value whose pValueT equals 0.05.
        Return RTFLSP(1.8, 15, 0.005, degFreedom, 0.05)

    End Function

    ''' <summary>
    ''' Builds one report row of mean, standard error, lower and upper limit, each formatted to
    ''' ColWidthTime with decPlaces. factor scales both the mean and the deviation.
    ''' </summary>
    Public Function LineOfAveSlimits(ByVal decPlaces As Integer, Optional ByVal factor As Double = 1) As String

        Dim noData As Boolean
        Dim mea As Double, stdev As Double

        If Size < 1 Then
            ' ReportHead(1) takes the place of the mean when there are no observations.
            LineOfAveSlimits = ReportHead(1)
        Else
            mea = Average(noData) * factor

            LineOfAveSlimits = MyFormat(mea, ColWidthTime, decPlaces)
        End If

        ' Fewer than two observations give no deviation or interval, so the row stops after
        ' ReportHead(1).
        If Size < 2 Then
            LineOfAveSlimits = LineOfAveSlimits & ReportHead(1)
            Exit Function
        End If
        ' Standard error of the mean is the sample deviation over the square root of n. Four
        ' observations with deviation 2 give 1.
        stdev = StdDev(noData) * factor / Math.Sqrt(Size)
        ' for denomination, see total equation (very
        ' approximate) for half interval: n->inf, z = 1.96
        ' z * sdev/sqrt(D) -> m-z*stdev.. m+z*stdev
        LineOfAveSlimits = LineOfAveSlimits & "  " & MyFormat(stdev, ColWidthTime, decPlaces)

        Dim t95 As Double

        ' n-1 degrees of freedom. The limits are mean minus and plus t95 times the standard error.
        t95 = TvalueFor95pc(Size - 1)

        LineOfAveSlimits = LineOfAveSlimits & "  " & _
        MyFormat(mea - t95 * stdev, ColWidthTime, decPlaces) & "  " & _
        MyFormat(mea + t95 * stdev, ColWidthTime, decPlaces)
    End Function
    Public Sub New(ByVal theName As String)
        Size = 0
        Accumulated = 0
        Name = theName
        SOS = 0
        Min = 1.79769313486231E+308
        Max = -1.79769313486231E+308

    End Sub
    Public Sub Reset()
        Size = 0
        Accumulated = 0
        SOS = 0
        Min = 1.79769313486231E+308
        Max = -1.79769313486231E+308

    End Sub

    Public Sub addObservation(ByVal observation As Double)

        ' Min and Max start at the Double limits so the first observation sets both.
        Size = Size + 1
        Accumulated = Accumulated + observation
        SOS = SOS + observation ^ 2
        If Min > observation Then Min = observation
        If Max < observation Then Max = observation

    End Sub

    Function Minimum(ByRef SizeIs0 As Boolean) As Double

        If Size > 0 Then
            SizeIs0 = False
            Return Min
        End If

        SizeIs0 = True
        Return 0
    End Function
    Function Maximum(ByRef SizeIs0 As Boolean) As Double

        If Size > 0 Then
            SizeIs0 = False
            Return Max
        End If

        SizeIs0 = True
        Return 0
    End Function
    Function Average(ByRef SizeIs0 As Boolean) As Double

        If Size > 0 Then
            SizeIs0 = False
            Return Accumulated / Size
        End If

        SizeIs0 = True
        Return 0
    End Function
    Function StdDev(ByRef SizeIs1 As Boolean) As Double

        If Size > 1 Then
            SizeIs1 = False
            ' Rounding can make the sum of squares minus sum squared over n slightly negative, so
            ' it is clamped to zero. Observations 1, 2, 3 give 14-36/3=2, divided by 2 is 1, so
            ' the deviation is 1.
            If SOS - ((Accumulated ^ 2) / Size) < 0 Then
                Return 0
            Else
                Return System.Math.Sqrt((SOS - ((Accumulated ^ 2) / Size)) / (Size - 1))
            End If
        End If

        SizeIs1 = True
        Return 0
    End Function

    Function SampleSize() As Integer

        Return Size

    End Function

End Class
