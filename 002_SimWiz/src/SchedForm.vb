' Edits a list of duration/value schedule rows and saves them into the schedule of whichever owner
' is set: an entity, a resource or an attribute, checked in that order. fillList loads rows from a
' 2-by-N matrix. Add, Replace and the Enter key build rows with make1String as fixed-width text.
' Edit splits a row back out by column position. Bok parses each row into the owner's schedule
' with String2Nby2matrix, then records either the periodic flag or the value used after the
' schedule ends. If no owner is set, Bok only marks the model changed and closes.
Option Explicit On 

Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports Arena

Public Class SchedForm

    ''' <summary>
    ''' Only the first non-Nothing field among entity, resource and attribute is used when saving.
    ''' </summary>
    Public presentEntity As EntityClass     'the class for the entity we are working with
    Public presentResource As ResourceClass
    Public presentAttribute As AttribClass  'when a schedule pops up by clicking a schedule attribute


    ''' <summary>
    ''' Each column i of V (second dimension) becomes one list line, so a matrix with upper bound
    ''' (1, 2) yields three lines; a Nothing matrix leaves the list empty.
    ''' </summary>
    Public Sub fillList(ByVal V(,) As Single)
        If V Is Nothing Then
            ListBox1.Items.Clear()
            Exit Sub
        End If

        Dim i As Int32

        ListBox1.Items.Clear()
        For i = 0 To UBound(V, 2)                                                               'bug corrected 7/22/07
            ListBox1.Items.Add((Nby2matrix2String(V, i)))
        Next
    End Sub
    ''' <summary>
    ''' Right-aligns the duration in 7 characters and the value in 17, cutting longer text, and
    ''' joins them with three spaces into a 27-character line; e.g. duration "12345678" becomes
    ''' "1234567". EditBtn_Click relies on these fixed widths to split the line again.
    ''' </summary>
    Private Function make1String() As String
        Dim s As String
        Dim n1, n2
        Dim V1, V2
        n1 = Len(TxtDuration.Text)                                                          'obtain the contents of the boxes
        n2 = Len(TxtValue.Text)
        V1 = TxtDuration.Text
        V2 = TxtValue.Text
        If n1 > 7 Then                                                                      'adjust the boxes size to match
            V1 = Mid(V1, 1, 7)
        ElseIf n1 < 7 Then
            V1 = Space(7 - n1) & V1
        End If
        If n2 > 17 Then
            V2 = Mid(V2, 1, 17)
        ElseIf n2 < 17 Then
            V2 = Space(17 - n2) & V2
        End If
        s = V1 & "   " & V2
        Return (s)
    End Function

    Private Sub AddBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddBtn.Click
        ListBox1.Items.Add((make1String()))
        TxtDuration.Text = ""
        TxtValue.Text = ""
        TxtDuration.Focus()
    End Sub
    ''' <summary>
    ''' With no row selected, a message is shown and nothing is removed.
    ''' </summary>
    Private Sub DeleteBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteBtn.Click
        Dim i
        i = ListBox1.SelectedIndex
        If i < 0 Then
            CannotProcessMsg(cannitReqs.item)
            Exit Sub
        End If
        ListBox1.Items.RemoveAt(i)
        TxtDuration.Text = ""
        TxtValue.Text = ""
    End Sub
    Private Sub ReplaceBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceBtn.Click
        Dim i
        i = ListBox1.SelectedIndex
        If i < 0 Then
            CannotProcessMsg(cannitReqs.item)
            Exit Sub
        End If
        ListBox1.Items.RemoveAt(i)
        ' Inserting at the index just freed keeps the replaced row in its original position.
        ListBox1.Items.Insert(i, (make1String()))
        TxtDuration.Text = ""
        TxtValue.Text = ""
    End Sub
    Private Sub EditBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditBtn.Click
        Dim i, s
        i = ListBox1.SelectedIndex
        If i < 0 Then
            CannotProcessMsg(cannitReqs.item)
            Exit Sub
        End If
        ' Characters 1 to 7 hold the duration; everything from position 10 on is the value, and
        ' trimming drops the padding. The row stays in the list, so changes need Replace to take
        ' effect.
        s = ListBox1.Items(i)
        TxtDuration.Text = Trim(Mid(s, 1, 7))
        TxtValue.Text = Trim(Mid(s, 10))
    End Sub
    Private Sub DelChoiceBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelChoiceBtn.Click
        ' Clearing the selection makes Delete, Replace and Edit report that no item is chosen.
        ListBox1.SelectedIndex = -1
    End Sub

    Private Sub ClearBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearBtn.Click
        ListBox1.Items.Clear()
        TxtDuration.Text = ""
        TxtValue.Text = ""
    End Sub

    Private Sub Bok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bok.Click
        Dim n, ret As Integer

        If Not presentEntity Is Nothing Then

            ' An empty list removes the entity's schedule entirely instead of saving a zero-length
            ' one.
            If Me.ListBox1.Items.Count = 0 Then
                presentEntity.Scedule = Nothing
                modelChanged = True
                Me.Close()
                Exit Sub
            End If

            ' ReDim without Preserve discards the old rows; the loop below refills every column
            ' from the list.
            ReDim presentEntity.Scedule.Scedule(1, ListBox1.Items.Count - 1)                    'make sure it conforms to the contents of the list

            For n = 0 To ListBox1.Items.Count - 1
                ret = presentEntity.Scedule.String2Nby2matrix(n, (ListBox1.Items(n)), True)
                ' A failed row ends the save with the form still open and modelChanged unset, but
                ' the matrix has already been resized and partly refilled.
                If ret = False Then
                    Exit Sub
                End If
            Next
            ' A periodic schedule repeats, so the end value in TxtCapacity is only read and
            ' checked when the schedule is not periodic.
            If RbtnPeriodic.Checked Then
                presentEntity.Scedule.periodicSchedule = True
            Else : presentEntity.Scedule.periodicSchedule = False
                ' A non-numeric end rate keeps the form open so the rate can be corrected.
                If Not IsNumeric(TxtCapacity.Text) Then
                    OnePartMsg(OnePartTypes.ierrAllNum)
                    Exit Sub
                End If
                presentEntity.Scedule.varAfterSchedule = TxtCapacity.Text
            End If
        ElseIf Not presentResource Is Nothing Then

            If Me.ListBox1.Items.Count = 0 Then
                presentResource.Scedule = Nothing
                modelChanged = True
                Me.Close()
                Exit Sub
            End If

            ReDim presentResource.Scedule.Scedule(1, ListBox1.Items.Count - 1)                    'make sure it conforms to the contents of the list

            For n = 0 To ListBox1.Items.Count - 1
                ' Same parsing as for entities, including the True third argument.
                ret = presentResource.Scedule.String2Nby2matrix(n, (ListBox1.Items(n)), True)
                If ret = False Then
                    Exit Sub
                End If
            Next
            If RbtnPeriodic.Checked Then
                presentResource.Scedule.periodicSchedule = True
            Else : presentResource.Scedule.periodicSchedule = False
                ' As for entities, a non-numeric end value keeps the form open.
                If Not IsNumeric(TxtCapacity.Text) Then
                    OnePartMsg(OnePartTypes.ierrAllNum)
                    Exit Sub
                End If
                presentResource.Scedule.varAfterSchedule = TxtCapacity.Text
            End If

        ElseIf Not presentAttribute Is Nothing Then
            Dim isErased As Boolean
            Dim AllIndex As Int32

            ' An emptied attribute schedule reverts to a plain 1-by-1 expression holding "0" and
            ' no longer counts as a time function.
            If Me.ListBox1.Items.Count = 0 Then
                presentAttribute.Scedule = Nothing
                presentAttribute.isTimeFunction = False
                presentAttribute.VarNotAttrib = True
                presentAttribute.maxRowN = 0
                presentAttribute.maxColN = 0
                ReDim presentAttribute.Ex(0, 0)
                presentAttribute.Ex(0, 0) = New ExpressionClass("0")
                modelChanged = True
                Me.Close()
                Exit Sub
            End If

            ReDim presentAttribute.Scedule.Scedule(1, ListBox1.Items.Count - 1)                    'make sure it conforms to the contents of the list
            ' These bounds mirror the ReDim above: row index 1 for the two matrix rows and the
            ' last column index.
            presentAttribute.maxRowN = 1
            presentAttribute.maxColN = ListBox1.Items.Count - 1

            presentAttribute.VarNotAttrib = True
            presentAttribute.isTimeFunction = True
            ' The name table's kind column is relabelled as a time function; a negative index
            ' means the name was not found, so nothing is changed.
            AllIndex = nameIndexByName(presentAttribute.name, isErased)
            If AllIndex >= 0 Then
                AllNames(0, AllIndex) = varKindVerbose(varKinds.timeFunc)
            End If

            For n = 0 To ListBox1.Items.Count - 1
                ' Unlike the entity and resource cases, attribute rows are parsed with False as
                ' the third argument.
                ret = presentAttribute.Scedule.String2Nby2matrix(n, (ListBox1.Items(n)), False)
                If ret = False Then
                    Exit Sub
                End If
            Next
            If RbtnPeriodic.Checked Then
                presentAttribute.Scedule.periodicSchedule = True
            Else : presentAttribute.Scedule.periodicSchedule = False
                ' As for entities, a non-numeric end value keeps the form open.
                If Not IsNumeric(TxtCapacity.Text) Then
                    OnePartMsg(OnePartTypes.ierrAllNum)
                    Exit Sub
                End If
                presentAttribute.Scedule.varAfterSchedule = TxtCapacity.Text
            End If

        End If
        ' Reached after a successful save, or directly when no owner field is set.
        modelChanged = True
        Me.Close()
    End Sub
    Private Sub Bcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bcancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter is marked handled so the box does not process it further; with no value yet, focus
    ''' moves to TxtValue, otherwise the row is added as with AddBtn.
    ''' </summary>
    Private Sub TxtDuration_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDuration.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            If TxtValue.Text = "" Then
                TxtValue.Focus()
            Else
                ListBox1.Items.Add((make1String()))
                TxtDuration.Text = ""
                TxtValue.Text = ""
                TxtDuration.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the duration box: Enter with an empty duration moves focus back there, otherwise the
    ''' row is added and input restarts at TxtDuration.
    ''' </summary>
    Private Sub TxtValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtValue.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            If TxtDuration.Text = "" Then
                TxtDuration.Focus()
            Else
                ListBox1.Items.Add((make1String()))
                TxtDuration.Text = ""
                TxtValue.Text = ""
                TxtDuration.Focus()
            End If
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Dim HelpFName As String
        ' The help file is expected in the executable's directory and is opened at the "Schedule
        ' Popup" keyword.
        HelpFName = DirectoryOfExe & "\SimWizHelp.chm"
        Help.ShowHelp(btnHelp, HelpFName, HelpNavigator.KeywordIndex, "Schedule Popup")
    End Sub

End Class
