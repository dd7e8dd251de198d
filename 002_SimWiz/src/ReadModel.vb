' Rebuilds the global model lists from a model text file: entities, delays, resources, attributes
' and variables, connections, routing rules, tasks, schedules, layout positions and run
' parameters. readAModel reads one logical line at a time through LineInputS and skips separator,
' comment and blank lines. An unindented line picks the active section by its position in
' subHeading, and each indented line after it goes to that section's get* parser. The E1st-style
' flags make the first item of a list reset its count, so later items append. Several parsers keep
' Static state because a rule, schedule or array spans a header line and the indented lines under
' it. After the last line, the variables are checked, the stage number is refreshed and the layout
' and error forms are shown as needed.
Option Explicit On
Imports SimWiz.Utility

Module ReadModel

    ''' <summary>
    ''' Each of these flags stays True until the first item of its list is read. That first item
    ''' resets the list's count and array instead of appending to it. A1st is shared by getA and
    ''' getV, so whichever of the two sections comes first starts the one Attributes array.
    ''' </summary>
    Private E1st As Boolean
    Private D1st As Boolean
    Private R1st As Boolean
    Private A1st As Boolean
    Private C1st As Boolean
    ''' <summary>
    ''' Makes checkModelGraph run once per read, on the first call of getQselect or getDselect,
    ''' before any routing rule is parsed. readAModel clears it at the start of every read.
    ''' </summary>
    Dim connectionChecked As Boolean = False

    ''' <summary>
    ''' Returns one logical line. Physical lines ending in "_" are joined with that character
    ''' dropped. Every "EnitiesIn" becomes "EntitiesIn", and the first "count entity passes" becomes
    ''' "sum (1) when entity passes", so the parsers only see the second form. At end of file it
    ''' returns an empty string, which readAModel treats as a blank line.
    ''' </summary>
    Private Function LineInputS(ByVal fileNo As Integer) As String
        If EOF(fileNo) Then Return ""
        Dim line As String = LineInput(fileNo)
        Dim s As String
        ' A blank line must return here, because Mid with a start of Len("") = 0 would fail on the
        ' next statements.
        If line = "" Then Return line
        s = ""
        Dim last As Object
        last = Mid(line, Len(line), 1)
        ' Example: "A = 1 +_" followed by "2" joins into "A = 1 +2". A physical line made only of
        ' "_" adds nothing, because of the Len > 1 test.
        While CStr(last) = "_"
            If Len(line) > 1 Then s = s & Mid(line, 1, Len(line) - 1)
            line = LineInput(fileNo)
            last = Mid(line, Len(line), 1)
        End While
        s = s & line
        ' CompareMethod.Text makes the search case-insensitive, but the replacement is always
        ' written as "EntitiesIn". The loop ends because the replacement does not contain the
        ' searched text.
        Dim i As Integer = InStr(s, "EnitiesIn", CompareMethod.Text)
        Dim x As String
        While i <> 0
            If i = 1 Then
                x = "EntitiesIn"
            Else
                x = Mid(s, 1, i - 1) & "EntitiesIn"
            End If
            ' When the match runs to the end of the line there is no tail to append, so only the
            ' prefix plus the new word is kept.
            If i + Len("EnitiesIn") <= Len(s) Then
                s = x & Mid(s, i + Len("EnitiesIn"))
            Else
                s = x
            End If
            i = InStr(s, "EnitiesIn", CompareMethod.Text)
        End While
        ' Unlike the loop above, this is a single If, so only the first occurrence on the line is
        ' rewritten.
        i = InStr(s, "count entity passes", CompareMethod.Text)
        If i <> 0 Then
            If i = 1 Then
                x = "sum (1) when entity passes"
            Else
                x = Mid(s, 1, i - 1) & "sum (1) when entity passes"
            End If
            If i + Len("count entity passes") <= Len(s) Then
                s = x & Mid(s, i + Len("count entity passes"))
            Else
                s = x
            End If
        End If
        Return s
    End Function
    ''' <summary>
    ''' Splits a trailing "//" remark off a line. The text after the first "//" is returned, and S,
    ''' passed ByRef, keeps only the right-trimmed text before it. Examples: "Cust // note" leaves S
    ''' = "Cust" and returns " note" with its leading space. "//note" leaves S empty. A line without
    ''' "//" just loses its trailing blanks and returns "".
    ''' </summary>
    Private Function remarkPart(ByRef S As String) As String
        Dim [rem] As String = ""
        Dim remPos As Integer = InStr(S, "//")
        If remPos = 0 Then
            S = RTrim(S)
        ElseIf remPos = 1 Then
            If Len(S) > 2 Then [rem] = Mid(S, 3)
            S = ""
        Else
            If Len(S) >= remPos + 2 Then [rem] = Mid(S, remPos + 2)
            S = RTrim(Mid(S, 1, remPos - 1))
        End If
        Return [rem]
    End Function
    ''' <summary>
    ''' Compares the whole line with each subHeading entry and returns the first index that matches.
    ''' The result picks the case in readAModel's Select Case, so the order of subHeading must
    ''' follow those cases. An unmatched heading returns -1.
    ''' </summary>
    Private Function isAheadline(ByVal S As String) As Integer
        For i As Integer = 0 To UBound(subHeading)
            If S = subHeading(i) Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' fn must be a file number already open for input. The method reads it to end of file but does
    ''' not close it.
    ''' </summary>
    Public Sub readAModel(ByVal fn As Integer, ByVal is2decode As Boolean)

        Dim j As Integer
        Dim PartLine As String
        Dim pos As Integer = -1


        ' Per-read state is cleared before any line is parsed, so a second load does not see the
        ' flags left by the previous model.
        connectionChecked = False
        disappearList(True)
        reInitaiate(False)

        ' Arm the first-item flags so the first entity, delay, resource, attribute and connection
        ' line each start a fresh list.
        E1st = True
        D1st = True
        R1st = True
        A1st = True
        C1st = True

        ' Jumping straight to DoRead tests EOF before the first read, so an empty file goes
        ' directly to the post-processing steps.
        GoTo DoRead
Repeat:


        ' pos keeps its value between passes. It is the index of the last heading seen, and it
        ' chooses the parser for every indented line until the next heading.
        PartLine = LineInputS(fn)
        If Len(PartLine) > 2 Then
            ' Lines starting with "===" are skipped and leave the current section unchanged.
            If Mid(PartLine, 1, 3) = "===" Then
                GoTo Repeat
            End If
        End If
        ' Whole-line remarks, whose first non-blank characters are "//", are skipped here.
        ' Trailing remarks on data lines are split off later by remarkPart inside each parser.
        If Len(LTrim(PartLine)) > 1 Then If Mid(LTrim(PartLine), 1, 2) = "//" Then GoTo Repeat
        ' A blank line, including the "" returned at end of file, is skipped without changing the
        ' section.
        If PartLine = "" Then GoTo DoRead

        ' Every line not starting with a space is treated as a heading. An unknown heading sets
        ' pos to -1, which no case below handles, so the indented lines under it are ignored until
        ' a known heading appears. Lines before the first heading are ignored the same way, since
        ' pos starts at -1.
        If Mid(PartLine, 1, 1) <> " " Then
            pos = isAheadline(PartLine)
            GoTo DoRead
        End If
        ' Each parser receives the line with its leading spaces. That is why several of them start
        ' picking at position 2 or 3, and why some use a two-space prefix to tell a sub-line from
        ' a header line.
        Select Case pos
            Case 0
                getE(PartLine)
            Case 1
                getD(PartLine)
            Case 2
                getR(PartLine)
            Case 3
                getA(PartLine)
            Case 4
                getV(PartLine)
            Case 5
                getConn(PartLine)
            Case 6
                getQselect(PartLine)
            Case 7
                getDselect(PartLine)
            Case 8
                getBatches(PartLine)
            Case 9
                getSeq(PartLine)
            Case 10
                getReplace(PartLine)
            Case 11
                getE2D(PartLine)
            Case 12
                getR2D(PartLine)
            Case 13
                getKeep(PartLine)
            Case 14
                getEdata(PartLine)
            Case 15
                getDdata(PartLine)
            Case 16
                getRdata(PartLine)
            Case 17
                getMisc(PartLine)
            Case 18
                getTabular(PartLine)
            Case 19
                getLoc(PartLine)
            Case 20
                getSimParm(PartLine)
            Case 21
                getWhereResSeized(PartLine)
        End Select

DoRead:

        If EOF(fn) = False Then GoTo Repeat

        ' Runs only after every section has been read, so all names defined anywhere in the file
        ' are known at this point.
        FindCheck.AllVars(False)

        ' stageIndex is stepped down while canBeSkipped reports true for it, and refreshStageNo is
        ' then given the final value.
        While canBeSkipped(stageIndex)
            stageIndex = stageIndex - 1
        End While
        refreshStageNo(stageIndex)
        ' Cleared last, so that the list changes made while loading do not count as user edits.
        modelChanged = False

        ' The layout form is opened only when more than one delay was read. An existing form is
        ' invalidated so it repaints with the new model; otherwise a new one is created.
        If Ndelays > 1 Then
            If DisplayF IsNot Nothing Then
                DisplayF.Invalidate()
            Else
                DisplayF = New LayoutFrm
            End If
            DisplayF.Show()
            DisplayF.WindowState = FormWindowState.Normal
        End If

        ' The loop starts at 1 because getR stores resources from index 1, and Nresources is one
        ' past the last index used.
        For j = 1 To Nresources - 1
            Resources(j).numberDelaysUsing()
        Next
        ' A non-empty ErrRepFileOnSaveFile makes the error form appear modally after loading.
        If ErrRepFileOnSaveFile <> "" Then
            Dim E2 = New ReadErrFrm
            E2.ShowDialog()
        End If


    End Sub
    Private Sub getWhereResSeized(ByVal S As String)

    End Sub
    ''' <summary>
    ''' Adds one entity per line. A name that isNewNameOK rejects is reported through msgReadErr
    ''' only while ErrRepFileOn is set; otherwise it is dropped silently.
    ''' </summary>
    Private Sub getE(ByVal S As String)
        Dim headS As String

        Dim [rem] As String = remarkPart(S)
        S = Trim(S)
        If S = "" Then Exit Sub
        If isNewNameOK(S, varKinds.entity, headS, False, False) = True Then
            ' Example: after two entities, Nentities is 2. The third entity is stored after ReDim
            ' Preserve Entities(2), and Nentities becomes 3, so the count always equals the number
            ' of filled slots.
            If E1st Then
                Nentities = 0
                ReDim Entities(Nentities)
                E1st = False
            Else
                ReDim Preserve Entities(Nentities)
            End If
            Entities(Nentities) = New EntityClass(S)
            Entities(Nentities).remName = [rem]
            Nentities = Nentities + 1
        Else
            If ErrRepFileOn Then msgReadErr(headS, S)
        End If

    End Sub
    ''' <summary>
    ''' Adds a delay. When the line contains the outPrinTxt(58) text, the name is the part from
    ''' position 2 up to it, and the text after that (minus its first character) is passed to
    ''' findReason. Without it, the whole trimmed line is the name.
    ''' </summary>
    Private Sub getD(ByVal S As String)
        Dim pointer As Integer
        Dim headS As String
        Dim [rem] As String = remarkPart(S)
        Dim restPart As String

        If Trim(S) = "" Then Exit Sub

        If InStr(S, outPrinTxt(58)) > 0 Then
            restPart = PickSubText(S, 2, "", outPrinTxt(58), StringPlus.NotFoundResponse.ReturnEmpty, RETxt(10), pointer, True)
            If restPart = "" Then Exit Sub
        Else
            restPart = Trim(S)
        End If
        ' Only a name accepted by isNewNameOK creates a delay. A rejected one is logged when
        ' ErrRepFileOn is set, in the same way as getE.
        If isNewNameOK(restPart, varKinds.delay, headS, False, False) = True Then
            If D1st Then
                Ndelays = 0
                D1st = False
                ReDim Delays(Ndelays)
            Else
                ReDim Preserve Delays(Ndelays)
            End If

            ' The count is raised before the slot is filled, so Delays(Ndelays - 1) is the new
            ' delay. The delay stays in the list even if its reason text is missing below.
            Ndelays = Ndelays + 1
            Delays(Ndelays - 1) = New DelayClass(restPart, 0.0, 0.0)
            Delays(Ndelays - 1).remName = [rem]
            ' pointer is only set in the outPrinTxt(58) branch. Otherwise it is still 0, and the
            ' start is raised to 1 because Mid-based picking counts from 1.
            Dim i = pointer
            If i < 1 Then i = 1
            restPart = PickSubText(S, i, Mid(outPrinTxt(58), 2), _
                "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(27), pointer, False)
            If restPart = "" Then Exit Sub

            Delays(Ndelays - 1).findReason(Trim(restPart))
        Else
            If ErrRepFileOn Then msgReadErr(headS, S)
        End If




    End Sub
    ''' <summary>
    ''' Resources are stored from index 1. The first one resets Nresources to 1, and Nresources
    ''' always stays one past the last filled index. Example: three resources fill indices 1 to 3
    ''' and leave Nresources = 4. This is why getV sizes a resource-indexed dimension as Nresources
    ''' - 2.
    ''' </summary>
    Private Sub getR(ByVal S As String)
        Dim headS As String
        Dim [Rem] As String = remarkPart(S)
        S = Trim(S)
        If S = "" Then Exit Sub
        If isNewNameOK(S, varKinds.resource, headS, False, False) Then
            If R1st Then
                Nresources = 1
                R1st = False
                ReDim Preserve Resources(Nresources)
            Else
                ReDim Preserve Resources(Nresources)
            End If
            Resources(Nresources) = New ResourceClass(S)
            Resources(Nresources).remName = [Rem]
            Nresources = Nresources + 1
        Else
            If ErrRepFileOn Then msgReadErr(headS, S)
        End If

    End Sub
    ''' <summary>
    ''' Adds a plain attribute, created with AttribClass(S, False). Attributes and the variables
    ''' from getV share one array and one count.
    ''' </summary>
    Private Sub getA(ByVal S As String)
        Dim headS As String
        Dim [Rem] As String = remarkPart(S)
        S = Trim(S)
        If S = "" Then Exit Sub
        If isNewNameOK(S, varKinds.attribute, headS, False, False) = True Then
            If A1st Then
                Nattributes = 0
                A1st = False
                ReDim Attributes(Nattributes)
            Else
                ReDim Preserve Attributes(Nattributes)
            End If

            Attributes(Nattributes) = New AttribClass(S, False)
            Attributes(Nattributes).remName = [Rem]
            Nattributes = Nattributes + 1
        Else
            If ErrRepFileOn Then msgReadErr(headS, S)
        End If


    End Sub
    ''' <summary>
    ''' Adds a variable to the shared Attributes array, created with AttribClass(S, True). A line
    ''' may carry "= expression" for a scalar or "(rows, cols)" for an array size. The
    ''' outPrinTxt(68) text makes the variable time-averaged, and the referDown texts make it a time
    ''' function.
    ''' </summary>
    Private Sub getV(ByVal S As String)
        Dim headS As String
        Dim nameFound As Boolean
        Dim expressionText As String
        Dim [Rem] As String = remarkPart(S)
        If Trim(S) = "" Then Exit Sub

        '=, function, (

        Dim eqPos As Integer = InStr(S, "=")
        ' Both positions are taken from the whole line before any part is cut away, and they are
        ' used as they stand in the branches below.
        Dim openRBpos As Integer = InStr(S, "(")
        Dim closeRBpos As Integer
        Dim columnIndexText As String, rowIndexText As String
        Dim Vpos As Integer = InStr(S, outPrinTxt(68))
        expressionText = ""
        columnIndexText = ""
        rowIndexText = ""

        ' Everything from the outPrinTxt(68) text onward is dropped, so only the name part is
        ' parsed further.
        If Vpos > 0 Then S = Trim(Mid(S, 1, Vpos - 1))

        ' When referDown(0) is present and comes before referDown(1), the name is later cut at
        ' referDown(0); otherwise it is cut at referDown(1).
        Dim outTimePos As Integer = InStr(S, referDown(1))
        Dim dotsPos As Integer = InStr(S, referDown(0))
        Dim outAverPos As Integer = dotsPos
        If dotsPos > 0 And dotsPos < outTimePos Then outTimePos = dotsPos

        ' For "name = expression", the text after "=" becomes the expression and the text before
        ' it the name. A line ending in "=" is reported with RETxt(16).
        If eqPos > 0 Then
            If Len(S) > eqPos Then
                expressionText = Trim(Mid(S, eqPos + 1))
                If eqPos > 1 Then
                    S = Trim(Mid(S, 1, eqPos - 1))
                Else
                    S = ""
                End If
            Else
                msgReadErr(RETxt(16), S)
                Exit Sub
            End If
        End If
        ' For "name(rows, cols)", the text between the brackets is kept as the size text. Example:
        ' "Tab(3, 4)" gives S = "Tab" and expressionText = "3, 4". Empty brackets "()" are
        ' reported with RETxt(41).
        If openRBpos > 0 Then
            If Len(S) > openRBpos Then
                expressionText = Trim(Mid(S, openRBpos + 1))
                If openRBpos > 1 Then
                    S = Trim(Mid(S, 1, openRBpos - 1))
                    closeRBpos = InStr(expressionText, ")")
                    If closeRBpos > 1 Then
                        expressionText = Mid(expressionText, 1, closeRBpos - 1)
                    ElseIf closeRBpos = 1 Then
                        expressionText = ""
                        msgReadErr(RETxt(41), S)
                        Exit Sub
                    Else
                        S = ""
                    End If
                Else
                    S = ""
                End If
            End If
        End If
        If outAverPos > 0 Then
            S = Trim(Mid(S, 1, outTimePos - 1))
        End If

        ' Every form needs a name before its "=", "(" or marker. An empty name is reported and
        ' nothing is added.
        If S = "" Then
            msgReadErr(RETxt(16), S)
            Exit Sub
        End If

        S = Trim(S)
        If isNewNameOK(S, varKinds.variable, headS, False, False) Then

            ' This uses the same A1st flag as getA, so the first attribute or variable read,
            ' whichever comes first, resets the shared list.
            If A1st Then
                Nattributes = 0
                A1st = False
                ReDim Attributes(Nattributes)
            Else
                ReDim Preserve Attributes(Nattributes)
            End If
            Attributes(Nattributes) = New AttribClass(S, True)
            Attributes(Nattributes).remName = [Rem]
            ' A time-averaged variable is tagged "stochastic" in AllNames and gets a single cell
            ' holding the expression "0". Its upper bounds are 0, so it is treated as a 1 x 1
            ' value.
            If Vpos > 0 Then
                Attributes(Nattributes).isTimeAveraged = True
                Dim attIndex As Integer = nameIndexByName(Attributes(Nattributes).name, nameFound)
                AllNames(0, attIndex) = "stochastic"
                Attributes(Nattributes).Ex = New ExpressionClass(0, 0) {}
                Attributes(Nattributes).Ex(0, 0) = New ExpressionClass("0")
                Attributes(Nattributes).maxColN = 0
                Attributes(Nattributes).maxRowN = 0
            ElseIf outAverPos > 0 Then
                Attributes(Nattributes).isTimeFunction = True
                Dim attIndex As Integer = nameIndexByName(Attributes(Nattributes).name, nameFound)
                AllNames(0, attIndex) = "time function"

            ElseIf eqPos > 0 Then
                Attributes(Nattributes).Ex = New ExpressionClass(0, 0) {}
                Attributes(Nattributes).Ex(0, 0) = New ExpressionClass(expressionText)
                Attributes(Nattributes).maxColN = 0
                Attributes(Nattributes).maxRowN = 0
            ElseIf openRBpos > 0 Then


                ' eqPos is reused as the comma position inside the brackets. The text before the
                ' comma is the row size and the text after it the column size.
                eqPos = InStr(expressionText, ",")

                If eqPos > 0 Then
                    If Len(expressionText) > eqPos Then columnIndexText = Trim(Mid(expressionText, eqPos + 1))
                    If eqPos > 1 Then rowIndexText = Trim(Mid(expressionText, 1, eqPos - 1))
                    Attributes(Nattributes).colIndexKind = AttribClass.indexKindFromShort(columnIndexText)
                    ' A size is either a keyword tied to the delay, entity or resource counts
                    ' known at this point, or outPrinTxt(61), or a positive number n, which
                    ' becomes the upper bound n - 1. Because the keywords use the current counts,
                    ' those sections must come earlier in the file. The value -1 is resolved later
                    ' in getTabular as maxJobSteps() - 1.
                    Select Case columnIndexText
                        Case Mid(outPrinTxt(59), 2)
                            Attributes(Nattributes).maxColN = Ndelays - 1
                        Case Mid(outPrinTxt(60), 2)
                            Attributes(Nattributes).maxColN = Nentities - 1
                        Case Mid(outPrinTxt(62), 2)
                            Attributes(Nattributes).maxColN = Nresources - 2
                        Case outPrinTxt(61)
                            Attributes(Nattributes).maxColN = -1
                        Case Else
                            If IsNumericE(columnIndexText, PosNeg.Positive, RETxt(42), S) = False Then Exit Sub
                            Attributes(Nattributes).maxColN = CInt(columnIndexText) - 1

                    End Select
                Else
                    ' With no comma the brackets hold only a row size, and the array gets a single
                    ' column (maxColN = 0). Example: "(3, 4)" gives maxRowN = 2 and maxColN = 3,
                    ' while "(5)" gives maxRowN = 4 and maxColN = 0.
                    rowIndexText = expressionText
                    Attributes(Nattributes).maxColN = 0
                End If
                Attributes(Nattributes).rowIndexKind = AttribClass.indexKindFromShort(rowIndexText)
                Select Case rowIndexText
                    Case Mid(outPrinTxt(59), 2)
                        Attributes(Nattributes).maxRowN = Ndelays - 1
                    Case Mid(outPrinTxt(60), 2)
                        Attributes(Nattributes).maxRowN = Nentities - 1
                    Case Mid(outPrinTxt(62), 2)
                        Attributes(Nattributes).maxRowN = Nresources - 2
                    Case outPrinTxt(61)
                        Attributes(Nattributes).maxRowN = -1
                    Case Else
                        If IsNumericE(rowIndexText, PosNeg.Positive, RETxt(42), S) = False Then Exit Sub
                        Attributes(Nattributes).maxRowN = CInt(rowIndexText) - 1
                End Select
            End If

            ' The count is raised only after the whole line has parsed. An early exit on a bad
            ' size leaves the new object in the slot without counting it, so the next variable
            ' reuses that slot.
            Nattributes = Nattributes + 1
        Else
            ' Unlike getE, getD, getR and getA, a rejected variable name is reported whether or
            ' not ErrRepFileOn is set.
            msgReadErr(headS, S)
        End If

    End Sub
    ''' <summary>
    ''' Links two existing delays. The "from" name lies between the outPrinTxt2(3, 0) and
    ''' outPrinTxt2(3, 1) texts, and the "to" name follows outPrinTxt2(3, 1). Both must already be
    ''' defined delays, so the delay section has to come first. The trailing remark is dropped.
    ''' </summary>
    Private Sub getConn(ByVal S As String)
        remarkPart(S)
        If S = "" Then Exit Sub

        ' The array is grown before the names are checked. When a line fails, the extra slot is
        ' not counted, and the next valid connection fills it.
        If C1st Then
            Nconnections = 0
            C1st = False
            ReDim Connections(Nconnections)
        Else
            ReDim Preserve Connections(Nconnections)
        End If
        Dim pointer As Integer
        Dim Dname = PickSubText(S, 1, outPrinTxt2(3, 0), outPrinTxt2(3, 1), _
                           StringPlus.NotFoundResponse.ReturnEmpty, "", pointer, False)
        Dim i = pointer
        Dim nextDname As String
        nextDname = PickSubText(S, i, outPrinTxt2(3, 1), "", StringPlus.NotFoundResponse.ReturnEmpty, "", pointer, False)
        If delayClassByName(Dname, False, "") Is Nothing Or delayClassByName(nextDname, False, "") Is Nothing Then
            MsgBoxTexts.twoPartsMsg(MsgBoxTexts.twoPartsKind.InErrCannotProc, S, MsgBoxTexts.MsgBoxHeadTypes.readErr)

        Else
            Connections(Nconnections) = New ConnectionClass(delayClassByName(Dname, False, ""))
            Connections(Nconnections).setToNode(delayClassByName(nextDname, False, ""))
            Nconnections = Nconnections + 1
        End If

    End Sub
    ''' <summary>
    ''' Parses queue entry rules. A header line "delay: rule" names the delay and its rule. For the
    ''' inRandom, inOrder and inFunction rules, one indented line follows per queue entry, and the
    ''' entries are joined with commas into one rule expression. Other entry rules are created from
    ''' the header alone. The Static variables carry the delay, the rule kind and the partly built
    ''' list from the header to its sub-lines.
    ''' </summary>
    Private Sub getQselect(ByVal S As String)
        Static Dneeds As DelayClass
        Static ChoiceList As String
        Static NentriesGotInChoiceList As Integer
        Dim [rem] As String

        Static Erule As RuleClass.Rulekind
        Dim param As String
        Dim pointer As Integer
        Dim isAnEntry As Boolean, isSplitOrComb As Boolean
        Dim beforeSub As String, remark As String
        Dim i As Integer
        Dim associatedDelay() As DelayClass

        ' checkModelGraph must run before the first rule is parsed. The flag makes it run once per
        ' read, whichever of getQselect and getDselect is called first.
        If Not (connectionChecked) Then
            connectionChecked = True
            checkModelGraph(associatedDelay)
        End If


        [rem] = remarkPart(S)
        ' A line needs at least three characters: two leading spaces plus content for a sub-line,
        ' or a name plus ":" for a header.
        If Len(S) < 3 Then Exit Sub
        If Mid(S, 1, 2) = "  " Then
            ' The counter goes up for every sub-line, even when the header failed and Dneeds is
            ' Nothing, so an unmatched sub-line is still counted.
            NentriesGotInChoiceList = NentriesGotInChoiceList + 1
            If Dneeds Is Nothing Then Exit Sub
            Select Case Erule
                ' For a random choice, the text after the outPrinTxt(39) text is kept as it is,
                ' one entry per line.
                Case RuleClass.Rulekind.inRandom
                    param = PickSubText(S, 1, outPrinTxt(39), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(22), pointer, True)
                    If param = "" Then Exit Sub
                ' For a fixed order, the delay name after ". " is turned into its 1-based position
                ' in Dneeds.queueEntryDelays. Example: a name found at index 2 becomes "3". An
                ' unknown name is reported with RETxt(2) plus the delay name.
                Case RuleClass.Rulekind.inOrder
                    param = PickSubText(S, 1, ". ", "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(10), pointer, True)

                    If param = "" Then Exit Sub
                    Dim x = delayIndexInDelayArray(Dneeds.queueEntryDelays, param)
                    If x > -1 Then
                        param = CStr(x + 1)
                    Else
                        msgReadErr(RETxt(2) & Dneeds.getName(), S)
                        Exit Sub
                    End If
                ' Builds nested If calls. Each line except the last gives "If(cond,k", and the
                ' last gives "k" followed by one ")" per earlier line. Example with three entries
                ' at positions 1, 2 and 3 and conditions c1 and c2: the result is
                ' "If(c1,1,If(c2,2,3))".
                Case RuleClass.Rulekind.inFunction
                    param = PickSubText(S, 3, "", " ", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(10), pointer, True)
                    If param = "" Then Exit Sub
                    Dim x = delayIndexInDelayArray(Dneeds.queueEntryDelays, param)
                    If x < 0 Then
                        msgReadErr(RETxt(2) & Dneeds.getName(), S)
                        Exit Sub
                    End If
                    If NentriesGotInChoiceList < Dneeds.queueEntries Then
                        i = pointer + 1
                        param = PickSubText(S, i, Mid(outPrinTxt(36), 2), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(7), pointer, True)
                        If param = "" Then
                            ' A missing condition clears the delay's queueSelection and forgets
                            ' Dneeds. The remaining sub-lines of this header then exit at the
                            ' Dneeds Is Nothing check.
                            Dneeds.queueSelection = Nothing
                            Dneeds = Nothing
                            Exit Sub
                        End If
                        param = "If(" & param & "," & CStr(x + 1)
                    Else

                        param = CStr(x + 1)
                        For i = 2 To Dneeds.queueEntries
                            param = param & ")"
                        Next
                    End If
                Case Else
                    Exit Sub
            End Select

            ' Once the number of entries equals queueEntries, the rule is created and its text
            ' attached. The following line reads Dneeds.queueSelection, so it depends on
            ' newRuleCreate having set that property for the delay.
            If NentriesGotInChoiceList = Dneeds.queueEntries Then
                ChoiceList = ChoiceList & param
                RuleClass.newRuleCreate(Erule, True, Dneeds, "", [rem])
                Dneeds.queueSelection.ExRuleText = New ExpressionClass(ChoiceList)
            Else
                ChoiceList = ChoiceList & param & ","
            End If
        Else
            'new delay
            NentriesGotInChoiceList = 0
            ' A header resets the entry counter and picks the delay name before ":". An unknown
            ' delay leaves Dneeds as Nothing, so the sub-lines that follow are ignored.
            beforeSub = PickSubText(S, 1, "", ":", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(10), pointer, True)
            If beforeSub = "" Then Exit Sub
            Dneeds = delayClassByName(beforeSub, True, S)

            If Dneeds Is Nothing Then Exit Sub

            ChoiceList = ""

            ' The rule text after ":" is handed to recognizeRule. Exit rules are left to
            ' getDselect, and unrecognised entry rules are reported with RETxt(23).
            i = pointer + 1
            beforeSub = Trim(PickSubText(S, i, "", "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(33), pointer, True))
            If beforeSub = "" Then Exit Sub
            Erule = RuleClass.recognizeRule(beforeSub, isAnEntry, isSplitOrComb, remark)

            If Not isAnEntry Then Exit Sub

            If Erule = RuleClass.Rulekind.unRecognized Then
                msgReadErr(RETxt(23), S) 'unrecognized
                Exit Sub
            End If
            ' Rules that take no list of sub-lines are created here, passing the remark that
            ' recognizeRule returned.
            If Not (Erule = RuleClass.Rulekind.inFunction Or Erule = RuleClass.Rulekind.inOrder Or Erule = RuleClass.Rulekind.inRandom) Then RuleClass.newRuleCreate(Erule, True, Dneeds, remark, "")

        End If

    End Sub

    ''' <summary>
    ''' Widens a comma list so it has one item per entity. Every entity for which
    ''' translateToIndexinE returns -1 against Ey gets a "0" at its position, and later items shift
    ''' one place right. A list that already has Nentities items comes back unchanged, and so does
    ''' Nothing or an empty string.
    ''' </summary>
    Private Function insertAnyZero(ByVal S As String, ByVal Ey As EntityClass()) As String
        Dim outCount As Integer
        Dim EintoE As Integer
        Dim j As Integer, k As Integer
        Dim subs() As String

        If S Is Nothing Then Return S
        If S = "" Then Return S
        brakeToSubsWithBrackets(S, subs)
        If UBound(subs) = Nentities - 1 Then Return S
        For outCount = 0 To Nentities - 1
            EintoE = EntryRuleSelect.translateToIndexinE(outCount, Ey)
            If EintoE = -1 Then
                ' Example: with Nentities = 3, subs = {"2", "1"} and entity 1 missing, the shift
                ' gives {"2", "0", "1"}, which is joined back into "2,0,1".
                j = UBound(subs)
                ReDim Preserve subs(0 To j + 1)
                For k = j To outCount Step -1
                    subs(k + 1) = subs(k)
                Next
                subs(outCount) = "0"
            End If
        Next
        S = ""
        For outCount = 0 To UBound(subs)
            If outCount < UBound(subs) Then
                S = S & subs(outCount) & ","
            Else : S = S & subs(outCount)
            End If
        Next
        Return S

    End Function

    ''' <summary>
    ''' Parses exit rules, mirroring getQselect. A header line "delay: rule" sets Dout and the rule
    ''' kind. For outEntity, outFunction and outRandom, indented lines are gathered until totalExitN
    ''' of them have arrived, and then the rule is created with the joined list. An unrecognised
    ''' rule is parsed as an exit condition: a batch, a synchronisation, or a plain condition.
    ''' </summary>
    Private Sub getDselect(ByVal S As String)
        Static Dout As DelayClass
        Static EList As String
        Static NentriesGotInEList As Integer

        Dim [rem] As String
        Dim isAnEntry As Boolean
        Dim isSplitOrComb As Boolean
        Dim param As String
        Dim beforeSub As String
        Static totalExitN As Integer
        Dim remark As String
        Dim associatedDelay() As DelayClass
        Dim pointer As Integer
        Dim E As RuleClass
        Dim k As Integer
        Static Erule As RuleClass.Rulekind
        Static E2 As EntityClass()

        Dim i As Integer
        Dim outAttr As String

        If Not (connectionChecked) Then
            connectionChecked = True
            checkModelGraph(associatedDelay)
        End If
        [rem] = remarkPart(S)
        If Len(S) < 3 Then Exit Sub
        If Mid(S, 1, 2) = "  " Then
            NentriesGotInEList = NentriesGotInEList + 1
            If Dout Is Nothing Then Exit Sub
            Select Case Erule
                ' The destination text after outPrinTxt(42) is turned by entity2deayList into a
                ' reference to one of Dout's exit delays. This gives one item per entity that can
                ' reach the delay.
                Case RuleClass.Rulekind.outEntity
                    param = Trim(PickSubText(S, 3, outPrinTxt(42), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(11), pointer, True))
                    If param = "" Then Exit Sub
                    param = entity2deayList(param, Dout.delayExitDelays)

                Case RuleClass.Rulekind.unRecognized
                    ' Sub-lines under a condition header adjust the exit condition. A line with
                    ' preBatchAttrib chooses where the batch attribute comes from: the
                    ' BatchAttrString index that matches, or Last when none matches. A line with
                    ' outPrinTxt2(5, 0) names an attribute that must be the same across the batch.
                    If InStr(S, preBatchAttrib) > 0 Then
                        beforeSub = PickSubText(S, 1, preBatchAttrib, "", StringPlus.NotFoundResponse.ReturnEmpty, "", pointer, False)
                        Dout.exitCondition.attrComesFrom = ExitDetail.batchAttribute.Last

                        For i = 0 To UBound(BatchAttrString)
                            If Trim(beforeSub) = BatchAttrString(i) Then
                                Dout.exitCondition.attrComesFrom = i
                                Exit For
                            End If
                        Next
                    ElseIf InStr(S, outPrinTxt2(5, 0)) > 0 Then
                        outAttr = PickSubText(S, 1, outPrinTxt2(5, 0), outPrinTxt2(5, 1), StringPlus.NotFoundResponse.ReturnEmpty, RETxt(5), pointer, True)
                        If outAttr <> "" Then
                            Dout.exitCondition.batchAttrName = outAttr
                            Dout.exitCondition.isSameAttr = True
                        End If
                    End If

                ' Builds the same nested "If(cond,k, ... k))" text as the inFunction entry rule in
                ' getQselect, using 1-based positions in Dout.delayExitDelays and Dout.allExits as
                ' the number of items.
                Case RuleClass.Rulekind.outFunction
                    param = PickSubText(S, 3, "", " ", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(10), pointer, True)
                    If param = "" Then Exit Sub
                    Dim x = delayIndexInDelayArray(Dout.delayExitDelays, param)
                    If x < 0 Then
                        msgReadErr(RETxt(1) & Dout.getName(), S)
                        Exit Sub
                    End If
                    If NentriesGotInEList < Dout.allExits Then
                        i = pointer + 1
                        param = PickSubText(S, i, Mid(outPrinTxt(36), 2), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(7), pointer, True)
                        If param = "" Then Exit Sub
                        param = "If(" & param & "," & CStr(x + 1)
                    Else

                        param = CStr(x + 1)
                        For k = 1 To Dout.allExits - 1
                            param = param & ")"
                        Next
                    End If

                Case RuleClass.Rulekind.outRandom
                    param = PickSubText(S, 1, outPrinTxt(39), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(22), pointer, True)
                    If param = "" Then Exit Sub

            End Select
            ' When the last expected line arrives, the rule is created. For outEntity the list is
            ' first widened with "0" for entities missing from E2, so that it has one item per
            ' entity.
            If NentriesGotInEList = totalExitN Then
                EList = EList & param
                E = RuleClass.newRuleCreate(Erule, False, Dout, "", [rem])
                If Erule = RuleClass.Rulekind.outEntity Then
                    EList = insertAnyZero(EList, E2)
                End If
                E.ExRuleText = New ExpressionClass(EList)
            Else
                EList = EList & param & ","
            End If
            ' Sub-lines end here, so the header parsing below runs only for lines without the
            ' two-space prefix.
            Exit Sub
        End If

        ' A new header resets the counter and the list, and selects the delay. An unknown delay
        ' leaves Dout as Nothing, so its sub-lines are ignored.
        NentriesGotInEList = 0
        beforeSub = PickSubText(S, 1, "", ":", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(10), pointer, True)
        If beforeSub = "" Then Exit Sub
        Dout = delayClassByName(beforeSub, True, S)

        If Dout Is Nothing Then Exit Sub
        EList = ""
        k = pointer + 1

        beforeSub = Trim(PickSubText(S, k, "", "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(31), pointer, True))

        If beforeSub = "" Then Exit Sub

        Erule = RuleClass.recognizeRule(beforeSub, isAnEntry, isSplitOrComb, remark)

        ' Entry rules belong to getQselect and are skipped here.
        If isAnEntry Then Exit Sub

        ' The exit delays must have the queue types this rule needs. Otherwise the delay name plus
        ' RETxt(52) is reported and the rule is not built.
        If Not (areAllExitDealysQtypesWhenShouldBe(Dout, Erule)) Then
            msgReadErr(Dout.getName() & RETxt(52), S)
            Exit Sub
        End If

        ' An unrecognised rule is read as an exit condition, taken from the text after the
        ' outPrinTxt(45) text minus its first two characters. A fresh ExitDetail replaces any
        ' earlier one.
        If Erule = RuleClass.Rulekind.unRecognized Then
            beforeSub = PickSubText(S, k, Mid(outPrinTxt(45), 3), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(6), pointer, True)
            If beforeSub = "" Then Exit Sub
            k = pointer
            Dout.exitCondition = New ExitDetail
            ' The batch form takes its expression from between outPrinTxt2(4, 0) and
            ' outPrinTxt2(4, 1). The text that follows sets isTemporary when it equals
            ' outPrinTxt(46). On a failed pick, exitCondition is reset to Nothing so that no
            ' half-built condition stays on the delay.
            If InStr(S, outPrinTxt2(4, 0)) > 0 Then
                beforeSub = PickSubText(S, k, outPrinTxt2(4, 0), outPrinTxt2(4, 1), StringPlus.NotFoundResponse.ReturnEmpty, RETxt(15), pointer, True)
                If beforeSub = "" Then Dout.exitCondition = Nothing : Exit Sub
                Dout.exitCondition.exitDetailKind = ExitDetail.exitDetailKinds.batch
                Dout.exitCondition.ExText = New ExpressionClass(beforeSub)

                k = pointer

                beforeSub = PickSubText(S, k, Mid(outPrinTxt2(4, 1), 14), outPrinTxt2(4, 2), StringPlus.NotFoundResponse.ReturnEmpty, "", pointer, False)

                If Trim(beforeSub) = outPrinTxt(46) Then
                    Dout.exitCondition.isTemporary = True
                Else
                    Dout.exitCondition.isTemporary = False
                End If
            ElseIf InStr(S, Mid(outPrinTxt(48), 2)) > 0 Then
                beforeSub = PickSubText(S, k, Mid(outPrinTxt(48), 2), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(35), pointer, True)
                If beforeSub = "" Then Dout.exitCondition = Nothing : Exit Sub
                Dout.exitCondition.exitDetailKind = ExitDetail.exitDetailKinds.synchronizing
                Dout.exitCondition.ExText = New ExpressionClass(beforeSub)
            Else
                Dout.exitCondition.exitDetailKind = ExitDetail.exitDetailKinds.condition
                Dout.exitCondition.ExText = New ExpressionClass(beforeSub)
                Dout.exitCondition.remName = [rem]

            End If

        End If

        ' Sets how many sub-lines to expect. For outEntity it is the number of entities that can
        ' reach Dout, or Nentities when EntitiesCanReach returns Nothing. For outFunction and
        ' outRandom it is Dout.allExits. Any other rule kind is created right away.
        If Erule = RuleClass.Rulekind.outEntity Then
            E2 = EntitiesCanReach(Dout)
            If E2 Is Nothing Then
                totalExitN = Nentities
            Else
                totalExitN = UBound(E2) + 1
            End If
        ElseIf (Erule = RuleClass.Rulekind.outFunction) Or (Erule = RuleClass.Rulekind.outRandom) Then
            totalExitN = Dout.allExits
        Else
            RuleClass.newRuleCreate(Erule, isAnEntry, Dout, "", [rem])
        End If

    End Sub

    ''' <summary>
    ''' Stores an entity's route. It works only when exactly one delay has sequences;
    ''' numberOfDsWithSeqs returns that delay through FromDela. The entity name runs from position 3
    ''' up to ":". The list after it is rewritten against that delay's exit delays and saved in
    ''' ListE.Sequence, which is left empty when FromDela is Nothing.
    ''' </summary>
    Private Sub getSeq(ByVal S As String)
        Dim FromDela As DelayClass
        Dim pointer As Integer
        Dim ListE As EntityClass
        Dim i As Integer

        Dim Ename As String
        If numberOfDsWithSeqs(FromDela) <> 1 Then
            Exit Sub
        End If

        Ename = PickSubText(S, 3, "", ":", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(14), pointer, True)
        If Ename = "" Then Exit Sub
        ListE = entityClassByName(Ename, S)
        If ListE Is Nothing Then Exit Sub

        i = pointer + 1
        Ename = PickSubText(S, i, "", "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(34), pointer, True)
        If Ename = "" Then Exit Sub
        If Not (FromDela Is Nothing) Then
            Ename = entity2deayList(Ename, FromDela.delayExitDelays)
        Else
            Ename = ""

        End If
        ListE.Sequence = Ename
    End Sub
    ''' <summary>
    ''' Adds a batch task to the delay named before the outPrinTxt(50) marker. The outPrinTxt(56)
    ''' marker ("entrance") places the task before the delay; without it the task comes after.
    ''' </summary>
    Private Sub getBatches(ByVal S As String)
        Dim dEL As DelayClass
        Dim i As Integer
        Dim pointer As Integer
        Dim inBefore = False

        ' Lines without the outPrinTxt(50) text are ignored. The delay name is the text from
        ' position 2 up to that text.
        i = InStr(S, outPrinTxt(50))
        If i = 0 Then Exit Sub

        Dim DN As String
        DN = PickSubText(S, 2, "", outPrinTxt(50), StringPlus.NotFoundResponse.ReturnEmpty, RETxt(10), pointer, True)

        If DN = "" Then Exit Sub
        dEL = delayClassByName(DN, True, S)
        If dEL Is Nothing Then Exit Sub
        If InStr(S, outPrinTxt(56)) > 0 Then
            inBefore = True
        Else
            inBefore = False
        End If

        ' The Separate task is added with empty arguments; only its position, before or after the
        ' delay, comes from the line.
        dEL.AddNewTask(inBefore, addTaskOption(TaskClass.taskKind.Separate, 0), "", "", "")

    End Sub

    ''' <summary>
    ''' Adds a Remove task to a delay. The parts are picked in a fixed order: delay name, placement,
    ''' count, attribute, and then the rule that chooses which item to remove. cord returns the end
    ''' of each pick and becomes the start of the next, so the texts must appear in the line in this
    ''' order.
    ''' </summary>
    Private Sub getReplace(ByVal listElement As String)
        Dim D As DelayClass
        Dim cord As Integer
        Dim inBefore As Boolean
        Dim outCountTxt As String = ""
        Dim attrib1 As String = ""
        Dim extremArg As String = ""
        Dim extrem As TaskClass.extremeKind = TaskClass.extremeKind.none
        Dim pointer As Integer = 2
        Dim DelayText As String
        DelayText = PickSubText(listElement, pointer, "", ":", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(10), cord, True)

        If DelayText = "" Then Exit Sub

        D = delayClassByName(DelayText, True, DelayText)
        If D Is Nothing Then Exit Sub
        pointer = cord

        DelayText = PickSubText(listElement, pointer, Mid(outPrinTxt2(6, 0), 2), " ", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(13), cord, True)
        If DelayText = "" Then Exit Sub
        ' Only a placement word equal to outPrinTxt(20) puts the task after the delay. Any other
        ' word puts it before.
        If DelayText = outPrinTxt(20) Then inBefore = False Else inBefore = True
        pointer = cord
        outCountTxt = PickSubText(listElement, pointer, Mid(outPrinTxt2(6, 1), 2), outPrinTxt2(6, 2), StringPlus.NotFoundResponse.ReturnEmpty, RETxt(3), cord, True)
        If outCountTxt = "" Then Exit Sub
        pointer = cord
        attrib1 = PickSubText(listElement, pointer, Mid(outPrinTxt2(6, 2), 2), outPrinTxt2(6, 3), _
                StringPlus.NotFoundResponse.ReturnEmpty, "", cord, True)
        ' When the outPrinTxt2(6, 2) and (6, 3) pair is absent, the attribute is looked for
        ' between outPrinTxt2(11, 2) and (11, 3) instead, and RETxt(4) is reported if that fails
        ' too.
        If attrib1 = "" Then
            'if this is supported then only fromrunning batch has care any way
            attrib1 = PickSubText(listElement, pointer, Mid(outPrinTxt2(11, 2), 2), outPrinTxt2(11, 3), _
                    StringPlus.NotFoundResponse.ReturnEmpty, RETxt(4), cord, True)
        End If

        If attrib1 = "" Then Exit Sub
        pointer = cord
        DelayText = PickSubText(listElement, pointer, Mid(outPrinTxt2(6, 3), 2), "", StringPlus.NotFoundResponse.ReturnEmpty, "", cord, True)
        ' Without the outPrinTxt2(6, 3) text, the rest after outPrinTxt2(11, 3) is a condition. It
        ' becomes a byCondition task whose last argument is the condition.
        If DelayText = "" Then
            DelayText = PickSubText(listElement, pointer, Mid(outPrinTxt2(11, 3), 2), "", _
                StringPlus.NotFoundResponse.ReturnEmpty, RETxt(26), cord, True)
            If DelayText = "" Then Exit Sub
            Dim extremTask = New TaskClass(inBefore, addTaskOption(TaskClass.taskKind.Remove, 0), outCountTxt, attrib1, DelayText)
            extremTask.extrme = TaskClass.extremeKind.byCondition
            D.AddExistingTask(extremTask)
            Exit Sub
        Else
            ' A choice text starting with outPrinTxt(52) selects First and one starting with
            ' outPrinTxt(53) selects Last. Anything else is byGivenArg, with the argument taken
            ' from inside the "(" up to outPrinTxt(54).
            If InStr(DelayText, outPrinTxt(52)) = 1 Then
                extrem = TaskClass.extremeKind.First
                extremArg = ""
            ElseIf InStr(DelayText, outPrinTxt(53)) = 1 Then
                extrem = TaskClass.extremeKind.Last
                extremArg = ""
            Else
                extrem = TaskClass.extremeKind.byGivenArg
                extremArg = PickSubText(listElement, pointer, Mid(outPrinTxt2(6, 3), 2) & "(", outPrinTxt(54), _
                            StringPlus.NotFoundResponse.ReturnEmpty, RETxt(26), cord, True)
                If extremArg = "" Then Exit Sub
            End If
        End If
        Dim TA As New TaskClass(inBefore, addTaskOption(TaskClass.taskKind.Remove, 0), outCountTxt, attrib1, extremArg)
        TA.extrme = extrem
        D.AddExistingTask(TA)

    End Sub
    ''' <summary>
    ''' Sets the first delay an entity enters. The line is "entity", the outPrinTxt(31) text, then a
    ''' delay name. Both names must already exist, and a failure on either leaves firstDelay
    ''' unchanged.
    ''' </summary>
    Private Sub getE2D(ByVal listelement As String)
        Dim pointer As Integer
        Dim ListE As EntityClass
        Dim EntName As String
        Dim D As DelayClass

        EntName = PickSubText(listelement, 1, "", outPrinTxt(31), StringPlus.NotFoundResponse.ReturnEmpty, RETxt(14), pointer, True)
        If EntName = "" Then Exit Sub

        ListE = entityClassByName(EntName, listelement)
        If ListE Is Nothing Then Exit Sub

        EntName = PickSubText(listelement, pointer, Mid(outPrinTxt(31), 2), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(3), pointer, True)

        If EntName = "" Then
            Exit Sub
        End If

        D = delayClassByName(EntName, True, listelement)

        If D Is Nothing Then Exit Sub

        ListE.firstDelay = D

    End Sub
    ''' <summary>
    ''' Replaces the list of resources a delay needs. The text after outPrinTxt(32) is either
    ''' outPrinTxt(74), meaning no resources, or comma-separated items, each a positive quantity
    ''' followed by outPrinTxt(33) and a resource name.
    ''' </summary>
    Private Sub getR2D(ByVal listelement As String)
        Dim D As DelayClass
        Dim pointer As Integer
        Dim DelayName As String = PickSubText(listelement, 2, "", outPrinTxt(32), StringPlus.NotFoundResponse.ReturnEmpty, RETxt(10), pointer, True)
        If DelayName = "" Then Exit Sub

        D = delayClassByName(DelayName, True, listelement)
        If D Is Nothing Then Exit Sub
        Dim j As Integer
        j = pointer
        DelayName = PickSubText(listelement, j, outPrinTxt(32), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(30), pointer, True)
        If DelayName = "" Then Exit Sub
        If StrComp(DelayName, outPrinTxt(74)) = 0 Then
            D.NneededResources = 0
            Exit Sub
        End If

        Dim ss() As String, RR() As ResourceClass, qq() As Single
        brakeToSubs(DelayName, ",", ss)

        ' All items are parsed into temporary arrays first. A bad item therefore exits before the
        ' delay's current list is touched.
        ReDim RR(UBound(ss)), qq(UBound(ss))

        For i As Integer = 0 To UBound(ss)
            DelayName = PickSubText(ss(i), 1, "", outPrinTxt(33), StringPlus.NotFoundResponse.ReturnEmpty, RETxt(29), pointer, True)
            If DelayName = "" Then Exit Sub
            If Not (IsNumericE(DelayName, PosNeg.Positive, RETxt(42), listelement)) Then Exit Sub
            qq(i) = CSng(DelayName)
            j = pointer
            DelayName = PickSubText(ss(i), j, outPrinTxt(33), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(30), pointer, True)
            If DelayName = "" Then Exit Sub
            RR(i) = resourceClassByName(DelayName, False, listelement)
            If RR(i) Is Nothing Then Exit Sub
        Next
        ' Only after every item has parsed is the list replaced. Each entry starts with released =
        ' True, and getKeep can later clear that flag. Example: two items give NneededResources =
        ' 2 and entries 0 and 1.
        D.NneededResources = UBound(ss) + 1
        ReDim D.NeededResources(UBound(ss))
        For i As Integer = 0 To UBound(ss)
            D.NeededResources(i).Quant = qq(i)
            D.NeededResources(i).Res = RR(i)
            D.NeededResources(i).released = True
        Next i

    End Sub
    ''' <summary>
    ''' Adds a Free task to the named delay. From position start, the quantity is taken up to
    ''' outPrinTxt2(1, 1) and must be a positive number, and the resource name follows that text and
    ''' must exist. The task's arguments are the resource name and then the quantity.
    ''' </summary>
    Private Sub setFreeing(ByVal S As String, ByVal delayName As String, ByVal inBefore As Boolean, ByVal start As Integer)
        Dim D As DelayClass = delayClassByName(delayName, True, S)
        If D Is Nothing Then Exit Sub

        Dim SRobj As ResourceClass
        Dim SRname As String, Quantity As String
        Dim pointer As Integer
        Dim i As Integer = start
        Quantity = PickSubText(S, i, " ", outPrinTxt2(1, 1), _
            StringPlus.NotFoundResponse.ReturnEmpty, "", pointer, True)
        If Not IsNumericE(Quantity, PosNeg.Positive, "", "") Then
            MsgBoxTexts.twoPartsMsg(MsgBoxTexts.twoPartsKind.InErrNoReleasedQ, S, MsgBoxTexts.MsgBoxHeadTypes.readErr)
            Exit Sub
        End If
        i = pointer
        SRname = PickSubText(S, i, Mid(outPrinTxt2(1, 1), 2), "", _
                StringPlus.NotFoundResponse.ReturnEmpty, RETxt(28), pointer, True)
        If SRname = "" Then Exit Sub
        SRobj = resourceClassByName(SRname, True, S)

        If SRobj Is Nothing Then
            Exit Sub
        End If
        Dim newFreeTask As New TaskClass(inBefore, addTaskOption(TaskClass.taskKind.Free, 0), SRname, Quantity, "")
        ' kind is set again after construction, so the task is Free whatever the constructor
        ' derives from the option text.
        newFreeTask.kind = TaskClass.taskKind.Free

        D.AddExistingTask(newFreeTask)


    End Sub
    ''' <summary>
    ''' Handles three line forms. With outPrinTxt2(1, 0) a Free task is placed before the delay.
    ''' With outPrinTxt2(2, 0) a Free task is placed after it. Otherwise the line is "resource
    ''' outPrinTxt(34) delay", which marks that resource as not released in the delay's needed list.
    ''' </summary>
    Private Sub getKeep(ByVal S As String)
        Dim pointer As Integer
        Dim D As DelayClass
        Dim delayName As String
        Dim resName As String
        Dim i As Integer
        delayName = PickSubText(S, 2, outPrinTxt2(1, 0), " ", _
                StringPlus.NotFoundResponse.ReturnEmpty, "", pointer, False)

        If delayName <> "" Then
            setFreeing(S, delayName, True, pointer)
        Else
            delayName = PickSubText(S, 2, outPrinTxt2(2, 0), " ", _
                StringPlus.NotFoundResponse.ReturnEmpty, "", pointer, False)

            If delayName <> "" Then
                setFreeing(S, delayName, False, pointer)
            Else
                resName = PickSubText(S, 2, "", outPrinTxt(34), StringPlus.NotFoundResponse.ReturnEmpty, "", pointer, False)

                If resName = "" Then
                    MsgBoxTexts.twoPartsMsg(MsgBoxTexts.twoPartsKind.InErrWrong, S, MsgBoxTexts.MsgBoxHeadTypes.readErr)
                    Exit Sub
                End If
                i = pointer
                delayName = PickSubText(S, i, outPrinTxt(34), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(10), pointer, True)
                If delayName = "" Then Exit Sub
                D = delayClassByName(delayName, True, S)
                If D Is Nothing Then Exit Sub
                ' This form needs the list built by getR2D. Every entry whose resource name equals
                ' resName exactly is changed, and a name not in the list changes nothing.
                For j As Integer = 0 To D.NneededResources - 1
                    If D.NeededResources(j).Res.Name = resName Then D.NeededResources(j).released = False
                Next
            End If
        End If


    End Sub
    ''' <summary>
    ''' Reads entity data. A header line "entity: ..." selects the static E and sets how arrivals
    ''' are made. The indented lines after it set other fields of that same entity, so a sub-line
    ''' before any valid header is ignored.
    ''' </summary>
    Private Sub getEdata(ByVal S As String)
        Static E As EntityClass
        Dim pointer As Integer
        Dim EntName As String
        Dim i As Integer

        If Trim(S) = "" Then Exit Sub
        If Len(S) < 3 Then Exit Sub
        Dim textMatched As String
        Dim Res As Integer
        Dim entAttribPartList() As String
        Dim expreson As String

        If InStr(S, "  ") = 1 Then
            'to edit sub attributes of an entity
            brakeToSubs(headline(7, 1), "|", entAttribPartList)
            ' The sub-line prefixes are the "|"-separated parts of headline(7, 1), and the index
            ' of the first prefix that matches picks the field. The order of those parts must
            ' therefore match the cases below.
            For i = 0 To UBound(entAttribPartList)
                If InStr(S, entAttribPartList(i)) = 1 Then
                    If Len(S) < Len(entAttribPartList(i)) + 1 Or E Is Nothing Then Exit Sub
                    expreson = Mid(S, Len(entAttribPartList(i)) + 1)

                    Select Case i
                        Case 0 'entAttribs.entarribArrayiId)

                            E.ExEntPerArr.Expression = expreson
                        Case 1 'entAttribs.entAtrribMaxArrayId)
                            E.ExMaxArr = New ExpressionClass(expreson)
                        Case 2 'entAttribs.firstInArray)
                            E.ExFirstArr.Expression = expreson

                        Case 3 'entAttribs.Holding)
                            E.holdCost = CSng(expreson)
                        ' Case 3 converts the text with CSng, and case 5 reads a packed ARGB
                        ' integer through Color.FromArgb. The other cases store the text as an
                        ' expression or as a name.
                        Case 4 'iConC Symbol
                            E.picName = expreson
                        Case 5
                            'color
                            E.entityColor = Color.FromArgb(CInt(expreson))
                    End Select
                    Exit Sub
                End If
            Next
            Exit Sub
        End If

        ' When the outPrinTxt(69) text is present, rewind is turned on and later picks use only
        ' the line up to its first character. Without it, the whole line is used.
        Res = InStr(S, outPrinTxt(69))

        EntName = PickSubText(S, 2, "", ":", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(14), pointer, True)
        If EntName = "" Then Exit Sub
        E = entityClassByName(EntName, S)

        If E Is Nothing Then Exit Sub
        Select Case Res
            Case 0
                textMatched = S
                E.rewind = False

            Case Else
                textMatched = Mid(S, 1, Res)
                E.rewind = True
        End Select
        i = pointer
        If InStr(S, referDown(0)) > 0 Then  'outer gen
            E.innerGener = False
        ElseIf InStr(S, outPrinTxt(4)) > 0 Then 'interarrival
            EntName = PickSubText(textMatched, i, outPrinTxt(4), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(20), pointer, True)
            EntName = Trim(EntName)
            If EntName = "" Then Exit Sub
            ' The file name for inter-arrival times must pass isNewNameOK as an input file name,
            ' or nothing is changed.
            If isNewNameOK(EntName, varKinds.inFile, "", False, False) = False Then Exit Sub
            E.ExInterArrival.Expression = EntName
            E.innerGener = False
        Else
            ' The default form takes the expression after outPrinTxt(3) minus its first two
            ' characters, and marks the generation as inner.
            EntName = PickSubText(S, i, Mid(outPrinTxt(3), 3), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(21), pointer, True)
            If EntName = "" Then Exit Sub
            E.ExInterArrival.Expression = EntName
            E.innerGener = True
        End If

    End Sub
    ''' <summary>
    ''' Reads delay data: the duration (as an expression or from a file), the queue discipline, or
    ''' the priority. The outPrinTxt(4) branch is tested first, then the outPrinTxt(9) branch, then
    ''' the outPrinTxt(11) branch, so a line containing more than one of these texts is read as the
    ''' first that applies. The delay name runs from position 2 up to ":".
    ''' </summary>
    Private Sub getDdata(ByVal S As String)
        Dim pointer As Integer
        Dim pickedText As String

        Dim i As Integer
        Dim j As Integer
        Dim pointer2 As Integer

        Dim dl As DelayClass
        Dim k As Integer
        Dim l As Integer

        Dim rewindPos As Integer
        Dim entryName As String
        Dim rewindName As String
        Dim AttName As AttribClass
        Dim Q2 As String
        rewindPos = InStr(S, outPrinTxt(69))

        pickedText = PickSubText(S, 2, "", ":", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(10), pointer, True)
        If pickedText = "" Then Exit Sub
        dl = delayClassByName(pickedText, True, S)

        If dl Is Nothing Then Exit Sub
        k = InStr(S, outPrinTxt(4))
        If k > 0 Then
            ' With the rewind marker present, the file name is read from the text before it.
            If rewindPos > 0 Then
                ' Example: for a line holding the outPrinTxt(69) text, rewindName is everything
                ' before it and dl.rewind becomes True.
                rewindName = Mid(S, 1, rewindPos - 1)
                dl.rewind = True
            Else
                rewindName = S
                dl.rewind = False

            End If
            ' The file name after outPrinTxt(7) is checked as an input file name before anything
            ' is stored. A rejected name leaves the duration unchanged.
            entryName = PickSubText(rewindName, pointer, outPrinTxt(7), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(19), pointer2, True)
            If Not isNewNameOK(entryName, varKinds.inFile, "", False, False) Then Exit Sub
        Else
            rewindName = S
            dl.rewind = False

        End If

        ' Only the parts of outPrinTxt(9) and outPrinTxt(11) after their first two characters are
        ' searched for, and their positions choose the branch.
        l = InStr(S, Mid(outPrinTxt(9), 3))
        j = InStr(S, Mid(outPrinTxt(11), 3))
        i = pointer
        ' With none of the three texts present, the duration is the expression after outPrinTxt(8)
        ' minus its first two characters, and it is not read from a file.
        If k = 0 And l = 0 And j = 0 Then
            pickedText = PickSubText(rewindName, i, Mid(outPrinTxt(8), 3), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(12), pointer, True)
            If pickedText = "" Then Exit Sub
            dl.ExDuration.Expression = pickedText

            dl.durationFromFile = False
        ElseIf k > 0 Then
            pickedText = PickSubText(rewindName, i, outPrinTxt(7), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(19), pointer, True)
            pickedText = Trim(pickedText)
            If pickedText = "" Then Exit Sub
            dl.ExDuration.Expression = pickedText

            dl.durationFromFile = True
        ElseIf l > 0 Then
            k = InStr(S, Mid(outPrinTxt(9), 3))
            If k > 0 Then
                pickedText = PickSubText(S, i, Mid(outPrinTxt(9), 3), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(25), pointer, True)
                If pickedText = "" Then Exit Sub
                ' If the picked text ends with ")", the whole text is taken as the discipline.
                ' Otherwise the discipline is the part before outPrinTxt(10).
                If Mid(pickedText, Len(pickedText), 1) <> ")" Then
                    Q2 = PickSubText(pickedText, 1, "", outPrinTxt(10), _
                                        StringPlus.NotFoundResponse.ReturnEmpty, RETxt(24), pointer, True)

                    If Q2 = "" Then Exit Sub
                Else
                    Q2 = pickedText
                End If

                dl.QueueDiscipline = DelayClass.qDiscFromText(Trim(Q2))
                ' Disciplines other than FIFO and LIFO need the attribute after outPrinTxt(10). A
                ' system attribute is stored as its AllFunctions(isSys, 2) entry; otherwise a user
                ' attribute of that name must exist.
                If dl.QueueDiscipline <> DelayClass.qDiscipline.FIFO And _
                    dl.QueueDiscipline <> DelayClass.qDiscipline.LIFO Then
                    Dim Q2Attib As String
                    Q2Attib = PickSubText(pickedText, 1, outPrinTxt(10), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(5), pointer, True)

                    If pickedText <> "" Then
                        Dim isSys As Integer, sysAtt As Integer

                        If isSysAttrib(Q2Attib, isSys, sysAtt) = True Then
                            dl.QueueDiscipAttrib = AllFunctions(isSys, 2)
                        Else
                            AttName = attribClassByName(Q2Attib, False, True, varKinds.attribute)
                            If AttName Is Nothing Then Exit Sub
                            dl.QueueDiscipAttrib = AttName.name
                        End If
                    End If
                End If
            End If
        ElseIf j > 0 Then
            'priority
            pickedText = PickSubText(S, 2, "", ":", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(10), pointer, True)
            ' The delay name is picked again from position 2. Only PriorityText(1) and
            ' PriorityText(3) give priorities 1 and 3; any other text, including an empty one,
            ' gives 2.
            If pickedText = "" Then Exit Sub
            dl = delayClassByName(pickedText, True, S)

            If dl Is Nothing Then Exit Sub
            i = pointer
            pickedText = PickSubText(S, i, Mid(outPrinTxt(11), 3), "", StringPlus.NotFoundResponse.ReturnEmpty, "", pointer, False)

            If pickedText = PriorityText(1) Then
                dl.Priority = 1
            ElseIf pickedText = PriorityText(3) Then
                dl.Priority = 3
            Else
                dl.Priority = 2
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads resource data. A header "resource: ..." selects the static Re and sets a fixed
    ''' capacity from the number after outPrinTxt(13). That capacity is skipped when referDown(0)
    ''' &amp; referDown(1) appears. Indented lines then set costs or failure data on the same
    ''' resource. Lines shorter than four characters are ignored.
    ''' </summary>
    Private Sub getRdata(ByVal S As String)
        Static Re As ResourceClass
        Dim i As Integer
        Dim pointer As Integer
        Dim remText() As String
        Dim entryName As String
        Dim Rname As String
        Dim name As String
        Dim k As Integer
        Dim j As Integer
        Dim m As Integer

        If Len(S) < 4 Then Exit Sub
        If Mid(S, 1, 2) = "  " Then
            If Re Is Nothing Then Exit Sub
            ' The sub-line prefixes are the first five "|"-separated parts of headline(6, 1), so
            ' that headline must have at least five. Prefixes 0 to 3 carry a positive cost number,
            ' which is checked before the CSng conversion below.
            brakeToSubs(headline(6, 1), "|", remText)
            For i = 0 To 4
                If InStr(S, remText(i)) = 1 Then
                    If i < 4 Then
                        entryName = PickSubText(S, 1, remText(i), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(9), pointer, True)
                        If entryName = "" Then Exit Sub
                        If Not (IsNumericE(entryName, PosNeg.Positive, RETxt(0), S)) Then Exit Sub
                    End If
                    Select Case i
                        Case 0
                            Re.costPerUse = CSng(entryName)
                        Case 1
                            Re.costPerBusyHour = CSng(entryName)
                        Case 2
                            Re.costOverHperTU = CSng(entryName)

                        Case 3
                            Re.costPerUnitR = CSng(entryName)
                        Case 4
                            ' The failure line holds the up-time expression between the prefix and
                            ' the next space, and the down-time between outPrinTxt(17) and
                            ' outPrinTxt(14). With neither outPrinTxt(15) nor outPrinTxt(16)
                            ' present, failures depend on age. With outPrinTxt(15) they depend on
                            ' time. With only outPrinTxt(16) present, both flags are off.
                            Re.canFail = True
                            j = InStr(S, outPrinTxt(15))
                            k = InStr(S, outPrinTxt(16))
                            entryName = PickSubText(S, 1, remText(i), " ", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(18), pointer, True)
                            If entryName = "" Then Exit Sub
                            Re.ExFailUpTime = New ExpressionClass(entryName)
                            m = pointer
                            If j = 0 And k = 0 Then
                                Re.failAgeDependent = True
                                Re.failTimeDependent = False
                            ElseIf j > 0 Then
                                Re.failAgeDependent = False
                                Re.failTimeDependent = True
                            Else
                                Re.failAgeDependent = False
                                Re.failTimeDependent = False
                            End If
                            name = PickSubText(S, m, outPrinTxt(17), outPrinTxt(14), StringPlus.NotFoundResponse.ReturnEmpty, RETxt(17), pointer, True)
                            If name = "" Then Exit Sub
                            Re.ExFailDownTime = New ExpressionClass(name)
                    End Select
                End If
            Next
        Else
            Rname = PickSubText(S, 2, "", ":", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(28), pointer, True)
            If Rname = "" Then Exit Sub

            Re = resourceClassByName(Rname, False, S)
            If Re Is Nothing Then Exit Sub
            m = pointer
            If InStr(S, referDown(0) & referDown(1)) = 0 Then
                Rname = PickSubText(S, m, outPrinTxt(13), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(29), pointer, True)
                If Rname = "" Then Exit Sub
                If Not (IsNumericE(Rname, PosNeg.Positive, RETxt(44), S)) Then Exit Sub
                Re.fixedCapacity = CSng(Rname)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Adds general tasks such as Assign, Plot, Record, Count, Read and Write to a delay. The task
    ''' kind is the index of the first addTaskOption row whose column 6 text appears in the line.
    ''' The task goes before the delay when outPrinTxt(19) is present, and after it otherwise.
    ''' </summary>
    Private Sub getMisc(ByVal S As String)
        Dim [rem] As String = remarkPart(S)
        Dim pointer As Integer
        Dim delayName As String
        Dim delay As DelayClass
        Dim i As Integer
        Dim taskK As TaskClass.taskKind
        Dim j As Integer

        Dim inBefore As Boolean = False
        Dim attribName As String, indexesPart As String, Index1 As String, Index2 As String
        Dim TA As TaskClass
        Dim arguments As Object
        Dim tpe As String
        Dim remText As String

        delayName = PickSubText(S, 2, "", ":", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(10), pointer, True)
        If delayName = "" Then Exit Sub
        delay = delayClassByName(delayName, True, S)
        If delay Is Nothing Then Exit Sub
        If InStr(S, outPrinTxt(19)) = 0 Then
            inBefore = False
        Else
            inBefore = True
        End If
        For i = 0 To UBound(addTaskOption)
            If InStr(S, addTaskOption(i, 6)) > 0 Then
                taskK = CType(i, TaskClass.taskKind)
                Exit For
            End If
        Next
        ' A line matched as Free is checked again: the Count row's column 6 text and the Plot
        ' row's column 7 text take precedence when either appears.
        If taskK = TaskClass.taskKind.Free Then
            If InStr(S, addTaskOption(TaskClass.taskKind.Count, 6)) > 0 Then
                taskK = TaskClass.taskKind.Count
            End If
            If InStr(S, addTaskOption(TaskClass.taskKind.Plot, 7)) > 0 Then
                taskK = TaskClass.taskKind.Plot
            End If
        End If
        ' i passes UBound only when the loop ended without a match, so a line naming no known task
        ' adds nothing.
        If i > UBound(addTaskOption) Then Exit Sub

        ' Free, Remove and Separate tasks are built by getKeep, getReplace and getBatches, and
        ' unrecognised kinds are dropped. A line of those kinds reaching this section therefore
        ' adds nothing.
        If taskK = TaskClass.taskKind.Free Or taskK = TaskClass.taskKind.Remove _
        Or taskK = TaskClass.taskKind.Separate Or taskK = TaskClass.taskKind.unrecognized Then Exit Sub
        j = pointer
        ' The attribute or target name lies between the task's column 6 and column 7 texts.
        attribName = PickSubText(S, j, addTaskOption(CInt(taskK), 6), addTaskOption(CInt(taskK), 7), _
            StringPlus.NotFoundResponse.ReturnEmpty, RETxt(36) & addTaskOption(CInt(taskK), 6) & "'", pointer, True)
        If attribName = "" Then Exit Sub
        j = pointer


        If taskK <= 100 Then

            ' For Assign, the text after column 7 loses its last character. Example: "x + 1)"
            ' becomes "x + 1", and a single character becomes "".
            If taskK = TaskClass.taskKind.Assign Then
                indexesPart = PickSubText(S, j, addTaskOption(CInt(taskK), 7), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(36) & addTaskOption(CInt(taskK), 7) & "'", pointer, True)
                If indexesPart = "" Then Exit Sub
                If Len(indexesPart) > 1 Then
                    indexesPart = Mid(indexesPart, 1, Len(indexesPart) - 1)
                Else
                    indexesPart = ""
                End If
            ElseIf taskK = TaskClass.taskKind.Plot Then
                indexesPart = PickSubText(S, j, addTaskOption(CInt(taskK), 7), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(36) & addTaskOption(CInt(taskK), 7) & "'", pointer, True)
                If indexesPart = "" Then Exit Sub
                If Mid(indexesPart, Len(indexesPart)) = ")" Then indexesPart = Mid(indexesPart, 1, Len(indexesPart) - 1)
            Else
                ' Other kinds end their second argument at the column 8 text. Only Record may
                ' leave it empty.
                indexesPart = PickSubText(S, j, addTaskOption(CInt(taskK), 7), addTaskOption(CInt(taskK), 8), _
                    StringPlus.NotFoundResponse.ReturnEmpty, RETxt(36) & addTaskOption(CInt(taskK), 7) & "'", pointer, True)
                If indexesPart = "" And taskK <> TaskClass.taskKind.Record Then Exit Sub
            End If
        End If

        arguments = ""
        TA = New TaskClass(inBefore, addTaskOption(CInt(taskK), 0), attribName, indexesPart, arguments)

        If taskK = TaskClass.taskKind.Plot Then TA.remName = [rem]
        If taskK = TaskClass.taskKind.Assign Then
            TA.remName = [rem]
            ' A failed index check with a message reports the error and drops the task. A failure
            ' with an empty message still adds the task, without index expressions.
            If Not (areArrayIndecesOK(attribName, tpe, Index1, Index2, remText)) Then
                If remText <> "" Then
                    msgReadErr(remText, S)
                    Exit Sub
                End If

            Else
                If Index1 <> "" Then TA.ExIndex1 = New ExpressionClass(Index1)
                If Index2 <> "" Then TA.ExIndex2 = New ExpressionClass(Index2)
            End If
        End If

        ' Record, Count, Read and Write names are checked by isNewNameOK under their own kinds. As
        ' with Assign, only a failure that returns a message stops the task from being added.
        If taskK = TaskClass.taskKind.Record Then
            If Not (isNewNameOK(indexesPart, varKinds.statistic, remText, True, False)) Then
                If remText <> "" Then
                    msgReadErr(remText, S)
                    Exit Sub
                End If
            End If
        ElseIf taskK = TaskClass.taskKind.Count Then
            If Not (isNewNameOK(indexesPart, varKinds.sumCount, remText, True, False)) Then
                If remText <> "" Then
                    msgReadErr(remText, S)
                    Exit Sub
                End If
            End If
        ElseIf taskK = TaskClass.taskKind.Read Then
            If Not (isNewNameOK(indexesPart, varKinds.inFile, remText, True, False)) Then
                If remText <> "" Then
                    msgReadErr(remText, S)
                    Exit Sub
                End If
            End If

        ElseIf taskK = TaskClass.taskKind.Write Then
            If Not (isNewNameOK(indexesPart, varKinds.outFile, remText, True, False)) Then
                If remText <> "" Then
                    msgReadErr(remText, S)
                    Exit Sub
                End If
            End If
        End If

        delay.AddExistingTask(TA)

    End Sub
    ''' <summary>
    ''' Reads schedules and array values. An outPrinTxt(21) header selects a resource, variable or
    ''' entity whose schedule follows, in Tabulate mode. An outPrinTxt(29) header selects a variable
    ''' whose cell values follow, in readFile mode. The Static variables keep the selected object
    ''' and the mode between lines, and header lines are tested first so they always switch the
    ''' mode.
    ''' </summary>
    Private Sub getTabular(ByVal S As String)

        Static NamedOut As AttribClass
        Static readFile As Boolean
        Static Re As ResourceClass
        Static MyE As EntityClass
        Static Tabulate As Boolean
        Static sValue() As String
        Static i As Integer
        Dim j As Integer, k As Integer, n As Integer
        Dim name As String, pointer As Integer
        If InStr(S, outPrinTxt(21)) <> 0 Then
            Tabulate = True
            name = PickSubText(S, 1, outPrinTxt(21), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(32), pointer, True)
            If name = "" Then
                Tabulate = False
                readFile = False
                Exit Sub
            End If
            ' The name is tried as a resource, then as an attribute, then as an entity, and the
            ' first match wins. The targets that did not match are set to Nothing, so only one of
            ' them receives the lines that follow.
            Re = resourceClassByName(name, False, "")
            If Re Is Nothing Then
                NamedOut = attribClassByName(name, True, False, varKinds.attribute)
                If NamedOut Is Nothing Then
                    MyE = entityClassByName(name, "")
                    If MyE Is Nothing Then

                        Tabulate = False
                        readFile = False
                        msgReadErr(RETxt(39), S)
                        Exit Sub

                    Else
                        'Entity
                        Tabulate = True
                        readFile = False
                        NamedOut = Nothing
                        Re = Nothing
                    End If
                Else
                    Tabulate = True
                    readFile = False
                    MyE = Nothing
                    Re = Nothing
                End If
            Else
                Tabulate = True
                readFile = False
                MyE = Nothing
                NamedOut = Nothing
            End If

        ElseIf InStr(S, outPrinTxt(29)) <> 0 Then
            name = PickSubText(S, 1, outPrinTxt(29), "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(38), pointer, True)
            If name = "" Then
                Tabulate = False
                readFile = False
                Exit Sub
            End If
            NamedOut = attribClassByName(name, True, False, varKinds.variable)
            ' A new array header clears the gathered values. A size of -1 from getV becomes
            ' maxJobSteps() - 1 here.
            i = 0
            sValue = Nothing
            If NamedOut Is Nothing Then
                Tabulate = False
                readFile = False
                Exit Sub
            Else
                readFile = True
                Tabulate = False
                If NamedOut.maxColN = -1 Then NamedOut.maxColN = maxJobSteps() - 1
                If NamedOut.maxRowN = -1 Then NamedOut.maxRowN = maxJobSteps() - 1

            End If

        ElseIf Tabulate Then
            If InStr(S, outPrinTxt(23)) > 0 Then
                'schedule
                If Not (NamedOut Is Nothing) Then
                    ' Without the outPrinTxt(24) text, the schedule is periodic. With it, the
                    ' number between outPrinTxt(24) and outPrinTxt(25) is stored and the schedule
                    ' is not periodic. A variable's number may have any sign; an entity's or
                    ' resource's must be non-negative.
                    If InStr(S, outPrinTxt(24)) = 0 Then
                        NamedOut.Scedule.periodicSchedule = True
                    Else
                        name = PickSubText(S, 1, outPrinTxt(24), outPrinTxt(25), StringPlus.NotFoundResponse.ReturnEmpty, RETxt(8), pointer, True) ' VARIABLE PERIOD
                        If name = "" Then Exit Sub
                        If Not (IsNumericE(name, PosNeg.notRestricted, RETxt(46), S)) Then Exit Sub
                        NamedOut.Scedule.periodicSchedule = False
                        NamedOut.Scedule.varAfterSchedule = CSng(name)
                    End If
                ElseIf Not (MyE Is Nothing) Then
                    If InStr(S, outPrinTxt(24)) = 0 Then
                        MyE.Scedule.periodicSchedule = True
                    Else
                        name = PickSubText(S, 1, outPrinTxt(24), outPrinTxt(25), StringPlus.NotFoundResponse.ReturnEmpty, RETxt(8), pointer, True) ' VARIABLE PERIOD
                        If name = "" Then Exit Sub
                        If Not (IsNumericE(name, PosNeg.nonNegative, RETxt(46), S)) Then Exit Sub
                        MyE.Scedule.periodicSchedule = False
                        MyE.Scedule.varAfterSchedule = CSng(name)
                    End If
                ElseIf Not (Re Is Nothing) Then
                    If InStr(S, outPrinTxt(24)) = 0 Then
                        Re.Scedule.periodicSchedule = True
                    Else
                        name = PickSubText(S, 1, outPrinTxt(24), outPrinTxt(25), StringPlus.NotFoundResponse.ReturnEmpty, RETxt(8), pointer, True) ' VARIABLE PERIOD
                        If name = "" Then Exit Sub
                        If Not (IsNumericE(name, PosNeg.nonNegative, "", "")) Then Exit Sub
                        Re.Scedule.periodicSchedule = False
                        If Not (IsNumericE(name, PosNeg.nonNegative, RETxt(46), S)) Then Exit Sub
                        Re.Scedule.varAfterSchedule = CSng(name)
                    End If
                End If
            ElseIf Len(S) > 8 Then
                ' Schedule rows are fixed width: columns 1 to 9 hold a positive number and the
                ' rest a non-negative one, any number for a variable. Each row is appended as a new
                ' column of the 2 x n table, so the second row lands in (0, 1) and (1, 1).
                Dim S1 As String = Trim(Mid(S, 1, 9))
                Dim S2 As String = Trim(Mid(S, 10))
                If Not (IsNumericE(S1, PosNeg.Positive, RETxt(43), S)) Or _
                    Not (IsNumericE(S2, If(NamedOut Is Nothing, PosNeg.nonNegative, PosNeg.notRestricted), RETxt(47), S)) Then Exit Sub
                ' The first row creates the schedule as a 2 x 1 array, and each later row widens
                ' the second dimension by one with ReDim Preserve. Only the last dimension can be
                ' preserved this way.
                If Not (NamedOut Is Nothing) Then
                    If NamedOut.Scedule Is Nothing Then
                        NamedOut.Scedule = New ScedulClass
                        ReDim NamedOut.Scedule.Scedule(0 To 1, 0)
                        n = 0
                    Else
                        n = UBound(NamedOut.Scedule.Scedule, 2) + 1
                        ReDim Preserve NamedOut.Scedule.Scedule(0 To 1, 0 To n)
                    End If
                    NamedOut.Scedule.Scedule(0, n) = CSng(S1)
                    NamedOut.Scedule.Scedule(1, n) = CSng(S2)
                ElseIf Not (Re Is Nothing) Then
                    If Re.Scedule Is Nothing Then
                        Re.Scedule = New ScedulClass
                        ReDim Re.Scedule.Scedule(0 To 1, 0)
                        n = 0
                    Else
                        n = UBound(Re.Scedule.Scedule, 2) + 1
                        ReDim Preserve Re.Scedule.Scedule(0 To 1, 0 To n)
                    End If
                    Re.Scedule.Scedule(0, n) = CSng(S1)
                    Re.Scedule.Scedule(1, n) = CSng(S2)
                ElseIf Not (MyE Is Nothing) Then
                    If MyE.Scedule Is Nothing Then
                        MyE.Scedule = New ScedulClass
                        ReDim MyE.Scedule.Scedule(0 To 1, 0)
                        n = 0
                    Else
                        n = UBound(MyE.Scedule.Scedule, 2) + 1
                        ReDim Preserve MyE.Scedule.Scedule(0 To 1, 0 To n)
                    End If
                    MyE.Scedule.Scedule(0, n) = CSng(S1)
                    MyE.Scedule.Scedule(1, n) = CSng(S2)
                End If
            End If

        ElseIf readFile Then
            If NamedOut Is Nothing Then Exit Sub
            ' The outPrinTxt(30) line ends the list, and the gathered values fill Ex row by row.
            ' Example: with maxRowN = 1 and maxColN = 2, values v0 to v5 go to (0,0), (0,1),
            ' (0,2), (1,0), (1,1), (1,2). Filling stops when the values run out, so missing cells
            ' stay Nothing and extra values are ignored.
            If S = outPrinTxt(30) Then 'end of arrays strings
                If sValue Is Nothing Then Exit Sub
                ReDim NamedOut.Ex(0 To NamedOut.maxRowN, 0 To NamedOut.maxColN)
                i = 0
                For j = 0 To NamedOut.maxRowN
                    For k = 0 To NamedOut.maxColN
                        If i <= UBound(sValue) Then
                            NamedOut.Ex(j, k) = New ExpressionClass(sValue(i))
                            i = i + 1
                            If i > UBound(sValue) Then Exit Sub
                        End If
                    Next
                Next
            Else
                k = InStr(S, ", ")
                j = InStr(S, ") = ")
                If j < k Then
                    k = 0
                End If
                ' Each value line contributes the text after " = ", and i counts the values
                ' gathered since the header.
                name = PickSubText(S, 1, " = ", "", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(40), k, True)
                If name = "" Then Exit Sub
                If i = 0 Then
                    ReDim sValue(0 To i)
                Else
                    ReDim Preserve sValue(0 To i)
                End If
                sValue(i) = name
                i = i + 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Places a delay on the layout. The line has the form "name: X=x, Y=y" with an optional "
    ''' F=f". X lies between "X=" and ", ". Y runs up to " F=" when present. Both must be numbers or
    ''' the line is reported. Example: "Door: X=10, Y=20 F=2" sets X 10, Y 20 and WidthFactor 2.
    ''' </summary>
    Private Sub getLoc(ByVal listElement As String)

        Dim D As DelayClass
        Dim val As Single
        Dim xText As String
        Dim YText As String
        Dim j As Integer
        Dim pointer As Integer

        Dim name As String
        name = PickSubText(listElement, 1, "", ":", StringPlus.NotFoundResponse.ReturnEmpty, RETxt(10), pointer, True)
        If name = "" Then
            Exit Sub
        End If
        D = delayClassByName(name, True, listElement)
        If D Is Nothing Then
            Exit Sub
        End If
        xText = PickSubText(listElement, 1, "X=", ", ", StringPlus.NotFoundResponse.ReturnEmpty, "", pointer, False)

        j = pointer

        If InStr(listElement, " F=") > 0 Then
            YText = PickSubText(listElement, j, "Y=", " F=", StringPlus.NotFoundResponse.ReturnEmpty, "", pointer, False)
        Else
            YText = PickSubText(listElement, j, "Y=", "", StringPlus.NotFoundResponse.ReturnEmpty, "", pointer, False)
        End If
        If Not (IsNumericE(xText, PosNeg.notRestricted, "", "")) Or Not (IsNumericE(YText, PosNeg.notRestricted, "", "")) Then
            MsgBoxTexts.twoPartsMsg(MsgBoxTexts.twoPartsKind.InErrXYnotNum, listElement, MsgBoxTexts.MsgBoxHeadTypes.readErr)
            Exit Sub
        End If
        D.setX(CSng(xText))
        D.setY(CSng(YText))

        If InStr(listElement, " F=") = 0 Then Exit Sub
        j = pointer
        xText = PickSubText(listElement, j, " F=", "", StringPlus.NotFoundResponse.ReturnEmpty, "", pointer, False)
        If Not (IsNumericE(xText, PosNeg.notRestricted, "", "")) Then Exit Sub
        val = CSng(xText)
        ' A width factor below 1 is ignored, and the delay keeps its current factor.
        If val < 1 Then Exit Sub
        D.WidthFactor = val
    End Sub
    ''' <summary>
    ''' Reads run parameters. A line with outPrinTxt2(0, 0) carries three numbers: the run length,
    ''' taken only above 1; the replications, taken only at 1 or more after Fix truncation (3.7
    ''' gives 3); and the warm-up, taken at 0 or more. A value that fails these checks leaves its
    ''' global unchanged.
    ''' </summary>
    Private Sub getSimParm(ByVal listElement As String)
        Dim pointer As Integer
        Dim preSub As String
        Dim j As Integer
        Dim val As Single
        j = 1
        If InStr(listElement, outPrinTxt2(0, 0)) > 0 Then
            preSub = Trim(PickSubText(listElement, 2, "", outPrinTxt2(0, 0), StringPlus.NotFoundResponse.ReturnEmpty, "", pointer, False))
            If IsNumericE(preSub, PosNeg.Positive, RETxt(45), listElement) Then
                val = CSng(preSub)
                If val > 1 Then RunLength = val
            End If
            j = pointer
            preSub = Trim(PickSubText(listElement, j, Mid(outPrinTxt2(0, 0), 2), outPrinTxt2(0, 1), StringPlus.NotFoundResponse.ReturnEmpty, "", pointer, False))

            If IsNumericE(preSub, PosNeg.Positive, RETxt(49), listElement) Then
                val = CSng(preSub)
                If val >= 1 Then Nreplications = CInt(Fix(val))
            End If
            j = pointer
            preSub = Trim(PickSubText(listElement, j, Mid(outPrinTxt2(0, 1), 2), "", StringPlus.NotFoundResponse.ReturnEmpty, "", pointer, False))

            If IsNumericE(preSub, PosNeg.nonNegative, RETxt(48), listElement) Then
                val = CSng(preSub)
                If val >= 0 Then WarmUp = val
            End If

        ElseIf InStr(listElement, outPrinTxt2(8, 0)) > 0 Then

            ' A line with outPrinTxt2(8, 0) sets multi-screen mode and antithetic use together,
            ' both on when VersionLetter is not "0" and both off otherwise.
            If VersionLetter <> "0" Then  'multiScreen
                isMultipScreen = True
                useAntithetic = True
            Else
                isMultipScreen = False
                useAntithetic = False
            End If
        ElseIf InStr(listElement, outPrinTxt2(9, 0)) > 0 Then
            ' A line with outPrinTxt2(9, 0) sets SubStream1 from the number after that text. CInt
            ' rounds to the nearest integer with halves going to even, so "2.5" gives 2, and a
            ' result of 0 leaves SubStream1 unchanged.
            preSub = Trim(PickSubText(listElement, j, outPrinTxt2(9, 0), "", StringPlus.NotFoundResponse.ReturnEmpty, "", pointer, False))

            If IsNumericE(preSub, PosNeg.nonNegative, RETxt(50), listElement) Then
                Dim j2 As Integer
                j2 = CInt(preSub)
                If j2 > 0 Then
                    SubStream1 = j2
                End If
            End If

        End If
    End Sub
End Module
