''' <summary>
''' A dialog that sets how a delay routes entities, in one of three modes. When isEntryRule is set
''' it picks which queue an entity is taken from. When is4Freeing is set it adds a resource-freeing
''' task. Otherwise it picks which exit delay an entity leaving presentDelay goes to. Button2
''' creates or reuses the RuleClass on presentDelay and opens a probability, condition, sequence or
''' queue-order dialog, prefilled when the rule is unchanged. For exit rule 0, the first Apply opens
''' a BoxDiagram linking reachable entities to exit delays, and the second Apply reads its links
''' back in boxFinished to build the rule expression.
''' </summary>
Public Class EntryRuleSelect
    Public presentDelay As DelayClass
    ''' <summary>
    ''' isApplied is read after each child dialog returns and closes this form when True. firstApply
    ''' decides whether exit rule 0 opens the diagram or reads it. is4Freeing switches Apply to
    ''' resource freeing. ifBefore is passed unchanged to the new freeing task.
    ''' </summary>
    Public isApplied, firstApply, is4Freeing, ifBefore As Boolean
    ''' <summary>
    ''' E holds the entities that can reach presentDelay and EN is its upper bound. In Fbox, entity
    ''' E(J) is box J+1 and exit delay number d (1-based) is box d+EN+1.
    ''' </summary>
    Private E() As EntityClass, EN As Integer
    ''' <summary>
    ''' Entry 19 is shown when no entity can reach the delay being edited.
    ''' </summary>
    Public Shared ApplyTexts() As String = {"Enter here the file name", "More Details for ", "Select rule", _
            "according to which entity exiting from selected delay goes", "attribute", "variable", "Indexes for ", _
            "Value in this period", "Function of Time", "When at end", "Entity is taken from:", "Queues", _
            "Queue Selection", "to take entity from:", "Apply edition", "Freeing Resource", _
            "Select below the resource that get free when the entity passes the boundary of the delay:", _
            "Complete addition", "Priorities for ", "No entities can arrive to this point! Please, review the model"}
    Public Shared helpWithIndex As String = "Sort indexes below with decreasing priority. Indexes are separated by " & _
        "commas. Entity is taken from the queue whose index is written first. If no " & _
        "entity is there then from queue whose index is written second etc."
    ''' <summary>
    ''' Indexed by the selected exit rule to fill Label2, so its order must follow
    ''' nextDelaySelectionRule.
    ''' </summary>
    Private helpOutText() As String = {"Push 'Apply' to get diagram at the left with enyities and delays. Connect " & _
    "each entity to at least one delay to route it there even if it never may happen. Connection is done by dragging" & _
    " the mouse from one box to another. Erase a connection by touching it with the mouse. Boxes may be moved by " & _
    "dragging. When ready press again 'Apply'.", "For random rule assign probabilities to go to each delay. This " & _
    "is done having pressed the 'Apply' button.", "Define logical condition condition associated with each delay " & _
    "so that if it is satisfied then the entity goes to that delay. This is done having pressed the 'Apply' button.", _
            "Sequences are defined having pressed the 'Apply' button.", "This feature cannot be translated to Arena.", _
            "This feature cannot be translated to Arena.", "", ""}
    Private titleOutStr() As String = {"", "The probabilies of selecting the above delays are:", _
                                        "The function selecting the delay is:"}
    ''' <summary>
    ''' Indexed by the chosen queue rule to title the queue-order dialog; entry 0 is never shown
    ''' because rule 0 closes without a dialog.
    ''' </summary>
    Public Shared titleStr() As String = {"", "The probabilies of selecting the above queues are:", _
                                "The priority given to the above queues as the place of their indeces:", _
                                "The function selecting the queue is:"}
    Private Fbox As BoxDiagram
    ''' <summary>
    ''' True when the delay already holds a rule with the same description, so its stored expression
    ''' is used to prefill the detail dialogs.
    ''' </summary>
    Private isOldRule As Boolean
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' At construction is4Freeing is still False, so the list is filled here. Setting it to
        ' index 0 also raises SelectedIndexChanged, which shows the first help text.
        fillRulesBox()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The diagram is a separate non-modal window, so it is closed together with this one.
        If Not (Fbox Is Nothing) Then
            Fbox.Close()
        End If
        Me.Close()
    End Sub
    Private Sub fillRulesBox()
        ' In freeing mode the caller fills ListBox1 with resources instead of rules.
        If is4Freeing Then Exit Sub
        ListBox1.Items.Clear()
        If isEntryRule Then
            For K = 0 To UBound(queueuSelectRule)
                ListBox1.Items.Add(queueuSelectRule(K))
            Next
        Else
            For K = 0 To UBound(nextDelaySelectionRule)
                ListBox1.Items.Add(nextDelaySelectionRule(K))
            Next
        End If
        ' Setting SelectedIndex to 0 requires at least one rule in the list.
        ListBox1.SelectedIndex = 0
    End Sub
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                       Handles ListBox1.SelectedIndexChanged
        If is4Freeing Then Exit Sub

        ' SelectedIndex is -1 when the list has no selection. Because the value is held as Object,
        ' the comparisons below are late bound.
        Dim SelectedRuleIndex As Object = ListBox1.SelectedIndex
        If SelectedRuleIndex < 0 Then Exit Sub
        If isEntryRule Then
            Label2.Text = helpText4EntryRule(SelectedRuleIndex)
        Else
            Label2.Text = helpOutText(SelectedRuleIndex)
            ' GroupBox1 is only relevant to rule 0, the one edited by dragging in the box diagram.
            If SelectedRuleIndex = 0 Then
                GroupBox1.Visible = True
            Else
                GroupBox1.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Creates a rule, attaches it to toDelay and replaces any rule already there. Exit rule kinds
    ''' start at Rulekind.outEntity, so the offset is removed to index the description table:
    ''' outEntity+2 gives nextDelaySelectionRule(2).
    ''' </summary>
    Public Shared Function newRuleCreate(ByVal ruleIndex As RuleClass.Rulekind, _
                                         ByVal isAnEntry As Boolean, ByRef toDelay As DelayClass) As RuleClass
        Dim newRule As New RuleClass
        If isAnEntry Then
            newRule.Description = queueuSelectRule(ruleIndex)
        Else
            newRule.Description = nextDelaySelectionRule(ruleIndex - RuleClass.Rulekind.outEntity)
        End If
        newRule.ownerDelay = toDelay
        newRule.isEntryRule = isAnEntry
        If isAnEntry Then
            toDelay.queueSelection = newRule
        Else
            toDelay.delaySelection = newRule
        End If
        newRuleCreate = newRule
    End Function

    Public Shared Sub FillOldCond(ByVal condText As String, ByVal Fcond As ConditionForm, ByVal D() As DelayClass)

        Dim V() As String, Name As String, I() As Integer
        If Not isIfOK(condText, V, I, Name) Then Exit Sub
        If UBound(V) <> UBound(Fcond.TxtCond) Then Exit Sub
        If UBound(I) <> UBound(Fcond.LblDel) Then Exit Sub
        For J = 0 To UBound(V)
            Fcond.TxtCond(J).Text = V(J)
            Fcond.LblDel(J).Text = J + 1 & "." & D(I(J) - 1).getName
        Next
        ' The last label is the else branch, which has no condition text, so it is set outside the
        ' loop.
        Fcond.LblDel(UBound(I)).Text = UBound(I) + 1 & "." & D(I(UBound(I)) - 1).getName
    End Sub
    ''' <summary>
    ''' Removes only the first element equal to "0" by shifting the later ones down and shrinking
    ''' the array by one. For example {"2","0","1"} becomes {"2","1"} with foundZero True. The shift
    ''' writes into the caller's array, and a lone "0" returns Nothing.
    ''' </summary>
    Private Function drop1stZero(ByVal V() As String, ByRef foundZero As Boolean) As String()
        foundZero = False
        Dim n As Integer = UBound(V)
        For I = 0 To n
            If Trim(V(I)) = "0" Then
                foundZero = True
                If n = 0 Then Return Nothing
                For J = I To n - 1
                    V(J) = V(J + 1)
                Next
                ReDim Preserve V(n - 1)
                Return V
            End If
        Next
        Return V
    End Function
    ''' <summary>
    ''' Repeats drop1stZero until no "0" remains, so {"0","3","0"} ends as {"3"}.
    ''' </summary>
    Private Sub dropZero(ByRef V() As String)
        Dim foundZero As Boolean
        Do
            V = drop1stZero(V, foundZero)
        Loop While foundZero
    End Sub

    ''' <summary>
    ''' Handles Apply for exit rules. It first creates, retypes or reuses the delay's rule, then
    ''' opens the editor for the chosen rule: 0 is the box diagram, 1 probabilities, 2 conditions
    ''' and 3 sequences.
    ''' </summary>
    Private Sub applyOurRuleSelect()
        Dim J As Integer
        Dim sForm As SequenceForm, pForm As ProbForm, cForm As ConditionForm
        Dim chosenRule As Integer

        chosenRule = ListBox1.SelectedIndex()
        If chosenRule < 0 Then
            CannotProcessMsg(cannitReqs.item) : Exit Sub
        End If

        Dim theRule As RuleClass
        ' No rule yet: a new one is created. A different rule: the existing object is kept but
        ' retyped, after checking the exit delays suit the new kind, and it is not prefilled. The
        ' same rule: its stored expression is loaded.
        If presentDelay.delaySelection Is Nothing Then
            theRule = newRuleCreate(RuleClass.Rulekind.outEntity + chosenRule, False, presentDelay)
            isOldRule = False
        ElseIf presentDelay.delaySelection.Description <> ListBox1.Items(chosenRule) Then
            If Not areAllExitDealysQtypesWhenShouldBe(presentDelay, RuleClass.recognizeRule _
                    (ListBox1.Items(chosenRule), False, False, Nothing)) Then _
                CannotProcessMsg(cannitReqs.eachMustBeQ) : Exit Sub
            theRule = presentDelay.delaySelection
            theRule.Description = ListBox1.Items(chosenRule)
            isOldRule = False
        Else
            theRule = presentDelay.delaySelection
            isOldRule = True
        End If

        If chosenRule = 3 Then
            sForm = New SequenceForm
            sForm.MyOwner = Me
            sForm.thisRule = theRule
            ' Lists the exits as "1. name" lines so sequence numbers can be matched to delays.
            Dim exitText As String = ""
            For J = 0 To presentDelay.allExits - 1
                exitText &= J + 1 & ". " & presentDelay.delayExitDelays(J).getName & vbCrLf
            Next
            sForm.DelayTextBox.Text = exitText
            Dim seqText As String = ""
            ' The stored sequence is reused only for an unchanged single-sequence rule. Otherwise
            ' the default visits every exit once in order, for example "1,2,3" for three exits.
            If isOldRule And (Entities(0).Sequence <> "") And theRule.isSingleSequence Then
                seqText = Entities(0).Sequence
            Else : For J = 0 To presentDelay.allExits - 1
                    If J = presentDelay.allExits - 1 Then : seqText &= J + 1
                    Else : seqText &= J + 1 & ","
                    End If
                Next
            End If
            sForm.SequenceTextBox.Text = seqText
            For J = 0 To Nentities - 1
                sForm.EntityListBox.Items.Add(Entities(J).Name)
            Next
            sForm.Location = location4corner(sForm.Size, FourCorners.SE)
            ' No entity is preselected, so the dialog starts without an entity context.
            sForm.EntityListBox.SelectedIndex = -1
            If isOldRule Then
                If theRule.isSingleSequence Then : sForm.OneRB.Checked = True
                Else : sForm.SequencesRB.Checked = True
                End If
            End If
            sForm.ShowDialog()
        ElseIf chosenRule = 1 Then
            pForm = probFormPrepare(presentDelay.delayExitDelays)
            pForm.Location = location4corner(pForm.Size, FourCorners.SE)
            pForm.MyOwner = Me
            pForm.presentRule = theRule
            pForm.LblTaken.Text = "Entity goes to:"
            ' Stored probabilities are comma-separated in exit order and are copied one per text
            ' box, which assumes one value per exit delay.
            If isOldRule And theRule.ExRuleText Is Nothing = False Then
                Dim P() As String
                brakeToSubs(theRule.ExRuleText.Expression, ",", P)
                For J = 0 To UBound(P)
                    pForm.TxtProb(J).Text = P(J)
                Next
            End If
            pForm.ShowDialog()
            If isApplied Then Me.Close()
        ElseIf chosenRule = 2 Then
            cForm = condFormPrepare(presentDelay.delayExitDelays)
            cForm.Location = location4corner(cForm.Size, FourCorners.SE)
            cForm.MyOwner = Me
            cForm.presentRule = theRule
            cForm.D = presentDelay.delayExitDelays
            cForm.LblTaken.Text = "to lead entity to:"
            ' The first condition's build button starts checked, so editing begins at the "If"
            ' row.
            cForm.BtnIfBuild(0).Checked = True
            If isOldRule AndAlso theRule.ExRuleText IsNot Nothing AndAlso theRule.ExRuleText.Expression IsNot Nothing Then
                FillOldCond(theRule.ExRuleText.Expression, cForm, presentDelay.delayExitDelays)
            End If

            cForm.ShowDialog()
        ElseIf chosenRule = 0 And firstApply Then
            ' Done only on the first Apply. If no entity can arrive, the message is shown and
            ' firstApply stays True, so the next Apply tries again.
            E = EntitiesCanReach(presentDelay)
            If E Is Nothing Then
                MsgBox(ApplyTexts(19), MsgBoxStyle.Critical) : Exit Sub
            End If
            Fbox = New BoxDiagram()
            EN = UBound(E)
            Dim eName(), dexName() As String, eLoc(), dexLoc() As Point
            ReDim eName(EN), eLoc(EN), dexName(presentDelay.allExits - 1), _
                dexLoc(presentDelay.allExits - 1)
            ' Entity boxes stack in a column at x=10 and delay boxes at x=100, each 40 pixels
            ' apart, so four exits take y=10,50,90,130.
            For J = 0 To UBound(E)
                eName(J) = E(J).Name
                eLoc(J).X = 10
                eLoc(J).Y = 10 + 40 * J
            Next
            For J = 0 To presentDelay.allExits - 1
                dexName(J) = presentDelay.delayExitDelays(J).getName
                dexLoc(J).X = 100  'x coordinate of Bottom left of boxes
                dexLoc(J).Y = 10 + 40 * J
            Next
            If Not Fbox.isInitializationOK(eName, eLoc, dexName, dexLoc) Then
                MsgBox("Something is fishy")
                Exit Sub
            End If
            ' The stored expression has one part per entity in Entities order, with "0" for
            ' entities outside E. Dropping zeros lines the parts up with E. For example
            ' "(1,2),0,3" with E={A,C} leaves two parts, for A and C.
            If isOldRule And theRule.ExRuleText Is Nothing = False Then
                brakeToSubsWithBrackets(theRule.ExRuleText.Expression, eName)
                dropZero(eName)
                Dim delayBox As Integer, toks() As String
                For J = 0 To UBound(eName)
                    If InStr(eName(J), ",") > 0 Then
                        brakeToSubs(eName(J), ",", toks)
                        dropZero(toks)
                        For L = 0 To UBound(toks)
                            'locate toks value in delays array
                            delayBox = CDbl(toks(L)) + EN + 1
                            Fbox.A.SetAdjacency(J + 1, delayBox, True)
                        Next
                    Else
                        Fbox.A.SetAdjacency(J + 1, CInt(eName(J)) + EN + 1, True)
                    End If
                Next
            End If
            Fbox.Location = location4corner(Fbox.Size, FourCorners.SE)
            ' The next Apply with rule 0 goes to boxFinished, which reads the links the user
            ' draws.
            firstApply = False
            ' Shown non-modal so the user can edit the diagram while this form stays open to press
            ' Apply again.
            Fbox.Show()
        ElseIf chosenRule = 0 And Not firstApply Then
            boxFinished()
        Else : isApplied = True
        End If
        If isApplied Then Me.Close()

    End Sub

    ''' <summary>
    ''' For n+1 delays it builds n+1 delay labels, n condition boxes and n radio buttons. The last
    ''' delay is the else branch with no condition. The form grows 28 pixels per delay beyond two,
    ''' so four delays (lastExitDel 3) add 56 pixels and move the lower controls down by the same
    ''' amount.
    ''' </summary>
    Public Shared Function condFormPrepare(ByVal D() As DelayClass) As ConditionForm
        Dim cForm As ConditionForm
        Dim lastExitDel As Integer, J As Integer
        lastExitDel = UBound(D)
        cForm = New ConditionForm()
        ReDim cForm.LblDel(lastExitDel), cForm.LblIfElse(lastExitDel), cForm.TxtCond(lastExitDel - 1), cForm.BtnIfBuild(lastExitDel - 1)

        Dim ypixelsAdded As Integer = (lastExitDel - 1) * 28
        With cForm
            .Size = New Size(.Size.Width, (.Size.Height + ypixelsAdded))
            .LblExplain.Location = New Point(.LblExplain.Location.X, _
                                             .LblExplain.Location.Y + ypixelsAdded)
            .TxtReorder.Location = New Point(.TxtReorder.Location.X, _
                                             .TxtReorder.Location.Y + ypixelsAdded)
            .BtnReorder.Location = New Point(.BtnReorder.Location.X, _
                                             .BtnReorder.Location.Y + ypixelsAdded)
            .BtnApply.Location = New Point(.BtnApply.Location.X, _
                                             .BtnApply.Location.Y + ypixelsAdded)
            .btnHelp.Location = New Point(.btnHelp.Location.X, _
                                             .btnHelp.Location.Y + ypixelsAdded)
            .btnAnnotate.Location = New Point(.btnAnnotate.Location.X, _
                                             .btnAnnotate.Location.Y + ypixelsAdded)
            .BtnClose.Location = New Point(.BtnClose.Location.X, _
                                             .BtnClose.Location.Y + ypixelsAdded)
            .BtnExBuild.Location = New Point(.BtnExBuild.Location.X, _
                                             .BtnExBuild.Location.Y + ypixelsAdded)
            .GrpMark.Size = New Size(.GrpMark.Size.Width, _
                            .GrpMark.Size.Height + ypixelsAdded)
        End With

        For J = 0 To lastExitDel
            cForm.LblDel(J) = New Label()
            cForm.LblDel(J).Location = New Point(8, 16 + 28 * J)
            cForm.LblDel(J).Size = New Size(112, 16)
            cForm.LblDel(J).Visible = True
            cForm.LblDel(J).Text = (J + 1) & "." & D(J).getName()
            cForm.LblIfElse(J) = New Label()
            cForm.LblIfElse(J).Location = New Point(120, 16 + 28 * J)
            cForm.LblIfElse(J).Size = New Size(40, 16)
            cForm.LblIfElse(J).Visible = True
            ' J=0 is tested first, so the first row is always "If", the last is "else" and those
            ' between are "else if".
            Select Case J
                Case 0 : cForm.LblIfElse(J).Text = "If"
                Case lastExitDel : cForm.LblIfElse(J).Text = "else"
                Case Else : cForm.LblIfElse(J).Text = "else if"
            End Select
            cForm.Controls.AddRange(New System.Windows.Forms.Control() {cForm.LblDel(J), cForm.LblIfElse(J)})
            If J < lastExitDel Then
                cForm.TxtCond(J) = New TextBox()
                cForm.TxtCond(J).Location = New Point(160, 16 + J * 28)
                cForm.TxtCond(J).Size = New Size(192, 20)
                cForm.TxtCond(J).Visible = True
                cForm.TxtCond(J).Text = ""
                cForm.BtnIfBuild(J) = New RadioButton()
                cForm.BtnIfBuild(J).Location = New Point(8, 16 + J * 28)
                cForm.BtnIfBuild(J).Size = New Size(30, 16)
                cForm.BtnIfBuild(J).Visible = True
                cForm.BtnIfBuild(J).Text = ""
                cForm.Controls.Add(cForm.TxtCond(J))
                ' The radio buttons sit inside GrpMark so only one can be checked at a time.
                cForm.GrpMark.Controls.Add(cForm.BtnIfBuild(J))
            End If
        Next
        cForm.BtnIfBuild(0).Checked = True
        condFormPrepare = cForm
    End Function
    ''' <summary>
    ''' Builds one label and one text box per delay, each box starting at the equal share 1/(n+1)
    ''' shown with two decimals. Three delays give "0.33" in each box, summing to 0.99 as displayed.
    ''' The form grows 24 pixels per delay beyond two.
    ''' </summary>
    Public Shared Function probFormPrepare(ByVal D() As DelayClass) As ProbForm
        Dim lastExitDel As Integer, J As Integer
        lastExitDel = UBound(D)
        probFormPrepare = New ProbForm()
        With probFormPrepare
            ReDim .LblDel(lastExitDel), .TxtProb(lastExitDel)
            Dim EquiProb As Single = 1 / (lastExitDel + 1)
            Dim EquiProbStr As String = Format(EquiProb, "0.00")
            Dim addToY As Integer = (lastExitDel - 1) * 24

            .Size = New Size(.Size.Width, (.Size.Height + addToY))
            .LblSum.Location = New Point(.LblSum.Location.X, .LblSum.Location.Y + addToY)
            .TxtSum.Location = New Point(.TxtSum.Location.X, _
                                             .TxtSum.Location.Y + addToY)
            .LblExplain.Location = New Point(.LblExplain.Location.X, _
                                             .LblExplain.Location.Y + addToY)
            .btnHelp.Location = New Point(.btnHelp.Location.X, _
                                             .btnHelp.Location.Y + addToY)
            .BtnApply.Location = New Point(.BtnApply.Location.X, _
                                             .BtnApply.Location.Y + addToY)
            .BtnClose.Location = New Point(.BtnClose.Location.X, _
                                             .BtnClose.Location.Y + addToY)
            For J = 0 To lastExitDel
                .LblDel(J) = New Label()
                ' Rows start at y=24 and step 24 pixels, matching the growth added to the form.
                .LblDel(J).Location = New Point(8, 24 * (J + 1))
                .LblDel(J).Size = New Size(112, 16)
                .LblDel(J).Visible = True
                .LblDel(J).Text = D(J).getName()

                .TxtProb(J) = New TextBox()
                .TxtProb(J).Location = New Point(124, 24 * (J + 1))
                .TxtProb(J).Size = New Size(48, 20)
                .TxtProb(J).Visible = True
                .TxtProb(J).Text = EquiProbStr
                .TxtProb(J).Enabled = True
                .TxtProb(J).TextAlign = HorizontalAlignment.Right
                .Controls.AddRange(New System.Windows.Forms.Control() {.LblDel(J), .TxtProb(J)})
            Next
        End With
    End Function
    ''' <summary>
    ''' Handles Apply for queue selection. Rules are created, retyped or reused as for exit rules,
    ''' but without the exit-delay check. Rule 0 and rules above 3 need no details and just close.
    ''' Rule 1 opens probabilities, 3 conditions, and others the queue-order dialog.
    ''' </summary>
    Private Sub applyQueueSelect()
        Dim pForm As ProbForm, sForm As queueOrderForm, cForm As ConditionForm
        Dim theRule As RuleClass
        Dim chosenRule As Integer = ListBox1.SelectedIndex()

        If presentDelay.queueSelection Is Nothing Then
            theRule = newRuleCreate(chosenRule, True, presentDelay)
            isOldRule = False
        ElseIf presentDelay.queueSelection.Description <> ListBox1.Items(chosenRule) Then
            theRule = presentDelay.queueSelection
            theRule.Description = ListBox1.Items(chosenRule)
            isOldRule = False
        Else
            theRule = presentDelay.queueSelection
            isOldRule = True
        End If

        ' Button2_Click has already rejected an empty selection, so chosenRule is at least 0 here.
        If chosenRule = 0 Or chosenRule > 3 Then
            Me.Close()
        ElseIf chosenRule = 1 Then
            pForm = probFormPrepare(presentDelay.queueEntryDelays)
            pForm.Location = location4corner(pForm.Size, FourCorners.SE)
            pForm.MyOwner = Me
            pForm.presentRule = theRule
            pForm.LblTaken.Text = "Entity is taken from:"
            If isOldRule And theRule.ExRuleText Is Nothing = False Then
                Dim P() As String
                brakeToSubs(theRule.ExRuleText.Expression, ",", P)
                For J = 0 To UBound(P)
                    pForm.TxtProb(J).Text = P(J)
                Next
            End If
            pForm.ShowDialog()
            If isApplied Then Me.Close()
        ElseIf chosenRule = 3 Then
            cForm = condFormPrepare(presentDelay.queueEntryDelays)
            cForm.Location = location4corner(cForm.Size, FourCorners.SE)
            cForm.BtnIfBuild(0).Checked = True
            cForm.D = presentDelay.queueEntryDelays
            cForm.MyOwner = Me
            cForm.presentRule = theRule
            cForm.LblTaken.Text = "to take entity from:"
            If isOldRule And theRule.ExRuleText Is Nothing = False Then
                FillOldCond(theRule.ExRuleText.Expression, cForm, presentDelay.queueEntryDelays)
            End If

            cForm.ShowDialog()
            If isApplied Then Me.Close()
        Else
            sForm = New queueOrderForm
            sForm.MyOwner = Me
            sForm.Label1.Text = "Queues"
            sForm.Text = "Queue Selection"
            sForm.Label3.Text = helpWithIndex
            sForm.Label2.Text = titleStr(chosenRule)
            If chosenRule = 3 Then
                sForm.Button3.Enabled = True
            Else
                sForm.Button3.Enabled = False
            End If
            sForm.Location = location4corner(sForm.Size, FourCorners.SE)

            sForm.ListBox1.Items.Clear()
            For J = 0 To presentDelay.queueEntries - 1
                sForm.ListBox1.Items.Add((J + 1) & ". " & presentDelay.queueEntryDelays(J).getName)
            Next
            Dim outVal As String
            ' Without a stored order, the default takes queues in list order, for example "1, 2,
            ' 3" for three queues.
            If isOldRule And theRule.ExRuleText Is Nothing = False Then
                outVal = theRule.ExRuleText.Expression
            Else
                outVal = "1"
                For J = 2 To presentDelay.queueEntries
                    outVal &= ", " & Trim(CStr(J))
                Next
            End If
            sForm.TextBox1.Text = outVal
            sForm.presentRule = theRule
            sForm.ShowDialog()
            If isApplied Then Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Apply button, dispatched by mode. Freeing mode adds a Free task for the selected resource,
    ''' entry mode runs applyQueueSelect, and exit mode runs applyOurRuleSelect.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim Rule As String = "1", toFree As String
        Dim chosenRule As Integer = ListBox1.SelectedIndex()
        If chosenRule < 0 Then
            CannotProcessMsg(cannitReqs.item) : Exit Sub
        End If
        If is4Freeing Then
            ' Units default to "1" and must be numeric; otherwise nothing is added and the form
            ' stays open.
            Rule = InputBox("Units of resources to free is:", , Rule)
            If Not IsNumeric(Rule) Then
                OnePartMsg(OnePartTypes.ierrUnitNumber)
                Exit Sub
            End If
            toFree = ListBox1.Items(chosenRule)
            Dim TASK As New TaskClass(ifBefore, addTaskOption(TaskClass.taskKind.Free, 0), toFree, Rule, "")
            TASK.kind = TaskClass.taskKind.Free
            presentDelay.AddExistingTask(TASK)
            ' Refreshes the additional-task display for the delay before this form closes.
            listadditionals(presentDelay)
            listState = listStates.lingering
            Me.Close()
        ElseIf isEntryRule Then
            applyQueueSelect()
        Else
            GroupBox1.Visible = True
            applyOurRuleSelect()
        End If
        ' Set after every dispatch, even when the called routine stopped early with a message.
        modelChanged = True
    End Sub
    ''' <summary>
    ''' Finds by reference identity where Entities(IndexInEntities) sits in Ey, or returns -1 when
    ''' it is absent. The result maps a global entity to its diagram box.
    ''' </summary>
    Public Shared Function translateToIndexinE(ByVal IndexInEntities As Integer, _
                                               ByVal Ey() As EntityClass) As Integer
        For J = 0 To UBound(Ey)
            If Entities(IndexInEntities) Is Ey(J) Then Return J
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Builds the exit rule expression from the diagram links. There is one part per entity in
    ''' Entities order: "0" when the entity cannot reach the delay, otherwise its linked delay
    ''' numbers, bracketed when more than one. With A linked to 1 and 2, B unreachable and C linked
    ''' to 3, the result is "(1,2),0,3".
    ''' </summary>
    Private Sub boxFinished()
        Dim EnNo, DexNo, I As Integer
        Dim condCount As Integer, condExp As String
        Dim entExp = ""
        For EnNo = 0 To Nentities - 1
            condCount = 0
            condExp = ""
            I = translateToIndexinE(EnNo, E)
            If I < 0 Then
                ' condCount is still 0 here, so an unreachable entity always gets a lone "0".
                DexNo = 0
                If condCount = 0 Then
                    condExp &= CStr(DexNo)
                Else
                    condExp &= "," & CStr(DexNo)
                End If
                condCount += 1
            Else
                For DexNo = 1 To presentDelay.allExits
                    'dex j + en + 1 'box index for delay
                    If Fbox.A.isIconnected2J(I + 1, DexNo + EN + 1) Then
                        If condCount = 0 Then
                            condExp &= CStr(DexNo)
                        Else
                            condExp &= "," & CStr(DexNo)
                        End If
                        condCount += 1 'condCount>0  if the connection exists
                    End If
                Next
            End If
            If condCount = 0 Then
                ' A reachable entity with no link aborts before the rule is written, leaving the
                ' diagram open for correction.
                twoPartsMsg(twoPartsKind.InErrEntryNo1st, Entities(EnNo).Name, MsgBoxHeadTypes.inputErr)
                Exit Sub
            ElseIf condCount > 1 Then
                condExp = "(" & condExp & ")"
            End If
            If EnNo = 0 Then
                entExp &= condExp
            Else : entExp &= "," & condExp
            End If
        Next
        ' delaySelection was created or reused by the first Apply, so it exists by now.
        presentDelay.delaySelection.ExRuleText = New ExpressionClass(entExp)
        If Not Fbox Is Nothing Then Fbox.Close()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Maps the checked radio button to the diagram's drag mode: move boxes, draw links or erase
    ''' links. It does nothing before the diagram exists.
    ''' </summary>
    Private Sub takeAction()
        If Fbox Is Nothing Then
            Exit Sub
        End If
        If RadioButton1.Checked Then
            Fbox.presentAction = BoxDiagram.Action.moveBox
        ElseIf RadioButton2.Checked Then
            Fbox.presentAction = BoxDiagram.Action.drawLine
        ElseIf RadioButton3.Checked Then
            Fbox.presentAction = BoxDiagram.Action.eraseLine
        End If
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        takeAction()
    End Sub
    Private Sub RadioButton2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        takeAction()
    End Sub
    Private Sub RadioButton3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        takeAction()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' The help file is expected next to the executable, and help is shown only for exit rules.
        Dim helpFile As String = DirectoryOfExe & "\SimWizHelp.chm"
        If Not isEntryRule Then
            Help.ShowHelp(btnHelp, helpFile, HelpNavigator.KeywordIndex, "Exit Rule Popup")
        End If

    End Sub
End Class
