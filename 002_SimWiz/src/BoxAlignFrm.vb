' Lets the user gather delay items from the full list into a to-be-aligned list, then either line
' them up on a reference item or give them a common width. Items move right through btn2Right
' without duplicates and leave one at a time through btn2Left or all at once through btnClear.
' btnResize looks each name up with Find.delayClassByName, changes positions or width factors, and
' repaints DisplayF. The public IsAlign flag picks which of the two actions btnResize performs.
Partial Public Class BoxAlignFrm

    ''' <summary>
    ''' When True, btnResize aligns positions; when False, it equalizes effective widths.
    ''' </summary>
    Public IsAlign As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnUnselect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.lst2beAligned.SelectedIndex = -1
        Me.lstAllDelays.SelectedIndex = -1
    End Sub

    Private Sub btn2Right_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2Right.Click
        Dim TotItems As Integer
        TotItems = Me.lstAllDelays.SelectedItems.Count
        If TotItems < 1 Then Exit Sub
        Dim itm As Object
        ' Items already on the right are skipped, so each name appears there at most once; the
        ' left selection is then cleared.
        For Each itm In Me.lstAllDelays.SelectedItems
            If Not Me.lst2beAligned.Items.Contains(itm) Then
                Me.lst2beAligned.Items.Add(itm)
            End If
        Next
        Me.lstAllDelays.SelectedIndex = -1
    End Sub

    Private Sub btn2Left_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2Left.Click
        Dim idx As Integer
        ' Only the primary selected index is removed, even when several items are selected.
        idx = Me.lst2beAligned.SelectedIndex
        If idx < 0 Then Exit Sub
        Me.lst2beAligned.Items.RemoveAt(idx)
    End Sub

    Private Sub btnResize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResize.Click
        Dim DClass As DelayClass
        Dim vectItemSel As Integer
        Dim MaxWid As Double
        If Me.IsAlign Then 'do alignment
            ' The item selected in the full list is the reference whose coordinate the others
            ' copy.
            vectItemSel = Me.lstAllDelays.SelectedIndex
            If vectItemSel < 0 Then
                MsgBoxTexts.CannotProcessMsg(MsgBoxTexts.cannitReqs.beautySelect)
                Exit Sub
            End If
            DClass = Find.delayClassByName(CStr(Me.lstAllDelays.Items(vectItemSel)), False, "")
            If DClass Is Nothing Then Exit Sub
            Dim ctr As Integer
            ' Horizontal alignment gives every item the reference's Y so they share one row;
            ' otherwise they take its X and share one column.
            If Me.radioHorizontal.Checked Then
                MaxWid = DClass.getY()
                For ctr = 0 To Me.lst2beAligned.Items.Count - 1
                    DClass = Find.delayClassByName(CStr(Me.lst2beAligned.Items(ctr)), False, "")
                    If Not DClass Is Nothing Then
                        DClass.setY(CSng(MaxWid))
                    End If
                Next
            Else
                MaxWid = DClass.getX()
                For ctr = 0 To Me.lst2beAligned.Items.Count - 1
                    DClass = Find.delayClassByName(CStr(Me.lst2beAligned.Items(ctr)), False, "")
                    If Not DClass Is Nothing Then
                        DClass.setX(CSng(MaxWid))
                    End If
                Next
            End If
        Else
            'do undo width:
            MaxWid = 0.0
            Dim ctr As Integer
            ' First pass finds the largest effective width, getW times WidthFactor; names with no
            ' match are skipped.
            For ctr = 0 To Me.lst2beAligned.Items.Count - 1
                DClass = Find.delayClassByName(CStr(Me.lst2beAligned.Items(ctr)), False, "")
                If Not DClass Is Nothing Then
                    If MaxWid < DClass.getW * DClass.WidthFactor Then
                        MaxWid = DClass.getW * DClass.WidthFactor
                    End If
                End If
            Next
            ' Second pass raises each narrower item's factor so its effective width equals the
            ' maximum, e.g. widths 10 and 20 at factor 1 give the first a factor of 20/10 = 2;
            ' factors are never lowered.
            For ctr = 0 To Me.lst2beAligned.Items.Count - 1
                DClass = Find.delayClassByName(CStr(Me.lst2beAligned.Items(ctr)), False, "")
                If Not DClass Is Nothing Then
                    If (DClass.getW * DClass.WidthFactor) < MaxWid Then
                        DClass.WidthFactor = CSng(MaxWid / DClass.getW)
                    End If
                End If
            Next
        End If
        ' Repaint the display so moved or resized items show at once.
        If DisplayF IsNot Nothing Then DisplayF.Invalidate()
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Me.lst2beAligned.Items.Clear()
    End Sub
End Class
