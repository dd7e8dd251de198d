Module GlobalStepping
    ''' <summary>
    ''' Values run 0 to 14 in wizard order, and nextStep and prevStep move by adding or subtracting
    ''' 1, so new steps must keep this order and the bounds below.
    ''' </summary>
    Public Enum StepKind
        Introduction
        EntityDef
        DeleyDef 'Delay names
        DelayChart
        DelayReason
        ResourceDef  'Resource names
        ResourceData  'Capacity and res needed in procwho
        EntitiesData  'EntitiesData mainly entities entrance. Entity - to initiate, get from a file, or others - delay bloc. Entity arrival. Departure from system if defined. 
        DelayEntryRule  'when a delay bloc is defined, if more than 1 exit, then rule choice
        DelayExitRule  'When the bloc is executed, if more than 1 connections, rule to choose
        Qcharcteristics  'Q characteristics
        AddionalTasks 'other symbols
        IdentifySymbols 'Arranging the symbols alphabetically. Editing symbols. Err message if same symbol is defined more than once. 
        CommonRes  ' Common resources pools by priorities definition
        Epilogue  'chart, replications, warm up, report
    End Enum
    ''' <summary>
    ''' Must equal the last StepKind value, because showGoToStep and goTo2realIndex loop up to it
    ''' and nextStep stops at it, at Epilogue.
    ''' </summary>
    Public Const maxStepKind As Integer = 14

    ''' <summary>
    ''' Indexed by StepKind, with entries only for steps 0 to 9; an empty entry means that step
    ''' never shows an unfinished warning.
    ''' </summary>
    Public help2fillFormStr() As String = { _
                        "", _
    "You wrote an entity name but did not enter it to the list. To enter an item to the entity list push the 'Add' button.", _
    "You wrote an delay name but did not enter it to the list. To enter an item to the delay list push the 'Add' button.", _
    "", _
    "Not each delay has a reason. To set the reason, select one item form each list and push the 'Select reason' button.", _
    "Not each process has been associated with 'No resource' or specific resources. To establish an association select an item from the delay list and one or more items from the resource list and push the 'Apply association...' button.", _
    "Not every resource has a capacity. To fix a capacity select one item from each list and push the 'Set capacity...' button.", _
    "Not every entity type is assigned to a delay through which is introduced to the system (its first delay in the system). To assign a first delay select one item from each list and push the 'Set the first delay...' button.", _
    "Not each process with multiple choices of entries has a rule where the next entity is taken. To define a rule select the process and push the 'Select...' button.", _
    "Not each delay with multiple arrows has a rule about what route an entity takes from there. To define a rule select a delay and push the 'Choose...' button." _
                        }
    ''' <summary>
    ''' ByRef so the global field itself is cleared, and the next use opens a new form instead of a
    ''' closed one.
    ''' </summary>
    Private Sub closeMyForms(ByRef F As Windows.Forms.Form)
        If Not F Is Nothing Then
            F.Close()
            F = Nothing
        End If
    End Sub
    ''' <summary>
    ''' With allLists False, moreObjects and DisplayF stay open, which is how step changes call it.
    ''' </summary>
    Public Sub disappearList(ByVal allLists As Boolean)
        If allLists Then
            closeMyForms(Globals.moreObjects)
            closeMyForms(Globals.DisplayF)
        End If
        closeMyForms(Globals.ResizeBoxesFrm1)
        closeMyForms(Globals.BoxAlignFrm1)
        closeMyForms(Globals.Flist)
        listState = listStates.notDefined
    End Sub
    ''' <summary>
    ''' allOptions True also restores the run, trace and report options; False resets only the model
    ''' contents and run settings.
    ''' </summary>
    Public Sub reInitaiate(ByVal allOptions As Boolean)
        ' Read errors belong to the model read last, so they go with the model contents.
        ErrRepFileOnSaveFile = ""  'default takes last part of last saved name
        If allOptions Then
            AniFramesDirectory = ""
            eventTraceStr = ""
            ReportText = ""
            controlV = Nothing
            ResponseStatistic = Nothing
            ResponseRoot = ""
            ResponseFunc = ""
            ResponseRootT = ""
            ResponseFuncT = ""
            isResponse2Max = False
            isResponse2MaxT = False
            displVars = Nothing
            ErrRepFileOn = False 'if err report, which file
            Warning4unfishedStep = True 'if report if step not fully defined
            IntenetMaxLineLen = 59 ' limited to show address bar
            detailedResults = False
            AllReplics = 1
            nThisRun = 1  'this is the number of independent runs - in small Pareto/
            useAntithetic = False
            SubStream1 = 0
            EDtraceDo = False
            EventTraceDo = False
            DtraceDo = False ' demand report
            RtraceDo = False ' responses report
            VtraceDo = False ' variables report
            startTrace = 0.0 ' package start time
            endTrace = 999999 ' package finish time
            ColWidthTime = 11
            decPlacesTime = 2
            forWaitALittle = 0.8
            timeDifInMove = 20  'in seconds
            pValue = 0.05
        End If

        nextFileNumber = 11  'bring back nextFileNumber to default value
        aniFrameNumber = 0 'saved animation frames are numbered from 0 again
        modelChanged = False
        ' The new model always holds one entity, one resource and one delay, and each count
        ' matches its array length.
        ReDim Entities(0)
        Entities(0) = New EntityClass("Entity1")
        NameInventory.isNewNameOK("Entity1", NameInventory.varKinds.Entity, "", False, False)
        Entities(0).entityColor = Color.Blue
        Nentities = 1
        ReDim Resources(0)
        ' Resource 0 is the "No resource needed" slot, and the CommonRes check starts at index 1
        ' to leave it out.
        Resources(0) = New ResourceClass("No resource needed")
        Nresources = 1
        ReDim Delays(0)
        Delays(0) = New DelayClass("Process1", 0.0, 20.0)
        Delays(0).setReason(DelayClass.DelayCause.process)
        NameInventory.isNewNameOK("Process1", NameInventory.varKinds.delay, "", False, False)
        Ndelays = 1
        Connections = Nothing ' reset all symbols information
        Nconnections = 0
        Attributes = Nothing ' reset all symbols information
        Nattributes = 0
        AllNames = Nothing
        intTasks = Nothing : NintTask = 0
        RunLength = 1000 ' default run length
        Nreplications = 1
        WarmUp = 0.0
    End Sub
    Public Function RemindSave() As MsgBoxResult
        ' An unchanged model is treated as if the user declined to save.
        If Not modelChanged Then Return MsgBoxResult.No
        RemindSave = MsgBox(MsgBoxTexts.twoParts(MsgBoxTexts.twoPartsKind.beforeExit, 0) & vbCrLf & vbCrLf & MsgBoxTexts.twoParts(MsgBoxTexts.twoPartsKind.beforeExit, 1), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, MsgBoxTexts.MsgBoxHeads(MsgBoxTexts.MsgBoxHeadTypes.aboutExit))
        ' Only Yes writes the file; No and Cancel return before it.
        If RemindSave <> MsgBoxResult.Yes Then Exit Function
        If Not canProcessIt(canProcessKinds.canPrint) Then
            ' End stops the whole application here, without saving.
            MsgBoxTexts.OnePartMsg(MsgBoxTexts.OnePartTypes.verPrint) : End
        End If
        ' Writes to wasModel, which LoadModel sets to the loaded path, using file number 1, so
        ' that number must not be open elsewhere.
        FileOpen(1, wasModel, OpenMode.Output)
        WriteAll(1, False)
        FileClose(1)
        If wasModel = "SWmodel.swm" Then 'protect empty next time name from multi use
            MsgBoxTexts.twoPartsMsg(MsgBoxTexts.twoPartsKind.savedUnderName, wasModel, MsgBoxTexts.MsgBoxHeadTypes.Byby)
        Else
            MsgBoxTexts.twoPartsMsg(MsgBoxTexts.twoPartsKind.savedUnderPath, wasModel, MsgBoxTexts.MsgBoxHeadTypes.Byby)
        End If
    End Function
    Public Sub goToStageNo(ByVal I As Integer)
        stageIndex = I
        prepareStageNo(I)
        refreshStageNo(I)
        theForm.lastLine(False)
    End Sub
    Public Sub allMenusBottonsSet(ByVal Enabled As Boolean)
        theForm.MenuItem1.Enabled = Enabled
        theForm.MenuItem29.Enabled = Enabled
        theForm.MenuItem11.Enabled = Enabled
        theForm.MenuItem16.Enabled = Enabled
        theForm.MenuItem2.Enabled = Enabled
        theForm.MenuItem3.Enabled = Enabled
        theForm.cancelBtn.Enabled = Enabled
        theForm.BackBtn.Enabled = Enabled
        theForm.nextBtn.Enabled = Enabled
        theForm.DelChoiceBtn.Enabled = Enabled
        theForm.ClearBtn.Enabled = Enabled
        theForm.ReplaceBtn.Enabled = Enabled
        theForm.EditBtn.Enabled = Enabled
        theForm.DeleteBtn.Enabled = Enabled
        theForm.AddBtn.Enabled = Enabled
        theForm.ButtonApply.Enabled = Enabled
        GroupMove.Enabled = Enabled
    End Sub
    ''' <summary>
    ''' Values out of range, such as -1 or 15, fall to Case Else and return False, which stops the
    ''' loops in nextStep and prevStep. Introduction and Epilogue are never skipped.
    ''' </summary>
    Public Function canBeSkipped(ByVal I As StepKind) As Boolean
        Dim MR As Integer
        Dim usedto As Boolean = False
        Dim j, k As Integer
        canBeSkipped = False
        Select Case I
            Case StepKind.DelayChart
                If Ndelays = 1 Then
                    canBeSkipped = True
                Else
                    canBeSkipped = False
                End If
            Case StepKind.ResourceDef
                For I = 0 To Ndelays - 1
                    If Delays(I).getReason = DelayClass.DelayCause.process And Delays(I).NneededResources > 0 Then
                        canBeSkipped = False
                        Exit Function
                    End If
                Next I
                For I = 0 To Ndelays - 1
                    If Delays(I).getReason = DelayClass.DelayCause.process Then
                        canBeSkipped = False
                        Exit Function
                    End If
                Next I
                canBeSkipped = True
            Case StepKind.ResourceData
                ' Only k is used, and the step is skipped when it comes back 0.
                FindCheck.checkProcessesResources(MR, k)
                If k = 0 Then
                    canBeSkipped = True
                Else
                    canBeSkipped = False
                End If
            Case StepKind.DelayEntryRule
                Return True
            Case StepKind.DelayExitRule
                If DelayGraphRtns.numberExits2check() Is Nothing Then
                    canBeSkipped = True
                Else
                    canBeSkipped = False
                End If
            Case StepKind.IdentifySymbols
                ' Runs AllVars(False) every time this is called, including each pass of the step
                ' loops; this step is never skipped.
                FindCheck.AllVars(False)
                canBeSkipped = False
            Case StepKind.CommonRes
                ' Starts at 1 so "No resource needed" is ignored. The step is needed only when
                ' some resource serves more than one delay.
                For j = 1 To Nresources - 1
                    If Resources(j).numberDelaysUsing > 1 Then usedto = True
                Next j
                canBeSkipped = Not usedto
            Case StepKind.Qcharcteristics
                If Counting.countQueues = 0 Then Return True Else Return False
            Case Else
                canBeSkipped = False
        End Select
    End Function
    Private Sub stepDebug()
        For J As Integer = 0 To maxStepKind
            If canBeSkipped(J) Then
            End If
        Next J
    End Sub
    Public Sub showGoToStep()
        Dim countDif As Integer = 0
        For I As StepKind = StepKind.Introduction To maxStepKind
            If Not canBeSkipped(I) Then countDif += 1
        Next I
        Dim G As New GoToStep
        ' The form and the list grow by 14 pixels for each counted step.
        G.Size = New Size(G.Size.Width, G.Size.Height + countDif * 14)
        G.ListBox1.Size = New Size(G.ListBox1.Size.Width, G.ListBox1.Size.Height + 14 * countDif)
        G.ListBox1.Items.Clear()
        G.ListBox1.Items.Add("Remain at present step")
        For I As StepKind = StepKind.Introduction To maxStepKind
            ' This filter must stay the same as the one in goTo2realIndex, because the selected
            ' row is mapped back by counting the same steps.
            If Not canBeSkipped(I) Or I = StepKind.DelayChart Then G.ListBox1.Items.Add(stepTitle(I))
        Next I

        G.ShowDialog()
    End Sub
    ''' <summary>
    ''' Maps a list row (1 and up) to its StepKind. Introduction, EntityDef and DeleyDef are always
    ''' listed, so row 3 counts down 3, 2, 1 to 0 and returns DeleyDef. A row past the end returns
    ''' 0, Introduction.
    ''' </summary>
    Public Function goTo2realIndex(ByVal I As Integer) As StepKind
        For J As StepKind = StepKind.Introduction To maxStepKind
            If Not canBeSkipped(J) Or J = StepKind.DelayChart Then I -= 1
            If I = 0 Then Return J
        Next J
    End Function
    Private Function stepNotComplete(ByVal stepNo As StepKind) As Boolean
        Dim C As String
        Dim I As Integer
        Select Case stepNo
            Case StepKind.DelayExitRule
                For I = 0 To Ndelays - 1
                    ' Only delays with more than one exit need an exit rule that is recognised.
                    If Delays(I).allExits > 1 Then
                        If Delays(I).delaySelection Is Nothing Then Return True
                        If Delays(I).delaySelection.getRuleKind(C) = RuleClass.Rulekind.unRecognized Then Return True
                    End If
                Next I
            ' There is no check here, so the entry rule step never reports as unfinished.
            Case StepKind.DelayEntryRule
            Case StepKind.DelayReason
                For I = 0 To Ndelays - 1
                    If Delays(I).getReason() = DelayClass.DelayCause.undefined Then Return True
                Next I
            Case StepKind.EntitiesData 'add every entity should have a first delay
                For I = 0 To Nentities - 1
                    If Entities(I).firstDelay Is Nothing Then Return True
                Next I
            Case StepKind.ResourceDef
                For I = 0 To Ndelays - 1
                    ' -1 marks a process that is not yet associated with "No resource" or any
                    ' resource.
                    If Delays(I).getReason() = DelayClass.DelayCause.process And Delays(I).NneededResources = -1 Then
                        Return True
                    End If
                Next I
        End Select
        Return False
    End Function
    Private Sub warnIfStepNotComplete(ByVal stepNo As StepKind)
        If Warning4unfishedStep = False Then Exit Sub
        ' Steps above 9 have no entry in help2fillFormStr, so this also keeps the index in range.
        If stepNo > 9 Then Exit Sub
        If help2fillFormStr(stepNo) = "" Then Exit Sub
        ' Steps that have help text but no check in stepNotComplete never show the dialog.
        If stepNotComplete(stepNo) Then
            Dim dialog As New NotFinishedForm
            dialog.lblSpecific.Text = help2fillFormStr(stepNo)
            dialog.ShowDialog()
        End If
    End Sub
    Public Sub nextStep()
        disappearList(False)
        ' The warning is for the step being left, before the index moves.
        warnIfStepNotComplete(stageIndex)
        ' Passes over every skippable step, and the increment below lands on the next needed one.
        ' From EntitiesData (7), DelayEntryRule (8) is always skipped. If DelayExitRule (9) is
        ' also skipped and Qcharcteristics (10) is not, the loop ends at 9 and the step becomes
        ' 10.
        While GlobalStepping.canBeSkipped(stageIndex + 1)
            stageIndex += 1
        End While
        If stageIndex < maxStepKind Then stageIndex += 1
        goToStageNo(stageIndex)
    End Sub
    Public Sub prevStep()
        disappearList(False)
        ' Same walk backwards. canBeSkipped(-1) is False, so the loop ends at Introduction.
        While GlobalStepping.canBeSkipped(stageIndex - 1)
            stageIndex -= 1
        End While
        If stageIndex > 0 Then stageIndex -= 1
        goToStageNo(stageIndex)
    End Sub
    Public Sub refreshModelByPrintRead()
        If Not canProcessIt(canProcessKinds.canPrint) Then
            MsgBoxTexts.OnePartMsg(MsgBoxTexts.OnePartTypes.verPrint) : Exit Sub
        End If
        '(if animation then all model bars are improper, so have to successively print/read 
        'the model)
        On Error GoTo L1
        theForm.lblShortHelp.Text = "Refreshing model"
        ' DoEvents lets the label repaint before the file work blocks.
        Application.DoEvents()
        ' The model on disk at wasModel is overwritten as part of the refresh, using file number
        ' 1.
        FileOpen(1, wasModel, OpenMode.Output)
        WriteAll(1, False)
        FileClose(1)
        FileOpen(1, wasModel, OpenMode.Input)
        readAModel(1, False)
        FileClose(1) 'signal m in program that end of file
        theForm.lblShortHelp.Text = "Ready"
        Application.DoEvents()
        Exit Sub
L1:
        MsgBoxTexts.twoPartsMsg(MsgBoxTexts.twoPartsKind.RunErrRand, Err.Description, MsgBoxTexts.MsgBoxHeadTypes.runErr)
        Err.Clear()
        ' Closes file 1 after an error, so the next FileOpen on number 1 does not fail.
        FileClose(1)
        theForm.lblShortHelp.Text = "Ready"
        Application.DoEvents()
    End Sub
    Public Sub LoadModel(ByVal fName As String, ByVal is2remind As Boolean)
        If is2remind Then
            ' Only Cancel stops the load; No goes ahead and drops unsaved changes.
            If RemindSave() = MsgBoxResult.Cancel Then Exit Sub
        End If
        FileOpen(1, fName, OpenMode.Input) 'open for input (as vb6):
        DirectoryOfLoaded = getPath(fName, True)
        thisModel = ExtractFileTitle(fName)
        thisModel = DropExtension(thisModel)
        ' Later saves and refreshes write back to this same path.
        wasModel = fName
        Try
            readAModel(1, False)
            theForm.Text = thisModel & " - " & stepTitle(stageIndex)
        Finally
            ' Closed also when reading fails, so later opens on number 1 still work.
            FileClose(1) 'signal m in program that end of file
        End Try
    End Sub
End Module
