''' <summary>
''' Lets the user give entities a sequence for thisRule, either one text for every entity or one per
''' selected entity, and reports to MyOwner through isApplied. Each apply writes into the shared
''' Entities array before checking the rule with isRuleFaulty.
''' </summary>
Public Class SequenceForm

    Public MyOwner As EntryRuleSelect
    Public thisRule As RuleClass

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Button2 reports that nothing was applied and closes the owner form along with this one.
        MyOwner.isApplied = False
        MyOwner.Close()

        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Cleared first so isApplied only becomes True on a valid all-entities apply; the
        ' per-entity path never sets it.
        MyOwner.isApplied = False

        Dim msg As String
        Dim i, j As Integer
        Dim sp() As String
        If Me.OneRB.Checked = True Then

            For i = 0 To Nentities - 1
                Entities(i).Sequence = Me.SequenceTextBox.Text
            Next
            thisRule.isSingleSequence = True

            ' Index -1 marks the all-entities case; on a fault both forms stay open for editing.
            If isRuleFaulty(thisRule, -1, sp, msg, Nothing) Then
                MsgBox(msg, MsgBoxStyle.Critical, MsgBoxHeads(MsgBoxHeadTypes.inputErr))
            Else
                MyOwner.isApplied = True

                MyOwner.Close()
                Me.Close()
            End If
        Else

            j = Me.EntityListBox.SelectedIndex
            If j < 0 Then
                CannotProcessMsg(cannitReqs.entity)
                Exit Sub
            End If
            Entities(j).Sequence = Me.SequenceTextBox.Text
            thisRule.isSingleSequence = False

            ' On a fault only this entity's sequence is reset to empty; on success the form stays
            ' open for another entity.
            If isRuleFaulty(thisRule, j, sp, msg, Nothing) Then
                MsgBox(msg, MsgBoxStyle.Critical, MsgBoxHeads(MsgBoxHeadTypes.inputErr))
                Entities(j).Sequence = ""
            End If

        End If

    End Sub

    Private Sub OneRB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OneRB.CheckedChanged
        If OneRB.Checked Then
            EntityListBox.Enabled = False
        Else
            EntityListBox.Enabled = True
        End If
    End Sub

    Private Sub EntityListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EntityListBox.SelectedIndexChanged
        Dim i As Integer
        i = Me.EntityListBox.SelectedIndex
        If i < 0 Then
            Exit Sub
        End If
        ' An empty stored sequence leaves the text box unchanged, so the previous text carries
        ' over to the newly selected entity.
        If Entities(i).Sequence = "" Then
            Exit Sub
        Else
            SequenceTextBox.Text = Entities(i).Sequence
        End If

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Dim muStr As String = Globals.DirectoryOfExe & "\" & "SimWizHelp.chm"

        Help.ShowHelp(Me.btnHelp, muStr, HelpNavigator.KeywordIndex, "Sequence Popup")

    End Sub
End Class
