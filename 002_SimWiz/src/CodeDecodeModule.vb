''' <summary>
''' Builds a name dictionary for a loaded model: each entity, delay, resource and attribute gets a
''' sequential code name "X0", "X1", … that is stored both in the dictionary and back on the object
''' itself. Remarks on in/out function rules and on assignment tasks can be appended as extra rows.
''' saveDictionary writes the rows to a tab-separated text file. SaveEncoded fills the dictionary
''' before writing the model to wasModel.
''' </summary>
Module CodeDecodeModule
    ''' <summary>
    ''' One dictionary row: the user-visible name, the generated code name and the user's remark.
    ''' </summary>
    Structure Dictnry
        Dim realName, codeName, remark As String
    End Structure
    ''' <summary>
    ''' CollectNames allocates and fills this array; the note routines append to it with UBound, so
    ''' it must already be allocated when they run.
    ''' </summary>
    Dim Dictionary() As Dictnry

    ''' <summary>
    ''' Appends a row only for an inFunction or outFunction rule that has a non-empty remark. The
    ''' row's real name is the delay's name and its code name is the rule kind's text. A missing
    ''' rule, any other rule kind or an empty remark adds nothing.
    ''' </summary>
    Private Sub noteRemOfCondition(ByVal I As Integer, ByVal D As DelayClass, ByVal R As RuleClass)
        If R Is Nothing Then Return
        Dim St As String
        If R.getRuleKind(St) <> RuleClass.Rulekind.inFunction And R.getRuleKind(St) <> RuleClass.Rulekind.outFunction Then Return
        If R.remName Is Nothing Then Return

        If R.remName = "" Then Return
        ' Grow by one slot, keeping the existing rows.
        Dim c As Integer = UBound(Dictionary) + 1
        ReDim Preserve Dictionary(c)
        Dictionary(c).realName = D.GetName()
        Dictionary(c).remark = R.remName
        If R.getRuleKind(St) = RuleClass.Rulekind.inFunction Then
            Dictionary(c).codeName = "inFunction"
        Else
            Dictionary(c).codeName = "outFunction"
        End If
    End Sub

    ''' <summary>
    ''' Appends a row only for an assignment task with a non-empty remark. The real name is the
    ''' delay name prefixed with "pre-" or "post-" according to isPre, and the code name is the
    ''' assignment written as "left = right".
    ''' </summary>
    Private Sub noteRemOfAssignment(ByVal I As Integer, ByVal J As Integer, ByVal D As DelayClass, ByVal isPre As Boolean, ByVal T As TaskClass)
        If T.getKind <> TaskClass.taskKind.Assign Then Return ' not assignment

        If T.remName Is Nothing Then Return
        If T.remName = "" Then Return
        Dim K As Integer = UBound(Dictionary) + 1
        Dim St As String
        St = D.GetName()
        ReDim Preserve Dictionary(K)
        If isPre Then
            St = "pre-" + St
        Else
            St = "post-" + St
        End If
        Dictionary(K).realName = St
        Dictionary(K).codeName = T.ArenaFirstLine + " = " + T.secondLine
        Dictionary(K).remark = T.remName
    End Sub


    Public Sub CollectNames()
        ' One row per object of each kind. N carries the running index across the kinds, so each
        ' code name is unique and equals its row index.
        Dim Ncodes As Integer = Nentities + Ndelays + Nresources + Nattributes - 1
        ReDim Dictionary(Ncodes)
        Dim I As Integer
        Dim N As Integer

        N = 0
        ' collect entities names
        For I = 0 To Nentities - 1
            Dictionary(N + I).realName = Entities(I).Name
            Dictionary(N + I).codeName = "X" + Trim(CStr(N + I))
            Entities(I).codeName = Dictionary(N + I).codeName
            Dictionary(N + I).remark = Entities(I).remName
        Next
        ' Example: with 3 entities and 2 delays, the entities get X0 to X2 and the delays get X3
        ' and X4.
        N = N + Nentities

        ' collect Delay names
        For I = 0 To Ndelays - 1
            Dictionary(N + I).codeName = "X" + Trim(CStr(N + I))
            Delays(I).codeName = Dictionary(N + I).codeName
            Dictionary(N + I).realName = Delays(I).GetName()
            Dictionary(N + I).remark = Delays(I).remName
        Next
        N = N + Ndelays

        ' collect Resources names
        For I = 1 To Nresources - 1
            Dictionary(N + I - 1).codeName = "X" + Trim(CStr(N + I - 1))
            Resources(I).codeName = Dictionary(N + I - 1).codeName
            Dictionary(N + I - 1).realName = Resources(I).Name
            Dictionary(N + I - 1).remark = Resources(I).remName
        Next
        ' Only Nresources - 1 rows were written for resources, so the attributes follow directly
        ' after them.
        N = N + Nresources - 1

        ' collect Attributes names
        For I = 0 To Nattributes - 1
            Dictionary(N + I).codeName = "X" + Trim(CStr(N + I))
            Attributes(I).codeName = Dictionary(N + I).codeName
            Dictionary(N + I).realName = Attributes(I).name
            Dictionary(N + I).remark = Attributes(I).remName
        Next
    End Sub

    Public Sub saveDictionary()
        Const tab As String = Chr(9)
        Dim DictionaryFileName As String

        ' Each output row is the real name, code name and remark, separated by tabs.
        DictionaryFileName = thisModel + "Dictionary.txt"
        ' SaveEncoded also uses file number 1, so the file must be closed before either routine
        ' opens it again.
        FileOpen(1, DictionaryFileName, OpenMode.Output)

        Dim I As Integer
        For I = 0 To UBound(Dictionary)
            PrintLine(1, CStr(Dictionary(I).realName + tab + Dictionary(I).codeName + tab + Dictionary(I).remark))
        Next
        FileClose(1)
        twoPartsMsg(twoPartsKind.dicFile, DictionaryFileName, MsgBoxHeadTypes.taskDone)
    End Sub

    ''' <summary>
    ''' Replaces the first occurrence of fromString found at or after startPos in Line, changing
    ''' Line in place through ByRef. Returns the 1-based position of the match, or 0 if no match was
    ''' found or any input is empty. Example: Line "a+b", fromString "+", toString "-" makes Line
    ''' "a-b" and returns 2.
    ''' </summary>
    Private Function exchange(ByVal startPos As Integer, ByRef Line As String, ByVal fromString As String, ByVal toString As String) As Integer
        If Line Is Nothing Then Return 0
        If fromString Is Nothing Then Return 0
        If Line = "" Then Return 0
        If fromString = "" Then Return 0

        Dim J = InStr(startPos, Line, fromString)
        If J = 0 Then Return 0
        Line = myMid(Line, 1, J - 1) + toString + myMid(Line, J + Len(fromString), 65000)
        Return J
    End Function

    Public Sub SaveEncoded()
        ' Every object gets its X code name before the model is written out.
        CollectNames()

        FileOpen(1, wasModel, OpenMode.Output)
        WriteAll(1, False)
        FileClose(1)

        FileOpen(1, wasModel, OpenMode.Input)
        FileClose(1)

    End Sub

    Public Function encodeLine(ByVal S As String) As String

    End Function

    Public Sub ReadNames()

    End Sub

End Module
