' Holds the handlers behind the main form's Apply actions for model parts. Each handler reads the
' selections in one or two list boxes and rejects the action with a message when a required
' selection is missing. It then looks up the delay, resource, entity or attribute by the selected
' item's text, copies that object's stored settings into a dialog's controls and shows the dialog
' modally. The dialogs get the live object through a property and edit it there. Shared state ties
' the handlers together: the Delays, Entities and Resources arrays with their counts, the moveR
' and delConnR radio buttons, the isEntryRule flag, and the replaceExpression and expressionString
' results left by the expression builder.
Imports SimWiz.Utility
Imports SimWiz.DelayClass
Imports SimWiz.EntryRuleSelect
Module Form1ApplyButton
    ''' <summary>
    ''' Opens the duration-only dialog when item 0 of the left list is selected. Otherwise it hands
    ''' every selected left item to the delay chosen in the right list, which asks for resource
    ''' quantities.
    ''' </summary>
    Public Sub ResourceDefApply(ByVal ListBox1 As ListBox, ByVal ListBox2 As ListBox)
        Dim I As Integer = -1 '03/16/05 remember which is entry rule
        I = ListBox2.SelectedIndex
        'first item of the right one was selected also if not act. upon
        Dim t As ListBox.SelectedIndexCollection = ListBox1.SelectedIndices
        ' Or evaluates both tests. A missing selection in either list stops the action.
        If t.Count = 0 Or I = -1 Then
            CannotProcessMsg(MsgBoxTexts.cannitReqs.both) : Exit Sub
        Else
            Dim D As DelayClass
            D = delayClassByName(ListBox2.Items(I), False, "")
            ' SelectedIndices is in ascending order, so t(0) = 0 whenever item 0 is selected. In
            ' that case any other selected items are ignored.
            If t(0) = 0 Then
                ' Duration-only mode drops every resource requirement the delay had before the
                ' dialog opens.
                D.NneededResources = 0 : D.NeededResources = Nothing
                Dim MD As New ResourceQuantity
                MD.D = D : MD.Lbl1lines.Text = ""
                ' The stored flag decides which radio button starts checked. The text boxes are
                ' filled to match that choice.
                If D.durationFromFile = True Then 'determine what to put 
                    MD.rbtnFile.Checked = True
                    If D.ExDuration Is Nothing Then
                        MD.txtFile.Text = ApplyTexts(0) 'not defined yet
                    Else
                        ' Only an expression containing a backslash counts as a file path. Any
                        ' other text shows the "not defined" placeholder instead of the stored
                        ' expression.
                        If InStr(D.ExDuration.Expression, "\") > 0 Then
                            'has a path in it
                            MD.txtFile.Text = D.ExDuration.Expression
                            If D.rewind = True Then
                                MD.rbtnRewind.Checked = True
                            Else
                                MD.rbtnStop.Checked = True
                            End If
                        Else
                            MD.txtFile.Text = ApplyTexts(0) '(not defined yet)
                        End If
                    End If
                Else
                    MD.rbtExpression.Checked = True
                    MD.txtDuration.Text = D.ExDuration.Expression
                End If
                ' The labels are blanked and the first resource row is hidden because no resources
                ' are set in this mode.
                MD.Label3.Text = "" : MD.Label4.Text = "" : MD.Label5.Text = ""
                MD.LblRes1.Text = "" : MD.txtBxRes1.Visible = False : MD.ChBx1.Visible = False
                MD.Location = location4corner(MD.Size, FourCorners.SW)
                MD.ShowDialog()
                ' The form is disposed as soon as the modal dialog returns. Its results must
                ' already be stored on the delay through MD.D.
                MD.Dispose()
            Else
                ' The delay builds its own quantity prompts from the selected indices and the left
                ' list's items.
                D.ask4qauntities(t, ListBox1)
                '' form which control to assign resources to the delay 
                ListBox2.SelectedIndex = -1 '06/02/05
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens the queue discipline dialog for the delay selected in the left list. Nothing happens
    ''' if no delay has that name.
    ''' </summary>
    Public Sub QcharcteristicsApply(ByVal ListBox1 As ListBox)
        If ListBox1.SelectedIndex = -1 Then
            CannotProcessMsg(MsgBoxTexts.cannitReqs.left) : Exit Sub
        End If
        Dim D As DelayClass : D = delayClassByName(ListBox1.Items(ListBox1.SelectedIndex), False, "")
        If Not D Is Nothing Then
            Dim MD As New QdisciplForm  'it could be started with no first time flag... 
            MD.D = D
            ' Discipline values at or above MinValFirst order the queue by an attribute, so only
            ' those show the attribute label and box with the stored attribute name.
            If D.QueueDiscipline < DelayClass.qDiscipline.MinValFirst Then
                MD.lblAttribute.Visible = False : MD.txtAttribute.Visible = False
            Else
                MD.lblAttribute.Visible = True : MD.txtAttribute.Visible = True
                MD.txtAttribute.Text = D.QueueDiscipAttrib
            End If
            ' The discipline enum value is used directly as the list index, so the dialog's list
            ' must keep the same order as qDiscipline.
            MD.ListBox1.SelectedIndex = D.QueueDiscipline
            MD.Text = ApplyTexts(1) & D.getName()
            MD.Location = location4corner(MD.Size, FourCorners.SW)
            MD.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Opens the extra-detail dialog that matches the delay's cause: batch size, exit condition, or
    ''' synchronizing partners. Causes outside these three show nothing but still get the ExitDetail
    ''' created below.
    ''' </summary>
    Public Sub setMoreDetailFor(ByVal D As DelayClass)
        If D Is Nothing Then Exit Sub
        ' Set in the synchronizing case when D's own name is already among the stored matched
        ' names. It keeps D from being added to that list twice.
        Dim specS As Boolean = False 'assume it is not there; for intellit indentation algorithm
        ' The detail is created before the cause is examined. The batch and condition branches can
        ' therefore read and write ED without a null check.
        If D.exitCondition Is Nothing Then 'same for batch or condition ???
            D.exitCondition = New ExitDetail
        End If
        Dim ED As ExitDetail = D.exitCondition
        Select Case D.getReason()
            Case DelayClass.DelayCause.batch
                Dim MD As BatchFrm
                MD = New BatchFrm
                ' A batch without a size expression starts at size "2".
                If D.exitCondition.ExText Is Nothing Then
                    D.exitCondition.ExText = New ExpressionClass("2")
                End If
                ' BatchFrm edits the ExitDetail object itself, so changes made in the dialog land
                ' on the delay directly.
                MD.batch = D.exitCondition
                MD.chbxTemporary.Checked = MD.batch.isTemporary
                ' The label, text box and button for the attribute are shown only when batching by
                ' the same attribute. The checkbox is set to match that state.
                MD.lblAttribute.Visible = MD.batch.isSameAttr
                MD.txtAttribute.Visible = MD.batch.isSameAttr
                MD.btnAttribute.Visible = MD.batch.isSameAttr
                MD.chbxByAttribute.Checked = MD.batch.isSameAttr
                MD.txtBatchSize.Text = MD.batch.ExText.Expression
                If MD.batch.isSameAttr Then
                    MD.txtAttribute.Text = MD.batch.batchAttrName
                End If
                ' attrComesFrom is used directly as a list index, so the list order must match its
                ' stored values.
                MD.ListBox1.SelectedIndex = MD.batch.attrComesFrom

                MD.Location = location4corner(MD.Size, FourCorners.SW)
                MD.ShowDialog()
            Case DelayClass.DelayCause.condition
                ED.exitDetailKind = ExitDetail.exitDetailKinds.condition
                Dim MD As New ExpressionBuilder
                ' The variable inventory is refreshed before the builder opens.
                FindCheck.AllVars(False)
                MD.Location = location4corner(MD.Size, FourCorners.NE)
                ' An existing condition is pre-filled. Otherwise an empty expression is attached
                ' so the assignment after the dialog always has an object to write to.
                If Not ED.ExText Is Nothing Then
                    MD.TextBox1.Text = ED.ExText.Expression
                Else
                    ED.ExText = New ExpressionClass("")
                End If
                MD.ShowDialog()
                MD.Dispose()
                ' The builder reports OK through the shared replaceExpression flag and leaves its
                ' text in expressionString.
                If replaceExpression Then
                    ED.ExText.Expression = expressionString
                End If
                ' A blank condition, from a cancel on a new condition or an emptied text, removes
                ' the exit detail from the delay altogether.
                If Trim(ED.ExText.Expression) = "" Then
                    D.exitCondition = Nothing
                End If
            Case DelayClass.DelayCause.synchronizing
                ' Synchronizing needs a partner. The count includes D itself, so 2 is the minimum:
                ' with D as the only synchronizing delay, nSyncs = 1 and a message is shown
                ' instead.
                Dim nSyncs As Integer = 0 'find how many synchronize delays are there
                For I As Integer = 0 To Ndelays - 1
                    If Delays(I).getReason() = DelayCause.synchronizing Then
                        nSyncs += 1
                    End If
                Next
                If nSyncs < 2 Then
                    OnePartMsg(MsgBoxTexts.OnePartTypes.ierrNo2Syn) : Exit Sub
                End If
                Dim MD As New MatchFrm
                MD.lstCandidates.Items.Clear() : MD.lstMatch.Items.Clear()
                ' Earlier dialog data is restored only when the stored detail is of synchronizing
                ' kind. A detail left from another cause is not read.
                If Not D.exitCondition Is Nothing AndAlso D.exitCondition.exitDetailKind = ExitDetail.exitDetailKinds.synchronizing Then
                    MD.chbxIsSync.Checked = D.exitCondition.isSameAttr 'read previous dialogue data
                    MD.lblAttr.Visible = D.exitCondition.isSameAttr
                    MD.txtAttrib.Visible = D.exitCondition.isSameAttr
                    MD.btnAttrib.Visible = D.exitCondition.isSameAttr
                    MD.txtAttrib.Text = D.exitCondition.batchAttrName
                    ' The matched delays are stored as one comma-separated name list in the
                    ' expression text. It is split back into names, and each name becomes a row of
                    ' lstMatch.
                    Dim SubS() As String : brakeToSubs(D.exitCondition.ExText.Expression, ",", SubS)
                    For k As Integer = 0 To UBound(SubS) '(sorted list) add to matched
                        MD.lstMatch.Items.Add(SubS(k))
                        If SubS(k) = D.getName Then
                            specS = True 'this delay is included ...
                        End If
                    Next
                End If
                ' D always appears in its own matched list, even when the stored list omitted it.
                If Not specS Then 'add this delay if there not ...(should be like that)
                    MD.lstMatch.Items.Add(D.getName)
                End If
                For J As Integer = 0 To Ndelays - 1 'make alist so far not matched
                    ' This reads as (Delays(J) Is D) = False, so D itself never becomes a
                    ' candidate.
                    If Delays(J).getReason() = DelayCause.synchronizing And Delays(J) Is D = False Then
                        Dim S As String = Delays(J).getName()
                        ' A synchronizing delay already in lstMatch is blanked out, so each delay
                        ' appears in only one of the two lists.
                        For I As Integer = 0 To MD.lstMatch.Items.Count - 1
                            If S = MD.lstMatch.Items(I) Then
                                S = "" 'clear not add
                            End If
                        Next
                        If S <> "" Then MD.lstCandidates.Items.Add(S)
                    End If
                Next
                MD.Location = location4corner(MD.Size, FourCorners.SW)
                MD.ShowDialog()
        End Select
    End Sub
    ''' <summary>
    ''' Opens the resource data dialog for the left-list resource. The right-list choice picks fixed
    ''' capacity or scheduled capacity. The dialog also receives the queues downstream of the delays
    ''' that use the resource.
    ''' </summary>
    Public Sub ResourceDataApply(ByVal ListBox1 As ListBox, ByVal ListBox2 As ListBox)
        If ListBox1.SelectedIndex = -1 Or ListBox2.SelectedIndex = -1 Then
            CannotProcessMsg(MsgBoxTexts.cannitReqs.both) : Exit Sub
        End If
        Dim RD As New ResDataForm()
        RD.Location = location4corner(RD.Size, FourCorners.SW)
        ' Right item 0 means fixed capacity, which shows the capacity box and the failure button.
        ' Any other item means a capacity schedule, which shows the schedule button instead.
        If ListBox2.SelectedIndex = 0 Then
            RD.Label1.Visible = True : RD.TxtBcapacity.Visible = True
            RD.BtnSchedule.Visible = False : RD.BtnFailure.Visible = True
            RD.scheduled = False
        Else
            RD.Label1.Visible = False : RD.TxtBcapacity.Visible = False
            RD.BtnSchedule.Visible = True
            RD.BtnSchedule.Text = "Add schedule" : RD.BtnFailure.Visible = False
            RD.scheduled = True
        End If
        ' The resource is looked up by name. Its cost fields are shown as plain CStr text.
        Dim R As ResourceClass = resourceClassByName(ListBox1.Items(ListBox1.SelectedIndex), True, "")
        RD.TxtBcapacity.Text = CStr(R.fixedCapacity)
        RD.TxtBpertime.Text = CStr(R.costPerBusyHour)
        RD.TxtBperuse.Text = CStr(R.costPerUse)
        RD.TxtBoverhead.Text = CStr(R.costOverHperTU)
        RD.TxtBperUnit.Text = CStr(R.costPerUnitR)
        ' This call comes first because the lines below read R.delalyUsing.
        R.numberDelaysUsing()
        ' Reachability between delays limits the search to resource queues that can be reached
        ' from the delays using this resource.
        Dim Rres As AdjacencyClass = CalculateDelayReachable()
        Dim downstreamQs As DelayClass() = (QueuesDownStreamOf(R.delalyUsing, DelayCause.resource, Rres.Reachable))
        ' No reachable queue means no seize point for the resource. The model is reported invalid
        ' and the dialog opens without associated queues.
        If downstreamQs Is Nothing Then '06/09/06 check the seize !
            twoPartsMsg(MsgBoxTexts.twoPartsKind.NoSeizeD, R.Name, MsgBoxTexts.MsgBoxHeadTypes.InvalidModel)
            RD.Qassoc = Nothing : RD.NoNeed4Rwating = True
        ElseIf UBound(R.delalyUsing) = 0 And UBound(downstreamQs) = 0 Then
            RD.Qassoc = downstreamQs : RD.NoNeed4Rwating = True
        Else
            RD.Qassoc = downstreamQs : RD.NoNeed4Rwating = False
        End If
        RD.ResInst = R
        RD.ShowDialog()
    End Sub
    ''' <summary>
    ''' Ties the left-list entity to the right-list delay as its first delay. It then opens the
    ''' arrival dialog that matches the moveR or delConnR radio buttons.
    ''' </summary>
    Public Sub EntitiesDataApply(ByVal ListBox1 As ListBox, ByVal ListBox2 As ListBox)
        Dim i0 As Integer = ListBox1.SelectedIndex
        Dim i1 As Integer = ListBox2.SelectedIndex
        ' Both indices are used directly on Entities and Delays, so the two lists must keep the
        ' same order as those arrays.
        If i0 >= 0 And i1 >= 0 Then  '02/20/06
            Entities(i0).firstDelay = Delays(i1)
        Else
            CannotProcessMsg(MsgBoxTexts.cannitReqs.both) : Exit Sub
        End If
        Dim specS As Boolean = False
        ' A nonzero InStr result counts as True. An interarrival expression containing a backslash
        ' is treated as a file path.
        If Not Entities(i0).ExInterArrival Is Nothing AndAlso InStr(Entities(i0).ExInterArrival.Expression, "\") Then
            specS = True
        End If
        ' iEntity tells the dialogs that follow which entity to update.
        iEntity = i0
        ' The moveR branch uses internal generation with an interarrival expression and drops any
        ' arrival schedule.
        If moveR.Checked Then
            Entities(i0).innerGener = True : Entities(i0).Scedule = Nothing
            ' A file path is not a valid expression here, so it is replaced by "1" before being
            ' shown.
            If specS Then Entities(i0).ExInterArrival.Expression = "1"
            Dim X As New AdvEntity
            X.BtnScehdule.Visible = False
            X.Label5.Visible = True : X.Label6.Visible = True : X.Battrval.Visible = True : X.Tattrval.Visible = True
            X.Tattrval.Text = Entities(i0).ExInterArrival.Expression
            X.T1stcreat.Text = Entities(i0).ExFirstArr.Expression
            X.Tperarr.Text = Entities(i0).ExEntPerArr.Expression
            X.Tmaxarr.Text = Entities(i0).ExMaxArr.Expression
            X.Tholding.Text = CStr(Entities(i0).holdCost)
            X.Location = location4corner(X.Size, FourCorners.SW)
            X.PictureBox1.Visible = False : X.theColor = Entities(i0).entityColor : X.thePic = Entities(i0).picName
            X.ShowDialog()
        ElseIf delConnR.Checked Then
            Entities(i0).innerGener = False  'but specs 1/14.2005
            Entities(i0).Scedule = Nothing
            Dim L0 As New InterArrFile
            L0.Tattrval.Text = Entities(i0).ExInterArrival.Expression
            If Entities(i0).rewind Then
                L0.rbtnRewind.Checked = True
            Else
                L0.rbtnStop.Checked = True
            End If
            L0.T1stcreat.Text = Entities(i0).ExFirstArr.Expression
            L0.Tperarr.Text = Entities(i0).ExEntPerArr.Expression
            L0.Tmaxarr.Text = Entities(i0).ExMaxArr.Expression
            L0.Tholding.Text = CStr(Entities(i0).holdCost)
            L0.Location = location4corner(L0.Size, FourCorners.SW)
            L0.theColor = Entities(i0).entityColor : L0.thePic = Entities(i0).picName
            L0.ShowDialog()
        Else 'EO
            ' The remaining branch keeps any existing schedule. It hides the interarrival field
            ' and shows the schedule button, and Label5 is moved into the gap that field leaves.
            Entities(i0).innerGener = True
            If specS Then Entities(i0).ExInterArrival.Expression = "1"
            Dim X As New AdvEntity
            X.BtnScehdule.Visible = True
            X.Label6.Visible = False : X.Battrval.Visible = False : X.Tattrval.Visible = False : X.Label5.Visible = True
            X.Label5.Location = New System.Drawing.Point(160, 30)
            X.T1stcreat.Text = Entities(i0).ExFirstArr.Expression
            X.Tperarr.Text = Entities(i0).ExEntPerArr.Expression
            X.Tmaxarr.Text = Entities(i0).ExMaxArr.Expression
            X.Tholding.Text = CStr(Entities(i0).holdCost)
            X.Location = location4corner(X.Size, FourCorners.SW)
            X.PictureBox1.Visible = False : X.theColor = Entities(i0).entityColor : X.thePic = Entities(i0).picName
            X.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Sets the exit rule of the left-list delay. With delConnR checked, the rule-selection dialog
    ''' opens. Otherwise a split rule is stored directly, provided every exit delay is a queue of
    ''' the right type.
    ''' </summary>
    Public Sub DelayExitRuleApply(ByVal ListBox1 As ListBox)
        Dim I1 As Integer = ListBox1.SelectedIndex
        If I1 < 0 Then
            CannotProcessMsg(MsgBoxTexts.cannitReqs.delay) : Exit Sub
        End If
        ' Clears the shared flag so the rule parsing that follows treats this as an exit rule.
        isEntryRule = False
        Dim D As DelayClass = delayClassByName(ListBox1.Items(I1), False, "")
        If delConnR.Checked Then
            Dim MTD As New EntryRuleSelect
            MTD.GroupBox1.Visible = True : MTD.presentDelay = D 'that is where we save it presently
            MTD.firstApply = True : isEntryRule = False : MTD.is4Freeing = False
            MTD.Location = location4corner(MTD.Size, FourCorners.SW)
            MTD.Text = ApplyTexts(2) : MTD.Label1.Text = ApplyTexts(3)
            Dim theK As Integer, S0 As String
            If Not D.delaySelection Is Nothing Then
                ' getRuleKind returns the stored rule kind and also fills S0.
                theK = D.delaySelection.getRuleKind(S0) 'what type was chosen before
                If theK > RuleClass.Rulekind.outSplit Then
                    MTD.ListBox1.SelectedIndex = theK - RuleClass.Rulekind.outEntity
                End If
            Else  '07/05/06
                theK = RuleClass.Rulekind.outEntity '07/05/06 to have a 8 in the listbox
            End If
            ' The list index is the rule kind minus outEntity. With no prior rule, theK =
            ' outEntity and item 0 is selected.
            MTD.ListBox1.SelectedIndex = theK - RuleClass.Rulekind.outEntity
            MTD.ShowDialog() 'Done with single by entry here 
        ElseIf FindCheck.areAllExitDealysQtypesWhenShouldBe(D, RuleClass.Rulekind.outSplit) Then
            If D.delaySelection Is Nothing Then
                Dim RS As New RuleClass
                ' A new split rule is tied to its delay and marked as an exit rule. modelChanged
                ' records that the model now differs from what was saved.
                RS.Description = splitText : RS.ownerDelay = D : RS.isEntryRule = False
                D.delaySelection = RS : modelChanged = True
            ElseIf D.delaySelection.Description <> splitText Then
                D.delaySelection.Description = splitText
                D.delaySelection.ExRuleText = Nothing 'clear it
                modelChanged = True
            End If
        Else 'not all queues
            CannotProcessMsg(MsgBoxTexts.cannitReqs.eachMustBeQ)
        End If
    End Sub
    ''' <summary>
    ''' Sets the kind of the name selected on the left according to the right-list choice. The order
    ''' is: 0 attribute, 1 scalar variable, 2 vector, 3 matrix, 4 time function, 5 observed
    ''' statistic. Dialogs open where that kind needs more data.
    ''' </summary>
    Public Sub IdentifySymbolsApply(ByVal ListBox1 As ListBox, ByVal listbox2 As ListBox)
        If ListBox1.SelectedIndex < 0 Or listbox2.SelectedIndex < 0 Then
            CannotProcessMsg(MsgBoxTexts.cannitReqs.both) : Exit Sub
        End If
        Dim A As AttribClass
        Dim wasNamedA As Integer
        Dim wasVar As Boolean
        ' One flag per index kind, marking which kinds are offered as row or column indices of a
        ' vector or matrix.
        Dim Kinds(UBound(AttribClass.indexName)) As Boolean
        ' Numeric indices are always offered. Entity indices are offered only when more than one
        ' entity exists.
        Kinds(AttribClass.indexKind.numeric) = True : If Nentities > 1 Then Kinds(AttribClass.indexKind.entity) = True Else Kinds(AttribClass.indexKind.entity) = False
        If Ndelays > 1 Then Kinds(AttribClass.indexKind.delay) = True Else Kinds(AttribClass.indexKind.delay) = False
        ' Resource lists in this module start at index 1, so Nresources > 2 means at least two
        ' listed resources. With Nresources = 2, resource indices are not offered.
        If Nresources > 2 Then Kinds(AttribClass.indexKind.resource) = True Else Kinds(AttribClass.indexKind.resource) = False
        If maxJobSteps() > 1 Then Kinds(AttribClass.indexKind.jobstep) = True Else Kinds(AttribClass.indexKind.jobstep) = False
        Select Case listbox2.SelectedIndex
            Case 0
                ' The name's inventory label is switched to attribute. Expression, schedule and
                ' time flags are cleared so nothing from an earlier kind carries over.
                A = attribClassByName(ListBox1.Items(ListBox1.SelectedIndex), False, True, NameInventory.varKinds.attribute)
                wasNamedA = nameIndexByName(ListBox1.Items(ListBox1.SelectedIndex), wasVar)
                ' The name inventory label is updated only if the name was listed before; wasNamedA
                ' is -1 otherwise.
                If wasNamedA >= 0 Then AllNames(0, wasNamedA) = NameInventory.varKindVerbose(NameInventory.varKinds.attribute)
                A.Ex = Nothing : A.VarNotAttrib = False '07/31/05
                A.isTimeAveraged = False : A.isTimeFunction = False : A.Scedule = Nothing
            Case 1 '03/02/06
                A = attribClassByName(ListBox1.Items(ListBox1.SelectedIndex), True, True, NameInventory.varKinds.variable)
                ' A scalar is a 1 x 1 array: both upper bounds are 0 and Ex holds the single
                ' element (0, 0).
                A.maxColN = 0 : A.maxRowN = 0 '05/16/08  (we assume at least rintroduced into the model)
                A.VarNotAttrib = True : A.isTimeFunction = False : 'e30/07/05
                A.isTimeAveraged = False : A.Scedule = Nothing
                If A.Ex Is Nothing Then '02/16/06
                    ReDim A.Ex(0, 0) : A.Ex(0, 0) = New ExpressionClass("")
                Else
                    ' An existing array is cut down to one element, and a missing element is
                    ' replaced by an empty expression so the builder always gets text.
                    ReDim Preserve A.Ex(0, 0)
                    If A.Ex(0, 0) Is Nothing Then A.Ex(0, 0) = New ExpressionClass("")
                End If
                Dim MD As New ExpressionBuilder
                FindCheck.AllVars(False)
                MD.Location = location4corner(MD.Size, FourCorners.NE)
                MD.TextBox1.Text = A.Ex(0, 0).Expression
                MD.ShowDialog()
                MD.Dispose()
                If replaceExpression Then 'if OK
                    A.Ex(0, 0).Expression = expressionString
                End If
                ' A purely numeric expression is also stored as the element's value.
                If replaceExpression AndAlso IsNumeric(expressionString) Then A.Ex(0, 0).Value = expressionString
                Dim J As Integer
                J = nameIndexByName(ListBox1.Items(ListBox1.SelectedIndex), wasVar) 'was it named before
                If J >= 0 Then
                    AllNames(0, J) = NameInventory.varKindVerbose(NameInventory.varKinds.variable) 'it is expression
                End If
            Case 2 '03/02/06
                ' Vector bounds dialog: only the row controls are used, and the column controls
                ' are hidden.
                Dim MD As New ExpressnBoundsFrm
                MD.expresnName = ListBox1.Items(ListBox1.SelectedIndex)
                MD.ListRow.Items.Clear()
                ' Only index kinds allowed by Kinds are listed, so a list position need not equal
                ' the kind's number. The preselection below therefore matches by name.
                For i As Integer = 0 To AttribClass.indexName.GetUpperBound(0) Step 1
                    If Kinds(i) Then MD.ListRow.Items.Add(AttribClass.indexName(i)) '04/18/07
                Next
                MD.LblCol.Visible = False : MD.ListCol.Visible = False : MD.LblNumCols.Visible = False
                MD.TxtNumCols.Visible = False
                MD.Text = ApplyTexts(6) & ListBox1.Items(ListBox1.SelectedIndex) 'Rows in ...
                MD.Location = location4corner(MD.Size, FourCorners.SW)
                A = attribClassByName(ListBox1.Items(ListBox1.SelectedIndex), True, False, NameInventory.varKinds.variable)
                If Not A Is Nothing Then
                    A.VarNotAttrib = True : A.isTimeFunction = False : A.isTimeAveraged = False : A.Scedule = Nothing
                    For i As Integer = 0 To (MD.ListRow.Items.Count - 1)
                        If MD.ListRow.Items(i) = AttribClass.indexName(A.rowIndexKind) Then MD.ListRow.SelectedIndex = i
                    Next
                    ' maxRowN is the upper index, so the row count shown is one more. For example,
                    ' maxRowN = 4 shows 5.
                    MD.TxtNumRows.Text = CStr(A.maxRowN + 1)
                End If
                MD.ownerA = A
                MD.ShowDialog() '04/18/07
            Case 3 'set rows and columns 
                Dim MD As New ExpressnBoundsFrm
                MD.expresnName = ListBox1.Items(ListBox1.SelectedIndex)
                MD.ListCol.Items.Clear()
                MD.ListRow.Items.Clear()
                For i As Integer = 0 To AttribClass.indexName.GetUpperBound(0) Step 1
                    ' Both lists are filled in one loop and have equal length. The loop below can
                    ' therefore index ListCol with ListRow's count.
                    If Kinds(i) Then MD.ListRow.Items.Add(AttribClass.indexName(i)) : MD.ListCol.Items.Add(AttribClass.indexName(i))
                Next
                MD.Text = ApplyTexts(6) & ListBox1.Items(ListBox1.SelectedIndex) 'Rows and Columns in ...
                MD.Location = location4corner(MD.Size, FourCorners.SW)
                A = attribClassByName(ListBox1.Items(ListBox1.SelectedIndex), True, False, NameInventory.varKinds.variable)
                If Not A Is Nothing Then
                    A.VarNotAttrib = True : A.isTimeFunction = False : A.isTimeAveraged = False : A.Scedule = Nothing
                    For i As Integer = 0 To (MD.ListRow.Items.Count - 1)
                        If MD.ListRow.Items(i) = AttribClass.indexName(A.rowIndexKind) Then MD.ListRow.SelectedIndex = i
                        If MD.ListCol.Items(i) = AttribClass.indexName(A.colIndexKind) Then MD.ListCol.SelectedIndex = i
                    Next
                    MD.TxtNumCols.Text = CStr(A.maxColN + 1)
                    MD.TxtNumRows.Text = CStr(A.maxRowN + 1)
                End If
                MD.ownerA = A
                MD.ShowDialog()
            Case 4
                ' Time functions are scalars whose value comes from a schedule.
                A = attribClassByName(ListBox1.Items(ListBox1.SelectedIndex), True, True, NameInventory.varKinds.timeFunc)
                A.VarNotAttrib = True 'and rowN = 0, columns 0 by default 07/19/05
                A.isTimeFunction = True : A.isTimeAveraged = False
                A.maxColN = 0 : A.maxRowN = 0
                Dim MD As New SchedForm 'scedule form 
                MD.TitleLabel.Text = ApplyTexts(7) : MD.Text = ApplyTexts(8)
                MD.GroupBox1.Text = ApplyTexts(9) : MD.Label2.Text = ""
                MD.presentAttribute = A : MD.presentEntity = Nothing : MD.presentResource = Nothing
                ' A new empty schedule is attached. An existing one is loaded into the form's
                ' list.
                If A.Scedule Is Nothing Then
                    A.Scedule = New ScedulClass
                Else
                    MD.fillList(A.Scedule.Scedule)
                End If
                MD.Location = location4corner(MD.Size, FourCorners.SW)
                MD.ShowDialog()
                Dim J As Integer
                J = nameIndexByName(ListBox1.Items(ListBox1.SelectedIndex), wasVar) 'was it named before
                If J >= 0 Then
                    ' The flag is read after the dialog, so whatever the dialog leaves in it
                    ' decides whether the name is labelled a time function or a variable.
                    If A.isTimeFunction Then
                        AllNames(0, J) = NameInventory.varKindVerbose(NameInventory.varKinds.timeFunc) 'it is time model 9/11/08
                    Else
                        AllNames(0, J) = NameInventory.varKindVerbose(NameInventory.varKinds.variable) 'it is expression
                    End If
                End If
            Case 5
                Dim J As Integer
                J = nameIndexByName(ListBox1.Items(ListBox1.SelectedIndex), wasVar) 'was it named before
                If J >= 0 Then
                    AllNames(0, J) = NameInventory.varKindVerbose(NameInventory.varKinds.stochastic) 'it is observed stat
                End If
                ' The observed statistic is scalar with no schedule. isTimeAveraged marks it for
                ' time averaging.
                A = attribClassByName(ListBox1.Items(ListBox1.SelectedIndex), True, True, NameInventory.varKinds.stochastic)
                A.Scedule = Nothing : A.maxColN = 0 : A.maxRowN = 0
                A.VarNotAttrib = True : A.isTimeFunction = False : A.isTimeAveraged = True
        End Select
    End Sub
    ''' <summary>
    ''' Sets the entry rule of the left-list delay from the rule kind chosen in the right list.
    ''' Kinds 1 to 3 open their dialogs. Earlier rule text is replayed only when the kind did not
    ''' change.
    ''' </summary>
    Public Sub DelayEntryRuleApply(ByVal ListBox1 As ListBox, ByVal ListBox2 As ListBox)
        Dim delayIdx As Integer = ListBox1.SelectedIndex, I2 As Integer = ListBox2.SelectedIndex
        If delayIdx < 0 Or I2 < 0 Then
            CannotProcessMsg(MsgBoxTexts.cannitReqs.both) : Exit Sub
        End If
        'isEntryRule variable matters to disciplines parsing
        isEntryRule = True
        Dim D As DelayClass = delayClassByName(ListBox1.Items(delayIdx), False, "")

        Dim R As RuleClass
        Dim bWasRule As Boolean '07/06/05 if same rule, carry over 
        Dim oldDescription As String = Nothing, oldText As ExpressionClass = Nothing
        ' If D has no rule, a new one is made. If it has a rule of a different kind, that object
        ' is reused under the new kind with its text cleared, and the old pair is kept for a
        ' possible restore. If the kind is the same, bWasRule lets the stored text prefill the
        ' dialog.
        If D.queueSelection Is Nothing Then '07/28/05
            R = EntryRuleSelect.newRuleCreate(CType(I2, RuleClass.Rulekind), True, D)
            bWasRule = False
        ElseIf D.queueSelection.Description <> ListBox2.Items(I2) Then
            R = D.queueSelection : oldDescription = R.Description : oldText = R.ExRuleText
            R.Description = ListBox2.Items(I2)
            R.ExRuleText = Nothing 'clear it
            bWasRule = False
        Else
            R = D.queueSelection : bWasRule = True
        End If
        Select Case I2
            Case 1
                ' Probability rule: the form is built for the delay's entry delays.
                Dim E As ProbForm = EntryRuleSelect.probFormPrepare(D.queueEntryDelays)
                E.Location = location4corner(E.Size, FourCorners.SE) : E.presentRule = R
                E.LblTaken.Text = ApplyTexts(10)
                ' The stored text is a comma-separated list of probabilities. The k-th value goes
                ' into the k-th probability box.
                If bWasRule And Not R.ExRuleText Is Nothing Then
                    'if same as before, apply to the dialogue 
                    Dim SubS() As String
                    brakeToSubs(R.ExRuleText.Expression, ",", SubS)
                    For K As RuleClass.Rulekind = 0 To SubS.Length - 1 Step 1
                        E.TxtProb(K).Text = SubS(K) '09/21/05
                    Next
                End If
                E.ShowDialog()
            Case 2
                ' Ordering rule: each entry delay is listed with its 1-based position.
                Dim MD As New queueOrderForm
                MD.Label1.Text = ApplyTexts(11)
                MD.Text = ApplyTexts(12)
                MD.Label3.Text = helpWithIndex
                MD.Label2.Text = titleStr(delayIdx)
                MD.Button3.Visible = False  ' and add the proper text
                MD.Location = location4corner(MD.Size, FourCorners.SE)
                Dim ri As Integer
                MD.ListBox1.Items.Clear()
                For ri = 0 To D.queueEntries - 1
                    MD.ListBox1.Items.Add(CStr(ri + 1) & ". " & D.queueEntryDelays(ri).getName())
                Next
                Dim orderText As String 'if there done before apply it
                If bWasRule And Not R.ExRuleText Is Nothing Then
                    orderText = R.ExRuleText.Expression
                Else
                    ' With no earlier order, the default lists the entries in sequence. For
                    ' example, three entries give "1, 2, 3".
                    orderText = "1"
                    For ri = 2 To D.queueEntries
                        orderText &= ", " & Trim(CStr(ri))
                    Next
                End If
                MD.TextBox1.Text = orderText
                MD.presentRule = R
                MD.ShowDialog()
            Case 3 '07/08/05
                Dim MD As ConditionForm = condFormPrepare(D.queueEntryDelays)
                MD.Location = location4corner(MD.Size, FourCorners.SE)
                ' The first if-build option starts checked. An earlier condition, when present,
                ' then fills the form.
                MD.BtnIfBuild(0).Checked = True
                MD.D = D.queueEntryDelays : MD.presentRule = R
                MD.LblTaken.Text = ApplyTexts(13)
                If bWasRule And Not R.ExRuleText Is Nothing Then
                    EntryRuleSelect.FillOldCond(R.ExRuleText.Expression, MD, D.queueEntryDelays)
                End If '07/11/05 no seto .Text = "if true" (by default ...)

                MD.ShowDialog()
        End Select
        ' A dialog closed without OK leaves no text, so the rule keeps its old kind and text.
        If oldDescription IsNot Nothing And R.ExRuleText Is Nothing And I2 >= 1 And I2 <= 3 Then R.Description = oldDescription : R.ExRuleText = oldText
    End Sub
    ''' <summary>
    ''' Reopens the dialog for an existing added task T on delay D and fills it from the task's
    ''' stored lines. Remove and Free have their own forms. A Separate task has no branch, so
    ''' nothing opens for it.
    ''' </summary>
    Public Sub AdditionalTasksEdit(ByVal T As TaskClass, ByVal D As DelayClass)
        If T Is Nothing Then Exit Sub
        'mind that if the task is "Delay" (to disappear) 
        Dim kind As TaskClass.taskKind = T.getKind()
        If kind = TaskClass.taskKind.Remove Or kind = TaskClass.taskKind.Separate Or kind = TaskClass.taskKind.Free Then 'Some of them are managed directly from the delay 
            If kind = TaskClass.taskKind.Remove Then
                Dim chd As New RemoveFrm
                Dim i As Integer
                ' The positions of the stored first and second delay names are counted within the
                ' filtered lists, because skipped delays shift every later position.
                Dim where1st As Integer = -1, where2nd As Integer = -1, inc1st As Integer = 0, inc2nd As Integer = 0
                For i = 0 To (Ndelays - 1)
                    ' Dummy and undefined delays are left out of the first list. Only queue-type
                    ' delays go into the second list.
                    If Not Delays(i).getReason() = DelayCause.dummy And Not Delays(i).getReason() = DelayCause.undefined Then
                        chd.ListBox1.Items.Add(Delays(i).getName())
                        If Delays(i).getName() = T.firstLine Then where1st = inc1st
                        inc1st += 1
                    End If
                    If Delays(i).isQueueType() Then
                        chd.ListBox2.Items.Add(Delays(i).getName())
                        If Delays(i).getName() = T.secondLine Then where2nd = inc2nd
                        inc2nd += 1
                    End If
                Next i
                ' A name that was not found leaves its position at -1, so that list opens with
                ' nothing selected.
                chd.ListBox1.SelectedIndex = where1st
                chd.ListBox2.SelectedIndex = where2nd
                ' First, Last and byCondition are stored kinds. Any other value is told apart by
                ' thirdLine: text starting with "argMX" selects the maximiser, and anything else
                ' the minimiser.
                If T.extrme = TaskClass.extremeKind.First Then
                    chd.RbtnFirst.Checked = True
                ElseIf T.extrme = TaskClass.extremeKind.Last Then
                    chd.RbtnLast.Checked = True
                ElseIf T.extrme = TaskClass.extremeKind.byCondition Then  ' my storage codes
                    chd.rbtnSatisfier.Checked = True : chd.TextBox1.Text = T.thirdLine
                ElseIf InStr(T.thirdLine, "argMX") = 1 Then  '(not first) this too hacky ...
                    chd.RbtnMaxer.Checked = True
                Else
                    chd.RbtnMiner.Checked = True
                End If
                ' One comma-separated piece of thirdLine is taken and a trailing ")" is stripped.
                ' The result fills the text box unless the condition option already put the whole
                ' line there.
                Dim Stmp As String = PickSubText(T.thirdLine, 1, ",", "", StringPlus.NotFoundResponse.ReturnEmpty, "", i, False) 'Read 3rd  line
                If Len(Stmp) > 0 Then
                    If Mid(Stmp, Len(Stmp), 1) = ")" Then
                        Stmp = Mid(Stmp, 1, Len(Stmp) - 1)
                    End If
                End If
                If Not chd.rbtnSatisfier.Checked Then chd.TextBox1.Text = Stmp
                chd.Location = location4corner(chd.Size, FourCorners.SW)
                chd.isInFront = moveR.Checked
                chd.delayOwner = D
                chd.ShowDialog()
            ElseIf kind = TaskClass.taskKind.Free Then
                Dim TD As New EntryRuleSelect
                TD.GroupBox1.Visible = False : TD.Location = location4corner(TD.Size, FourCorners.SW)
                TD.Text = ApplyTexts(15) : TD.Label1.Text = ApplyTexts(16)
                TD.ListBox1.Items.Clear()
                TD.Label2.Text = ""
                ' Resource names are listed from index 1, so entry 0 of Resources is never
                ' offered.
                For i As Integer = 1 To Nresources - 1 : TD.ListBox1.Items.Add(Resources(i).Name) : Next i
                TD.Button2.Text = EnterTxt(0)
                TD.is4Freeing = True
                TD.ShowDialog()
            End If
        Else 'for some
            Dim MD As varNameDo
            MD = New varNameDo
            MD.Btn1.Visible = True : MD.Btn2.Visible = True : MD.Txt1.Visible = True
            ' addTaskOption supplies, for each task kind, the title, the labels and the button
            ' captions in columns 0 to 5.
            MD.Text = addTaskOption(kind, 0)
            MD.Lbl1.Text = addTaskOption(kind, 1) ' for rec,writ,coun,asn,executed
            MD.Btn1.Text = addTaskOption(kind, 2)
            MD.Lbl2.Text = addTaskOption(kind, 3)
            MD.Btn2.Text = addTaskOption(kind, 4)
            MD.LblExp.Text = addTaskOption(kind, 5)
            MD.Location = location4corner(MD.Size, FourCorners.SW)
            MD.kind = kind : MD.isInFront = T.toDoBefore
            MD.Txt1.Text = T.firstLine
            MD.Txt2.Text = T.secondLine
            MD.BtnApply.Text = ApplyTexts(14) : MD.delayOwner = D
            MD.Lbl1.Visible = True : MD.Txt1.Visible = True : MD.Btn1.Visible = True
            ' Assign and Plot tasks carry an annotation. Only Assign shows the button to edit it.
            If kind = TaskClass.taskKind.Assign Or kind = TaskClass.taskKind.Plot Then 'assignment and plot have annotation
                MD.myAnnotation = T.remName
            End If
            If kind = TaskClass.taskKind.Assign Then
                MD.btnAnnotate.Visible = True
            End If
            ' For Count, Record, Write and Plot the value or count choice is fixed by the kind.
            ' Both radio buttons are disabled after the right one is checked.
            If kind = TaskClass.taskKind.Count Then '01/20/11
                MD.GroupBox1.Visible = True : MD.rbtnCountTyp.Checked = True
                MD.rbtnCountTyp.Enabled = False : MD.rbtnVal.Enabled = False ' is this too much 
            ElseIf kind = TaskClass.taskKind.Record Then
                MD.GroupBox1.Visible = True : MD.rbtnVal.Checked = True
                MD.rbtnCountTyp.Enabled = False : MD.rbtnVal.Enabled = False
            ElseIf kind = TaskClass.taskKind.Write Then
                MD.GroupBox1.Visible = True : MD.rbtnVal.Checked = True
                MD.rbtnCountTyp.Enabled = False : MD.rbtnVal.Enabled = False
            ElseIf kind = TaskClass.taskKind.Plot Then
                MD.GroupBox1.Visible = True : MD.rbtnCountTyp.Checked = True
                MD.Txt1.Text = T.firstLine
                MD.rbtnCountTyp.Enabled = False : MD.rbtnVal.Enabled = False ''11;29;11
            Else
                MD.GroupBox1.Visible = False
            End If
            ' Count and Plot relabel the group box and its radio buttons with their own texts.
            If kind = TaskClass.taskKind.Count Then
                MD.GroupBox1.Text = dualTaskGroup(0) : MD.rbtnVal.Text = dualTaskGroup(1)
                MD.rbtnCountTyp.Text = dualTaskGroup(2)
            ElseIf kind = TaskClass.taskKind.Plot Then
                MD.GroupBox1.Text = dualTaskGroupPlot(0) : MD.rbtnVal.Text = dualTaskGroupPlot(1)
                MD.rbtnCountTyp.Text = dualTaskGroupPlot(2)
            End If
            MD.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Adds a new task of the right-list kind to the left-list delay. The moveR button decides
    ''' whether the task runs before. Some kind and delay combinations are refused with a message.
    ''' </summary>
    Public Sub AdditionalTasksApply(ByVal ListBox1 As ListBox, ByVal ListBox2 As ListBox)
        Dim I0 As Integer = ListBox1.SelectedIndex
        ' The list index is cast straight to taskKind, so the list order must match the enum.
        Dim kind As TaskClass.taskKind = ListBox2.SelectedIndex
        Dim _f1stIndex As Integer = -1 '(not first item box combination)
        If I0 = -1 Or kind = -1 Then ' no delay/no item in the list box selected
            CannotProcessMsg(MsgBoxTexts.cannitReqs.both) : Exit Sub
        End If
        Dim D As DelayClass = delayClassByName(ListBox1.Items(I0), False, "")

        Dim addTypeIndex As Integer = InStr(addTaskOption(kind, 0), "/")
        'addTypeIndex corresponds to the index within the delay box 
        If kind = TaskClass.taskKind.Remove Or kind = TaskClass.taskKind.Separate Or kind = TaskClass.taskKind.Free Then
            ' With delConnR checked, Remove, Separate and Free are refused on resource, conveyor
            ' and transporter delays.
            If (D.getReason() = DelayClass.DelayCause.resource Or D.getReason() = DelayClass.DelayCause.conveyor Or D.getReason() = DelayClass.DelayCause.transporter) And delConnR.Checked Then
                OnePartMsg(MsgBoxTexts.OnePartTypes.ierrCombi) : Exit Sub  'or does not makse sense
            End If
            ' Separate and Free are refused when moveR is checked.
            If (kind = TaskClass.taskKind.Separate Or kind = TaskClass.taskKind.Free) And moveR.Checked Then OnePartMsg(MsgBoxTexts.OnePartTypes.ierrCombi) : Exit Sub  'not defined yet ...00H
            If kind = TaskClass.taskKind.Remove Then
                ' Remove with moveR checked is allowed only on a delay with at most one entry.
                If moveR.Checked And D.allEntries > 1 Then
                    OnePartMsg(MsgBoxTexts.OnePartTypes.ierrCombi) : Exit Sub
                End If
                ' Unlike the edit path, nothing is preselected in these lists, because the task
                ' does not exist yet.
                Dim chd As New RemoveFrm
                Dim i As Integer
                For i = 0 To Ndelays - 1
                    If Not Delays(i).getReason() = DelayCause.dummy And Not Delays(i).getReason() = DelayCause.undefined Then chd.ListBox1.Items.Add(Delays(i).getName())
                    If Delays(i).isQueueType() Then chd.ListBox2.Items.Add(Delays(i).getName())
                Next i
                chd.Location = location4corner(chd.Size, FourCorners.SW)
                chd.isInFront = moveR.Checked
                chd.delayOwner = D
                chd.ShowDialog()
            ElseIf kind = TaskClass.taskKind.Separate Then
                ' Separate needs no input. It is added directly under its option title, and the
                ' delay's task listing is refreshed.
                D.AddNewTask(moveR.Checked, addTaskOption(kind, 0), "", "", "") '04/19/05
                ListingModule.listadditionals(D)
            ElseIf kind = TaskClass.taskKind.Free Then
                Dim TD As New EntryRuleSelect
                TD.GroupBox1.Visible = False : TD.Location = location4corner(TD.Size, FourCorners.SW)
                TD.Text = ApplyTexts(15) : TD.Label1.Text = ApplyTexts(16)
                TD.ListBox1.Items.Clear()
                TD.Label2.Text = ""
                For i As Integer = 1 To Nresources - 1 : TD.ListBox1.Items.Add(Resources(i).Name) : Next i
                ' The freeing form gets the delay and the before or after choice, so it can create
                ' the task itself.
                TD.is4Freeing = True : TD.ifBefore = moveR.Checked : TD.presentDelay = D : TD.Button2.Text = ApplyTexts(17)
                TD.ShowDialog()
            End If
        Else 'if the R or move ... and kind is WithinX

            Dim MD As New varNameDo

            MD.Lbl1.Visible = True : MD.Btn1.Visible = True : MD.Btn2.Visible = True : MD.Txt1.Visible = True
            MD.GroupBox1.Visible = False
            MD.Text = addTaskOption(kind, 0)
            MD.Lbl1.Text = addTaskOption(kind, 1) ' for rec,writ,coun,asn,executed
            MD.Btn1.Text = addTaskOption(kind, 2)

            MD.Lbl2.Text = addTaskOption(kind, 3)
            MD.Btn2.Text = addTaskOption(kind, 4)
            MD.LblExp.Text = addTaskOption(kind, 5)
            ' These texts are set, but GroupBox1 becomes visible only for Record and Write, so for
            ' Count they stay hidden here.
            If kind = TaskClass.taskKind.Count Then 'do not put new commend, carry over 
                MD.GroupBox1.Text = dualTaskGroup(0) : MD.rbtnVal.Text = dualTaskGroup(1)
                MD.rbtnCountTyp.Text = dualTaskGroup(2)
            End If
            If kind = TaskClass.taskKind.Write Then  ' in principle but for now only record_new
                MD.GroupBox1.Text = dualTaskGroupPlot(0) : MD.rbtnVal.Text = dualTaskGroupPlot(1)
                MD.rbtnCountTyp.Text = dualTaskGroupPlot(2)
            End If
            MD.Location = location4corner(MD.Size, FourCorners.SW)
            MD.kind = kind : MD.isInFront = moveR.Checked : MD.delayOwner = D
            ' Record and Write show the value or count group. Write uses the plot wording set
            ' above.
            If kind = TaskClass.taskKind.Record Or kind = TaskClass.taskKind.Write Then MD.GroupBox1.Visible = True
            MD.ShowDialog()
        End If ' not of the types remove/separate/free
    End Sub
    ''' <summary>
    ''' Priority 1 checks the first button and 3 checks the third. Any other value, such as 0 or 2,
    ''' checks the middle one.
    ''' </summary>
    Private Sub CheckPriorBoxes(ByVal Prior As Integer, ByVal r1 As RadioButton, ByVal r2 As RadioButton, ByVal r3 As RadioButton)
        Select Case Prior
            Case 1
                r1.Checked = True
            Case 3
                r3.Checked = True
            Case Else
                r2.Checked = True
        End Select
    End Sub
    ''' <summary>
    ''' Opens the priority dialog for a resource shared by two or more delays. One row of three
    ''' priority buttons is shown per delay. It returns silently when fewer than two delays use the
    ''' resource.
    ''' </summary>
    Public Sub CommonResApply(ByVal ListBox1 As ListBox, ByVal ListBox2 As ListBox)
        Dim i2 As Integer = ListBox2.SelectedIndex
        If i2 < 0 Then
            CannotProcessMsg(MsgBoxTexts.cannitReqs.item) : Exit Sub
        End If
        ' The lookup does not create a resource. An unknown name ends the action without a
        ' message.
        Dim R As ResourceClass = resourceClassByName(ListBox2.Items(i2), False, "")
        If R Is Nothing Then Exit Sub
        If R.delalyUsing Is Nothing Then Exit Sub
        If UBound(R.delalyUsing) < 1 Then Exit Sub
        Dim MD As New ResPriorFrm
        MD.Text = ApplyTexts(18) & R.Name
        ' The first two delays use the form's fixed rows. Rows for any further delays are built
        ' below.
        MD.Lab1.Text = R.delalyUsing(0).getName
        CheckPriorBoxes(R.delalyUsing(0).Priority, MD.RB11, MD.RB12, MD.RB13)
        MD.Lab2.Text = R.delalyUsing(1).getName
        CheckPriorBoxes(R.delalyUsing(1).Priority, MD.RB21, MD.RB22, MD.RB23)
        Dim Ndel As Integer = 0, I As Integer, J As Integer ' other radio controls 03/31/06 may be send over!!!
        If UBound(R.delalyUsing) > 1 Then  ' Additional parts here 
            ' Ndel is the number of extra rows. For example, four delays give UBound 3, so Ndel =
            ' 2: the arrays get two slots, and the form and both buttons move down 80 pixels.
            Ndel = UBound(R.delalyUsing) - 1
            ReDim MD.L(Ndel - 1), MD.G(Ndel - 1), MD.Rb(Ndel - 1, 2)
            MD.Size = New Size(MD.Size.Width, MD.Size.Height + 40 * Ndel)
            MD.Button1.Location = New Point(MD.Button1.Location.X, MD.Button1.Location.Y + 40 * Ndel)
            MD.Button2.Location = New Point(MD.Button2.Location.X, MD.Button2.Location.Y + 40 * Ndel)
            For I = 2 To UBound(R.delalyUsing) ' assumes ...
                MD.L(I - 2) = New Label : MD.G(I - 2) = New GroupBox
                MD.L(I - 2).Text = R.delalyUsing(I).getName()
                MD.L(I - 2).Size = New Size(96, 16)
                MD.L(I - 2).Location = New Point(8, MD.Lab1.Location.Y + 40 * I)
                MD.G(I - 2).Text = "" : MD.G(I - 2).Size = New Size(80, 40)
                MD.G(I - 2).Location = New Point(112, MD.GB1.Location.Y + 40 * I)
                For J = 0 To 2
                    MD.Rb(I - 2, J) = New RadioButton()
                Next
                MD.G(I - 2).Controls.AddRange(New Control() {MD.Rb(I - 2, 0), MD.Rb(I - 2, 1), MD.Rb(I - 2, 2)})
                For J = 0 To 2
                    MD.Rb(I - 2, J).Size = New Size(16, 16)
                    MD.Rb(I - 2, J).Location = New Point(8 + 24 * J, 16)
                    MD.Rb(I - 2, J).Visible = True
                    ' The middle button is checked by default. CheckPriorBoxes then checks the one
                    ' matching the stored priority.
                    If J = 1 Then MD.Rb(I - 2, J).Checked = True
                Next
                MD.Controls.AddRange(New Control() {MD.L(I - 2), MD.G(I - 2)})
                CheckPriorBoxes(R.delalyUsing(I).Priority, MD.Rb(I - 2, 0), MD.Rb(I - 2, 1), MD.Rb(I - 2, 2))
            Next
        End If
        MD.Location = location4corner(MD.Size, FourCorners.SW)
        ' The number of extra delays beyond the two fixed rows, which is 0 when exactly two delays
        ' share the resource.
        MD.NcomptongD = UBound(R.delalyUsing) - 1
        MD.ShowDialog()
    End Sub
End Module
