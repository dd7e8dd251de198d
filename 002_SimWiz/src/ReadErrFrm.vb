' Lets the user view the read-error report held in ErrRepFileOnSaveFile on screen, save it to a
' text file, or both, depending on two check boxes.
Option Strict Off
Option Explicit On
Partial Public Class ReadErrFrm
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

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        Dim ErrResWind As DisplayNonEditableText
        ' With neither box checked, answering Yes keeps the form open for another choice, while No
        ' closes it; the checks below then find both boxes unchecked and do nothing more.
        If (chkbxSave.Checked = False) And (chkbxScreen.Checked = False) Then
            If MsgBox(MsgBoxTexts.twoParts(MsgBoxTexts.twoPartsKind.readErrsSee, 0), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, MsgBoxTexts.MsgBoxHeads(MsgBoxTexts.MsgBoxHeadTypes.readErr)) _
                            = MsgBoxResult.Yes Then Exit Sub
            Me.Close()
        End If
        If chkbxScreen.Checked Then
            ErrResWind = New DisplayNonEditableText
            ErrResWind.TextBox1.Text = ErrRepFileOnSaveFile
            ErrResWind.Show()
            ' Closing here does not end this handler, so the save step below still runs when its
            ' box is also checked.
            Me.Close()
        End If
        If chkbxSave.Checked Then
            Dim myDialog As New SaveFileDialog
            myDialog.Filter = "Text files (*.txt)|*.txt|" & "All files (*.*)|*.*"
            myDialog.Title = "Save Model Errors"
            myDialog.FileName = thisModel & "ModelErrors.txt"
            If myDialog.ShowDialog() = DialogResult.OK Then
                ' File number 3 is opened, written and closed in one pass; Output mode replaces
                ' any existing contents.
                FileOpen(3, myDialog.FileName, OpenMode.Output)
                Print(3, ErrRepFileOnSaveFile)
                FileClose(3)
                MsgBoxTexts.twoPartsMsg(MsgBoxTexts.twoPartsKind.readErrsInFile, myDialog.FileName, MsgBoxTexts.MsgBoxHeadTypes.taskDone)
                ' Cancelling the dialog leaves the form open.
                Me.Close()
            End If
        End If
    End Sub
End Class
