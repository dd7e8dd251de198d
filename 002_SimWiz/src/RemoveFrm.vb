' Builds a transfer task between two delays chosen in two list boxes, then stores it in the owning
' delay's task lists. The left list gives the source delay and the right list the target delay.
' Each selection change checks its delay's cause, and for the target also its needed resources,
' and shows or hides the options group and Apply button. The radio buttons pick how the item is
' chosen: first, last, ranked by an expression, or by a condition. Apply either replaces the task
' being edited or appends a new one, and then refreshes the listing.
Partial Public Class RemoveFrm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Passed with 0 to Texts.addTaskOption to produce the option text of each task this form
    ''' creates.
    ''' </summary>
    Public kind As TaskClass.taskKind = TaskClass.taskKind.Remove
    ''' <summary>
    ''' Handed unchanged as the first TaskClass constructor argument on Apply.
    ''' </summary>
    Public isInFront As Boolean
    ''' <summary>
    ''' Receives the finished task on Apply, so it must be set before Apply is clicked.
    ''' </summary>
    Public delayOwner As DelayClass
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub BtnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnApply.Click
        Dim index As Integer = Me.ListBox1.SelectedIndex
        Dim indx2 As Integer = Me.ListBox2.SelectedIndex
        ' SelectedIndex is -1 with nothing selected, and both lists need a selection.
        If index < 0 Or indx2 < 0 Then
            MsgBoxTexts.CannotProcessMsg(MsgBoxTexts.cannitReqs.both)
            Exit Sub                                        'EXIT SUB
        End If
        'Try the removal
        'First check the from-delay (left, the ListBox1.item)
        Dim wDel1 As DelayClass = Find.delayClassByName(CStr(Me.ListBox1.Items(index)), False, "")
        If wDel1 Is Nothing Then
            MsgBoxTexts.CannotProcessMsg(MsgBoxTexts.cannitReqs.forbiddenTransfer)
            Exit Sub
        End If
        'Second: check the to-delay
        Dim wDel2 As DelayClass = Find.delayClassByName(CStr(Me.ListBox2.Items(indx2)), False, "")
        If wDel2 Is Nothing Then
            MsgBoxTexts.CannotProcessMsg(MsgBoxTexts.cannitReqs.forbiddenTransfer)
            Exit Sub
        End If
        'Set the used expression variables "in-use"
        Call NameInventory.NofOKvars(Me.TextBox1.Text, True, False)
        Dim appendix As TaskClass
        appendix = New TaskClass(Me.isInFront, Texts.addTaskOption(kind, 0), _
                                                CStr(ListBox1.Items(index)), CStr(ListBox2.Items(indx2)), Me.TextBox1.Text)
        If Me.RbtnFirst.Checked = True Then
            appendix.extrme = TaskClass.extremeKind.First
        ElseIf Me.RbtnLast.Checked = True Then
            appendix.extrme = TaskClass.extremeKind.Last
        Else
            If Me.RbtnMaxer.Checked = True Then
                Call NameInventory.NofOKvars(Me.TextBox1.Text, True, False)
                ' The rank name comes from Globals.Delays at ListBox1's index. With delay name Q1
                ' and text age, the third line becomes rankMax(Q1,age).
                appendix.thirdLine = "rankMax(" & Globals.Delays(index).getName() & "," & Me.TextBox1.Text & ")"
                appendix.extrme = TaskClass.extremeKind.byGivenArg
            ElseIf Me.RbtnMiner.Checked Then
                appendix.thirdLine = "rankMin(" & Globals.Delays(index).getName() & "," & Me.TextBox1.Text & ")"
                appendix.extrme = TaskClass.extremeKind.byGivenArg
            Else
                ' Any other choice is the satisfier button, whose raw text is stored as a
                ' condition.
                appendix.thirdLine = Me.TextBox1.Text
                appendix.extrme = TaskClass.extremeKind.byCondition
            End If
        End If
        ' In edit mode the slot at indexInOwnerD in PreTasks or PostTasks is overwritten;
        ' otherwise the task is appended.
        If ListingModule.listState = ListingModule.listStates.inEdit Then
            If ListingModule.isPreInOwnerD Then
                delayOwner.PreTasks(ListingModule.indexInOwnerD) = appendix
            Else
                delayOwner.PostTasks(ListingModule.indexInOwnerD) = appendix
            End If
        Else
            Call delayOwner.AddExistingTask(appendix)
        End If
        'Same as in other forms
        Call ListingModule.listadditionals(delayOwner)

        ' Leaving the state at lingering ends the in-edit mode that chose replacement above.
        ListingModule.listState = ListingModule.listStates.lingering
        Me.Close()
    End Sub

    Private Sub BtnExprBuild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExprBuild.Click
        ' The builder is seeded with the current text and placed at the NE corner. It runs
        ' modally, and its result is copied back only when Globals.replaceExpression is set.
        Dim oneR As New ExpressionBuilder
        Call FindCheck.AllVars(False)
        oneR.Location = Utility.location4corner(oneR.Size, Utility.FourCorners.NE)
        oneR.TextBox1.Text = Me.TextBox1.Text
        oneR.ShowDialog()
        oneR.Dispose()
        If Globals.replaceExpression Then Me.TextBox1.Text = Globals.expressionString
    End Sub
    Private Sub arrangeBelow()
        ' First and Last need no expression, so the input is hidden. The satisfier shows label
        ' text 73, and the rank options show label text 72.
        If Me.RbtnFirst.Checked = True Or Me.RbtnLast.Checked = True Then
            lblExprCond.Text = ""
            Me.TextBox1.Visible = False
            Me.BtnExprBuild.Visible = False
        ElseIf Me.rbtnSatisfier.Checked = True Then
            Me.lblExprCond.Text = Texts.outPrinTxt(73)
            Me.TextBox1.Visible = True
            Me.BtnExprBuild.Visible = True
        Else
            Me.lblExprCond.Text = Texts.outPrinTxt(72)
            Me.TextBox1.Visible = True
            Me.BtnExprBuild.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the button being cleared and the one being set. arrangeBelow
    ''' reads the current state, so running it twice is harmless.
    ''' </summary>
    Private Sub RbtnFirst_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RbtnFirst.CheckedChanged
        Call Me.arrangeBelow()
    End Sub

    Private Sub RbtnLast_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RbtnLast.CheckedChanged
        Call Me.arrangeBelow()
    End Sub

    Private Sub RbtnMaxer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RbtnMaxer.CheckedChanged
        Call Me.arrangeBelow()
    End Sub

    Private Sub RbtnMiner_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RbtnMiner.CheckedChanged
        Call Me.arrangeBelow()
    End Sub

    Private Sub rbtnSatisfier_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnSatisfier.CheckedChanged
        Call Me.arrangeBelow()
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Dim index As Integer = Me.ListBox1.SelectedIndex
        If index < 0 Then Exit Sub
        Dim aDelay As DelayClass = Find.delayClassByName(CStr(Me.ListBox1.Items(index)), False, "")
        If aDelay Is Nothing Then Exit Sub
        ' A dummy or undefined source blocks the transfer. Both list handlers write the same
        ' label, group and button, so the selection changed last decides what is shown.
        If aDelay.getReason() = DelayClass.DelayCause.dummy Or aDelay.getReason() = DelayClass.DelayCause.undefined Then
            Me.lblExprCond.Text = Texts.forbiddenTransfer(0)
            Me.GroupBox1.Visible = False
            Me.BtnApply.Visible = False
        Else
            Me.lblExprCond.Text = ""
            Me.GroupBox1.Visible = True
            Me.BtnApply.Visible = True
        End If
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        Dim indx As Integer = Me.ListBox2.SelectedIndex
        If indx < 0 Then Exit Sub
        Dim aDelay As DelayClass = Find.delayClassByName(CStr(Me.ListBox2.Items(indx)), False, "")
        If aDelay Is Nothing Then Exit Sub
        ' A target that is undefined or needs one or more resources blocks the transfer.
        If aDelay.getReason() = DelayClass.DelayCause.undefined Or aDelay.NneededResources > 0 Then
            Me.lblExprCond.Text = Texts.forbiddenTransfer(1)
            Me.GroupBox1.Visible = False
            Me.BtnApply.Visible = False
        Else
            Me.lblExprCond.Text = ""
            Me.GroupBox1.Visible = True
            Me.BtnApply.Visible = True
        End If
    End Sub

End Class
