' Dialog for entering or editing one two-field task (assign, plot, read, write, count or record)
' of a DelayClass owner. The kind, isInFront and delayOwner fields decide which checks and labels
' apply. Btn1 and Btn2 fill Txt1 and Txt2 from an expression builder or a file dialog, btnAnnotate
' fills myAnnotation, and the radio buttons switch kind between Count and Record or between Plot
' and Write. BtnApply checks both fields, then either replaces the task at indexInOwnerD (when
' listState is inEdit) or adds a new task, relists the owner and closes. Results move through
' shared values such as listState, expressionString, replaceExpression and remarkText rather than
' return values.
Imports SimWiz.NameInventory
Imports SimWiz.TaskClass

Partial Public Class varNameDo
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Chooses the checks in BtnApply and the captions from addTaskOption, so it must be set before
    ''' any button is used.
    ''' </summary>
    Public kind As taskKind
    Public isInFront As Boolean
    ''' <summary>
    ''' Task list that receives the new or replaced task; BtnApply uses it without a Nothing check,
    ''' so it must be set first.
    ''' </summary>
    Public delayOwner As DelayClass
    ''' <summary>
    ''' Kept on the task only for Assign and Plot; for Plot it holds both axis titles in one string
    ''' that separatePlotNames splits.
    ''' </summary>
    Public myAnnotation As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Validates in stages and exits at the first failure, leaving the owner's task list untouched.
    ''' </summary>
    Private Sub BtnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnApply.Click
        Dim tmpS, tmpIndx1, tmpIndx2, tmpIndxAsName As String
        Dim newT As TaskClass
        Dim isFileName As Boolean
        If Me.Txt1.Text = "" Or Me.Txt2.Text = "" Then
            MsgBoxTexts.CannotProcessMsg(MsgBoxTexts.cannitReqs.bothMustBeFull)
            Exit Sub
        End If
        ' Assign and Plot skip name checks on Txt2. For example, kind Read makes isFileName True,
        ' so Txt2 is checked as a file name and then registered as inFile.
        If kind <> taskKind.Assign And kind <> taskKind.Plot Then
            isFileName = kind = taskKind.Read Or kind = taskKind.Write
            If Not isLegalName(Me.Txt2.Text, True, isFileName, tmpS) Then
                MsgBox(tmpS, MsgBoxStyle.Exclamation, MsgBoxTexts.MsgBoxHeads(MsgBoxTexts.MsgBoxHeadTypes.inputErr))
                Exit Sub
            End If
            If kind = taskKind.Read Then
                isNewNameOK(Me.Txt2.Text, varKinds.inFile, tmpS, True, False)
            ElseIf kind = taskKind.Write Then
                isNewNameOK(Me.Txt2.Text, varKinds.outFile, tmpS, True, False)
            ElseIf kind = taskKind.Count Then
                isNewNameOK(Me.Txt2.Text, varKinds.sumCount, tmpS, True, False)
            ElseIf kind = taskKind.Record Then
                isNewNameOK(Me.Txt2.Text, varKinds.statistic, tmpS, True, False)
            Else
                isNewNameOK(Me.Txt2.Text, varKinds.varOrAttr, tmpS, True, False)
            End If
        End If
        ' Indices stay empty unless Assign, where areArrayIndecesOK splits them out of Txt1.
        tmpIndx1 = "" : tmpIndx2 = ""
        If kind = taskKind.Assign Then
            If Not CheckModel2.areArrayIndecesOK(Me.Txt1.Text, tmpIndxAsName, tmpIndx1, tmpIndx2, tmpS) Then
                MsgBox(tmpS, MsgBoxStyle.Exclamation, MsgBoxTexts.MsgBoxHeads(MsgBoxTexts.MsgBoxHeadTypes.inputErr))
                Exit Sub
            End If
        End If
        ' For Read, Txt1 must also be a legal name before NofOKvars registers it.
        If kind = taskKind.Read Then
            If Not isLegalName(Me.Txt1.Text, True, False, tmpS) Then
                MsgBox(tmpS, MsgBoxStyle.Exclamation, MsgBoxTexts.MsgBoxHeads(MsgBoxTexts.MsgBoxHeadTypes.inputErr))
                Exit Sub
            Else
                NofOKvars(Me.Txt1.Text, True, False)
            End If

        End If
        ' In edit mode the existing slot is overwritten at indexInOwnerD, in PreTasks or PostTasks
        ' according to isPreInOwnerD; otherwise AddNewTask creates the task.
        If listState = listStates.inEdit Then
            newT = New TaskClass(isInFront, addTaskOption(kind, 0), Me.Txt1.Text, Me.Txt2.Text, "")
            newT.ExIndex1 = New ExpressionClass(tmpIndx1)
            newT.ExIndex2 = New ExpressionClass(tmpIndx2)
            If isPreInOwnerD Then
                delayOwner.PreTasks(indexInOwnerD) = newT
            Else
                delayOwner.PostTasks(indexInOwnerD) = newT
            End If
            ' The annotation is trimmed and stored only for Assign and Plot; other kinds get no
            ' remName.
            If kind = taskKind.Assign Or kind = taskKind.Plot Then newT.remName = Trim(myAnnotation)
        Else
            newT = delayOwner.AddNewTask(isInFront, addTaskOption(kind, 0), Me.Txt1.Text, Me.Txt2.Text, "")
            If Not DisplayF Is Nothing Then DisplayF.Invalidate()
            If kind = taskKind.Assign Or kind = taskKind.Plot Then newT.remName = Trim(myAnnotation)
        End If
        listadditionals(delayOwner)
        ' Leaving listState at lingering means the next apply adds a task unless edit mode is set
        ' again.
        listState = listStates.lingering
        Me.Close()
    End Sub

    ''' <summary>
    ''' Seeds the builder with Txt1 and copies expressionString back only when replaceExpression is
    ''' set, so cancelling keeps the old text.
    ''' </summary>
    Private Sub Btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn1.Click
        Dim ExpressionF As New ExpressionBuilder
        FindCheck.AllVars(False)
        ExpressionF.TextBox1.Text = Me.Txt1.Text
        ExpressionF.Location = location4corner(ExpressionF.Size, FourCorners.NE)
        ExpressionF.ShowDialog()
        ExpressionF.Dispose()
        If replaceExpression Then Me.Txt1.Text = expressionString
    End Sub

    ''' <summary>
    ''' Read accepts text or Excel files; Write offers only text files and is titled with option 0
    ''' of addTaskOption. Every other kind edits Txt2 as an expression.
    ''' </summary>
    Private Sub Btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn2.Click
        If kind = taskKind.Read Then
            OpenFileDialog1.Filter =
                "Text files (*.txt)|*.txt|Excel files (*.xls)|*.xls|All files (*.*)|*.*"
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Txt2.Text = OpenFileDialog1.FileName
            End If
        ElseIf kind = taskKind.Write Then
            OpenFileDialog1.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
            OpenFileDialog1.Title = addTaskOption(kind, 0)
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Txt2.Text = OpenFileDialog1.FileName
            End If
        Else
            Dim ExpressionF As New ExpressionBuilder
            FindCheck.AllVars(False)
            ExpressionF.Location = location4corner(ExpressionF.Size, FourCorners.NE)
            ExpressionF.TextBox1.Text = Txt2.Text
            ExpressionF.ShowDialog()
            ExpressionF.Dispose()
            If replaceExpression Then Me.Txt2.Text = expressionString
        End If
    End Sub

    ''' <summary>
    ''' Assign edits a free remark, and Plot edits axis titles; both read the shared remarkText
    ''' after the dialog closes.
    ''' </summary>
    Private Sub btnAnnotate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnotate.Click
        If kind = taskKind.Assign Then
            Dim annotationForm As New AnnotationFrm
            remarkText = myAnnotation
            annotationForm.Text = "Annotation for the formula"
            annotationForm.TextBox1.Text = remarkText
            annotationForm.ShowDialog()
            myAnnotation = Trim(remarkText)
        ElseIf kind = taskKind.Plot Then
            Dim PlottingDetailsF As New frmAxisNames
            PlottingDetailsF.myParent = Me
            Dim tmpPlotNames() As String
            tmpPlotNames = separatePlotNames(myAnnotation)
            ' An empty title falls back to a name derived from the field, e.g. an empty X title
            ' becomes changePlotName(Txt1.Text).
            If tmpPlotNames(0) = "" Then tmpPlotNames(0) = changePlotName(Txt1.Text)
            If tmpPlotNames(1) = "" Then tmpPlotNames(1) = changePlotName(Txt2.Text)
            PlottingDetailsF.txtXname.Text = tmpPlotNames(0)
            PlottingDetailsF.txtYname.Text = tmpPlotNames(1)
            PlottingDetailsF.Xname = tmpPlotNames(0)
            PlottingDetailsF.Yname = tmpPlotNames(1)
            PlottingDetailsF.ShowDialog()
            myAnnotation = Trim(remarkText)
        End If
    End Sub

    ''' <summary>
    ''' With forSavePlot, toShort chooses Plot over Write; otherwise it chooses Count over Record.
    ''' Plot and Count prefill Txt1 from index 3 of their group array.
    ''' </summary>
    Private Sub changeAppearence(ByVal toShort As Boolean, Optional ByVal forSavePlot As Boolean = False)
        If forSavePlot Then
            If toShort Then
                kind = taskKind.Plot
                Me.Txt1.Text = dualTaskGroupPlot(3)
                btnAnnotate.Visible = True
                btnAnnotate.Text = "Axes titels"
            Else
                kind = taskKind.Write
                Me.Txt1.Text = ""
                btnAnnotate.Visible = False
                btnAnnotate.Text = "Annotate"
            End If
        ElseIf toShort Then
            kind = taskKind.Count
            Txt1.Text = dualTaskGroup(3)
        Else
            kind = taskKind.Record
            Txt1.Text = ""
        End If
        ' Captions come from addTaskOption indices 1 to 5 for the new kind; index 0 is the task
        ' option itself.
        Lbl1.Text = addTaskOption(kind, 1)
        Btn1.Text = addTaskOption(kind, 2)
        Lbl2.Text = addTaskOption(kind, 3)
        Btn2.Text = addTaskOption(kind, 4)
        LblExp.Text = addTaskOption(kind, 5)

    End Sub

    ''' <summary>
    ''' The current kind keeps the switch within its own pair: Count or Record stays there, and any
    ''' other kind uses the Plot and Write pair.
    ''' </summary>
    Private Sub rbtnCountTyp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnCountTyp.CheckedChanged
        If kind = taskKind.Count Or kind = taskKind.Record Then
            If rbtnCountTyp.Checked Then
                changeAppearence(True)
            Else
                changeAppearence(False)
            End If
        Else
            If rbtnCountTyp.Checked Then
                changeAppearence(True, True)
            Else
                changeAppearence(False, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Repeats the logic of rbtnCountTyp's handler and reads rbtnCountTyp too, so when both buttons
    ''' change together the second call gives the same result.
    ''' </summary>
    Private Sub rbtnVal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnVal.CheckedChanged
        If kind = taskKind.Count Or kind = taskKind.Record Then
            If rbtnCountTyp.Checked Then
                changeAppearence(True)
            Else
                changeAppearence(False)
            End If
        Else
            If rbtnCountTyp.Checked Then
                changeAppearence(True, True)
            Else
                changeAppearence(False, True)
            End If
        End If
    End Sub
End Class
