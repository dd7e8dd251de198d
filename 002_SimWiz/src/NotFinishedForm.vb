Option Strict On
Option Explicit On 

Public Class NotFinishedForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Only this button stores the choice; closing the window otherwise leaves
        ' Warning4unfishedStep unchanged.
        Warning4unfishedStep = Not chkbxDontNudge.Checked
        Close()
    End Sub

End Class
