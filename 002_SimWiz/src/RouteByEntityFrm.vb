' Dialog that replaces a rule's expression with the text typed into the sequence box, then tells
' its owner whether the change was applied. Set thisRule and MyOwner before showing it, because
' both buttons use them.
Partial Public Class RouteByEntityFrm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    Public thisRule As RuleClass
    Public MyOwner As EntryRuleSelect

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' Closes without touching thisRule, so the owner sees isApplied False.
        MyOwner.isApplied = False
        Close()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Builds a new expression object from the raw text, replacing the rule's previous one.
        thisRule.ExRuleText = New ExpressionClass(SequenceTextBox.Text)
        MyOwner.isApplied = True
        Close()

    End Sub

End Class
