' Lets the user edit the X and Y axis names as text. On Apply it stores them in remarkText, joined
' by TaskClass.XYseparator. The caller is expected to fill Xname and Yname, which Reset copies
' back into the text boxes.
Option Strict Off
Option Explicit On
Public Class frmAxisNames

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Dim errStr() As String = {"No name may include the character sequence '", "'"}
    Public Xname As String
    Public Yname As String
    Public myParent As varNameDo

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        txtXname.Text = Xname
        txtYname.Text = Yname
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' A name holding the separator would make the joined string split at the wrong place, so
        ' such input is refused and the form stays open.
        If InStr(txtXname.Text, TaskClass.XYseparator) > 0 Or InStr(txtYname.Text, TaskClass.XYseparator) > 0 Then
            MsgBox(errStr(0) & TaskClass.XYseparator & errStr(1), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        remarkText = txtXname.Text & TaskClass.XYseparator & txtYname.Text
        Me.Close()
    End Sub

End Class
