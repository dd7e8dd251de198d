' Lets the user choose a starting substream and, outside version "0", antithetic sampling, then
' stores these in shared settings and closes. Invalid input shows a message and leaves the form
' open.
Option Strict Off
Option Explicit On
Partial Public Class RandomStreamForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub BtnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnApply.Click
        If VersionLetter = "0" Then
            isMultipScreen = False
            useAntithetic = False
        Else
            isMultipScreen = True
            useAntithetic = chbAntithetic.Checked
        End If
        If Not IsNumeric(txtSubStart.Text) Then
            MsgBoxTexts.OnePartMsg(MsgBoxTexts.OnePartTypes.ierrAllNum)
            Exit Sub
        End If
        ' Converting through Single lets decimal input pass, rounded to a whole number; for
        ' example "5.7" is checked as 6.
        Dim txtdec As Integer = CInt(CSng(txtSubStart.Text))
        If (txtdec < 0) Or (txtdec > 21470) Then
            MsgBox(MsgBoxTexts.extraMsgTxt(3), MsgBoxStyle.Critical, MsgBoxTexts.MsgBoxHeads(MsgBoxTexts.MsgBoxHeadTypes.inputErr))
            Exit Sub
        End If
        ' SubStream1 changes only after both checks pass, so rejected input keeps the earlier
        ' value.
        SubStream1 = CInt(txtSubStart.Text)
        Me.Close()
    End Sub
End Class
