''' <summary>
''' Applies output options: two checkbox flags and a maximum line length read from text input,
''' closing only when the length is valid.
''' </summary>
Public Class OutputOptionsForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' Flags are stored before the length is checked, so they take effect even if the length is
        ' rejected.
        ErrRepFileOn = chbxErrRepFile.Checked
        Warning4unfishedStep = chkbxWarningReminder.Checked
        If Not IsNumeric(txtMaxLen.Text) Then
            OnePartMsg(OnePartTypes.ierrAllNum)
        Else
            ' Lengths of 20 or less are refused; 21 is accepted.
            If CType(txtMaxLen.Text, Integer) <= 20 Then
                MsgBox(extraMsgTxt(2), MsgBoxStyle.Critical, MsgBoxHeads(MsgBoxHeadTypes.inputErr))
            Else
                IntenetMaxLineLen = CType(txtMaxLen.Text, Integer)
                Me.Close()
            End If
        End If
    End Sub
End Class
