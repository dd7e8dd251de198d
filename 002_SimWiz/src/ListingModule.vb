''' <summary>
''' Renders a DelayClass's pre-tasks and post-tasks as one-line text entries in a ListingFrm list
''' box, and parses such lines back into TaskClass objects. listadditionals builds the line array S
''' and calls listAdds once per task list, so the running index N carries across both blocks. It
''' records the header positions in the form's Stoppers and shows the form, while listState decides
''' whether an existing form is reused. Each line is built from the addTaskOption markers of its
''' task kind's row (column 9 as prefix, columns 10 and 11 as separators), and recontructT searches
''' for those same markers, so the two must stay in step. applyNewTasks replaces the delay's tasks
''' with whatever the list box now holds.
''' </summary>
Module ListingModule
    Public listState As listStates = listStates.notDefined
    ''' <summary>
    ''' Listing lines rebuilt on each listadditionals call; the ReDim without Preserve discards the
    ''' previous listing.
    ''' </summary>
    Private S() As String
    Enum listStates
        notDefined
        lingering
        applied
        closed
        inEdit
        midDelete
    End Enum
    Public Sub listadditionals(ByVal D As DelayClass)
        Const FirstPreIndex As Integer = 0
        Dim u As Integer
        Dim i As Integer
        Dim stop_in() As Integer
        i = 0
        ' When both task lists are Nothing, nothing is listed and no form is shown or changed.
        If D.PreTasks IsNot Nothing _
                Or D.PostTasks IsNot Nothing Then

            OwnerD = D
            If D.PreTasks IsNot Nothing Then
                ' The pre-task header always sits at index 0.
                ReDim stop_in(i)
                stop_in(i) = FirstPreIndex
                ReDim S(i)
                S(i) = "** TASKS BEFORE ENTRY: **"
                listAdds(True, i, D, S)
            End If
            If D.PostTasks IsNot Nothing Then
                ' With no pre block, the post header takes index 0; otherwise it goes right after
                ' the last pre line, e.g. two listed pre-tasks fill S(0..2), so i becomes 3 and
                ' stop_in is {0, 3}.
                If stop_in Is Nothing Then
                    ReDim stop_in(i)
                    stop_in(i) = FirstPreIndex
                    ReDim S(i)
                Else
                    i = i + 1
                    ReDim Preserve stop_in(1)
                    stop_in(1) = i
                    ReDim Preserve S(i)
                End If
                S(i) = "** TASKS AFTER EXIT: **"
                listAdds(False, i, D, S)
            End If

            ' An existing form is reused only in the lingering, applied or inEdit states;
            ' notDefined, closed and midDelete get a new ListingFrm.
            If (listState <> listStates.lingering And listState <> listStates.applied And listState <> listStates.inEdit) Then
                Flist = New ListingFrm
                listState = listStates.lingering
            End If
            Flist.Text = "Tasks of " & D.getName
            Flist.ListBox1.Items.Clear()
            Flist.ownerDelay = D
            For u = 0 To UBound(S)
                Flist.ListBox1.Items.Add(S(u))
            Next
            Flist.Stoppers = stop_in
            Flist.Location = location4corner(Flist.Size, FourCorners.SE)

            listState = listStates.lingering
            Flist.Show()
        End If
    End Sub
    Public indexInOwnerD As Integer
    Public isPreInOwnerD As Boolean
    Private OwnerD As DelayClass
    ''' <summary>
    ''' N is ByRef: on entry it is the index of the last filled slot and on return it is the last
    ''' slot written. Each recognized task is appended at N+1, and unrecognized tasks take no slot,
    ''' so a block can hold fewer lines than tasks.
    ''' </summary>
    Public Sub listAdds(ByVal before As Boolean, _
                        ByRef N As Integer, _
                        ByVal D As DelayClass, _
                        ByRef S() As String)
        Dim todo As TaskClass
        Dim runon() As TaskClass
        Dim j As Integer
        If before Then
            runon = D.PreTasks
        Else
            runon = D.PostTasks
        End If
        If runon Is Nothing Then
            Exit Sub
        End If
        Dim ThisType As TaskClass.taskKind
        Dim extremestr As String
        Dim remarkSuffix As String
        For j = 0 To UBound(runon)
            todo = runon(j)
            ThisType = todo.getKind
            If ThisType <> TaskClass.taskKind.unrecognized Then
                N = N + 1
                ReDim Preserve S(N)
                If ThisType = TaskClass.taskKind.Remove Then
                    Select Case todo.extrme
                        Case TaskClass.extremeKind.First
                            extremestr = "1st"
                        Case TaskClass.extremeKind.Last
                            extremestr = "last"
                        Case TaskClass.extremeKind.byGivenArg
                            extremestr = "(" & todo.thirdLine & ")th"
                        Case TaskClass.extremeKind.byCondition
                            extremestr = "satisfying " & todo.thirdLine
                    End Select
                    ' A byCondition Remove takes its markers from row 8 instead of the Remove row,
                    ' giving prefix, "satisfying <condition>", then the first and second lines.
                    If todo.extrme = TaskClass.extremeKind.byCondition Then
                        S(N) = addTaskOption(8, 9) _
                             & extremestr _
                             & addTaskOption(8, 10) _
                             & todo.firstLine _
                             & addTaskOption(8, 11) _
                             & todo.secondLine
                    Else
                        ' For a byGivenArg Remove, the argument appears as "(arg)th" right after
                        ' the prefix; the last branch of recontructT cuts it back out between
                        ' prefix & "(" and ")th" & column 10.
                        S(N) = addTaskOption(ThisType, 9) _
                             & extremestr _
                             & addTaskOption(ThisType, 10) _
                             & todo.firstLine _
                             & addTaskOption(ThisType, 11) _
                             & todo.secondLine
                    End If
                ElseIf ThisType = TaskClass.taskKind.Free Then
                    ' Free writes secondLine before firstLine; recontructT passes its two pieces
                    ' to the constructor in swapped order to undo this.
                    S(N) = addTaskOption(ThisType, 9) _
                         & todo.secondLine _
                         & addTaskOption(ThisType, 10) _
                         & todo.firstLine
                ElseIf ThisType = TaskClass.taskKind.Assign _
                        Or ThisType = TaskClass.taskKind.Plot Then
                    ' The remark is appended after " // ", which recontructT later splits off at
                    ' the first "//".
                    If Trim(todo.remName) = "" Then
                        remarkSuffix = ""                   'in this case, the presence of " //" will not be conducive
                    Else
                        remarkSuffix = " // " & Trim(todo.remName)
                    End If
                    S(N) = addTaskOption(ThisType, 9) _
                         & todo.firstLine _
                         & addTaskOption(ThisType, 10) _
                         & todo.secondLine _
                         & remarkSuffix
                Else
                    ' A space goes before secondLine only when it is non-empty, so an empty
                    ' secondLine adds no trailing blank.
                    If todo.secondLine = "" Then
                        S(N) = addTaskOption(ThisType, 9) _
                             & todo.firstLine _
                             & addTaskOption(ThisType, 10) _
                             & todo.secondLine
                    Else
                        S(N) = addTaskOption(ThisType, 9) _
                             & todo.firstLine _
                             & addTaskOption(ThisType, 10) _
                             & " " _
                             & todo.secondLine
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds a task from one listing line. It returns Nothing when no kind matches or a
    ''' Record/Count name fails validation. cached2 and cached3 become the first and second lines,
    ''' and cached1 becomes the third argument.
    ''' </summary>
    Function recontructT(ByVal S As String, _
                               ByVal isBefore As Boolean) As TaskClass
        Dim whichone As Integer = -1
        Dim j As Integer
        Dim k As Integer
        Dim m As Integer
        Dim pos As Integer
        Dim cached1 As String = ""
        Dim cached2 As String
        Dim cached3 As String
        Dim remarks As String
        Dim errMsg As String
        Dim I As Integer = 1
        Dim howextreme As TaskClass.extremeKind = TaskClass.extremeKind.none
        ' UBound without a dimension gives the first dimension's bound, so j walks the rows, and
        ' the matched row index is used directly as the taskKind value.
        For j = 0 To UBound(addTaskOption)
            k = InStr(S, "=")
            m = InStr(S, "==")
            ' The "=" test does not depend on j, so any line with a single "=" before any "==" is
            ' read as Assign whatever its prefix, ahead of every prefix match.
            If k > 0 And (m = 0 Or k < m) Then
                whichone = TaskClass.taskKind.Assign
                Exit For
            ElseIf InStr(S, addTaskOption(j, 9)) = 1 And addTaskOption(j, 9) <> "" Then
                whichone = j
                Exit For
            End If
        Next
        If whichone = -1 Then
            Return Nothing
        ElseIf whichone = TaskClass.taskKind.Remove Then
            cached1 = Trim(PickSubText(S, 1, addTaskOption(whichone, 9), " ", _
                                       NotFoundResponse.ReturnEmpty, "Incorrect line", pos, False))
            I = pos
            cached2 = Trim(PickSubText(S, I, " ", " ", _
                                       NotFoundResponse.ReturnEmpty, "", pos, False))
            ' "1st" and "last" carry no argument, so cached1 is cleared and the task's third field
            ' stays empty.
            If cached1 = "1st" Then
                howextreme = TaskClass.extremeKind.First
                cached1 = ""
            ElseIf cached1 = "last" Then
                howextreme = TaskClass.extremeKind.Last
                cached1 = ""
            ElseIf cached1 = "entity" And cached2 = "satisfying" Then
                howextreme = TaskClass.extremeKind.byCondition
                ' For a condition, cached1 becomes the text between "satisfying" and row 8's
                ' column 10 marker.
                cached1 = PickSubText(S, 1, cached2, addTaskOption(8, 10), _
                                      NotFoundResponse.ReturnEmpty, "Incorrect line", pos, False)
            Else
                cached1 = PickSubText(S, 1, addTaskOption(whichone, 9) & "(", _
                                      ")th" & addTaskOption(whichone, 10), _
                                      NotFoundResponse.ReturnEmpty, "Incorrect line", pos, False)
                howextreme = TaskClass.extremeKind.byGivenArg
            End If
            I = pos
            ' The first line lies between the column 10 and column 11 markers; the second line is
            ' everything after column 11, since the empty end marker takes the rest.
            If howextreme = TaskClass.extremeKind.byCondition Then
                cached2 = PickSubText(S, 1, addTaskOption(8, 10), addTaskOption(8, 11), _
                                      NotFoundResponse.ReturnEmpty, "Incorrect line", pos, False)
            Else
                cached2 = PickSubText(S, 1, addTaskOption(whichone, 10), addTaskOption(whichone, 11), _
                                      NotFoundResponse.ReturnEmpty, "Incorrect line", pos, False)
            End If
            I = pos
            cached3 = PickSubText(S, I, addTaskOption(whichone, 11), "", _
                                  NotFoundResponse.ReturnEmpty, "Incorrect line", pos, False)
        ElseIf whichone = TaskClass.taskKind.Separate Then ' default values
            cached2 = ""
            cached3 = ""
            cached1 = ""
        ElseIf whichone = TaskClass.taskKind.Record Or whichone = TaskClass.taskKind.Count Then
            cached2 = PickSubText(S, 1, addTaskOption(whichone, 9), addTaskOption(whichone, 10), _
                                  NotFoundResponse.ReturnEmpty, "Incorrect line", pos, False)
            I = pos
            cached3 = PickSubText(S, I, addTaskOption(whichone, 10), "", _
                                  NotFoundResponse.ReturnEmpty, "Incorrect line", pos, False)
            ' For Record and Count, the second field must pass NameInventory's check as a new
            ' statistic name; on failure the message is shown and the line is rejected.
            NameInventory.isNewNameOK(cached3, NameInventory.varKinds.statistic, errMsg, True, False)
            If errMsg <> "" Then
                MsgBox(errMsg)
                Return Nothing
            End If
            cached1 = ""
        Else
            cached2 = PickSubText(S, 1, addTaskOption(whichone, 9), addTaskOption(whichone, 10), _
                                  NotFoundResponse.ReturnEmpty, "Incorrect line", pos, False)
            I = pos
            cached3 = PickSubText(S, I, addTaskOption(whichone, 10), "", _
                                  NotFoundResponse.ReturnEmpty, "Incorrect line", pos, False)
            ' search if remarks were left with the expression, in which case abstract it (" // "="//")
            I = InStr(cached3, "//")
            remarks = ""
            ' I > 1 means "//" is not at the very start, e.g. "x+1 // speed" gives remarks "speed"
            ' and cached3 "x+1"; a line starting with "//" keeps its text unsplit.
            If I > 1 Then
                If Len(cached3) >= I - 2 Then
                    remarks = Trim(Mid(cached3, I + 2))
                End If
                cached3 = Trim(Mid(cached3, 1, I - 1))
            End If
        End If

        Dim addedTask As TaskClass
        ' The swap mirrors listAdds, which writes a Free task's second line before its first.
        If whichone = TaskClass.taskKind.Free Then
            addedTask = New TaskClass(isBefore, _
                                      addTaskOption(whichone, 0), _
                                      cached3, _
                                      cached2, _
                                      cached1)
        Else
            addedTask = New TaskClass(isBefore, _
                                      addTaskOption(whichone, 0), _
                                      cached2, _
                                      cached3, _
                                      cached1)
            If whichone = TaskClass.taskKind.Assign Or whichone = TaskClass.taskKind.Plot Then
                addedTask.remName = remarks
            End If
        End If
        ' Every kind except Remove keeps extrme at none.
        addedTask.extrme = howextreme
        recontructT = addedTask
    End Function
    ''' <summary>
    ''' Rebuilds D's task lists from the list box lines in order. It returns False if any line
    ''' failed to parse, but the lines that did parse are still added.
    ''' </summary>
    Public Function applyNewTasks(ByVal F As System.Windows.Forms.ListBox, _
                                  ByVal D As DelayClass) As Boolean
        ' Both lists are cleared first so the list box becomes the only source; any line that
        ' fails to parse is therefore dropped from D.
        D.PostTasks = Nothing
        D.PreTasks = Nothing
        Dim j As Integer
        Dim isBefore As Boolean
        Dim anyFailed As Boolean = False
        Dim T As TaskClass
        ' isBefore starts False, so lines above any header are added as post-tasks.
        For j = 0 To F.Items.Count - 1
            ' Any item containing "BEFORE" or "AFTER" is taken as a header and switches the target
            ' list instead of being parsed.
            If InStr(CStr(F.Items(j)), "BEFORE") > 0 Then
                isBefore = True
            ElseIf InStr(CStr(F.Items(j)), "AFTER") > 0 Then
                isBefore = False
            Else
                T = recontructT(CStr(F.Items(j)), isBefore)
                If T Is Nothing Then
                    anyFailed = True
                Else
                    D.AddExistingTask(T)
                End If
            End If
        Next
        ' modelChanged is set even when some lines failed, since D was already cleared and partly
        ' rebuilt.
        modelChanged = True
        Return Not anyFailed
    End Function
End Module
