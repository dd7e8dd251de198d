Public Class BugReportFrm

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click
        ' Process.Start hands the target to the shell, which opens it in the user's default mail
        ' client.
        System.Diagnostics.Process.Start("mailto:author@college.example")
    End Sub

    Private Sub btnReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReload.Click
        System.Diagnostics.Process.Start("http://www.college.example/author/")
    End Sub
End Class
