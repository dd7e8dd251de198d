''' <summary>
''' Classifies rule text into a Rulekind and builds rule objects attached to a DelayClass. Entry
''' rules select from a queue and match prefixes in queueuSelectRule; exit rules match
''' nextDelaySelectionRule; split and combine rules are assembled from splitText, combRule,
''' forHowLong and matchByAttrib. recognizeRule parses user text, newRuleCreate turns a kind back
''' into canonical Description text and registers the rule on its delay, and getRuleKind recovers
''' the kind, plus any match attribute, from that stored Description.
''' </summary>
Public Class RuleClass
    ''' <summary>
    ''' Member order matters: kinds are used as positions in queueuSelectRule (from 0) and
    ''' nextDelaySelectionRule (from outEntity, value 11), and the four combine kinds are computed
    ''' arithmetically.
    ''' </summary>
    Enum Rulekind
        inCyclic
        inRandom
        inOrder
        inFunction
        inLargestQ
        inSmallestQ
        inCombPerma
        inCombPermaMatch
        inCombTemp
        inCombTempMatch
        outSplit
        outEntity
        outRandom
        outFunction
        outSequence
        outLargestQ
        outSmallestQ
        outLargestCap
        outSmallestCap
        unRecognized
    End Enum
    Enum attribErr
        OK
        noCorrectName
        noSSSattrib
        noCurrentEnt
    End Enum
    ''' <summary>
    ''' Filled only for inFunction and outFunction rules, from newRuleCreate's Remark.
    ''' </summary>
    Public remName As String = ""
    Public Description As String
    Public ExRuleText As ExpressionClass
    Public ArenaRuleText As String = ""
    Public ownerDelay As DelayClass
    Public isEntryRule As Boolean
    Public isSingleSequence As Boolean
    Public r As MyRandomClass
    Public OurLastInCyclic As Integer = -1
    ''' <summary>
    ''' Tries queue rules, then exit rules, then split, then combine, and the first match wins;
    ''' isAnEntry is left untouched when the result is unRecognized.
    ''' </summary>
    Public Shared Function recognizeRule(ByVal S As String, ByRef isAnEntry As Boolean, ByRef isSplitOrComb As Boolean, ByRef attribName As String) As Rulekind
        Dim ruleText As String = combRule
        Dim foundOne As Boolean
        Dim I As Integer
        Dim max As Integer

        isSplitOrComb = False
        attribName = ""
        For I = 0 To UBound(queueuSelectRule)
            ' Requires the rule phrase at the very start of S, so trailing text such as parameters
            ' is allowed.
            If InStr(S, queueuSelectRule(I)) <> 1 Then Continue For
            isAnEntry = True
            Return I
        Next
        For I = 0 To UBound(nextDelaySelectionRule)
            If InStr(S, nextDelaySelectionRule(I)) <> 1 Then Continue For
            isAnEntry = False
            Return I + 11
        Next
        ' From here on isSplitOrComb stays True, even when the result is unRecognized.
        isSplitOrComb = True
        If InStr(S, splitText) = 1 Then
            isAnEntry = False
            Return Rulekind.outSplit
        End If

        foundOne = False
        max = UBound(queueuSelectRule) + 1
        For I = 0 To 1
            ruleText = combRule & forHowLong(I)
            If InStr(S, ruleText) <> 1 Then Continue For
            foundOne = True
            isAnEntry = True
            Exit For
        Next
        If Not foundOne Then
            Return Rulekind.unRecognized
        End If
        If Len(Trim(S)) <= Len(Trim(ruleText)) Then
            ' Kind = count of queue rules + 2*I, +1 when matching by attribute; with six queue
            ' rules and I = 1 this gives 8 (inCombTemp), or 9 (inCombTempMatch) with an attribute.
            Return max + 2 * I
        Else
            ruleText = ruleText & matchByAttrib
            If Len(S) > Len(ruleText) Then
                ' Everything beyond the combine, duration and match phrases is taken as the
                ' attribute name.
                attribName = Mid(S, Len(ruleText) + 1)
                Return max + 2 * I + 1
            Else
                Return Rulekind.unRecognized
            End If
        End If
    End Function

    ''' <summary>
    ''' Unlike recognizeRule, this needs an exact match with Description and relies on isEntryRule
    ''' to choose which list to search.
    ''' </summary>
    Public Function getRuleKind(ByRef attributeName As String) As Rulekind
        Dim I As Integer
        Dim base As Integer
        base = -1
        If isEntryRule Then
            For I = 0 To UBound(queueuSelectRule)
                If Description <> queueuSelectRule(I) Then Continue For
                Return I
            Next
        Else
            For I = 0 To UBound(nextDelaySelectionRule)
                If Description <> nextDelaySelectionRule(I) Then Continue For
                Return I + 11
            Next
        End If
        If Description = splitText Then
            Return Rulekind.outSplit
        Else
            base = UBound(queueuSelectRule) + 1
            Dim j As Integer
            If Microsoft.VisualBasic.Left(Description, 7) = "combine" Then
                For I = 0 To 1
                    If InStr(Description, forHowLong(I)) > 0 Then
                        base = base + 2 * I
                    End If
                Next
                If InStr(Description, matchByAttrib) > 0 Then
                    base = base + 1
                    ' The attribute name is the trimmed text following matchByAttrib in
                    ' Description.
                    attributeName = Trim(PickSubText(Description, 1, matchByAttrib, "", NotFoundResponse.ReturnEmpty, "", j, False))
                End If
            End If
            ' A Description matching nothing returns the unadjusted base, the first combine kind.
            Return base

        End If

    End Function

    ''' <summary>
    ''' Returns Nothing for unRecognized; otherwise the new rule replaces toDelay's current
    ''' queueSelection or delaySelection, so toDelay must not be Nothing.
    ''' </summary>
    Shared Function newRuleCreate(ByVal ruleIndex As Rulekind, _
                                  ByVal isAnEntry As Boolean, _
                                  ByRef toDelay As DelayClass, _
                                  ByVal AttribName As String, _
                                  ByVal Remark As String) As RuleClass

        newRuleCreate = New RuleClass
        If ruleIndex = Rulekind.outSplit Then
            newRuleCreate.Description = splitText
        ElseIf ruleIndex = Rulekind.inCombPerma Then
            newRuleCreate.Description = combRule & forHowLong(0)
        ElseIf ruleIndex = Rulekind.inCombPermaMatch Then
            newRuleCreate.Description = combRule & forHowLong(0) & matchByAttrib & AttribName
        ElseIf ruleIndex = Rulekind.inCombTemp Then
            newRuleCreate.Description = combRule & forHowLong(1)
        ElseIf ruleIndex = Rulekind.inCombTempMatch Then
            newRuleCreate.Description = combRule & forHowLong(1) & matchByAttrib & AttribName
        ElseIf ruleIndex < 6 Then
            newRuleCreate.Description = queueuSelectRule(CInt(ruleIndex))
        ElseIf ruleIndex > 10 And ruleIndex <> Rulekind.unRecognized Then
            newRuleCreate.Description = nextDelaySelectionRule(CInt(ruleIndex) - 11)
        Else
            Return Nothing
        End If
        newRuleCreate.ownerDelay = toDelay
        newRuleCreate.isEntryRule = isAnEntry
        If isAnEntry Then
            toDelay.queueSelection = newRuleCreate
        Else
            toDelay.delaySelection = newRuleCreate
        End If

        If ruleIndex = Rulekind.inFunction Or ruleIndex = Rulekind.outFunction Then
            newRuleCreate.remName = Remark
        End If
    End Function
End Class
