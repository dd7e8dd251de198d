''' <summary>
''' Dialog listing wizard steps; a pick sets stageIndex to the chosen step, then closes.
''' </summary>
Public Class GoToStep


    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Dim I As Integer = ListBox1.SelectedIndex
        ' Row 0 is "Remain at present step", so stageIndex stays unchanged.
        If I > 0 Then stageIndex = goTo2realIndex(I)
        Close()
    End Sub

End Class
