' Dialog whose two buttons both close it: btnOK sets correctLater to False on the linked
' ExpressionBuilder F, Button1 sets it to True, and nothing is set when F is Nothing.
Partial Public Class SyntaxErrFrm

    Public F As ExpressionBuilder

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not (F Is Nothing) Then
            F.correctLater = False
        End If
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Not (F Is Nothing) Then
            F.correctLater = True
        End If
        Me.Close()
    End Sub

End Class
