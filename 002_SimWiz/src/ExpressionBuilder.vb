Public Class ExpressionBuilder
    ' This code opens "Expression Builder" a tool for building arithmetic expressions for
    ' SimWiz generated Arena models.
    ' It displays the list of allowed variables, attributes, and/or expressions

    ' Expression builder is based on tool with the same functionality from Arena Edit
    ' But this tool have one significant advantage over the Arena Expression builder
    ' Each group of functions which facilitate:
    '   Probability distributions
    '   Mathematical operations
    '   Trigonometric functions
    '   General Logical functions
    '   Simulative functions
    ' meaningful Hungarian names and short, but sufficient descriptions of meaning of their arguments
    ' appear in the drop-down list and
    ' similar short description of argument value appear when the suitable function is highlighted 

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' When True, Apply accepts the text without any syntax check. It is reset after a successful
    ''' Apply, so only one Apply is skipped.
    ''' </summary>
    Public correctLater As Boolean = False

    ''' <summary>
    ''' -2 means nothing insertable is selected, -1 means the list holds object names that are
    ''' inserted as they are, and 0 or more is a row index into AllFunctions.
    ''' </summary>
    Dim funcNum As Integer = -2
    Dim newSimbols As String = "Any new (so far undefined) symbols for variables or attributes can be argument in any function of this group."
    Dim what2press As String = "Push Apply only when all the expression is ready"
#Region "events"

    Private Sub Bok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bok.Click
        ' check, that the created expression is syntactically correct
        ' and STAY or DISPLOSE the framework over the main GUI
        ' depending on the user decision
        If TextBox1.Text = "" Then
            replaceExpression = False
            Exit Sub
        End If
        NameInventory.NofOKvars(TextBox1.Text, True, False)
        Dim pos As Integer, Lp As Integer, line As String, spaces As String, nearPos As Integer
        Dim isDefined As Boolean
        Dim nameIndex As Integer

        If correctLater Then
            pos = -1
        Else
            nameIndex = Find.nameIndexByName(TextBox1.Text, isDefined)
            ' The syntax is checked when the text is not a known name or is a defined one. A name
            ' that is found but not defined passes without a check.
            If nameIndex < 0 Or isDefined Then
                pos = Parser.CheckSyntax(TextBox1.Text)
            Else
                pos = -1
            End If
        End If

        spaces = ""
        line = TextBox1.Text
        If pos >= 0 Then
            Lp = Parser.RealIndexPos(line, pos)
            Dim SyntaxErr As New SyntaxErrFrm
            SyntaxErr.F = Me

            SyntaxErr.lblReason.Text = Parser.ParseErrorMessage(Parser.ParseErrorType)
            ' check, that the caret do not show
            ' some symbol, that be not some in context of the whole line
            For i As Integer = 1 To Lp - 1
                spaces = spaces & " "
            Next i
            spaces = spaces & "^"
            ' The snippet window ends 10 characters past the caret, or at the end of the line. If
            ' that end lies beyond column 80, the formula and the caret line are both cut from the
            ' same position so they stay aligned. Example: Lp=100 in a 150-character line gives
            ' nearPos=110; both strings start at character 30, so the caret lands at column 71
            ' under the faulty character.
            nearPos = Lp + 10
            If nearPos > Len(line) Then nearPos = Len(line)
            If nearPos > 80 Then
                line = Mid(line, nearPos - 80)
                spaces = Mid(spaces, nearPos - 80)
            End If
            SyntaxErr.lblFormula.Text = line
            SyntaxErr.lblShow.Text = spaces
            SyntaxErr.Location = location4corner(SyntaxErr.Size, FourCorners.NW)
            ' This is modal and the builder is not closed, so the user can correct the expression
            ' and press Apply again.
            SyntaxErr.ShowDialog()
        Else
            expressionString = TextBox1.Text
            replaceExpression = True
            ' The next Apply must be checked again.
            correctLater = False
            modelChanged = True
            Me.Close()
        End If
    End Sub

    Private Sub aFunction(ByVal S As String)
        ' show relevant parameters accordingly to highlighted selection of the function group
        funcNum = -2
        attrL0.Visible = False
        attrL1.Visible = False
        attrT1.Visible = False
        attrL2.Visible = False
        attrT2.Visible = False
        attrL3.Visible = False
        attrT3.Visible = False
        ListBox1.Visible = False
        ListBox1.Items.Clear()
        expLab.Text = ""

        Dim k As Integer, Lf As Integer, D As String, L As Integer
        If S = "Attributes and Expressions" Then
            ' show list of all attributes and expressions in the simulation to be selected as arguments for any function
            If AllNames IsNot Nothing Then
                ListBox1.Visible = True
                For k = 0 To UBound(AllNames, 2)
                    If AllNames(0, k) = varKindVerbose(varKinds.attribute) _
                    Or AllNames(0, k) = varKindVerbose(varKinds.variable) _
                    Or AllNames(0, k) = varKindVerbose(varKinds.varOrAttr) _
                    Or AllNames(0, k) = varKindVerbose(varKinds.stochastic) _
                    Or AllNames(0, k) = varKindVerbose(varKinds.timeFunc) Then
                        ListBox1.Items.Add(AllNames(1, k))
                    End If
                Next k
            End If
            funcNum = -1
            Exit Sub
        End If
        If S = "Delays" Then
            ' show list of all delays in the simulation to be selected as arguments for any function
            If Delays IsNot Nothing Then
                ListBox1.Visible = True
                For k = 0 To UBound(Delays)
                    ListBox1.Items.Add(Delays(k).getName)
                Next k
            End If
            funcNum = -1
            Exit Sub
        End If
        If S = "Entity types" Then
            ' show list of all Entity types (process types) in the simulation to be selected as arguments for any function
            If Entities IsNot Nothing Then
                ListBox1.Visible = True
                For k = 0 To UBound(Entities)
                    ListBox1.Items.Add(Entities(k).Name)
                Next k
            End If
            funcNum = -1
            Exit Sub
        End If
        If S = "Resources" Then
            ' show list of all Resources in the simulation to be selected as arguments for any function
            If Resources IsNot Nothing Then
                ' Resources are listed from index 1, and only when there is more than one, so
                ' element 0 never appears in the list.
                If Nresources > 1 Then
                    ListBox1.Visible = True
                    For k = 1 To UBound(Resources)
                        ListBox1.Items.Add(Resources(k).Name)
                    Next k
                End If
            End If
            funcNum = -1
            Exit Sub
        End If
        If S = "Statistic" Then
            ' show list of all Statistic in the simulation to be selected as arguments for any function
            If AllNames IsNot Nothing Then
                ListBox1.Visible = True
                For k = 0 To UBound(AllNames, 2)
                    If AllNames(0, k) = varKindVerbose(varKinds.statistic) Then
                        ListBox1.Items.Add(AllNames(1, k))
                    End If
                Next k
            End If
            funcNum = -1
            Exit Sub
        End If
        If S = "Sum or Count" Then
            ' show list of all Sum or Count in the simulation to be selected as arguments for any function
            If AllNames IsNot Nothing Then
                ListBox1.Visible = True
                For k = 0 To UBound(AllNames, 2)
                    If AllNames(0, k) = varKindVerbose(varKinds.sumCount) Then
                        ListBox1.Items.Add(AllNames(1, k))
                    End If
                Next k
            End If
            funcNum = -1
            Exit Sub
        End If
        If S = "Input File" Then
            ' show list of all Input Files in the simulation to be selected as arguments for any function
            If AllNames IsNot Nothing Then
                ListBox1.Visible = True
                For k = 0 To UBound(AllNames, 2)
                    If AllNames(0, k) = varKindVerbose(varKinds.inFile) Then
                        ListBox1.Items.Add(AllNames(1, k))
                    End If
                Next k
            End If
            funcNum = -1
            Exit Sub
        End If
        If S = "Output File" Then
            If AllNames IsNot Nothing Then
                ListBox1.Visible = True
                For k = 0 To UBound(AllNames, 2)
                    If AllNames(0, k) = varKindVerbose(varKinds.outFile) Then
                        ListBox1.Items.Add(AllNames(1, k))
                    End If
                Next k
            End If
            funcNum = -1
            Exit Sub
        End If

        ' Group nodes such as "Mathematical Functions" only show the hint text and leave funcNum
        ' at -2, so Insert does nothing for them.
        If InStr(S, " Functions") > 0 Then
            ' for the list of new (so far undefined) symbols imply the same rules as for user defined variables 
            expLab.Text = newSimbols
            Exit Sub
        End If

        For k = 0 To UBound(AllFunctions)
            If S = AllFunctions(k, 3) Then
                ' show parameters accordingly to highlighted function
                ' also, look for the relevant parameters from AllFunctions 
                funcNum = k
                ' Only the first character is dropped, whatever it is.
                If InStr(AllFunctions(k, 8), "|") > 0 Then
                    expLab.Text = Mid(AllFunctions(k, 8), 2)
                Else
                    expLab.Text = AllFunctions(k, 8)
                End If
                Lf = CInt(AllFunctions(k, 4))
                If AllFunctions(k, 9) <> "D" And AllFunctions(k, 9) <> "R" Then
                    If AllFunctions(k, 0) = "writeFunc" Then
                        ' show the list of function arguments if the name of function is writeFunc
                        attrT1.Visible = True
                        ' Left alignment keeps the start of the template visible. AfterSelect
                        ' restores Right before the next selection.
                        attrT1.TextAlign = HorizontalAlignment.Left
                        D = AllFunctions(k, 2)
                        ' Lf is the argument count and -1 means variable. Example: 2 gives
                        ' "name(,)". For 0 or more than 3, only the bare name is shown.
                        Select Case Lf
                            Case -1
                                D = D & "(,,...)"
                            Case 1
                                D = D & "()"
                            Case 2
                                D = D & "(,)"
                            Case 3
                                D = D & "(,,)"
                        End Select
                        attrT1.Text = D
                    ElseIf AllFunctions(k, 0) = "random" Then
                        If AllFunctions(k, 4) = "1" Then
                            attrL0.Text = "Argument:"
                            attrL0.Visible = True
                        ElseIf AllFunctions(k, 4) <> "0" Then
                            attrL0.Text = "Arguments:"
                            attrL0.Visible = True
                        End If
                        ' usually first argument is the reference to the statistical distribution
                        If Lf = -1 Or Lf > 0 Then
                            attrL1.Visible = True
                            attrL1.Text = AllFunctions(k, 5)
                            attrT1.Visible = True
                            attrT1.Text = ""
                        End If
                        If Lf > 1 Then
                            attrL2.Visible = True
                            attrL2.Text = AllFunctions(k, 6)
                            attrT2.Visible = True
                            attrT2.Text = ""
                        End If
                        If Lf > 2 Then
                            attrL3.Visible = True
                            attrL3.Text = AllFunctions(k, 7)
                            attrT3.Visible = True
                            attrT3.Text = ""
                        End If
                    End If
                Else
                    ' show list of delays or resources if highlighted function has such arguments
                    ListBox1.Visible = True
                    attrL1.Visible = True
                    attrL1.Text = AllFunctions(k, 5)
                    D = AllFunctions(k, 9)
                    If D = "D" Then
                        For L = 0 To Ndelays - 1
                            ListBox1.Items.Add(Delays(L).getName)
                        Next L
                    ElseIf D = "R" Then
                        For L = 1 To Nresources - 1
                            ListBox1.Items.Add(Resources(L).Name)
                        Next L
                    End If
                End If
                funcNum = k
                Exit Sub
            End If
        Next k
        ' A node text with no matching row leaves nothing insertable.
        funcNum = -2
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' This must run before aFunction so that a writeFunc row can override it.
        attrT1.TextAlign = HorizontalAlignment.Right
        aFunction(e.Node.Text)
    End Sub

#End Region

#Region "subs and funcs"

    Private Function substitute(ByVal Subs As String) As Integer
        'to substitute or insert new symbol or substring into Edit box
        Dim caretPos As Integer = TextBox1.SelectionStart()
        ' Mid is 1-based, so +1 skips exactly the selected text. Example: start 5, length 3 keeps
        ' the first 5 characters and resumes at character 9.
        Dim after As Integer = caretPos + TextBox1.SelectionLength() + 1
        Dim before As String = Microsoft.VisualBasic.Left(TextBox1.Text, caretPos)
        Dim rest As String = Microsoft.VisualBasic.Mid(TextBox1.Text, after)
        TextBox1.Text = before & Subs & rest
        ' The caller gets the 0-based selection start plus one, whatever the length of Subs.
        substitute = caretPos + 1

    End Function
    Private Sub BinsertFunction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BinsertFunction.Click
        ' substitute an existing symbol in the drop-down list
        ' with relevant attribute, variable or expression, statistical value etc.
        Dim caretPos As Integer
        ' When the list is shown, an entry must be selected before anything can be inserted.
        If ListBox1.Visible And ListBox1.SelectedIndex < 0 Then
            CannotProcessMsg(cannitReqs.right)
            Exit Sub
        End If
        If funcNum = -1 Then
            If ListBox1.SelectedIndex >= 0 Then
                caretPos = substitute(ListBox1.Items(ListBox1.SelectedIndex))
            End If
        ElseIf funcNum >= 0 Then
            If AllFunctions(funcNum, 0) = "writeFunc" Then
                caretPos = substitute(attrT1.Text)
                caretPos += InStr(attrT1.Text, "(")
                TextBox1.SelectionStart = caretPos
            ElseIf AllFunctions(funcNum, 0) = "random" Then
                ' caretPos depend on number of arguments given in parameter list
                Dim D As String = AllFunctions(funcNum, 2) & "(" & attrT1.Text
                ' The visible fields follow Lf, so two arguments of 1 and 0 give "name(1, 0)".
                If attrT2.Visible Then D = D & ", " & attrT2.Text
                If attrT3.Visible Then D = D & ", " & attrT3.Text
                D = D + ")"
                caretPos = substitute(D)
            Else
                ' For rows of kind "D"/"R", attrT1 holds the call built when the list entry was
                ' selected.
                caretPos = substitute(attrT1.Text)
            End If
        End If
    End Sub


    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Dim selIdx As Integer = ListBox1.SelectedIndex
        ' Clearing the list raises this event with index -1.
        If selIdx < 0 Then Exit Sub
        If funcNum < 0 Then
            attrT1.Text = ListBox1.Items(selIdx)
        ElseIf AllFunctions(funcNum, 0) = "simulative" Then
            attrT1.Text = AllFunctions(funcNum, 2) & "(" & ListBox1.Items(selIdx) & ")"
        ElseIf AllFunctions(funcNum, 0) = "argMnMx" Then
            ' The second argument is left empty for the user to fill in.
            attrT1.Text = AllFunctions(funcNum, 2) & "(" & ListBox1.Items(selIdx) & ",)"
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' if the user decide to close the "Expression builder" window

        replaceExpression = False
        ' replaceExpression stays False, so the expression is not replaced.
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' if user decide to have a look on the SimWizHELP for more description of this tool
        Dim nameHtmlFile As String = DirectoryOfExe & "\SimWizHelp.chm"
        ' The help file is looked up next to the executable and opened at the "Expression Builder"
        ' index keyword.
        Help.ShowHelp(btnHelp, nameHtmlFile, HelpNavigator.KeywordIndex, "Expression Builder")
    End Sub

#End Region


End Class
