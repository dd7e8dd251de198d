Option Strict On

''' <summary>
''' Always-on-top list of the extra tasks of ownerDelay, split into sections by divider rows; edits
''' stay local until applyNewTasks writes them to the delay.
''' </summary>
Public Class ListingFrm

    ''' <summary>
    ''' Row indices of the divider lines in ListBox1. These rows cannot be selected, and items
    ''' cannot be moved across them.
    ''' </summary>
    Public Stoppers() As Integer
    Public ownerDelay As DelayClass

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    Private Function canGoUp(ByVal I As Integer) As Boolean
        ' An item cannot move up from the top row or from directly below a divider.
        If I = 0 Then
            canGoUp = False
        ElseIf Stoppers Is Nothing Then
            canGoUp = True
        Else
            Dim J As Integer
            For J = 0 To UBound(Stoppers)
                If Stoppers(J) + 1 = I Then
                    canGoUp = False
                    Exit Function
                End If
            Next J
            canGoUp = True
        End If
    End Function
    Private Function canGoDown(ByVal I As Integer) As Boolean
        If I = Me.ListBox1.Items.Count - 1 Then
            canGoDown = False
        ElseIf Stoppers Is Nothing Then
            canGoDown = True
        Else
            Dim J As Integer
            For J = 0 To UBound(Stoppers)
                If Stoppers(J) - 1 = I Then
                    canGoDown = False
                    Exit Function
                End If
            Next J
            canGoDown = True
        End If
    End Function

    'this function returns the index of the selected item in the listbox
    'as it is applicable in Ldelay's tasks
    'if a simple move is selected, it is actually that of the next index
    'it returns -1 and puts out an msgBox if there are any illegals selecitons:
    '1.no selection
    '2.selection of an item that should have been deleted from the listBox
    Private inMoving As Boolean = False
    ''' <summary>
    ''' The programmatic selection changes made under inMoving raise SelectedIndexChanged again.
    ''' Returning 0 there lets that handler continue without a second message.
    ''' </summary>
    Private Function LegallySelectedIndex() As Integer
        LegallySelectedIndex = Me.ListBox1.SelectedIndex
        If inMoving Then
            inMoving = False
            LegallySelectedIndex = 0 'can't return -1 since it is a case for
            Exit Function
        End If
        If LegallySelectedIndex < 0 Then
            LegallySelectedIndex = -1
            MsgBoxTexts.CannotProcessMsg(MsgBoxTexts.cannitReqs.item)
            Exit Function
        End If
        If Stoppers Is Nothing Then Exit Function
        Dim I As Integer
        For I = 0 To UBound(Stoppers)
            If Stoppers(I) = LegallySelectedIndex Then
                LegallySelectedIndex = -1
                MsgBoxTexts.OnePartMsg(MsgBoxTexts.OnePartTypes.ierrNoselect)
                ' Clearing the selection raises SelectedIndexChanged; the flag makes that nested
                ' call quiet.
                inMoving = True
                Me.ListBox1.SelectedIndex = -1
                Exit Function
            End If
        Next I

    End Function

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        ListingModule.listState = ListingModule.listStates.closed
        Me.Close()
    End Sub

    Private Sub BtnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDelete.Click

        Dim sInd As Integer = Me.LegallySelectedIndex
        If sInd < 0 Then Exit Sub
        Dim I As Integer
        Dim Nexti As Integer = UBound(Stoppers) + 1
        If Not Stoppers Is Nothing Then
            ' RemoveAt shifts every later row up by one, so divider indices after sInd are
            ' decremented to keep pointing at their rows.
            For I = 0 To UBound(Stoppers) 'fix ranges
                If Stoppers(I) > sInd Then
                    Nexti = I
                End If
            Next I
            For I = Nexti To UBound(Stoppers)
                Stoppers(I) -= 1
            Next I
        End If
        ' Set before RemoveAt, because removing the selected row raises SelectedIndexChanged,
        ' which skips the selection check in midDelete.
        ListingModule.listState = ListingModule.listStates.midDelete
        Me.ListBox1.Items.RemoveAt(sInd)
        ' A divider left as the last row heads an empty section and is removed. If nothing
        ' remains, the empty task list is applied and the form closes.
        If Stoppers(UBound(Stoppers)) = Me.ListBox1.Items.Count - 1 Then
            Me.ListBox1.Items.RemoveAt(Me.ListBox1.Items.Count - 1)
            ReDim Preserve Stoppers(UBound(Stoppers) - 1)
            If Me.ListBox1.Items.Count = 0 Then
                ListingModule.applyNewTasks(Me.ListBox1, ownerDelay)
                ListingModule.listState = ListingModule.listStates.closed
                Me.Close()
                Exit Sub
            End If
        End If
        For I = 0 To UBound(Stoppers) - 1
            ' Two adjacent dividers enclose an empty section, so the first divider row and its
            ' entry are dropped, later entries shift up a row, and the array shrinks by one.
            If Stoppers(I) + 1 = Stoppers(I + 1) Then
                Me.ListBox1.Items.RemoveAt(Stoppers(I))
                Dim J As Integer
                For J = I + 1 To UBound(Stoppers)
                    Stoppers(J - 1) = Stoppers(J) - 1
                Next J
                ReDim Preserve Stoppers(UBound(Stoppers) - 1)
                Exit For
            End If
        Next I
        ListingModule.applyNewTasks(Me.ListBox1, ownerDelay)
        If Not Globals.DisplayF Is Nothing Then Globals.DisplayF.Invalidate()
    End Sub

    'function gets an index of the lisbox and determines if it is comming
    'before the end of the previous L-delay or not. it also provides the index
    'to be tried in ownerDelay
    Private Function standsBefore(ByVal I As Integer, ByRef Dindex As Integer) As Boolean
        ' With a single divider the whole list is one section, and the first row's text tells
        ' which kind it is. Otherwise, with Stoppers = {0, 3}: row 2 gives True and Dindex 1, and
        ' row 5 gives False and Dindex 5 - 4 = 1.
        If UBound(Stoppers) = 0 Then
            Dindex = I - 1
            'for answer make sure the first line is not regular
            If InStr(CStr(Me.ListBox1.Items.Item(0)), "BEFORE") > 0 Then
                standsBefore = True
            Else
                standsBefore = False
            End If
        ElseIf I < Stoppers(1) Then
            Dindex = I - 1
            standsBefore = True
        Else
            Dindex = I - (1 + Stoppers(1))
            standsBefore = False
        End If
    End Function

    Private Sub BtnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEdit.Click
        Dim sInd As Integer = Me.LegallySelectedIndex
        Dim isBefore As Boolean
        Dim T As TaskClass

        If sInd < 0 Then Exit Sub

        'applying current changes

        If Not ListingModule.applyNewTasks(Me.ListBox1, Me.ownerDelay) Then
            Me.Hide()
            Exit Sub
        End If
        'define the global variable
        isBefore = Me.standsBefore(sInd, ListingModule.indexInOwnerD) 'global variable
        ListingModule.isPreInOwnerD = isBefore 'global
        'constructing T
        T = ListingModule.recontructT(CStr(Me.ListBox1.Items.Item(sInd)), isBefore)
        'calling form1 module buttom
        ListingModule.listState = ListingModule.listStates.inEdit
        Call Form1ApplyButton.AdditionalTasksEdit(T, Me.ownerDelay)
    End Sub


    Private Sub BtnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDown.Click
        Dim sInd As Integer = Me.LegallySelectedIndex
        Dim content As String

        If sInd < 0 Then Exit Sub
        If Not Me.canGoDown(sInd) Then Exit Sub
        content = CStr(Me.ListBox1.Items.Item(sInd))
        ' RemoveAt of the selected row raises SelectedIndexChanged. The flag keeps it from
        ' reporting; it is cleared afterwards in case no event consumed it.
        inMoving = True
        Me.ListBox1.Items.RemoveAt(sInd)
        Me.ListBox1.Items.Insert(sInd + 1, content)
        inMoving = False
    End Sub

    Private Sub BtnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUp.Click
        Dim sInd As Integer = Me.LegallySelectedIndex
        Dim content As String

        If sInd < 0 Then Exit Sub
        If Not Me.canGoUp(sInd) Then Exit Sub
        content = CStr(Me.ListBox1.Items.Item(sInd))
        inMoving = True
        Me.ListBox1.Items.RemoveAt(sInd)
        Me.ListBox1.Items.Insert(sInd - 1, content)
        inMoving = False
    End Sub

    Private Sub BtnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnApply.Click
        ListingModule.applyNewTasks(Me.ListBox1, Me.ownerDelay) 'works on local ownerDelay
        ListingModule.listState = ListingModule.listStates.applied
        Globals.modelChanged = True
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Dim sInd As Integer
        Dim ownerIndex As Integer
        ' During a delete the selection check is skipped and sInd stays 0.
        If ListingModule.listState <> ListingModule.listStates.midDelete Then
            sInd = Me.LegallySelectedIndex
            If sInd < 0 And ListingModule.listState <> ListingModule.listStates.midDelete Then Exit Sub
        End If
        ListingModule.listState = ListingModule.listStates.lingering
        ' The radio button on the main form follows the section of the selected row.
        If Me.standsBefore(sInd, ownerIndex) Then
            Globals.moveR.Checked = True
        Else
            Globals.delConnR.Checked = True 'del/connct
        End If

    End Sub

    Private Sub BtnUnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUnSelect.Click
        inMoving = True
        Me.ListBox1.SelectedIndex = -1
        inMoving = False
    End Sub

    Private Sub ListingFrm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs for every way of closing, not only BtnClose.
        ListingModule.listState = ListingModule.listStates.closed
    End Sub

End Class
