' Looks up model objects (internal tasks, attributes, delays, entities, resources, statistics
' tasks) by name or by reference in shared module-level arrays with parallel count fields, and on
' request creates missing ones. Creation first passes the name through NameInventory.isNewNameOK,
' then grows the array by one slot, stores the new object, increments the count and sets
' modelChanged. Failures are shown with MsgBox or MsgBoxTexts and returned as Nothing, -1 or 0,
' sometimes with a status out-parameter. Attribute values are read through BasicEntityNet once a
' name has been turned into an attribute number. A second module splits path strings on
' backslashes and probes files by opening them.
Imports Arena   ' need .Net interop with the Arena dll

Friend Module Find
    ''' <summary>
    ''' Status of intTasksTaskByName: notRelevant means the task kind never names a file variable,
    ''' errorenous means a missing name or a rejected new name.
    ''' </summary>
    Public Enum retKind
        OK
        notRelevant
        errorenous
    End Enum

    ''' <summary>
    ''' Returns the 0-based index of the internal task whose name equals the trimmed N, or -1.
    ''' Assign, Free, Remove, Separate and unrecognized kinds stop before any lookup. When the name
    ''' is missing and makeAnyhow is set, the task kind picks the name-inventory kind: Count gives
    ''' sumCount, Read gives inFile, Record gives statistic, Write gives outFile.
    ''' </summary>
    Function intTasksTaskByName(ByVal N As String, ByVal makeAnyhow As Boolean, _
                ByVal taskKind As TaskClass.taskKind, ByRef returnKind As retKind, ByRef errStr As String) As Integer
        ' When makeAnyhow is TRUE, A new name would be created (and put in nameinventory)
        ' but if the task is one that cannot access files - the program should not
        ' set the variable kind
        errStr = ""
        ' Or evaluates every operand, but each one is a plain comparison, so this only costs a few
        ' extra checks.
        If taskKind = TaskClass.taskKind.Assign Or taskKind = TaskClass.taskKind.Free Or _
           taskKind = TaskClass.taskKind.Remove Or taskKind = TaskClass.taskKind.Separate Or _
           taskKind = TaskClass.taskKind.unrecognized Then
            returnKind = retKind.notRelevant
            Return -1
        End If
        N = Trim(N)
        Dim i As Integer
        For i = 0 To NintTask - 1
            If intTasks(i).name = N Then
                returnKind = retKind.OK
                Return i
            End If
        Next
        ' didn't find it - shall we create it ?
        If Not makeAnyhow Then
            returnKind = retKind.errorenous
            Return -1
        End If
        Dim thekind As NameInventory.varKinds
        Select Case taskKind
            Case TaskClass.taskKind.Count
                thekind = NameInventory.varKinds.sumCount
            Case TaskClass.taskKind.Read
                thekind = NameInventory.varKinds.inFile
            Case TaskClass.taskKind.Record
                thekind = NameInventory.varKinds.statistic
            Case TaskClass.taskKind.Write
                thekind = NameInventory.varKinds.outFile
            Case Else
                returnKind = retKind.notRelevant
                Return -1
        End Select
        ' when allowIndexedName is TRUE - we correct ths named to [name]
        Call NameInventory.isNewNameOK(N, thekind, errStr, True, False)
        ' A non-empty errStr means the name was rejected; the message is shown here and nothing is
        ' added, so NintTask stays the same.
        If errStr <> "" Then
            MsgBox(errStr)
            returnKind = retKind.errorenous
            Return -1
        End If
        ' make room in the array - and call the constructor with this name & kind
        If NintTask = 0 Then
            ReDim intTasks(NintTask)
        Else
            ReDim Preserve intTasks(NintTask)
        End If
        intTasks(NintTask) = New InterTaskClass(N, taskKind)
        NintTask += 1
        modelChanged = True
        returnKind = retKind.OK
        ' The new task sits at the old count, so this returns the index it was stored at.
        Return NintTask - 1
    End Function

    ''' <summary>
    ''' Returns the attribute or variable with the trimmed name N. When it is missing and makeAnyhow
    ''' is False, Nothing is returned with no message. When it is missing and makeAnyhow is True,
    ''' the name is checked for the given kind, and only on success is a new AttribClass appended.
    ''' </summary>
    Function attribClassByName(ByVal N As String, ByVal isAvar As Boolean, _
                    ByVal makeAnyhow As Boolean, ByVal kind As NameInventory.varKinds) As AttribClass
        N = Trim(N)
        Dim j As Integer
        For j = 0 To Nattributes - 1
            If Attributes(j).name = N Then
                Return Attributes(j)
            End If
        Next
        If makeAnyhow Then
            Dim s As String = Nothing
            NameInventory.isNewNameOK(N, kind, s, True, False)
            ' Here success is judged by an empty error string, not by the function's return value.
            If s = "" Then
                If Nattributes = 0 Then
                    ReDim Attributes(Nattributes)
                Else
                    ReDim Preserve Attributes(Nattributes)
                End If
                Dim NA As New AttribClass(N, isAvar)
                Attributes(Nattributes) = NA
                Nattributes = Nattributes + 1
                modelChanged = True
                Return NA
            Else
                MsgBox(s)
                Return Nothing
            End If
        End If
        Return Nothing
    End Function

#Region "entity class"

    ''' <summary>
    ''' Matches the trimmed name against each delay's getName. The read-error message, which
    ''' includes fromLine, is shown only when reportError is True; Nothing is returned either way.
    ''' </summary>
    Function delayClassByName( _
            ByVal N As String, Optional ByVal reportError As Boolean = False, _
            Optional ByVal fromLine As String = "") As DelayClass
        N = Trim(N)
        Dim i As Integer
        For i = 0 To Ndelays - 1
            If Delays(i).getName = N Then
                Return Delays(i)
            End If
        Next
        If reportError Then
            MsgBoxTexts.twoPartsMsg(MsgBoxTexts.twoPartsKind.InErrNoDelayWname, fromLine, MsgBoxTexts.MsgBoxHeadTypes.readErr)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Identity search that returns a 1-based position, so 0 means not found and the first delay
    ''' gives 1.
    ''' </summary>
    Public Function indexOfDelay(ByRef D As DelayClass) As Integer

        Dim i As Integer
        For i = 0 To Ndelays - 1
            If Delays(i) Is D Then
                Return i + 1
            End If
        Next
        Return 0
    End Function
    ''' <summary>
    ''' Same 1-based identity search over Entities; 0 means E is not in the array.
    ''' </summary>
    Public Function indexOfEntity(ByVal E As EntityClass) As Integer
        Dim i As Integer
        For i = 0 To Nentities - 1
            If Entities(i) Is E Then
                Return i + 1
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' A non-empty errorComesFrom both enables the error message and supplies its text.
    ''' </summary>
    Function entityClassByName(ByVal N As String, _
                Optional ByVal errorComesFrom As String = "") As EntityClass
        N = Trim(N)
        Dim i As Integer
        For i = 0 To Nentities - 1
            If Entities(i).Name = N Then
                Return Entities(i)
            End If
        Next
        If errorComesFrom <> "" Then
            MsgBoxTexts.twoPartsMsg(MsgBoxTexts.twoPartsKind.noLegal, errorComesFrom, MsgBoxTexts.MsgBoxHeadTypes.readErr)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the same 1-based result as indexOfEntity.
    ''' </summary>
    Function entityIndexFromClass(ByVal E As EntityClass) As Integer
        Dim i As Integer
        For i = 0 To Nentities - 1
            If Entities(i) Is E Then
                Return i + 1
            End If
        Next
        Return 0
    End Function
#End Region

#Region "resource class"

    ''' <summary>
    ''' Unlike attribClassByName, success here is judged by isNewNameOK's Boolean result, and
    ''' indexed names are not allowed. The result of the creating branch is set through the function
    ''' name and returned when the function ends.
    ''' </summary>
    Function resourceClassByName(ByVal N As String, ByVal makeAnyhow As Boolean, _
                Optional ByVal errorComesFrom As String = "") As ResourceClass
        Dim s As String = Nothing
        N = Trim(N)
        Dim i As Integer
        For i = 0 To Nresources - 1
            If Resources(i).Name = N Then
                Return Resources(i)
            End If
        Next
        If makeAnyhow Then
            If NameInventory.isNewNameOK(N, NameInventory.varKinds.resource, s, False, False) Then
                If Nresources = 0 Then
                    ReDim Resources(Nresources)
                Else
                    ReDim Preserve Resources(Nresources)
                End If
                Dim NR As New ResourceClass(N)
                Resources(Nresources) = NR
                Nresources = Nresources + 1
                resourceClassByName = NR
                modelChanged = True
            Else
                MsgBox(s)
                Return Nothing
            End If
        Else
            If errorComesFrom <> "" Then
                MsgBoxTexts.twoPartsMsg(MsgBoxTexts.twoPartsKind.InErrNoResource, errorComesFrom, MsgBoxTexts.MsgBoxHeadTypes.readErr)
            End If
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Returns the array index of R by reference identity, or -1 when no match is found in the
    ''' scanned range.
    ''' </summary>
    Function resourceIndexByClass(ByVal R As ResourceClass) As Integer
        Dim i As Integer
        For i = 1 To Nresources - 1
            If Resources(i) Is R Then
                Return i
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Exact, untrimmed match on getName. It returns a 0-based index into D, and -1 when D is
    ''' Nothing or the name is empty.
    ''' </summary>
    Function delayIndexInDelayArray(ByVal D() As DelayClass, ByVal theName As String) As Integer
        If D Is Nothing Or theName = "" Then
            Return -1
        End If
        Dim i As Integer
        For i = 0 To UBound(D)
            If D(i).getName = theName Then
                Return i
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Status of the attribute lookups; callers must check it because every failure also returns 0.
    ''' </summary>
    Public Enum attribErr
        OK
        noCorrectName
        noSSSattrib
        noCurrentEnt
    End Enum
    ''' <summary>
    ''' Reads the attribute of the entity with handle Hndl. When the name does not resolve, it
    ''' returns 0 and err carries the reason.
    ''' </summary>
    Function SSSattribValueFromName(ByVal attrName As String, _
                ByVal Hndl As Integer, ByRef err As attribErr) As Double

        Dim indx As Integer = SSSattribNoFromName(attrName, err)
        If err = attribErr.OK Then
            Return BasicEntityNet.getAttribute(Hndl, indx)
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Same lookup applied to the current entity. A negative handle from getCurrentEntity means
    ''' there is none, so err becomes noCurrentEnt.
    ''' </summary>
    Function SSSattribValueFromName(ByVal attrName As String, _
                ByRef err As attribErr) As Double
        Dim indx As Integer = SSSattribNoFromName(attrName, err)
        If err <> attribErr.OK Then
            Return 0
        End If
        Dim hndl As Integer = BasicEntityNet.getCurrentEntity()
        If hndl < 0 Then
            err = attribErr.noCurrentEnt
            Return 0
        End If
        Return BasicEntityNet.getAttribute(hndl, indx)
    End Function
    ''' <summary>
    ''' Resolves an attribute name to the number BasicEntityNet.getAttribute expects. A name missing
    ''' from AllNames that isNewNameOK's companion isSysAttrib recognises returns its system number
    ''' directly, and err is not written on that path. A declared name holds its number in
    ''' VarsValue, which is accepted only when it is above sysAttribN and at most ASSS.
    ''' </summary>
    Function SSSattribNoFromName(ByVal attrName As String, _
                ByRef err As attribErr) As Integer
        ' attrName must be a sys or SSS attrib
        Dim isErased As Boolean
        Dim indexName As Integer = nameIndexByName(attrName, isErased)
        Dim indexAvar As Integer, sysAttribNo As Integer
        If indexName < 0 AndAlso NameInventory.isSysAttrib(attrName, indexAvar, sysAttribNo) Then
            Return sysAttribNo
        End If
        ' A missing name and an erased name count the same; Or evaluates both sides, which is
        ' harmless here.
        If indexName < 0 Or isErased Then
            err = attribErr.noCorrectName
            Return 0
        End If
        Dim ind As Integer = CInt(NameInventory.VarsValue(indexName))
        If ind <= SimulionEngine.sysAttribN Or _
        (ind > SimulionEngine.ASSS) Then
            ' the values are set.... see in p 1159: there are 10 SYSTEM ATTRIBUTES
            ' so ATTRIB(1....ASSS) have lower numbers
            err = attribErr.noSSSattrib
            Return 0
        End If
        err = attribErr.OK
        Return ind
    End Function

    ''' <summary>
    ''' Returns the resources collected into a fresh array, or Nothing when none qualify.
    ''' </summary>
    Function RsWithFullPuses() As ResourceClass()
        ' bring all resources whose delay is used by all their puses
        ' used only in making the resources included by SERVERS into a model
        ' SERVER delays are given duration=0 when they are put in an assign
        ' statemtn (not resOrs.Assign) - so we must use their puses
        Dim Rrc() As ResourceClass = Nothing, nRs As Integer = 0, nP As Integer, i As Integer
        ' numberDelaysUsing runs over every scanned resource first, so delalyUsing is filled
        ' before the second pass reads it.
        For i = 1 To Nresources - 1
            Resources(i).numberDelaysUsing()
        Next
        For i = 1 To Nresources - 1
            If Not Resources(i).delalyUsing Is Nothing AndAlso nP - 1 = UBound(Resources(i).delalyUsing) Then
                If nRs = 0 Then
                    ReDim Rrc(nRs)
                Else
                    ReDim Preserve Rrc(nRs)
                End If
                Rrc(nRs) = Resources(i)
                nRs += 1
            End If
        Next
        Return Rrc

    End Function
#End Region

    ''' <summary>
    ''' Finds an Assign task by both of its text lines. It returns a 0-based index into T, or -1
    ''' when T is Nothing or nothing matches.
    ''' </summary>
    Function indexOfAssignTask(ByVal T() As TaskClass, ByVal L1 As String, _
                                ByVal L2 As String) As Integer
        If T Is Nothing Then
            Return -1
        End If
        Dim i As Integer
        For i = 0 To UBound(T)
            If T(i).getKind = TaskClass.taskKind.Assign And T(i).firstLine = L1 And _
                T(i).secondLine = L2 Then
                Return i
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' AllNames is read as a 2-row table: row 1 holds the name and row 0 the kind text, with one
    ''' column per name. It returns the column index, or -1. An erased name still returns its
    ''' column, and isErased flags it.
    ''' </summary>
    Function nameIndexByName(ByVal S As String, ByRef isErased As Boolean) As Integer
        isErased = False
        If AllNames Is Nothing Then
            Return -1
        End If
        Dim i As Integer
        For i = 0 To UBound(AllNames, 2)
            If AllNames(1, i) = S Then
                ' this name has been declared - see what type it is
                If AllNames(0, i) = NameInventory.varKindVerbose(NameInventory.varKinds.erased) Then
                    isErased = True
                End If
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Scans each delay's PreTasks and then its PostTasks, comparing trimmed secondLine text. On
    ''' the first hit it returns the task's index within that list, with Dindex and isPre saying
    ''' which delay and which list. On -1 the two out-parameters are left as the caller passed them.
    ''' </summary>
    Function StatisticsTaskIndexByName(ByVal S As String, _
                    ByRef Dindex As Integer, ByRef isPre As Boolean) As Integer
        ' find a statistics task of given name
        Dim i As Integer, j As Integer
        For i = 0 To Ndelays - 1
            If Not Delays(i).PreTasks Is Nothing Then
                For j = 0 To UBound(Delays(i).PreTasks)
                    If Trim(Delays(i).PreTasks(j).secondLine) = Trim(S) Then
                        Dindex = i
                        isPre = True
                        Return j
                    End If
                Next
            End If
            If Not Delays(i).PostTasks Is Nothing Then
                For j = 0 To UBound(Delays(i).PostTasks)
                    If Trim(Delays(i).PostTasks(j).secondLine) = Trim(S) Then
                        Dindex = i
                        isPre = False
                        Return j
                    End If
                Next
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' True only for Read or Write tasks whose file title equals S.
    ''' </summary>
    Private Function fileInTask(ByVal T As TaskClass, ByVal S As String) As Boolean
        If (T.getKind = TaskClass.taskKind.Read Or T.getKind = TaskClass.taskKind.Write) And _
            ExtractFileTitle(T.secondLine) = S Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns Nothing when no object uses file S; otherwise the entries come in scan order.
    ''' Entities are listed first, then for each delay its duration, its pre tasks and its post
    ''' tasks. An entity counts only when it is not inner-generated and has no schedule, so its
    ''' inter-arrival expression is the file reference. Pre and post entries also carry the task in
    ''' Tobj.
    ''' </summary>
    Function ObjectsUsingFileByName(ByVal S As String) As HTMLwrite.obj2()
        ' find all objects using this file
        Dim i As Integer, j As Integer, count As Integer
        Dim arrToRedim() As HTMLwrite.obj2 = Nothing
        For i = 0 To Nentities - 1
            If Not Entities(i).innerGener And Entities(i).Scedule Is Nothing And _
                ExtractFileTitle(Entities(i).ExInterArrival.Expression) = S Then
                If arrToRedim Is Nothing Then
                    count = 0
                    ReDim arrToRedim(count)
                Else
                    ' The next slot is one past the current upper bound, so the array grows by
                    ' exactly one per match.
                    count = UBound(arrToRedim) + 1
                    ReDim Preserve arrToRedim(count)
                End If
                arrToRedim(count).ERDobj = Entities(i)
                arrToRedim(count).at = HTMLwrite.placeKind.entity
            End If
        Next
        For i = 0 To Ndelays - 1
            If Delays(i).durationFromFile And ExtractFileTitle(Delays(i).ExDuration.Expression) = S Then
                If arrToRedim Is Nothing Then
                    count = 0
                    ReDim arrToRedim(count)
                Else
                    count = UBound(arrToRedim) + 1
                    ReDim Preserve arrToRedim(count)
                End If
                arrToRedim(count).ERDobj = Delays(i)
                arrToRedim(count).at = HTMLwrite.placeKind.delay
            End If
            If Not Delays(i).PreTasks Is Nothing Then
                For j = 0 To UBound(Delays(i).PreTasks)
                    If fileInTask(Delays(i).PreTasks(j), S) Then
                        If arrToRedim Is Nothing Then
                            count = 0
                            ReDim arrToRedim(count)
                        Else
                            count = UBound(arrToRedim) + 1
                            ReDim Preserve arrToRedim(count)
                        End If
                        arrToRedim(count).at = HTMLwrite.placeKind.pre
                        arrToRedim(count).ERDobj = Delays(i)
                        arrToRedim(count).Tobj = Delays(i).PreTasks(j)
                    End If
                Next
            End If
            If Not Delays(i).PostTasks Is Nothing Then
                For j = 0 To UBound(Delays(i).PostTasks)
                    If fileInTask(Delays(i).PostTasks(j), S) Then
                        If arrToRedim Is Nothing Then
                            count = 0
                            ReDim arrToRedim(count)
                        Else
                            count = UBound(arrToRedim) + 1
                            ReDim Preserve arrToRedim(count)
                        End If
                        arrToRedim(count).at = HTMLwrite.placeKind.post
                        arrToRedim(count).ERDobj = Delays(i)
                        arrToRedim(count).Tobj = Delays(i).PostTasks(j)
                    End If
                Next
            End If
        Next
        Return arrToRedim
    End Function

    ''' <summary>
    ''' Exact, untrimmed match, giving a 0-based index into Attributes, or -1.
    ''' </summary>
    Function AttribIndexByName(ByVal S As String) As Integer
        ' find an attribute
        Dim i As Integer
        If Nattributes < 1 Then
            Return -1
        End If
        For i = 0 To Nattributes - 1
            If Attributes(i).name = S Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Only entries that are not variables are counted, starting at 1. For example, with Attributes
    ''' = [a, v, b] where v is a variable, "b" gives 2. 0 means the name is missing or belongs to a
    ''' variable.
    ''' </summary>
    Function AttribNinEntity(ByVal s As String) As Integer
        ' find the N in "entity Attributes(N)" [Arena expression] of given
        ' variable name (s).   It's a function of position of variables or attributes
        ' it does not relate to the entity they belong to (there's a hirachy number for tthem)
        If Nattributes = 0 Then
            Return 0
        End If
        Dim i As Integer, count As Integer = 1
        For i = 0 To Nattributes - 1
            If Not Attributes(i).VarNotAttrib Then ' count only Attributes not variables
                If Attributes(i).name = s Then
                    Return count
                End If
                count = count + 1
            End If
        Next
        Return 0
    End Function

End Module

Friend Module FileNameRoutines

    Function ExtractFileTitle(ByVal pathName As String) As String
        ' Takes what follows the last backslash: "C:\x\data.txt" gives "data.txt". A name without
        ' a backslash comes back whole.
        ' Mono gives paths with "/": they are split the same way, and MONO_IOMAP reads the "\" back.
        Dim tempArr() As String = Split(pathName.Replace(IO.Path.DirectorySeparatorChar, "\"c), "\")
        Return tempArr(UBound(tempArr))
    End Function
    ''' <summary>
    ''' Takes the text after the last dot: "a.b.txt" gives "txt". A name with no dot comes back
    ''' whole.
    ''' </summary>
    Function GetExtension(ByVal pathName As String) As String
        Dim tempArr() As String = Split(pathName, ".")
        Return tempArr(UBound(tempArr))
    End Function
    Function DropExtension(ByVal pathName As String) As String
        Dim tempArr() As String = Split(pathName, ".")
        ' A last piece that holds a backslash means the dot was in a folder name: "C:\x.y\data"
        ' comes back unchanged, while "data.txt" gives "data".
        If UBound(tempArr) = 0 Or InStr(tempArr(UBound(tempArr)), "\") > 0 Then
            Return pathName
        End If
        ReDim Preserve tempArr(UBound(tempArr) - 1)
        Return Join(tempArr, ".")
    End Function

    ''' <summary>
    ''' Drops the last backslash-separated piece: "C:\x\data.txt" gives "C:\x\", or "C:\x" without
    ''' the end slash. A name with no backslash leaves an empty array, which gives "\" or "".
    ''' </summary>
    Function getPath(ByVal pathName As String, _
            Optional ByVal needsEndSlash As Boolean = True) As String
        Dim tempArr() As String = Split(pathName.Replace(IO.Path.DirectorySeparatorChar, "\"c), "\")
        Dim ub As Integer = UBound(tempArr)
        ReDim Preserve tempArr(ub - 1)
        If needsEndSlash Then
            Return Join(tempArr, "\") & "\"
        Else
            Return Join(tempArr, "\")
        End If
    End Function
    ''' <summary>
    ''' Besides checking that the file exists, it opens the file for input and closes it. A failure
    ''' to open is not caught here and reaches the caller.
    ''' </summary>
    Function ExistsFile(ByVal filename As String) As Boolean
        If Not System.IO.File.Exists(filename) Then Return False
        Dim myFile As Integer = FreeFile()
        FileOpen(myFile, filename, OpenMode.Input)
        FileClose(myFile)
        Return True
    End Function
    ''' <summary>
    ''' An existing file is accepted at once. Otherwise the name is tested by creating the file,
    ''' closing it and deleting it. Any error on the way jumps to N and gives False.
    ''' </summary>
    Function isLegalFileName(ByVal filename As String) As Boolean
        If System.IO.File.Exists(filename) Then
            Return True
        End If
        Dim myFile As Integer = FreeFile()
        On Error GoTo N
        FileOpen(myFile, filename, OpenMode.Output)
        FileClose(myFile)
        Kill(filename)
        Return True
N:      Return False
    End Function
End Module
