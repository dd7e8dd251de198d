''' <summary>
''' Collects a trace time window and trace-category choices, storing them in shared flags and start
''' and finish values. Button1 closes without saving anything; Button2 saves only after its checks
''' pass, and otherwise shows a message and keeps the form open.
''' </summary>
Public Class OurDebugFrm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Not IsNumeric(TxtTraceFinish.Text) Or Not IsNumeric(TxtTraceSart.Text) Then
            OnePartMsg(OnePartTypes.ierrAllNum)
            Exit Sub
        End If
        ' Finish must be strictly later than start, so a start of 10 with a finish of 10 is
        ' rejected.
        If CDbl(TxtTraceFinish.Text) <= CDbl(TxtTraceSart.Text) Then
            OnePartMsg(OnePartTypes.ierrStartFinish)
            Exit Sub
        End If
        EDtraceDo = chbxEntityPath.Checked
        DtraceDo = chbxDelays.Checked
        RtraceDo = chbxResources.Checked
        VtraceDo = chbxVars.Checked
        EventTraceDo = chbxEvents.Checked

        endTrace = CDbl(TxtTraceFinish.Text)
        startTrace = CDbl(TxtTraceSart.Text)
        Me.Close()
    End Sub
End Class
