' Writes the whole simulation model as an indented, human-readable text report to a file number
' that the caller has already opened. WriteAll stores the encoded flag that every helper reads,
' then calls the section printers in a fixed order: declarations of entities, delays, resources,
' attributes and variables; then the flow of entities between delays; then resource use; then the
' data sections; and finally the run parameters. Most section printers count their qualifying
' items first and return without writing a heading when there are none. All text passes through
' PrintLineS, which splits it at line breaks and wraps long lines. Section headings 0 to 13 are
' written plain, while 14 to 20 and the three main headings are double-underlined.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VariableContainers
Imports SimWiz.DelayClass
Friend Module ReadWrite
    ''' <summary>
    ''' Set by WriteAll at the start of each report. When True, names come from properName(True) and
    ''' every " // remName" remark suffix is left out.
    ''' </summary>
    Private encoded As Boolean
    ''' <summary>
    ''' Scratch line builder shared by several printers. Each one assigns it fresh before use, so
    ''' its value between calls carries no meaning.
    ''' </summary>
    Private A As String
    ''' <summary>
    ''' Starts an item line; the reader takes a line starting with one blank as an item, with two
    ''' as a sub-line.
    ''' </summary>
    Const space1 As String = " "
    ''' <summary>
    ''' Splits S at CRLF, then breaks each line with brakeToLines into pieces no longer than
    ''' IntenetMaxLineLen, cutting at one of the listed characters. Every piece except the last of a
    ''' line gets a trailing "_" so that the pieces can be read as one line. For example, a line cut
    ''' into three pieces is written as "p0_", "p1_" and "p2". The file fileNo must already be open
    ''' for output.
    ''' </summary>
    Public Sub PrintLineS(ByVal fileNo As Integer, ByVal S As String)
        Dim I As Integer
        Dim lines() As String
        stringPlus.brakeToSubs(S, vbCrLf, lines)
        For k As Integer = 0 To UBound(lines)
            Dim sp() As String = stringPlus.brakeToLines(lines(k), IntenetMaxLineLen, " +-/)*,")
            For I = 0 To UBound(sp)
                ' The last piece of each source line ends the logical line, so it is written
                ' without the continuation mark.
                If I = UBound(sp) Then
                    PrintLine(fileNo, sp(I))
                Else
                    PrintLine(fileNo, sp(I) & "_")
                End If
            Next I
        Next k
    End Sub

    ''' <summary>
    ''' Returns S, then CRLF, then a row of "=" as long as S. For example, "Model" becomes "Model",
    ''' CRLF, "=====". Nothing and "" are returned unchanged, so an empty heading never gets a bare
    ''' underline.
    ''' </summary>
    Private Function DoubleUnderlineText(ByVal S As String) As String
        If S Is Nothing Then Return Nothing

        If S = "" Then Return ""

        Dim L As Integer = Len(S)
        Dim underline As String
        underline = vbCrLf
        Dim I As Integer
        For I = 1 To L
            underline = underline & "="
        Next I
        Return S & underline
    End Function

    ''' <summary>
    ''' Precondition: fn is an open output file. The flag must be stored before any printing,
    ''' because every helper below reads the module-level encoded value.
    ''' </summary>
    Public Sub WriteAll(ByVal fn As Integer, ByVal isEncoded As Boolean)
        encoded = isEncoded
        Dim Nproc, Nreso As Integer
        Dim DD As DelayClass()
        checkModelGraph(DD)
        ' The first main heading introduces the declaration lists: entities, delays, resources,
        ' attributes and variables.
        PrintLineS(fn, DoubleUnderlineText(mainHeading(0)))
        PrintEs(fn)
        PrintDs(fn)
        PrintRs(fn)
        PrintAs(fn)
        printVs(fn)
        PrintLineS(fn, DoubleUnderlineText(mainHeading(1)))
        printE2D(fn)
        ' The flow section is written only when the model has at least one connection or exit
        ' condition. PrintMovs and the rule printers also check their own counts and may still
        ' write nothing.
        If Nconnections > 0 Or numberOfExitConditions() > 0 Then
            PrintMovs(fn)
            PrintQrules(fn)
            PrintDrules(fn)
            exitConditions(fn)
            PrintBatches(fn)
            PrintSeqs(fn)
            PrintUnConMovs(fn)
        End If
        ' checkProcessesResources returns its counts by reference. Here only Nproc matters:
        ' together with the count of non-freeing resources, it decides whether the resource
        ' section and its main heading appear.
        checkProcessesResources(Nproc, Nreso)
        If NoOfNoFreers() > 0 Or Nproc > 0 Then
            PrintLineS(fn, DoubleUnderlineText(mainHeading(2)))
            printR2D(fn)
            printFrees(fn)
        End If

        ' The data sections are always called. Each checks its own content and returns early when
        ' there is nothing to report, except PrintLoc, which writes whenever delays exist.
        PrintEdata(fn)
        PrintDdata(fn)
        PrintRdata(fn)
        PrintMisc(fn)
        PrintTabular(fn)
        PrintLoc(fn)
        ' Runs last, so modelChanged is cleared only after every other section has been written.
        PrintSimParms(fn)
    End Sub
    ''' <summary>
    ''' Writes the run settings: a double-underlined heading, two fixed text lines, and one line
    ''' joining RunLength, Nreplications and WarmUp with the outPrinTxt2 row 0 fragments. Optional
    ''' lines follow.
    ''' </summary>
    Private Sub PrintSimParms(ByVal fn As Integer)
        PrintLineS(fn, DoubleUnderlineText(subHeading(20)))
        PrintLineS(fn, outPrinTxt(1))
        PrintLineS(fn, outPrinTxt(2))

        PrintLineS(fn, " " & RunLength & outPrinTxt2(0, 0) _
                     & Nreplications & outPrinTxt2(0, 1) _
                     & WarmUp)

        ' The antithetic line needs both flags; useAntithetic alone writes nothing.
        If isMultipScreen And useAntithetic Then
            PrintLineS(fn, space1 & outPrinTxt2(8, 0))
        End If
        ' A zero or negative substream number is not written at all.
        If SubStream1 > 0 Then
            PrintLineS(fn, space1 & outPrinTxt2(9, 0) & CStr(SubStream1))
        End If
        ' Marks the model as unchanged once the report is complete.
        modelChanged = False
    End Sub
    ''' <summary>
    ''' Writes the entity data section. The first pass decides only whether the section appears at
    ''' all. Once any entity qualifies, the second pass writes a main line for every entity, plus
    ''' label lines for its non-default properties.
    ''' </summary>
    Private Sub PrintEdata(ByVal fn As Integer)
        Dim E As EntityClass
        Dim I As Integer
        Dim pe As Integer = 0
        For I = 0 To Nentities - 1
            E = Entities(I)
            ' An entity counts as non-default if it has any inter-arrival, entities-per-arrival or
            ' max-arrivals expression, a first arrival other than "0.0", a non-zero holding cost,
            ' or a picture other than "Areport.gif".
            If (E.exInterArrival.Expression <> "") _
                Or (E.exEntPerArr.Expression <> "") Or (E.exMaxArr.Expression <> "") _
                Or (E.exFirstArr.Expression <> "0.0") Or (E.holdCost <> 0) _
                Or (E.picName <> "Areport.gif") Then pe += 1
        Next I
        If pe = 0 Then Exit Sub

        Dim sp() As String
        PrintLineS(fn, DoubleUnderlineText(subHeading(14)))
        ' headline(7, 1) is split at "|" into the six labels sp(0) to sp(5), which prefix the
        ' optional property lines below. The text must contain at least six parts, or the later
        ' indexing fails.
        brakeToSubs(headline(7, 1), "|", sp)
        Dim pre As String
        For I = 0 To Nentities - 1
            E = Entities(I)
            A = space1 & E.properName(encoded) & outPrinTxt(3)
            ' There are three layouts. An inner generator without a schedule gets its expression
            ' alone. Without a schedule, outPrinTxt(4) precedes the expression, and outPrinTxt(69)
            ' follows it when rewind is set. With a schedule, the referDown texts replace the
            ' expression, and the schedule itself is written later by PrintTabular.
            If E.innerGener And E.Scedule Is Nothing Then
                PrintLineS(fn, A & E.exInterArrival.Expression)
            ElseIf E.Scedule Is Nothing Then
                If E.rewind Then
                    pre = outPrinTxt(69)
                Else
                    pre = ""
                End If
                PrintLineS(fn, A & outPrinTxt(4) & E.exInterArrival.Expression & pre)
            Else
                PrintLineS(fn, A & referDown(0) & referDown(1))
            End If
            ' When printing, "1" is treated as the default for entities per arrival, so only other
            ' values get a line.
            If (E.exEntPerArr.Expression <> "1") Then
                PrintLineS(fn, sp(0) & E.exEntPerArr.Expression)
            End If
            If (E.exMaxArr.Expression <> "") Then
                PrintLineS(fn, sp(1) & E.exMaxArr.Expression)
            End If
            If (E.exFirstArr.Expression <> "0.0") Then
                PrintLineS(fn, sp(2) & E.exFirstArr.Expression)
            End If
            If (E.holdCost <> 0) Then
                PrintLineS(fn, sp(3) & CType(E.holdCost, String))
            End If
            If E.picName <> "Areport.gif" Then
                PrintLineS(fn, sp(4) & E.picName)
            End If
            ' The colour line is written for every entity, as the signed ARGB integer from
            ' Color.ToArgb.
            PrintLineS(fn, sp(5) & E.entityColor.ToArgb)
        Next I
        Print(fn, vbCrLf)
    End Sub
    ''' <summary>
    ''' Writes the delay data section, covering process durations, queue disciplines other than
    ''' FIFO, and priorities. The section is skipped when no delay is a process and every queue is
    ''' FIFO.
    ''' </summary>
    Private Sub PrintDdata(ByVal fn As Integer)
        Dim DD As DelayClass
        Dim j As Integer
        Dim atr As String
        Dim pd As Integer = 0
        For j = 0 To Ndelays - 1
            DD = Delays(j)
            If (DD.getReason() = DelayCause.process) Or (DD.QueueDiscipline <> qDiscipline.FIFO) Then pd += 1
        Next j
        If pd = 0 Then Exit Sub
        PrintLineS(fn, DoubleUnderlineText(subHeading(15)))
        For j = 0 To Ndelays - 1
            DD = Delays(j)
            If DD.getReason() = DelayCause.Process Then
                ' When the duration comes from a file, outPrinTxt(7) is inserted before the
                ' expression, and outPrinTxt(69) is appended when rewind is set, matching the
                ' entity inter-arrival layout.
                If DD.durationFromFile Then
                    If DD.rewind Then
                        atr = outPrinTxt(69)
                    Else
                        atr = ""
                    End If
                    PrintLineS(fn, space1 & DD.properName(encoded) _
                      & outPrinTxt(8) & outPrinTxt(7) & DD.exDuration.Expression & atr)
                Else
                    PrintLineS(fn, space1 & DD.properName(encoded) & outPrinTxt(8) & DD.exDuration.Expression)
                End If
            ElseIf DD.QueueDiscipline <> qDiscipline.FIFO Then
                A = space1 & DD.properName(encoded) & outPrinTxt(9) & qDiscText(DD.QueueDiscipline)
                ' Inside this branch the queue is already non-FIFO, so the attribute suffix
                ' depends on the discipline not being LIFO and on queueDiscipAttrib being set.
                If (DD.QueueDiscipline <> qDiscipline.FIFO) And _
                    (DD.QueueDiscipline <> qDiscipline.LIFO) And (Not DD.queueDiscipAttrib Is Nothing) Then
                    PrintLineS(fn, A & outPrinTxt(10) & DD.queueDiscipAttrib)
                Else
                    PrintLineS(fn, A)
                End If
            End If
            ' A priority line is added for each delay whose Priority differs from 2. It comes
            ' after the duration or discipline line, if either was written.
            If DD.Priority <> 2 Then PrintLineS(fn, space1 & DD.properName(encoded) & outPrinTxt(11) & PriorityText(DD.Priority))
        Next j
        Print(fn, vbCrLf)
    End Sub
    ''' <summary>
    ''' Writes the resource data section for resources 1 to Nresources - 1, so resource 0 is never
    ''' listed. This matches PrintRs. The section is skipped when there is at most one resource, or
    ''' when checkProcessesResources reports no resources in use.
    ''' </summary>
    Private Sub PrintRdata(ByVal fn As Integer)
        Dim i, Nproc, Nreso As Integer
        Dim sp() As String
        checkProcessesResources(Nproc, Nreso)
        If (Nresources <= 1) Or (Nreso = 0) Then Exit Sub
        PrintLineS(fn, DoubleUnderlineText(subHeading(16)))
        ' headline(6, 1) is split at "|" into labels sp(0) to sp(4): four cost lines and the
        ' failure line.
        brakeToSubs(headline(6, 1), "|", sp)
        For i = 1 To Nresources - 1
            A = space1 & Resources(i).properName(encoded) & outPrinTxt(13)
            ' Without a schedule, the fixed capacity is written trimmed. Otherwise the referDown
            ' texts point ahead to the schedule written by PrintTabular.
            If (Resources(i).scedule Is Nothing) Then
                PrintLineS(fn, A & Trim(CType(Resources(i).fixedCapacity, String)))
            Else
                PrintLineS(fn, A & referDown(0) & referDown(1))
            End If
            ' Each cost is written only when it is non-zero.
            If Resources(i).costPerUse <> 0 Then PrintLineS(fn, sp(0) & CType(Resources(i).costPerUse, String))
            If Resources(i).costPerBusyHour <> 0 Then PrintLineS(fn, sp(1) & CType(Resources(i).costPerBusyHour, String))
            If Resources(i).costOverHperTU <> 0 Then PrintLineS(fn, sp(2) & CType(Resources(i).costOverHperTU, String))
            If Resources(i).costPerUnitR <> 0 Then PrintLineS(fn, sp(3) & CType(Resources(i).costPerUnitR, String))
            ' The failure line is the up-time expression followed by one suffix. Age dependence
            ' wins over time dependence, and outPrinTxt(16) is used when neither flag is set. The
            ' down-time expression is then added between outPrinTxt(17) and outPrinTxt(14).
            If Resources(i).canFail Then

                A = sp(4) & Resources(i).exFailUpTime.Expression
                If Resources(i).failAgeDependent Then
                    A &= outPrinTxt(14)
                ElseIf Resources(i).failTimeDependent Then
                    A &= outPrinTxt(15)
                Else
                    A &= outPrinTxt(16)
                End If
                PrintLineS(fn, A & outPrinTxt(17) & Resources(i).exFailDownTime.Expression & outPrinTxt(14))
            End If
        Next i
        Print(fn, vbCrLf)
    End Sub
    Private Sub PrintAdd(ByVal fn As Integer, ByVal name As String, ByVal T As TaskClass)
        Dim k As TaskClass.taskKind = T.getKind
        Dim display As String
        If k <> TaskClass.taskKind.unrecognized Then
            A = space1 & name & outPrinTxt(18)
            If T.toDoBefore Then
                A = A & outPrinTxt(19)
            Else
                A = A & outPrinTxt(20)
            End If
            A = A & addTaskOption(k, 6)

            ' Only Assign and Plot tasks carry a remark, and only in unencoded output.
            If (k = TaskClass.taskKind.Assign) Or (k = TaskClass.taskKind.Plot) Then
                If (T.remName = "") Then
                    display = ""
                ElseIf Not encoded Then
                    display = " // " & T.remName
                Else : display = ""
                End If
            Else
                display = ""
            End If
            ' Free, Remove and Separate tasks are written by printFrees, PrintUnConMovs and
            ' PrintBatches, so they are excluded here.
            If (k <> TaskClass.taskKind.Free) And (k <> TaskClass.taskKind.Remove) And
                   (k <> TaskClass.taskKind.Separate) And (k <> TaskClass.taskKind.unrecognized) Then
                PrintLineS(fn, A & T.firstLine & addTaskOption(k, 7) & T.secondLine & _
                           addTaskOption(k, 8) & display)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the additional-tasks section. For each delay in index order, its preTasks come first,
    ''' then its postTasks, each filtered to the kinds that PrintAdd prints. The section is skipped
    ''' when both count functions return zero.
    ''' </summary>
    Private Sub PrintMisc(ByVal fn As Integer)
        If (countAdditionalsPre(True) + countAdditionalsPost(True)) = 0 Then Exit Sub
        PrintLineS(fn, DoubleUnderlineText(subHeading(17)))
        Dim Iit As Integer
        Dim lDL As Integer
        For lDL = 0 To Ndelays - 1
            If Not Delays(lDL).preTasks Is Nothing Then
                For Iit = 0 To UBound(Delays(lDL).preTasks)
                    If (Delays(lDL).preTasks(Iit).getKind() <> TaskClass.taskKind.Free) And
                           (Delays(lDL).preTasks(Iit).getKind() <> TaskClass.taskKind.Remove) And
                           (Delays(lDL).preTasks(Iit).getKind() <> TaskClass.taskKind.Separate) And
                           (Delays(lDL).preTasks(Iit).getKind() <> TaskClass.taskKind.unrecognized) Then

                        PrintAdd(fn, Delays(lDL).properName(encoded), Delays(lDL).preTasks(Iit))
                    End If
                Next Iit
            End If
            If Not Delays(lDL).postTasks Is Nothing Then
                For Iit = 0 To UBound(Delays(lDL).postTasks)
                    If (Delays(lDL).postTasks(Iit).getKind() <> TaskClass.taskKind.Free) And
                           (Delays(lDL).postTasks(Iit).getKind() <> TaskClass.taskKind.Remove) And
                           (Delays(lDL).postTasks(Iit).getKind() <> TaskClass.taskKind.Separate) And
                           (Delays(lDL).postTasks(Iit).getKind() <> TaskClass.taskKind.unrecognized) Then
                        PrintAdd(fn, Delays(lDL).properName(encoded), Delays(lDL).postTasks(Iit))
                    End If
                Next Iit
            End If
        Next lDL
        Print(fn, vbCrLf)
    End Sub


    ''' <summary>
    ''' Writes the tabular data section. The first pass counts schedules on entities and resources,
    ''' and attributes that have an expression array, a schedule or time averaging. The second pass
    ''' prints entity schedules, then resource schedules, then attribute data.
    ''' </summary>
    Private Sub PrintTabular(ByVal fn As Integer)
        Dim I, lp As Integer
        Dim sp() As String
        Dim pt As Integer = 0
        For I = 0 To Nentities - 1
            If Not Entities(I).Scedule Is Nothing Then pt += 1
        Next I
        For I = 0 To Nresources - 1
            If Not Resources(I).Scedule Is Nothing Then pt += 1
        Next I
        For I = 0 To Nattributes - 1
            If (Not Attributes(I).Ex Is Nothing) _
                Or (Not Attributes(I).Scedule Is Nothing) _
                      Or Attributes(I).isTimeAveraged Then pt += 1
        Next I
        If pt = 0 Then Exit Sub
        PrintLineS(fn, DoubleUnderlineText(subHeading(18)))

        For I = 0 To Nentities - 1
            ' VB names are case-insensitive, so Scedule and scedule are the same member. printSced
            ' writes the table under the given name and label text.
            If Entities(I).Scedule IsNot Nothing Then _
               Entities(I).scedule.printSced(fn, Entities(I).properName(encoded), outPrinTxt(26))
        Next I

        For I = 0 To Nresources - 1
            If Resources(I).Scedule IsNot Nothing Then _
               Resources(I).scedule.printSced(fn, Resources(I).properName(encoded), outPrinTxt(27))
        Next I

        For I = 0 To Nattributes - 1
            ' A time-function attribute with a schedule is printed as a schedule. Otherwise, only
            ' an attribute with more than one row and an expression array is printed, as text
            ' rows.
            If Attributes(I).isTimeFunction And Attributes(I).scedule IsNot Nothing Then
                Attributes(I).scedule.printSced(fn, Attributes(I).properName(encoded), outPrinTxt(28))
            ElseIf (Attributes(I).maxRowN > 0) And (Not Attributes(I).Ex Is Nothing) Then

                ' fromArray2strings turns the 2-D expression array into one string per output
                ' line, using the row and column index kinds.
                sp = inner2outerAndvv.fromArray2strings(Attributes(I).Ex, Attributes(I).properName(encoded),
                                               Attributes(I).rowIndexKind, Attributes(I).colIndexKind)

                ' The rows are framed by the outPrinTxt(29) line with the attribute name and the
                ' outPrinTxt(30) line, followed by a blank line.
                PrintLineS(fn, outPrinTxt(29) & Attributes(I).properName(encoded))
                For lp = 0 To UBound(sp)
                    PrintLineS(fn, space1 & sp(lp))
                Next lp
                PrintLineS(fn, outPrinTxt(30))
                PrintLine(fn, "")
            End If
        Next I
    End Sub
    ''' <summary>
    ''' Writes each delay's position and width factor, for example " Queue: X=120, Y=45 F=1". A
    ''' width factor below 1 is written as 1, so 0.5 prints F=1 while 2.5 stays 2.5.
    ''' </summary>
    Private Sub PrintLoc(ByVal fn As Integer)
        If Ndelays = 0 Then Exit Sub
        PrintLineS(fn, DoubleUnderlineText(subHeading(19)))
        Dim W As Single
        Dim i As Integer
        For i = 0 To Ndelays - 1
            W = Delays(i).WidthFactor
            If W < 1 Then W = 1
            PrintLineS(fn, space1 & Delays(i).properName(encoded) & ": X=" & CType(Delays(i).getX(), String) & ", Y=" & _
               CType(Delays(i).getY(), String) & " F=" & CType(W, String))
        Next i
        Print(fn, vbCrLf)
    End Sub
    ''' <summary>
    ''' Counts entities that have a first delay. printE2D uses this count to skip its heading when
    ''' there are none.
    ''' </summary>
    Private Function NoOfNO1stD() As Integer
        Dim R As Integer = 0
        Dim I As Integer
        For I = 0 To Nentities - 1
            If Entities(I).firstDelay IsNot Nothing Then R += 1
        Next I
        Return R
    End Function
    ''' <summary>
    ''' Writes one line per entity with a first delay: the entity name, outPrinTxt(31), then that
    ''' delay's name.
    ''' </summary>
    Private Sub printE2D(ByVal fn As Integer)
        Dim i As Integer
        If NoOfNO1stD() = 0 Then Exit Sub
        PrintLineS(fn, subHeading(11))
        For i = 0 To Nentities - 1
            If Entities(i).firstDelay IsNot Nothing Then
                PrintLineS(fn, space1 & Entities(i).properName(encoded) _
                  & outPrinTxt(31) & Entities(i).firstDelay.properName(encoded))
            End If
        Next i
        Print(fn, vbCrLf)
    End Sub
    ''' <summary>
    ''' For each process delay, writes the resources it needs. For example, 1 of R1 and 2 of R2
    ''' gives the delay name, then outPrinTxt(32), then "1", outPrinTxt(33), "R1, 2",
    ''' outPrinTxt(33), "R2".
    ''' </summary>
    Private Sub printR2D(ByVal fn As Integer)
        Dim j, Nproc, Nreso As Integer
        Dim ix As Integer
        Dim DD As DelayClass
        checkProcessesResources(Nproc, Nreso)
        If Nproc = 0 Then Exit Sub
        PrintLineS(fn, subHeading(12))
        Dim line As String
        For j = 0 To Ndelays - 1
            DD = Delays(j)
            If DD.getReason() = DelayCause.process Then
                If DD.NneededResources >= 0 Then line = space1 & DD.properName(encoded) & outPrinTxt(32)
                If DD.NneededResources > 0 Then
                    For ix = 0 To DD.NneededResources - 1
                        line = line & CType(DD.neededResources(ix).Quant, String) _
                        & outPrinTxt(33) & DD.neededResources(ix).Res.properName(encoded) & _
                        ", "
                    Next ix
                    ' Removes the final ", " added after the last resource.
                    line = Mid(line, 1, Len(line) - 2)
                    PrintLineS(fn, line)
                End If
                ' A process delay that needs no resources gets outPrinTxt(74) after its name
                ' instead of a list.
                If DD.NneededResources = 0 Then
                    line = line & outPrinTxt(74)
                    PrintLineS(fn, line)
                End If
            End If
        Next j
        Print(fn, vbCrLf)
    End Sub
    ''' <summary>
    ''' Writes the releases section. First, each resource that a delay needs but does not release
    ''' there, as "resource outPrinTxt(34) delay". Then every Free task, using outPrinTxt2 row 1 for
    ''' pre-tasks and row 2 for post-tasks, with secondLine written before firstLine.
    ''' </summary>
    Private Sub printFrees(ByVal fn As Integer)

        If (NoOfNoFreers() = 0) And (NoOfReleasers() = 0) Then Exit Sub
        PrintLineS(fn, subHeading(13))
        Dim Iit As Integer
        Dim lDL As Integer
        For lDL = 0 To Ndelays - 1
            If Not Delays(lDL).neededResources Is Nothing Then
                For Iit = 0 To UBound(Delays(lDL).neededResources)
                    If Not Delays(lDL).neededResources(Iit).released Then
                        PrintLineS(fn, space1 & Delays(lDL).neededResources(Iit).Res.properName(encoded) & outPrinTxt(34) & Delays(lDL).properName(encoded))
                    End If
                Next Iit
            End If
        Next lDL
        For lDL = 0 To Ndelays - 1
            If Not Delays(lDL).preTasks Is Nothing Then
                For Iit = 0 To UBound(Delays(lDL).preTasks)
                    If Delays(lDL).preTasks(Iit).getKind() = TaskClass.taskKind.Free Then
                        PrintLineS(fn, space1 & outPrinTxt2(1, 0) & Delays(lDL).properName(encoded) _
                            & space1 & Delays(lDL).preTasks(Iit).secondLine _
                             & outPrinTxt2(1, 1) & Delays(lDL).preTasks(Iit).firstLine)
                    End If
                Next Iit
            End If
            If Not Delays(lDL).postTasks Is Nothing Then
                For Iit = 0 To UBound(Delays(lDL).postTasks)
                    If Delays(lDL).postTasks(Iit).getKind() = TaskClass.taskKind.Free Then
                        PrintLineS(fn, space1 & outPrinTxt2(2, 0) & Delays(lDL).properName(encoded) _
                              & space1 & Delays(lDL).postTasks(Iit).secondLine _
                             & outPrinTxt2(2, 1) & Delays(lDL).postTasks(Iit).firstLine)
                    End If
                Next Iit
            End If
        Next lDL
        Print(fn, vbCrLf)
    End Sub
    ''' <summary>
    ''' Writes one line per connection, naming its from-node and to-node between the outPrinTxt2 row
    ''' 3 fragments.
    ''' </summary>
    Private Sub PrintMovs(ByVal fn As Integer)
        If Nconnections = 0 Then Exit Sub
        PrintLineS(fn, subHeading(5))
        Dim I As Integer
        Dim Di As DelayClass
        Dim Dj As DelayClass
        For I = 0 To Nconnections - 1
            Di = Connections(I).getFromNode()
            Dj = Connections(I).getToNode()
            PrintLineS(fn, outPrinTxt2(3, 0) & Di.properName(encoded) & outPrinTxt2(3, 1) & Dj.properName(encoded))
        Next I
        Print(fn, vbCrLf)
    End Sub
    ''' <summary>
    ''' Writes queue-selection rules for delays whose rule passes isRuleFaulty. That call also fills
    ''' dispars with the per-entry parameters. The rule kind chooses the layout, and each rule ends
    ''' with a blank line.
    ''' </summary>
    Private Sub PrintQrules(ByVal fn As Integer)
        If numberOfEntryRules() = 0 Then Exit Sub
        PrintLineS(fn, subHeading(6))
        Dim RKQ As String
        Dim k As Integer
        Dim ixs() As Integer
        Dim rKind As RuleClass.Rulekind
        Dim remarkSuffix As String
        Dim dispars() As String
        Dim I As Integer
        Dim msg As String
        Dim attribName As String
        For I = 0 To Ndelays - 1
            If Delays(I).queueSelection IsNot Nothing AndAlso Not isRuleFaulty(Delays(I).queueSelection, -1, dispars, msg, Delays(I)) Then

                RKQ = space1 & Delays(I).properName(encoded) & ":" & Delays(I).queueSelection.description
                rKind = Delays(I).queueSelection.getRuleKind(attribName)
                If rKind = RuleClass.Rulekind.inFunction Then RKQ = RKQ & outPrinTxt(35)
                PrintLineS(fn, RKQ)
                Select Case rKind
                    Case RuleClass.Rulekind.inFunction
                        ' isIfOK splits the expression into conditions (dispars) and 1-based entry
                        ' numbers (ixs). The rule is printed only when there is exactly one index
                        ' per queue entry. For example, with 3 entries and ixs = (2, 1, 3), entry
                        ' 2 gets outPrinTxt(36) with its condition, entry 1 gets outPrinTxt(37)
                        ' with its condition, and entry 3 gets outPrinTxt(38) with no condition
                        ' plus the optional remark.
                        If isIfOK(Delays(I).queueSelection.exRuleText.Expression, dispars, ixs, msg) _
                        AndAlso UBound(ixs) = Delays(I).queueEntries - 1 Then
                            For k = 0 To UBound(ixs)
                                If k = 0 Then
                                    PrintLineS(fn, space1 & space1 _
                                        & Delays(I).queueEntryDelays(ixs(k) - 1).properName(encoded) _
                                        & outPrinTxt(36) & dispars(k))
                                ElseIf k < UBound(ixs) Then
                                    PrintLineS(fn, space1 & space1 _
                                      & Delays(I).queueEntryDelays(ixs(k) - 1).properName(encoded) _
                                      & outPrinTxt(37) & dispars(k))
                                Else
                                    If (Delays(I).queueSelection.remName = "") Then
                                        remarkSuffix = ""
                                    ElseIf Not encoded Then
                                        remarkSuffix = " // " & Delays(I).queueSelection.remName
                                    Else : remarkSuffix = ""
                                    End If
                                    PrintLineS(fn, space1 & space1 _
                                       & Delays(I).queueEntryDelays(ixs(k) - 1).properName(encoded) _
                                       & outPrinTxt(38) & remarkSuffix)
                                    PrintLine(fn, "")
                                End If
                            Next k
                        End If
                    ' For inOrder rules, dispars holds 1-based entry delay numbers as text. They
                    ' are printed as a numbered list: "1. name", "2. name", and so on.
                    Case RuleClass.Rulekind.inOrder
                        For k = 0 To UBound(dispars)
                            PrintLineS(fn, space1 & space1 & CType(k + 1, String) & ". " & Delays(I).queueEntryDelays(CInt(dispars(k)) - 1).properName(encoded))
                        Next k
                    ' For inRandom rules, dispars(k) is the value for entry delay k, in entry
                    ' order.
                    Case RuleClass.Rulekind.inRandom
                        For k = 0 To UBound(dispars)
                            PrintLineS(fn, space1 & space1 & Delays(I).queueEntryDelays(k).properName(encoded) _
                              & outPrinTxt(39) & dispars(k))
                        Next k
                End Select
                PrintLine(fn, "")
            End If
        Next I
    End Sub
    ''' <summary>
    ''' Writes exit rules under heading 7. The heading appears if there are exit rules or exit
    ''' conditions, because exitConditions, called right after this, writes no heading of its own.
    ''' </summary>
    Private Sub PrintDrules(ByVal fn As Integer)
        If numberOfExitRules(True) = 0 And numberOfExitConditions() = 0 Then Exit Sub
        PrintLineS(fn, subHeading(7))
        Dim k As Integer
        Dim ixs() As Integer
        Dim mc As Boolean
        Dim rKind As RuleClass.Rulekind
        Dim msg As String
        Dim I As Integer
        Dim dispars() As String
        Dim attribName As String
        Dim remarkSuffix As String
        Dim j, il As Integer
        Dim RKD As String
        Dim row() As String
        For I = 0 To Ndelays - 1
            If Delays(I).delaySelection IsNot Nothing AndAlso Not isRuleFaulty(Delays(I).delaySelection, -1, dispars, msg, Delays(I)) Then
                RKD = space1 & Delays(I).properName(encoded) & ":" & Delays(I).delaySelection.description
                rKind = Delays(I).delaySelection.getRuleKind(attribName)
                ' outFunction rules get outPrinTxt(40). outSequence rules marked single-sequence
                ' get outPrinTxt(41). The sequence details themselves are written by PrintSeqs.
                If rKind = RuleClass.Rulekind.outFunction Then
                    RKD = RKD & outPrinTxt(40)
                ElseIf rKind = RuleClass.Rulekind.outSequence And Delays(I).delaySelection.isSingleSequence Then
                    RKD = RKD & outPrinTxt(41)
                End If
                PrintLineS(fn, RKD)
                Select Case rKind
                    ' For outEntity rules, dispars has one entry per entity index il. A single
                    ' number other than "0" is a 1-based exit. A comma list such as "2,3" is
                    ' written as exit 2, outPrinTxt(43), exit 3, and any "0" item is skipped.
                    Case RuleClass.Rulekind.outEntity
                        mc = False
                        For il = 0 To UBound(dispars)
                            If (InStr(dispars(il), ",") = 0) _
                         And Not VB.Trim(dispars(il)) = "0" Then
                                PrintLineS(fn, space1 & space1 & Entities(il).properName(encoded) & outPrinTxt(42) & Delays(I).delaySelection.ownerDelay.delayExitDelays(CInt(dispars(il)) - 1).properName(encoded))
                            Else
                                brakeToSubs(dispars(il), ",", row)
                                A = space1 & space1 & Entities(il).properName(encoded) & outPrinTxt(42)
                                For j = 0 To UBound(row)
                                    mc = True
                                    If j = UBound(row) Then
                                        If VB.Trim(row(j)) <> "0" Then PrintLineS(fn, A & Delays(I).delayExitDelays(CInt(row(j)) - 1).properName(encoded))
                                    ElseIf VB.Trim(row(j)) <> "0" Then
                                        A = A & Delays(I).delayExitDelays(CInt(row(j)) - 1).properName(encoded) & outPrinTxt(43)
                                    End If
                                Next j
                            End If
                        Next il

                        ' The footnote outPrinTxt(44) follows a rule only when some entity's entry
                        ' took the Else branch above: one with commas, or a lone "0".
                        If mc Then
                            PrintLineS(fn, outPrinTxt(44))
                            PrintLine(fn, "")
                        Else
                            PrintLine(fn, "")
                        End If
                    ' Same layout as the queue inFunction case, but the count must match allExits,
                    ' and the names come from delayExitDelays.
                    Case RuleClass.Rulekind.outFunction
                        If isIfOK(Delays(I).delaySelection.exRuleText.Expression, dispars, ixs, msg) _
                           AndAlso UBound(ixs) = Delays(I).allExits - 1 Then
                            For k = 0 To UBound(ixs)
                                If k = 0 Then
                                    PrintLineS(fn, space1 & space1 & Delays(I).delayExitDelays(ixs(k) - 1).properName(encoded) _
                                        & outPrinTxt(36) & dispars(k))
                                ElseIf k < UBound(ixs) Then
                                    PrintLineS(fn, space1 & space1 & Delays(I).delayExitDelays(ixs(k) - 1).properName(encoded) _
                                      & outPrinTxt(37) & dispars(k))
                                Else
                                    If (Delays(I).delaySelection.remName = "") Then
                                        remarkSuffix = ""
                                    ElseIf Not encoded Then
                                        remarkSuffix = " // " & Delays(I).delaySelection.remName
                                    Else
                                        remarkSuffix = ""
                                    End If

                                    PrintLineS(fn, space1 & space1 & Delays(I).delayExitDelays(ixs(k) - 1).properName(encoded) & outPrinTxt(38) & remarkSuffix)
                                    PrintLine(fn, "")
                                End If
                            Next k
                        End If
                    ' For outRandom rules, dispars(k) is printed beside exit k, and the rule ends
                    ' with a blank line.
                    Case RuleClass.Rulekind.outRandom
                        For k = 0 To UBound(dispars)
                            PrintLineS(fn, space1 & space1 & Delays(I).delayExitDelays(k).properName(encoded) & outPrinTxt(39) & dispars(k))
                        Next k
                        PrintLine(fn, "")
                    ' Other kinds, including outSequence, get only a separating blank line here.
                    Case Else
                        PrintLine(fn, "")
                End Select
            End If
        Next I
    End Sub
    ''' <summary>
    ''' Writes the exit condition of each delay that has one, with a blank line after each. Batch
    ''' conditions show the size expression and outPrinTxt(46) or outPrinTxt(47) for temporary or
    ''' not. Condition kinds show the expression and optional remark. Synchronizing kinds prefix the
    ''' expression with outPrinTxt(48).
    ''' </summary>
    Private Sub exitConditions(ByVal fn As Integer)
        Dim t, remarkSuffix As String
        Dim detailKind As ExitDetail.exitDetailKinds
        For j As Integer = 0 To Ndelays - 1
            If Delays(j).exitCondition IsNot Nothing Then
                t = space1 & Delays(j).properName(encoded) & outPrinTxt(45)
                detailKind = Delays(j).exitCondition.exitDetailKind
                Select Case detailKind
                    Case ExitDetail.exitDetailKinds.batch
                        Dim temp As String
                        If Delays(j).exitCondition.isTemporary Then
                            temp = outPrinTxt(46)
                        Else : temp = outPrinTxt(47)
                        End If
                        PrintLineS(fn, t & outPrinTxt2(4, 0) & Delays(j).exitCondition.exText.Expression & _
                          outPrinTxt2(4, 1) & temp & outPrinTxt2(4, 2))


                        ' The attribute-source line is omitted for batchAttribute.Last.
                        If Delays(j).exitCondition.attrComesFrom <> ExitDetail.batchAttribute.Last Then
                            PrintLineS(fn, space1 & space1 & preBatchAttrib & BatchAttrString(Delays(j).exitCondition.attrComesFrom))
                        End If

                        ' When isSameAttr is set, a line names the attribute between the
                        ' outPrinTxt2 row 5 fragments. Synchronizing conditions use the same line.
                        If Delays(j).exitCondition.isSameAttr Then
                            PrintLineS(fn, outPrinTxt2(5, 0) & Delays(j).exitCondition.batchAttrName & outPrinTxt2(5, 1))
                        End If
                    Case ExitDetail.exitDetailKinds.condition
                        If Delays(j).exitCondition.remName = "" Then
                            remarkSuffix = ""
                        ElseIf Not encoded Then
                            remarkSuffix = " // " & Delays(j).exitCondition.remName
                        Else
                            remarkSuffix = ""
                        End If
                        PrintLineS(fn, t & Delays(j).exitCondition.exText.Expression & remarkSuffix)
                    Case ExitDetail.exitDetailKinds.synchronizing
                        PrintLineS(fn, t & outPrinTxt(48) & Delays(j).exitCondition.exText.Expression)
                        If Delays(j).exitCondition.isSameAttr Then
                            PrintLineS(fn, outPrinTxt2(5, 0) & Delays(j).exitCondition.batchAttrName & outPrinTxt2(5, 1))
                        End If
                End Select
                PrintLine(fn, "")
            End If
        Next j
    End Sub
    ''' <summary>
    ''' Joins 1-based delay numbers from sp into names from De, separated by separator. A comma
    ''' group becomes a bracketed list joined by outPrinTxt(43), and containsOr is set. For example,
    ''' ("1", "2,3") with ", " gives "D1, (D2 outPrinTxt(43) D3)".
    ''' </summary>
    Public Function delaySequence(ByVal sp() As String, ByVal De() As DelayClass, _
   ByVal separator As String, ByRef containsOr As Boolean) As String
        Dim val As String = ""
        Dim i As Integer
        Dim subString As String
        Dim string1() As String
        Dim b As Boolean
        containsOr = False
        For i = 0 To UBound(sp)
            If InStr(sp(i), ",") = 0 Then
                val = val & De(CInt(sp(i)) - 1).properName(encoded) & separator
            Else
                brakeToSubs(sp(i), ",", string1)
                containsOr = True
                val = val & "("
                ' Items split at commas contain no commas themselves, so the recursion goes one
                ' level deep. Its containsOr result in b is not used.
                subString = delaySequence(string1, De, outPrinTxt(43), b)
                val = val & subString & ")" & separator
            End If
        Next i
        ' Removes the separator added after the last item.
        val = Mid(val, 1, Len(val) - Len(separator))
        Return val
    End Function
    ''' <summary>
    ''' For each delay whose exit rule is outSequence, writes each entity's sequence. isRuleFaulty
    ''' with entity index j fills v with that entity's items, which delaySequence turns into names.
    ''' </summary>
    Private Sub PrintSeqs(ByVal fn As Integer)
        If Not countSequences() = 0 Then
            Dim i, j, I1 As Integer
            Dim rs As String
            Dim v() As String
            Dim attribName As String
            Dim Psequence As String
            Dim rKind As RuleClass.Rulekind
            Dim mc, conOr As Boolean
            PrintLineS(fn, subHeading(9))
            For i = 0 To Ndelays - 1
                If Delays(i).delaySelection IsNot Nothing Then
                    rKind = Delays(i).delaySelection.getRuleKind(attribName)
                    If rKind = RuleClass.Rulekind.outSequence Then
                        mc = False
                        For j = 0 To Nentities - 1
                            Psequence = space1 & space1 & Entities(j).properName(encoded) & ": "
                            isRuleFaulty(Delays(i).delaySelection, _
                                      j, v, rs, Delays(i))
                            Psequence = Psequence & delaySequence(v, _
                                    Delays(i).delayExitDelays, ", ", conOr)
                            mc = mc Or conOr
                            ' v is reused here and now holds the line pieces, cut at 58
                            ' characters. Each piece except the last gets " _", and PrintLineS may
                            ' still wrap further.
                            brakeToLines(Psequence, 58, v)
                            For I1 = 0 To UBound(v)
                                If I1 = UBound(v) Then
                                    PrintLineS(fn, v(I1))
                                Else
                                    PrintLineS(fn, v(I1) & " _")
                                End If
                            Next I1
                        Next j
                        ' The outPrinTxt(49) footnote is written once per delay, if any entity's
                        ' sequence had a bracketed group.
                        If mc Then PrintLineS(fn, outPrinTxt(49))
                    End If
                End If
            Next i
            Print(fn, vbCrLf)
        End If
    End Sub
    ''' <summary>
    ''' Lists Separate tasks. Pre-tasks use outPrinTxt(50) and (56), post-tasks use outPrinTxt(51)
    ''' and (57). The first pass only decides whether the heading appears.
    ''' </summary>
    Private Sub PrintBatches(ByVal fn As Integer)

        Dim pt As Integer = 0
        Dim lLD, I As Integer
        For lLD = 0 To Ndelays - 1
            If Not Delays(lLD).preTasks Is Nothing Then
                For I = 0 To UBound(Delays(lLD).preTasks)
                    If Delays(lLD).preTasks(I).getKind() = TaskClass.taskKind.Separate Then pt += 1
                Next I
            End If
            If Not Delays(lLD).postTasks Is Nothing Then
                For I = 0 To UBound(Delays(lLD).postTasks)
                    If Delays(lLD).postTasks(I).getKind() = TaskClass.taskKind.Separate Then pt += 1
                Next I
            End If
        Next lLD
        If pt = 0 Then Exit Sub
        PrintLineS(fn, subHeading(8))

        For lLD = 0 To Ndelays - 1
            If Not Delays(lLD).preTasks Is Nothing Then
                For I = 0 To UBound(Delays(lLD).preTasks)
                    If Delays(lLD).preTasks(I).getKind() = TaskClass.taskKind.Separate Then
                        PrintLineS(fn, space1 & Delays(lLD).properName(encoded) & outPrinTxt(50) & outPrinTxt(56))
                    End If
                Next I
            End If
            If Not Delays(lLD).postTasks Is Nothing Then
                For I = 0 To UBound(Delays(lLD).postTasks)
                    If Delays(lLD).postTasks(I).getKind() = TaskClass.taskKind.Separate Then
                        PrintLineS(fn, space1 & Delays(lLD).properName(encoded) & outPrinTxt(51) & outPrinTxt(57))
                    End If
                Next I
            End If
        Next lLD
        Print(fn, vbCrLf)
    End Sub
    ''' <summary>
    ''' Builds a removal line from outPrinTxt2 row 6, or row 11 for byCondition, placed around
    ''' prePost, firstLine and secondLine. First adds outPrinTxt(52), Last adds (53), and byGivenArg
    ''' adds "(", thirdLine and (54). Every kind except byCondition then ends with outPrinTxt(55).
    ''' </summary>
    Private Sub printReplacing(ByVal fn As Integer, ByVal T As TaskClass, _
   ByVal D As DelayClass, ByVal prePost As String)
        Dim [iS] As Integer
        [iS] = 6
        If T.extrme = TaskClass.extremeKind.byCondition Then [iS] = 11
        A = space1 & D.properName(encoded) & outPrinTxt2([iS], 0) & prePost & outPrinTxt2([iS], 1) _
          & T.firstLine & outPrinTxt2([iS], 2) & T.secondLine & outPrinTxt2([iS], 3)
        Select Case T.extrme
            Case TaskClass.extremeKind.First
                A = A & outPrinTxt(52)
            Case TaskClass.extremeKind.Last
                A = A & outPrinTxt(53)
            Case TaskClass.extremeKind.byGivenArg
                A = A & "(" & T.thirdLine & outPrinTxt(54)
            ' For byCondition, the condition text in thirdLine ends the line, and outPrinTxt(55)
            ' is not added.
            Case TaskClass.extremeKind.byCondition
                PrintLineS(fn, A & T.thirdLine)
                Exit Sub
        End Select
        PrintLineS(fn, A & outPrinTxt(55))
    End Sub
    ''' <summary>
    ''' Lists Remove tasks through printReplacing, passing outPrinTxt(56) for pre-tasks and (57) for
    ''' post-tasks. The counting pass skips the heading when there are none.
    ''' </summary>
    Private Sub PrintUnConMovs(ByVal fn As Integer)

        Dim pt As Integer = 0
        Dim lD, I As Integer
        For lD = 0 To Ndelays - 1
            If Not Delays(lD).preTasks Is Nothing Then
                For I = 0 To UBound(Delays(lD).preTasks)
                    If Delays(lD).preTasks(I).getKind() = TaskClass.taskKind.Remove Then pt += 1
                Next I
            End If
            If Not Delays(lD).postTasks Is Nothing Then
                For I = 0 To UBound(Delays(lD).postTasks)
                    If Delays(lD).postTasks(I).getKind() = TaskClass.taskKind.Remove Then pt += 1
                Next I
            End If
        Next lD
        If pt = 0 Then Exit Sub
        PrintLineS(fn, subHeading(10))

        For lD = 0 To Ndelays - 1
            If Not Delays(lD).preTasks Is Nothing Then
                For I = 0 To UBound(Delays(lD).preTasks)
                    If Delays(lD).preTasks(I).getKind() = TaskClass.taskKind.Remove Then
                        printReplacing(fn, Delays(lD).preTasks(I), Delays(lD), outPrinTxt(56))
                    End If
                Next I
            End If
            If Not Delays(lD).postTasks Is Nothing Then
                For I = 0 To UBound(Delays(lD).postTasks)
                    If Delays(lD).postTasks(I).getKind() = TaskClass.taskKind.Remove Then
                        printReplacing(fn, Delays(lD).postTasks(I), Delays(lD), outPrinTxt(57))
                    End If
                Next I
            End If
        Next lD
        Print(fn, vbCrLf)
    End Sub
    Private Sub PrintEs(ByVal fn As Integer)
        If Nentities = 0 Then Exit Sub
        PrintLineS(fn, subHeading(0))
        Dim j As Integer
        Dim remarkSuffix As String
        ' The loop is 1-based but indexes j - 1, so every entity from 0 to Nentities - 1 is
        ' listed.
        For j = 1 To Nentities
            If Entities(j - 1).remName = "" Then
                remarkSuffix = ""
            ElseIf Not encoded Then
                remarkSuffix = " // " & Entities(j - 1).remName
            Else : remarkSuffix = ""
            End If
            PrintLineS(fn, space1 & Entities(j - 1).properName(encoded) & remarkSuffix)
        Next j
        Print(fn, vbCrLf)

    End Sub
    Private Sub PrintDs(ByVal fn As Integer)
        If Ndelays = 0 Then Exit Sub
        PrintLineS(fn, subHeading(1))
        Dim j As Integer
        Dim remarkSuffix As String
        For j = 1 To Ndelays
            If Delays(j - 1).remName = "" Then
                remarkSuffix = ""
            ElseIf Not encoded Then
                remarkSuffix = " // " & Delays(j - 1).remName
            Else
                remarkSuffix = ""
            End If
            ' The reason text is added only when getReason() indexes within reasonString.
            ' Otherwise the delay name and remark are written alone.
            If Delays(j - 1).getReason() <= UBound(reasonString) Then
                PrintLineS(fn, space1 & Delays(j - 1).properName(encoded) & outPrinTxt(58) & reasonString(Delays(j - 1).getReason()) & remarkSuffix)
            Else
                PrintLineS(fn, space1 & Delays(j - 1).properName(encoded) & remarkSuffix)
            End If
        Next j
        Print(fn, vbCrLf)

    End Sub
    Private Sub PrintRs(ByVal fn As Integer)
        If Nresources <= 1 Then Exit Sub
        PrintLineS(fn, subHeading(2))
        Dim j As Integer
        Dim remarkSuffix As String
        ' Starting at 2 with index j - 1 lists resources 1 to Nresources - 1, so resource 0 is
        ' skipped, as in PrintRdata.
        For j = 2 To Nresources
            If Resources(j - 1).remName = "" Then
                remarkSuffix = ""
            ElseIf Not encoded Then
                remarkSuffix = " // " & Resources(j - 1).remName
            Else
                remarkSuffix = ""
            End If
            PrintLineS(fn, space1 & Resources(j - 1).properName(encoded) & remarkSuffix)
        Next j
        Print(fn, vbCrLf)
    End Sub
    ''' <summary>
    ''' Lists only true attributes, those with varNotAttrib False. Variables share the Attributes
    ''' array and are written by printVs.
    ''' </summary>
    Private Sub PrintAs(ByVal fn As Integer)
        If countAttribs() = 0 Then Exit Sub
        PrintLineS(fn, subHeading(3))
        Dim j As Integer
        Dim remarkSuffix As String
        For j = 0 To Nattributes - 1
            If Attributes(j).remName = "" Then
                remarkSuffix = ""
            ElseIf Not encoded Then
                remarkSuffix = " // " & Attributes(j).remName
            Else
                remarkSuffix = ""
            End If
            If Not Attributes(j).varNotAttrib Then PrintLineS(fn, space1 & Attributes(j).properName(encoded) & remarkSuffix)
        Next j
        Print(fn, vbCrLf)
    End Sub


    ''' <summary>
    ''' Lists variables. A time function gets the referDown texts. A time-averaged variable gets
    ''' outPrinTxt(68). A variable without an expression array gets its name alone. A scalar gets "
    ''' = " and its expression. Arrays get their dimensions.
    ''' </summary>
    Private Sub printVs(ByVal fn As Integer)
        If countVars() = 0 Then Exit Sub 'variables
        PrintLineS(fn, subHeading(4))
        Dim i As Integer
        Dim remarkSuffix As String
        For i = 0 To Nattributes - 1
            If Attributes(i).varNotAttrib Then
                If Attributes(i).remName = "" Then
                    remarkSuffix = ""
                ElseIf Not encoded Then
                    remarkSuffix = " // " & Attributes(i).remName
                Else : remarkSuffix = ""
                End If
                A = space1 & Attributes(i).properName(encoded)
                If Attributes(i).isTimeFunction Then
                    PrintLineS(fn, A & space1 & referDown(0) & referDown(1) & remarkSuffix)
                ElseIf Attributes(i).isTimeAveraged Then
                    PrintLineS(fn, A & outPrinTxt(68) & remarkSuffix)
                ElseIf Attributes(i).Ex Is Nothing Then
                    PrintLineS(fn, A)
                Else
                    ' For arrays, a numeric row index writes the row count. For example, maxRowN 2
                    ' and maxColN 3 give "(3,4)", and maxRowN 4 with maxColN 0 gives "(5) ". Other
                    ' index kinds use their outPrinTxt fragment.
                    If (Attributes(i).maxColN = 0) And (Attributes(i).maxRowN = 0) Then
                        PrintLineS(fn, A & " = " & Attributes(i).Ex(0, 0).Expression & remarkSuffix)
                    Else
                        Select Case Attributes(i).rowIndexKind
                            Case AttribClass.indexKind.delay : A = A & outPrinTxt(59)
                            Case AttribClass.indexKind.entity : A = A & outPrinTxt(60)
                            Case AttribClass.indexKind.jobstep : A = A & outPrinTxt(61)
                            Case AttribClass.indexKind.numeric : A = A & "(" & CType(1 + Attributes(i).maxRowN, String)
                            Case AttribClass.indexKind.resource : A = A & outPrinTxt(62)
                        End Select
                        If Attributes(i).maxColN = 0 Then
                            A = A & ") "
                        Else
                            Select Case Attributes(i).colIndexKind
                                Case AttribClass.indexKind.delay : A = A & outPrinTxt(63)
                                Case AttribClass.indexKind.entity : A = A & outPrinTxt(64)
                                Case AttribClass.indexKind.jobstep : A = A & outPrinTxt(65)
                                Case AttribClass.indexKind.numeric : A = A & "," & CType(1 + Attributes(i).maxColN, String) & ")"
                                Case AttribClass.indexKind.resource : A = A & outPrinTxt(66)
                            End Select
                        End If
                        ' referDown(1) follows, since PrintTabular writes the array contents
                        ' later.
                        PrintLineS(fn, A & referDown(1) & remarkSuffix)
                    End If
                End If
            End If
        Next i
        Print(fn, vbCrLf)
    End Sub

End Module
