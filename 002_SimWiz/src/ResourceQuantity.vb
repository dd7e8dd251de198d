''' <summary>
''' A dialog that edits a DelayClass object's duration and the quantities of the resources it needs.
''' The duration comes from an expression, which can be built in ExpressionBuilder, or from a file
''' name, and two radio buttons switch which set of controls is enabled. The caller must set D and
''' fill Q and C with controls for every needed resource after the first. Saving checks the file
''' name and every quantity, writes the values into D, sets modelChanged and closes, while the other
''' close button discards the edits.
''' </summary>
Public Class ResourceQuantity
    Inherits System.Windows.Forms.Form
    Public D As DelayClass
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' The duration settings are written into D before any quantity is checked. An exit on a
    ''' non-numeric quantity leaves them changed, with modelChanged unset and the dialog still open.
    ''' </summary>
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Dim resno As Int32
        Dim quant As Double
        If rbtExpression.Checked = True Then
            D.ExDuration.Expression = txtDuration.Text
            D.durationFromFile = False
        Else
            ' If the file name is rejected, nothing is written to D and the dialog stays open. A
            ' name already known (errorString left empty) is taken.
            Dim errorString As String = ""
            If Not NameInventory.isNewNameOK(txtFile.Text, NameInventory.varKinds.inFile, errorString, False, False) And errorString <> "" Then
                MsgBox(MsgBoxTexts.shortMsg(17), MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, MsgBoxTexts.MsgBoxHeads(MsgBoxTexts.MsgBoxHeadTypes.inputErr))
                Exit Sub
            End If
            D.ExDuration.Expression = txtFile.Text
            D.durationFromFile = True
            D.rewind = rbtnRewind.Checked
        End If

        ' Resource 0 is read from txtBxRes1 and ChBx1, and resource n from Q(n-1) and C(n-1). For
        ' example, with three resources the loop reads txtBxRes1, then Q(0), then Q(1). The check
        ' box sets whether the resource is released.
        For resno = 0 To D.NneededResources - 1
            If resno = 0 Then
                If Not IsNumeric(txtBxRes1.Text) Then
                    MsgBoxTexts.twoPartsMsg(MsgBoxTexts.twoPartsKind.quantityMustNum, D.NeededResources(resno).Res.Name, MsgBoxTexts.MsgBoxHeadTypes.inputErr)
                    Exit Sub
                Else
                    quant = CDbl(txtBxRes1.Text)
                    D.NeededResources(resno).released = ChBx1.Checked
                End If
            Else
                If Not IsNumeric(Q(resno - 1).Text) Then
                    MsgBoxTexts.twoPartsMsg(MsgBoxTexts.twoPartsKind.quantityMustNum, D.NeededResources(resno).Res.Name, MsgBoxTexts.MsgBoxHeadTypes.inputErr)
                    Exit Sub
                End If
                quant = CDbl(Q(resno - 1).Text)
                D.NeededResources(resno).released = C(resno - 1).Checked
            End If
            D.NeededResources(resno).Quant = quant
        Next
        ' This is reached only when every quantity has parsed.
        modelChanged = True
        Me.Close()
    End Sub

    Private Sub BtnDuration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDuration.Click
        Dim ExBuild As New ExpressionBuilder
        AllVars(False)
        ExBuild.TextBox1.Text = txtDuration.Text
        ExBuild.Location = Utility.location4corner(ExBuild.Size, Utility.FourCorners.NE)
        ExBuild.ShowDialog()
        ExBuild.Dispose()
        ' The builder reports its result through the shared replaceExpression flag and
        ' expressionString. The text box is left unchanged when no replacement was requested.
        If replaceExpression Then
            txtDuration.Text = expressionString
        End If
    End Sub



    Private Sub BtnFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFile.Click
        Dim dlg As New OpenFileDialog()
        dlg.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
        If dlg.ShowDialog() = DialogResult.OK Then
            txtFile.Text = dlg.FileName
        End If

    End Sub

    Private Sub BtnCloseNoSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCloseNoSave.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Exactly one duration source has enabled controls. Both radio handlers call this, so a change
    ''' to either button keeps the controls in step.
    ''' </summary>
    Private Sub changeEnables()
        If rbtExpression.Checked Then
            txtDuration.Enabled = True
            BtnDuration.Enabled = True
            txtFile.Enabled = False
            BtnFile.Enabled = False
            grpFile.Enabled = False
        Else
            txtDuration.Enabled = False
            BtnDuration.Enabled = False
            txtFile.Enabled = True
            BtnFile.Enabled = True
            grpFile.Enabled = True
        End If
    End Sub

    Private Sub rbtExpression_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtExpression.CheckedChanged
        changeEnables()
    End Sub

    Private Sub rbtnFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnFile.CheckedChanged
        changeEnables()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Dim fname As String
        ' The help file is expected in the executable's directory.
        fname = DirectoryOfExe & "\" & "SimWizHelp.chm"
        Help.ShowHelp(btnHelp, fname, HelpNavigator.KeywordIndex, "Quantities and Times Popup")
    End Sub

    '----------------declarations

    Public Q() As System.Windows.Forms.TextBox
    Public C() As System.Windows.Forms.CheckBox
    Public fromFile As Boolean = False
End Class
