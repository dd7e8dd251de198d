''' <summary>
''' Dialog that collects the number of replications, run length and warm-up time, checks them, and
''' writes them to shared run settings before closing; cancelling leaves the settings unchanged.
''' </summary>
Public Class RunParamForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Stored before validation, so the checkbox value is kept even when bad numbers keep the
        ' form open.
        detailedResults = chbxDetailed.Checked
        If Not (IsNumeric(TxtRepl.Text) And IsNumeric(TxtRunL.Text) And IsNumeric(TxtWarmUp.Text)) Then
            MsgBoxTexts.OnePartMsg(MsgBoxTexts.OnePartTypes.ierrAllNum)
            Exit Sub
        End If
        ' CInt rounds, so a replication count of "0.4" becomes 0 and is rejected, while "1.6"
        ' becomes 2.
        If CInt(TxtRepl.Text) < 1 Or CSng(TxtRunL.Text) <= 0 Or CSng(TxtWarmUp.Text) < 0 Then
            MsgBoxTexts.OnePartMsg(MsgBoxTexts.OnePartTypes.ierr1repl)
            Exit Sub
        End If

        Nreplications = CInt(TxtRepl.Text)
        RunLength = CSng(TxtRunL.Text)
        WarmUp = CSng(TxtWarmUp.Text)
        Me.Close()
    End Sub


    ''' <summary>
    ''' Closes without writing any setting.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub chbAntithetic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub RunParamForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class '----------------------------end run parameters-------------------------------
