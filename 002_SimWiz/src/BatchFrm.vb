''' <summary>
''' Edits the batch settings of the ExitDetail in batch, which must be set before the form is shown
''' because Apply writes straight into it. Apply checks the attribute name when batching by
''' attribute, copies the checkbox, list and size-expression values into batch, marks it as a batch
''' kind and flags the model as changed. The two builder buttons open ExpressionBuilder on the
''' current text and copy back its shared result only when it asks for a replacement.
''' </summary>
Public Class BatchFrm
    Inherits System.Windows.Forms.Form

    Public batch As ExitDetail

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        Dim errMessage As String = ""


        NofOKvars(txtBatchSize.Text, True, True)

        If chbxByAttribute.Checked Then
            ' A non-empty errMessage after this call aborts Apply, clearing the attribute box and
            ' leaving batch untouched, since no field has been assigned yet.
            isNewNameOK(txtAttribute.Text, varKinds.attribute, errMessage, True, True)
            If errMessage <> "" Then
                MsgBox(errMessage, MsgBoxStyle.Exclamation, MsgBoxHeads(MsgBoxHeadTypes.inputErr))
                txtAttribute.Text = ""
                Return
            End If
        End If


        batch.isTemporary = chbxTemporary.Checked
        batch.isSameAttr = chbxByAttribute.Checked
        If chbxByAttribute.Checked Then
            batch.batchAttrName = txtAttribute.Text
        Else
            ' Clearing the name stops an earlier attribute from surviving once batching by
            ' attribute is switched off.
            batch.batchAttrName = ""
        End If

        ' SelectedIndex is -1 when no item is selected, and that value is stored unchanged.
        batch.attrComesFrom = ListBox1.SelectedIndex
        batch.ExText = New ExpressionClass(txtBatchSize.Text)

        batch.exitDetailKind = ExitDetail.exitDetailKinds.batch

        modelChanged = True

        Me.Close()

    End Sub

    Private Sub btnBatchSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatchSize.Click
        Dim frmBuilder As New ExpressionBuilder()

        AllVars(False)

        frmBuilder.Location = location4corner(frmBuilder.Size, FourCorners.NE)
        frmBuilder.TextBox1.Text = txtBatchSize.Text
        frmBuilder.ShowDialog()
        frmBuilder.Dispose()
        ' The text box keeps its old text unless replaceExpression is set after the dialog closes.
        If replaceExpression Then
            txtBatchSize.Text = expressionString
        End If

    End Sub
    Private Sub btnAttribute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttribute.Click
        Dim frmBuilder As New ExpressionBuilder()

        AllVars(False)

        frmBuilder.Location = location4corner(frmBuilder.Size, FourCorners.NE)
        frmBuilder.TextBox1.Text = txtAttribute.Text
        frmBuilder.ShowDialog()
        frmBuilder.Dispose()
        If replaceExpression Then
            txtAttribute.Text = expressionString
        End If

    End Sub

    Private Sub chbxByAttribute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbxByAttribute.CheckedChanged
        ' Apply reads txtAttribute only while this box is checked, so hiding it matches what gets
        ' saved.
        If chbxByAttribute.Checked Then
            lblAttribute.Visible = True
            txtAttribute.Visible = True
            btnAttribute.Visible = True
        Else
            lblAttribute.Visible = False
            txtAttribute.Visible = False
            btnAttribute.Visible = False

        End If

    End Sub
End Class
