Imports System.IO
Imports SimWiz

''' <summary>The rules added with the missing classes and forms: layout paths, queue order, licence.</summary>
Public Class RuleTests
    ''' <summary>1-2-3 and 1-3 give 3 its longer path; the cycle 3-4-5-4 ends; 6 is never reached.</summary>
    <Fact>
    Public Sub PertTakesTheLongestPathAndEndsOnACycle()
        Dim P As New PERTClass(6)
        P.A(1, 2) = 900 : P.A(2, 3) = 900 : P.A(1, 3) = 500
        P.A(3, 4) = 900 : P.A(4, 5) = 900 : P.A(5, 4) = 900
        P.NodeValue(1) = 20
        P.calculatePert(Nothing, 1)
        Assert.Equal({0, 20, 920, 1820}, P.NodeValue.Take(4).ToArray())
        Assert.True(P.NodeValue(4) >= 2720 And P.NodeValue(5) >= 3620)
        Assert.Equal(0, P.NodeValue(6))
    End Sub

    ''' <summary>
    ''' Writes and opens a model where two lines feed Checkout, and selects Checkout and "by
    ''' decreasing preference" on its entry rule page.
    ''' </summary>
    Private Shared Sub OpenTwoLines(ByVal f As Form1, ByVal name As String)
        Dim model = Path.Combine(Path.GetTempPath(), name & ".swm")
        File.WriteAllText(model, "Entity Types that Pass Through the System" & vbCrLf & " Customer" & vbCrLf & vbCrLf &
            "Delays where Entities Wait" & vbCrLf & " Line1 waits for resource to become free" & vbCrLf &
            " Line2 waits for resource to become free" & vbCrLf & " Checkout waits for process (=activity) to end" & vbCrLf & vbCrLf &
            "Entity Entries to Delays" & vbCrLf & " Customer arrives at Line1" & vbCrLf & vbCrLf &
            "Possible Moves between Connected Delays" & vbCrLf & " from Line1 to Checkout" & vbCrLf & " from Line2 to Checkout" & vbCrLf)
        LoadModel(model, False)
        goToStageNo(StepKind.DelayEntryRule)
        f.ListBox1.SelectedIndex = 0
        f.ListBox2.SelectedIndex = 2
    End Sub

    ''' <summary>
    ''' Two lines feed Checkout; its entry rule "by decreasing preference" is applied on its page:
    ''' a repeated or out-of-range order is refused with its message, a permutation is kept.
    ''' </summary>
    <Fact>
    Public Sub QueueOrderMustBeAPermutationOfTheQueues()
        WithMainWindow(Sub(f)
                           OpenTwoLines(f, "TwoLines")
                           Dim seen = Answering(Sub() f.ButtonApply.PerformClick(),
                               Sub(d As Form)
                                   Dim q = TryCast(d, queueOrderForm)
                                   If q Is Nothing Then Click(d, "OK") : Return
                                   q.BeginInvoke(Sub()
                                                     For Each order As String In {"1, 1", "1, 3", "2, 1"}
                                                         q.TextBox1.Text = order
                                                         q.Button1.PerformClick()
                                                     Next
                                                 End Sub)
                               End Sub)
                           Assert.Equal({"The index 1 appears twice in 1, 1", "Not all elements in 1, 3 are in the range 1 to 2"}, seen.Skip(1))
                           Assert.Equal("2, 1", Delays(2).queueSelection.ExRuleText.Expression)
                       End Sub)
    End Sub

    ''' <summary>
    ''' Checkout's entry rule "by decreasing preference" 2, 1 is kept when "randomly with probabilities"
    ''' is applied and its dialog closed without Apply; the model check then finds no bad entry rule.
    ''' </summary>
    <Fact>
    Public Sub ClosingTheNewRulesDialogKeepsTheOldRule()
        WithMainWindow(Sub(f)
                           OpenTwoLines(f, "TwoLinesKept")
                           Answering(Sub() f.ButtonApply.PerformClick(), Sub(d)
                                                                              CType(d, queueOrderForm).TextBox1.Text = "2, 1"
                                                                              Click(d, "Apply")
                                                                          End Sub)
                           f.ListBox2.SelectedIndex = 1
                           Answering(Sub() f.ButtonApply.PerformClick(), "Close")
                           Dim rule = Delays(2).queueSelection
                           Assert.Equal({"by decreasing preference", "2, 1"}, {rule.Description, rule.ExRuleText.Expression})
                           Dim found As String = ""
                           isModelOK(False, found)
                           Assert.DoesNotContain("Bad rule of entry", found)
                       End Sub)
    End Sub

    ''' <summary>
    ''' Line's exit rule "according to predefined sequence" gets one sequence 2,1 for both entities on
    ''' its page; File > Save then File > Open shows no read error and gives each entity 2,1 again.
    ''' </summary>
    <Fact>
    Public Sub OneSequenceForAllEntitiesIsSavedAndReadBack()
        Dim model = Path.Combine(RunTests.Dir, "OneSequence.swm"), saved = Path.Combine(RunTests.Dir, "OneSequenceSaved.swm")
        Directory.CreateDirectory(RunTests.Dir)
        File.WriteAllText(model, "Entity Types that Pass Through the System" & vbCrLf & " Customer" & vbCrLf & " VIP" & vbCrLf & vbCrLf &
            "Delays where Entities Wait" & vbCrLf & " Line waits for resource to become free" & vbCrLf &
            " Desk waits for nothing - waits 0 time" & vbCrLf & " Phone waits for nothing - waits 0 time" & vbCrLf & vbCrLf &
            "Entity Entries to Delays" & vbCrLf & " Customer arrives at Line" & vbCrLf & " VIP arrives at Line" & vbCrLf & vbCrLf &
            "Possible Moves between Connected Delays" & vbCrLf & " from Line to Desk" & vbCrLf & " from Line to Phone" & vbCrLf)
        WithMainWindow(Sub(f)
                           File.Delete(saved)
                           Dim seen = RunTests.Run(f, model, Sub()
                                                                 goToStageNo(StepKind.DelayExitRule)
                                                                 f.ListBox1.SelectedItem = "Line"
                                                                 f.ButtonApply.PerformClick()
                                                                 f.MenuItem6.PerformClick()
                                                                 f.MenuItem5.PerformClick()
                                                             End Sub, saved & "|" & saved,
                               Function(d)
                                   If TypeOf d Is EntryRuleSelect Then
                                       CType(d, EntryRuleSelect).ListBox1.SelectedIndex = 3
                                       d.BeginInvoke(Sub() Click(d, "Apply"))
                                   ElseIf TypeOf d Is SequenceForm Then
                                       CType(d, SequenceForm).OneRB.Checked = True
                                       CType(d, SequenceForm).SequenceTextBox.Text = "2,1"
                                       Click(d, "Apply")
                                   Else
                                       Return TypeOf d Is ReadErrFrm AndAlso Click(d, "Close")
                                   End If
                                   Return True
                               End Function)
                           Assert.DoesNotContain("Error while Reading the Model", seen)
                           Assert.Equal({"2,1", "2,1"}, {Entities(0).Sequence, Entities(1).Sequence})
                       End Sub)
    End Sub

    ''' <summary>
    ''' Help > Register with a made-up name and key is refused and stores nothing; a made-up
    ''' stored registration read at the start leaves the free edition too.
    ''' </summary>
    <Fact>
    Public Sub AMadeUpKeyLeavesTheFreeEdition()
        Dim reg = Path.Combine(ExeFolder, "SWreg.txt")
        WithMainWindow(Sub(f)
                           Dim seen = Answering(Sub() f.MenuItem38.PerformClick(),
                               Sub(d As Form)
                                   Dim r = TryCast(d, RegisterFrm)
                                   If r Is Nothing Then Click(d, "OK") : Return
                                   r.BeginInvoke(Sub()
                                                     r.txtName.Text = "Jo Made Up"
                                                     r.txtKey.Text = "ABCDEFGHJKLMNPQRSTUVWFYZ23456789"
                                                     r.btnYes.PerformClick()
                                                     r.btnNo.PerformClick()
                                                 End Sub)
                               End Sub)
                           Assert.Equal("The registration key does not match the name.", seen(1))
                           Assert.False(File.Exists(reg))
                           Assert.Equal("0", VersionLetter)
                           File.WriteAllLines(reg, {"Jo Made Up", "ABCDEFGHJKLMNPQRSTUVWFYZ23456789", ""})
                           Try
                               RegisterFrm.checkRegstration()
                               Assert.Equal("0", VersionLetter)
                               Assert.False(isMultipScreen)
                           Finally
                               File.Delete(reg)
                           End Try
                       End Sub)
    End Sub
End Class
