Option Strict Off
Option Explicit On

Public Class ResponseFrm

    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ready2beApplied = False

        'Add any initialization after the InitializeComponent() call

    End Sub

    ' possible states from setting the response name (string) and the minimize/maximize parameter:
    ' The 4 priliminary information of the response must be evaluated before applying a response
    ' the preliminary 4 flags: name, function, statistic, Minimize/Maximize 
    Private ready2beApplied As Boolean = False ' if all 4 flags are Set=True otherwise False

    '---------------------------------------------------------------------------------------------------------
    ' User selects one item from from list 1 and possibly from list2 (if p). This creates the Response List
    ' "Counters..." (not applicable), "Costs..or Freq..", and Model parameters which are numeric (assignments)
    ' the user may select one of these.
    '---------------------------------------------------------------------------------------------------------
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Dim idx As Integer
        Dim lbi As Integer
        Dim isErased As Boolean
        Dim isSenceOfMinMax As Boolean

        idx = ListBox1.SelectedIndex
        ' If the initiation check fails, the form closes before any response value is touched.
        isInitialized = False
        If Not IsInitiationOK() Then
            Me.Close()
            Return
        End If
        ListBox2.Visible = False

        ' A negative index means the selection was cleared; ListBox2 is already hidden, so nothing
        ' else changes.
        If idx < 0 Then Exit Sub ' no selection was made - do nothing but wait

        ' the user scope is "Costs/Freqs" no need  the list
        Dim Str1 As String

        Str1 = ListBox1.Items.Item(idx)

        ' The cost entry needs no second list, so the response is complete and can be applied at
        ' once.
        If Str1 = edHeadLines(6) Then ' Costs... Freqs...
            ResponseStatistic = comTotalCost
            ' Mid from position 3 drops the first two characters of the list text.
            ResponseRootT = Mid(Str1, 3)
            ResponseFuncT = "" ' nothing can be said about costs  - "idnexOfFunc"
            isResponse2MaxT = rbtMax.Checked
            Label2.Visible = False
            lblResponse.Text = Resonse4user()
            ready2beApplied = True
            Exit Sub
        End If
        '
        ' the user scope is defined ID (such as a Counter or Foo etc., without spaces)
        '
        If Len(Str1) >= 3 AndAlso Mid(Str1, 1, 2) = "  " Then ' it is an ID
            Str1 = Trim(Str1)
            lbi = Find.nameIndexByName(Str1, isErased)

            ' Only an object that was found (lbi >= 0) and is not erased can be a
            ' response; otherwise the form shows an error and closes.
            If Not (isErased Or lbi < 0) Then
                ' the root name
                ResponseRootT = Trim(ListBox1.Items.Item(idx)) ' the variable's name has lost its spaces for simple use in the Program
                ListBox2.Items.Clear()

                ' Is the response the number it self or
                '  A function of other object(s)?  IsSubSelectOK will deside
                ' if No function is needed (there is ready answer) (ResponseFuncT = "" and except param...)
                '       only the minimize/maximize sense is still needed (isSenceOfMinMax=true)
                ' True even if no more questions (should set: ready2beApplied = true)
                ' True and if more question are needed (should set: ready2beApplied = false)
                ResponseFuncT = ""
                If Not IsSubSelectOK(lbi, ListBox2, Label2, isSenceOfMinMax) Then
                    GoTo errex
                End If

                ' When IsSubSelectOK reports only the min/max sense is needed, the response is
                ' ready; otherwise the user must still pick from ListBox2.
                If isSenceOfMinMax Then
                    ' here if: True even if no more questions (should set: ready2beApplied = true)
                    isResponse2MaxT = rbtMax.Checked
                    lblResponse.Text = Resonse4user()
                    ready2beApplied = True
                Else
                    ' here if: True and if more question are needed (should set: ready2beApplied = false)
                    ready2beApplied = False
                    Label2.Visible = True ' must be here before .Add(.. or error 
                    ' Setting SelectedIndex raises ListBox2_SelectedIndexChanged, which fills
                    ' ResponseFuncT and the summary label.
                    lbi = idnexOfFunc()
                    If lbi >= 0 Then
                        ListBox2.SelectedIndex = lbi
                    End If
                    ListBox2.Visible = True
                End If
            Else
                Label2.Visible = False
                MsgBox(edErrMasg(2), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, edErrMasg(0)) ' unknon error should never happend
                Me.Close()
                Exit Sub
            End If

        Else
            Label2.Visible = False
            MsgBox(edErrMasg(1), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, edErrMasg(0)) ' "object"" does not exists
            Exit Sub
        End If
        Exit Sub
' Shared exit for a failed sub-selection; the form closes without applying anything.
errex:  Label2.Visible = False
        MsgBox(edErrMasg(3), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, edErrMasg(0)) ' something went wrong and there is no way of understanding it
        Me.Close()
        Exit Sub
    End Sub

    '---------------------------------------------------------------------------------------------------------
    ' close the window once the "close" button has been pressed 
    '---------------------------------------------------------------------------------------------------------
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        '(for the meanwhile he dose not want to apply this response - has not finished)
        Me.Close()
    End Sub

    '-------------------------------------------------------------------
    ' finalize the response parameters and close if ready 
    ' if not ready then warn the user and stay
    '-------------------------------------------------------------------
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Apply is the only place the temporary ResponseRootT, ResponseFuncT and isResponse2MaxT
        ' are copied to the real response values, so closing by any other path leaves the previous
        ' response unchanged.
        If ready2beApplied Then
            ResponseRoot = ResponseRootT
            ResponseFunc = ResponseFuncT
            isResponse2Max = isResponse2MaxT
            Me.Close()
            Exit Sub ' the response is ready 
        End If

        ' finalize the response parameters and close if ready 
        Dim numarSelected As Integer
        ' This path runs when the chosen object still needs an item from ListBox2; Apply then
        ' stays open until one is picked.
        numarSelected = ListBox2.SelectedIndex
        If numarSelected < 0 Then ' no user selection is error
            MsgBox(edErrMasg(4), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, edErrMasg(0)) ' "object" did not selected a "method"
            Exit Sub
        End If
        ' Tests if Response Info is finished or more of it should be selected by the user
        If Not IsFinshResponseOK(numarSelected) Then
            ' A failed completion check closes the form without copying the temporary values.
            MsgBox(edErrMasg(2), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, edErrMasg(0)) ' unknon error should never happend
            Me.Close()
            Exit Sub
        End If
        'Note if this safe (Aplied)
        ResponseRoot = ResponseRootT
        ResponseFunc = ResponseFuncT
        isResponse2Max = isResponse2MaxT

        Me.Close()
    End Sub

    ''' <summary>
    ''' Both radio handlers read rbtMax, so whichever of the pair fires the result is the same.
    ''' </summary>
    Private Sub rbtMax_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtMax.CheckedChanged
        isResponse2MaxT = rbtMax.Checked
        If ready2beApplied Then
            lblResponse.Text = Resonse4user()
        End If
    End Sub

    Private Sub rbtMin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtMin.CheckedChanged
        isResponse2MaxT = rbtMax.Checked
        If ready2beApplied Then
            lblResponse.Text = Resonse4user()
        End If
    End Sub

    '---------------------------------------------------------------------------------------------------------------
    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        Dim selectedItem As Integer
        Dim strT As String

        selectedItem = ListBox2.SelectedIndex
        If selectedItem < 0 Then Exit Sub ' no selection by the user - do nothing

        ResponseFuncT = ListBox2.Items.Item(selectedItem)
        strT = Resonse4user()
        ' An empty summary leaves the previous label text in place.
        If strT <> "" Then
            lblResponse.Text = strT
        End If

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Dim HelpFile As String
        ' The help file is expected in the folder of the executable.
        HelpFile = DirectoryOfExe & "\SimWizHelp.chm"
        Help.ShowHelp(btnHelp, HelpFile, HelpNavigator.KeywordIndex, "Response")
    End Sub

End Class
