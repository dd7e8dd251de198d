''' <summary>
''' Dialog that scales the WidthFactor of one delay box and redraws the diagram.
''' </summary>
Public Class ResizeBoxesFrm

    ''' <summary>
    ''' Holds only the factor before the most recent resize, whichever box that was.
    ''' </summary>
    Private lastFac As Single

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnResize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResize.Click
        ' used by Multi-layered Model; applied to .widthFactor of related delay'
        Dim ThisSelectedIndex As Integer
        ThisSelectedIndex = ListBox1.SelectedIndex
        Dim aratio As Double
        Dim adelay As DelayClass
        If ThisSelectedIndex < 0 Then Exit Sub      ' NO item selected 
        If IsNumeric(TextBox1.Text) = False Then
            CannotProcessMsg(cannitReqs.beautyMustNum)
            Exit Sub
        End If

        aratio = CDbl(TextBox1.Text)
        adelay = Find.delayClassByName(CStr(ListBox1.Items(ThisSelectedIndex)), False, "")
        If adelay Is Nothing Then Exit Sub
        lastFac = adelay.WidthFactor    ' KEEP VALUE to UNDO
        ' The factor multiplies, so 1.5 resized by 0.5 gives 0.75. Any result below 1 is refused
        ' and the old factor restored.
        adelay.WidthFactor = adelay.WidthFactor * aratio
        If adelay.WidthFactor < 1 Then
            CannotProcessMsg(cannitReqs.beautyTooLo)
            adelay.WidthFactor = lastFac
        Else
            If DisplayF IsNot Nothing Then DisplayF.Invalidate()
        End If
    End Sub

    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        ' used by Multi-layered Model; applied to the .widthFactor of related delay'
        Dim ThisSelectedIndex As Integer
        ThisSelectedIndex = ListBox1.SelectedIndex
        If ThisSelectedIndex < 0 Then Exit Sub      ' NO item selected 
        Dim adelay As DelayClass = Find.delayClassByName(CStr(ListBox1.Items(ThisSelectedIndex)), False, "")
        If Not adelay Is Nothing Then
            ' A factor of 1 is the default width.
            adelay.WidthFactor = 1
            If DisplayF IsNot Nothing Then DisplayF.Invalidate()
        End If
    End Sub

    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        ' used by Multi-layered Model; applied to the .widthFactor of related delay'
        Dim ThisSelectedIndex As Integer
        ThisSelectedIndex = ListBox1.SelectedIndex
        If ThisSelectedIndex < 0 Then Exit Sub      ' NO item selected 
        Dim adelay As DelayClass = Find.delayClassByName(CStr(ListBox1.Items(ThisSelectedIndex)), False, "")
        If Not adelay Is Nothing Then
            ' Applies the saved factor to the box now selected, even if another box was resized.
            adelay.WidthFactor = lastFac
            If DisplayF IsNot Nothing Then DisplayF.Invalidate()
        End If
    End Sub

End Class
