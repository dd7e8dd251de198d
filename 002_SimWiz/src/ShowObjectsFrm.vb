''' <summary>
''' A form whose only behaviour is closing itself from btnClose.
''' </summary>
Public Class ShowObjectsFrm

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
