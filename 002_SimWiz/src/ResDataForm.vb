' Edits the cost, capacity and failure settings of one resource object held in ResInst. OK checks
' every cost box, plus the capacity box when it is visible, and writes to the resource only after
' all checks pass, then flags the model as changed. The schedule button opens either a schedule
' dialog or an expression builder for capacity, depending on the scheduled flag. Failure settings
' are edited in a separate dialog that receives the same resource object.
Partial Public Class ResDataForm

   Public Sub New()
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

      'Add any initialization after the InitializeComponent() call
   End Sub

#Region "global variables"
   ''' <summary>
   ''' The resource being edited; it must be assigned before OK, Failure or a scheduled Schedule
   ''' click, since those handlers dereference it.
   ''' </summary>
   Public ResInst As ResourceClass
   Public NoNeed4Rwating As Boolean
   Public Qassoc() As DelayClass
   ''' <summary>
   ''' When True, the schedule button opens the schedule dialog; when False, it opens the expression
   ''' builder for the capacity text.
   ''' </summary>
   Public scheduled As Boolean
   Public Structure PusesQs
      Dim Process As DelayClass
      Dim Qbelongs() As DelayClass
   End Structure

#End Region

   Private Sub Bcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bcancel.Click
      Me.Close()
   End Sub

   Private Sub Bok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bok.Click
      ' Any non-numeric box exits here, before the first assignment, so the resource is never left
      ' partly updated.
      If Not (IsNumeric(Me.TxtBpertime.Text)) Or Not (IsNumeric(Me.TxtBperuse.Text)) Or Not (IsNumeric(Me.TxtBoverhead.Text)) Or Not (IsNumeric(Me.TxtBperUnit.Text)) Then
         MsgBoxTexts.OnePartMsg(MsgBoxTexts.OnePartTypes.ierrCost)
         Exit Sub
      End If
      ' A visible capacity box is checked too, before anything is written.
      If Me.TxtBcapacity.Visible AndAlso Not IsNumeric(Me.TxtBcapacity.Text) Then
         MsgBoxTexts.OnePartMsg(MsgBoxTexts.OnePartTypes.ierrUnitNumber)
         Exit Sub
      End If
      ResInst.costPerBusyHour = CSng(Me.TxtBpertime.Text)
      ResInst.costPerUse = CSng(Me.TxtBperuse.Text)
      ResInst.costOverHperTU = CSng(Me.TxtBoverhead.Text)
      ResInst.costPerUnitR = CSng(Me.TxtBperUnit.Text)
      ' A visible capacity box means a fixed capacity, so any existing schedule is cleared and the
      ' two never coexist.
      If Me.TxtBcapacity.Visible Then
         ResInst.fixedCapacity = CSng(TxtBcapacity.Text)
         ResInst.Scedule = Nothing
      End If
      modelChanged = True
      Close()
   End Sub

   Private Sub BtnSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSchedule.Click
      If scheduled Then
         'open schedule popup
         Dim engageForm As New SchedForm
         engageForm.TitleLabel.Text = "Units of resource available in this period"
         engageForm.Label2.Text = "units"
         engageForm.presentEntity = Nothing
         engageForm.presentResource = ResInst
         ' A new schedule is attached first because periodicSchedule is read on the next line and
         ' would fail on Nothing.
         If ResInst.Scedule Is Nothing Then
            ResInst.Scedule = New ScedulClass
         Else
            engageForm.fillList(ResInst.Scedule.Scedule)
         End If
         If ResInst.Scedule.periodicSchedule Then
            engageForm.RbtnPeriodic.Checked = True
         Else
            engageForm.RbtnNotPeriodic.Checked = True
            engageForm.TxtCapacity.Text = CStr(ResInst.Scedule.varAfterSchedule)
         End If
         engageForm.Location = location4corner(engageForm.Size, FourCorners.SE)
         engageForm.ShowDialog()
      Else
         'Popup expression builder
         Dim ExBuilder As New ExpressionBuilder
         ExBuilder.Location = location4corner(ExBuilder.Size, FourCorners.NE)
         ExBuilder.TextBox1.Text = Me.TxtBcapacity.Text
         AllVars(False)
         ExBuilder.ShowDialog()
         ExBuilder.Dispose()
         ' The capacity text changes only when replaceExpression is set after the builder closes;
         ' otherwise the old text stays.
         If replaceExpression Then
            Me.TxtBcapacity.Text = expressionString
         End If
      End If
   End Sub

   Private Sub BtnFailure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFailure.Click
      'popup failure properties form
      Dim PopFrm As New FailureFrm
      PopFrm.ownerResource = ResInst
      PopFrm.Location = location4corner(PopFrm.Size, FourCorners.SE)
      ' Age dependence takes precedence over time dependence, and the count option is the
      ' fallback; the expressions are filled only for a resource that can fail.
      If ResInst.canFail Then
         If ResInst.failAgeDependent Then
            PopFrm.RbtnAge.Checked = True
         ElseIf ResInst.failTimeDependent Then
            PopFrm.RbtnTime.Checked = True
         Else
            PopFrm.RbtnNumber.Checked = True
         End If
         PopFrm.TxtNumber.Text = ResInst.ExFailUpTime.Expression
         PopFrm.TxtDuration.Text = ResInst.ExFailDownTime.Expression
      End If
      PopFrm.ShowDialog()
   End Sub

   Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
      Dim CHMfile As String = DirectoryOfExe + "\SimWizHelp.chm"
      Help.ShowHelp(btnHelp, CHMfile, HelpNavigator.KeywordIndex, "Resource Data Popup")
   End Sub

End Class
