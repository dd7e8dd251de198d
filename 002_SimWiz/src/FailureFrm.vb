' Edits the failure settings of ownerResource from a small dialog. Apply marks the resource as
' able to fail and records whether failures depend on age or time. It then turns the duration and
' number text boxes into the ExFailDownTime and ExFailUpTime expressions. The expression button
' opens an ExpressionBuilder seeded with whichever text box RbtnMarkDuration selects, and copies
' the result back afterwards.
Option Strict Off
Option Explicit On
Public Class FailureFrm

	
	Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' Both dependency flags are cleared first, so choosing RbtnNumber leaves both False; that pair
	''' of False flags is how the number-based mode is recorded.
	''' </summary>
	Private Sub BtnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnApply.Click
		ownerResource.canFail = True
		ownerResource.failAgeDependent = False
		ownerResource.failTimeDependent = False
		If RbtnAge.Checked = True Then
			ownerResource.failAgeDependent = True
		ElseIf RbtnTime.Checked = True Then 
			ownerResource.failTimeDependent = True
		End If
		NameInventory.NofOKvars(TxtDuration.Text, True, False)
		ownerResource.ExFailDownTime = New ExpressionClass(TxtDuration.Text)
		NameInventory.NofOKvars(TxtNumber.Text, True, False)
		ownerResource.ExFailUpTime = New ExpressionClass(TxtNumber.Text)
		Me.Close()
	End Sub
	
	
	''' <summary>
	''' Age and Time share the same wording; only Number changes the label to counting uses.
	''' </summary>
	Private Sub LblNumberChange()
		If RbtnAge.Checked = True Then
			LblNumber.Text = "Time until next failure after repair:"
		ElseIf RbtnTime.Checked = True Then 
			LblNumber.Text = "Time until next failure after repair:"
		ElseIf RbtnNumber.Checked = True Then 
			LblNumber.Text = "Number of uses until next failure after repair:"
		End If
	End Sub
	
	''' <summary>
	''' All three radio handlers call the same label update.
	''' </summary>
	Private Sub RbtnAge_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbtnAge.CheckedChanged
		LblNumberChange()
	End Sub
	
	Private Sub RbtnTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbtnTime.CheckedChanged
		LblNumberChange()
	End Sub
	
	Private Sub RbtnNumber_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbtnNumber.CheckedChanged
		LblNumberChange()
	End Sub
	
	Private Sub BtnExpression_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExpression.Click
		Dim variableMenu As New ExpressionBuilder
		FindCheck.AllVars(False)
		' The builder is placed at the NE corner for its own size.
		variableMenu.Location = Utility.location4corner((variableMenu.Size), Utility.FourCorners.NE)
		If RbtnMarkDuration.Checked Then
			variableMenu.TextBox1.Text = TxtDuration.Text
		Else
			variableMenu.TextBox1.Text = TxtNumber.Text
		End If

		' ShowDialog blocks until the builder closes, so replaceExpression and expressionString
		' are read only after the user has finished editing.
		variableMenu.ShowDialog()
		variableMenu.Dispose()
		If RbtnMarkDuration.Checked Then
			If replaceExpression = True Then
				TxtDuration.Text = expressionString
			End If
		Else
			If replaceExpression = True Then
				TxtNumber.Text = expressionString
			End If
		End If
	End Sub
	
	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		' The help file is looked up next to the executable and opened at the "Failures Popup"
		' keyword.
		Help.ShowHelp(btnHelp, DirectoryOfExe & "\SimWizHelp.chm", HelpNavigator.KeywordIndex, "Failures Popup")
	End Sub

End Class
