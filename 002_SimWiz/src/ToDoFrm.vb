''' <summary>
''' Button1 sets getOK to True on the ExcelReaderClass held in caller.
''' </summary>
Public Class ToDoFrm
    Public caller As ExcelReaderClass

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        caller.getOK = True
    End Sub

End Class
