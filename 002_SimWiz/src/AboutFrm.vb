Public Class AboutFrm

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' No existence check; the viewer is handed the path as it stands.
        Dim FullName As String = DirectoryOfExe & "\SimWizEULA.txt"
        openWrittenFile(FullName)
    End Sub
End Class
