Public Class BugReportFrm

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click
        ' openWrittenFile hands the target to the shell, which opens it in the user's default mail
        ' client.
        openWrittenFile("mailto:author@college.example")
    End Sub

    Private Sub btnReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReload.Click
        openWrittenFile("http://www.college.example/author/")
    End Sub
End Class
