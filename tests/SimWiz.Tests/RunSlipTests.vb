Imports System.Drawing
Imports System.IO
Imports SimWiz

''' <summary>Slips of a run seen by a new user: a hang, an empty animation, a locked window.</summary>
Public Class RunSlipTests
    ''' <summary>
    ''' Data of Entities > Apply > Entity Parameters > Expression Builder: Apply on "(2 + 3" shows
    ''' the syntax error. A hang fails the test (Within).
    ''' </summary>
    <Fact>
    Public Sub ExpressionBuilderShowsASyntaxErrorOnABlank()
        Dim reason As String = Nothing
        Dim apply = Sub(f As Form1)
                        f.MenuItem12.PerformClick()
                        moveR.Checked = True
                        f.ListBox1.SelectedIndex = 0 : f.ListBox2.SelectedIndex = 0
                        f.ButtonApply.PerformClick()
                    End Sub
        Within(60, Sub(f) RunTests.Run(f, RunTests.Model("One", "EXPO(4)", "UNIF(1, 3)"), Sub() apply(f), forms:=Function(d) Builder(d, reason)))
        Assert.Equal("Missing ')'", reason)
    End Sub

    ''' <summary>Go to Step > Data of Entities; Entity Parameters > Expression Builder with "(2 + 3" > Apply; keeps the syntax error's reason.</summary>
    Private Shared Function Builder(ByVal d As Form, ByRef reason As String) As Boolean
        If TypeOf d Is GoToStep Then
            CType(d, GoToStep).ListBox1.SelectedItem = stepTitle(StepKind.EntitiesData)
        ElseIf TypeOf d Is AdvEntity Then
            d.BeginInvoke(Sub()
                              CType(d, AdvEntity).Battrval.PerformClick()
                              d.Close()
                          End Sub)
        ElseIf TypeOf d Is ExpressionBuilder Then
            CType(d, ExpressionBuilder).TextBox1.Text = "(2 + 3"
            d.BeginInvoke(Sub()
                              CType(d, ExpressionBuilder).Bok.PerformClick()
                              d.Close()
                          End Sub)
        Else
            reason = CType(d, SyntaxErrFrm).lblReason.Text
            d.Close()
        End If
        Return True
    End Function

    ''' <summary>
    ''' Run > Animate on a copy of the example Super00: the layout picture shows entity squares in
    ''' the entity's colour.
    ''' </summary>
    <Fact>
    Public Sub AnimationDrawsTheEntities()
        Dim model = Path.Combine(Directory.CreateDirectory(RunTests.Dir).FullName, "Super00.swm")
        System.IO.File.Copy(Path.Combine(ExeFolder, "Examples", "Super00.swm"), model, True)
        WithMainWindow(Sub(f) Assert.True(Animate(f, model, Function() Shows(New Rectangle(Point.Empty, DisplayF.Size))), "no entity square in the layout window"))
    End Sub

    ''' <summary>
    ''' Run > Animate and Go on the one-server model: between moves, the Service box shows the
    ''' customer's square while it is served.
    ''' </summary>
    <Fact>
    Public Sub GoHoldsTheCustomerInService()
        WithMainWindow(Sub(f) Assert.True(Animate(f, RunTests.Model("Animated", "5", "4"),
                                                  Function()
                                                      ' Go again at each look: a run that has not yet begun clears it.
                                                      f.btnGo.PerformClick()
                                                      Dim service = delayClassByName("Service")
                                                      Return Not animateEntityMove AndAlso Shows(New Rectangle(service.getX, service.getY, service.getW, service.getH))
                                                  End Function), "no square in the Service box"))
    End Sub

    ''' <summary>
    ''' Run > Animate on the one-server model, then Step and Fast forward: the run goes on by itself
    ''' to the fast-forward limit, where simulate freezes it with the clock at the run length.
    ''' </summary>
    <Fact>
    Public Sub FastForwardAfterStepReachesTheLimit()
        WithMainWindow(Sub(f) Assert.True(Animate(f, RunTests.Model("Stepped", "3", "4", runLength:=1000),
                                                  Function()
                                                      ' Pressed once the first customer is made: a run that has not yet begun clears them.
                                                      If animation = animationGrade.simple AndAlso Entities(0).OurNumberCreatedSoFar > 0 Then
                                                          f.btnStep.PerformClick()
                                                          f.btnFast.PerformClick()
                                                      End If
                                                      Return animation = animationGrade.suspended AndAlso BasicEntityNet.getTime() >= 1000
                                                  End Function), "the run did not reach the fast-forward limit"))
    End Sub

    ''' <summary>
    ''' Run > Animate on the model; every 0.2 s while it animates or is frozen, looks. End stops the
    ''' run when the look sees what it seeks, or after 30 seconds. Returns whether it was seen.
    ''' </summary>
    Private Shared Function Animate(ByVal f As Form1, ByVal model As String, ByVal look As Func(Of Boolean)) As Boolean
        DisplayF = Nothing
        Dim seen As Boolean = False, stopAt = Now.AddSeconds(30)
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 If animation <> animationGrade.none Then seen = seen OrElse look()
                                 If seen OrElse Now > stopAt Then f.btnEnd.PerformClick()
                             End Sub
        tmr.Start()
        RunTests.Run(f, model, Sub() f.MenuItem21.PerformClick())
        tmr.Stop()
        Return seen
    End Function

    ''' <summary>Whether the layout window, drawn now, has the first entity's colour inside the area.</summary>
    Private Shared Function Shows(ByVal area As Rectangle) As Boolean
        Using bmp As New Bitmap(DisplayF.Width, DisplayF.Height)
            DisplayF.DrawToBitmap(bmp, New Rectangle(Point.Empty, bmp.Size))
            For x = area.Left To area.Right - 1
                For y = area.Top To area.Bottom - 1
                    If bmp.GetPixel(x, y).ToArgb() = Entities(0).entityColor.ToArgb() Then Return True
                Next
            Next
        End Using
        Return False
    End Function

    ''' <summary>
    ''' Times and Resources: Service reads its durations from a file. Quantities and Times > Apply
    ''' with 2 Clerks takes that file with no message, and Service needs 2 Clerks.
    ''' </summary>
    <Fact>
    Public Sub QuantitiesAndTimesTakesTheDelaysOwnFile()
        Dim times = Path.Combine(RunTests.Dir, "Times.txt")
        Within(60, Sub(f)
                       Dim seen = RunTests.Run(f, RunTests.Model("FromFile", "EXPO(4)", "read from " & times & " (on endfile reread from beginning)"),
                                               Sub()
                                                   f.MenuItem12.PerformClick()
                                                   f.ListBox1.SelectedIndex = f.ListBox1.Items.IndexOf("Clerk")
                                                   f.ListBox2.SelectedIndex = f.ListBox2.Items.IndexOf("Service")
                                                   f.ButtonApply.PerformClick()
                                               End Sub,
                                               forms:=Function(d)
                                                          If TypeOf d Is GoToStep Then
                                                              CType(d, GoToStep).ListBox1.SelectedItem = stepTitle(StepKind.ResourceDef)
                                                          ElseIf TypeOf d Is ResourceQuantity Then
                                                              CType(d, ResourceQuantity).txtBxRes1.Text = "2"
                                                              ' A refused file leaves the dialog open; it is closed so the test ends.
                                                              d.BeginInvoke(Sub()
                                                                                Click(d, "Apply")
                                                                                d.Close()
                                                                            End Sub)
                                                          Else
                                                              Return False
                                                          End If
                                                          Return True
                                                      End Function)
                       Assert.DoesNotContain(MsgBoxTexts.shortMsg(17), seen)
                       Assert.Equal(2, delayClassByName("Service").NeededResources(0).Quant)
                   End Sub)
    End Sub

    ''' <summary>Run > Simulate with inter-arrival times from an empty file reread at its end: the run ends, and its results report shows the one customer made at the start.</summary>
    <Fact>
    Public Sub EmptyRereadArrivalFileEndsTheRun()
        Dim arrivals = Path.Combine(Directory.CreateDirectory(RunTests.Dir).FullName, "EmptyArrivals.txt")
        System.IO.File.WriteAllText(arrivals, "")
        WithMainWindow(Sub(f)
                           Dim report = RunTests.Simulate(f, "EmptyArrivals", "read from " & arrivals & " (on endfile reread from beginning)", "4")
                           Assert.Equal(1.0, RunTests.Number(report, "Customer +(\d+) "))
                       End Sub)
    End Sub

    ''' <summary>Run > Simulate with a missing inter-arrival file: the program's message, and the menus come back.</summary>
    <Fact>
    Public Sub MissingArrivalFileIsReported()
        WithMainWindow(Sub(f)
                           Dim seen = RunTests.Run(f, RunTests.Model("NoFile", "read from " & Path.Combine(RunTests.Dir, "NoSuchFile.txt"), "UNIF(1, 3)"), Sub() f.MenuItem20.PerformClick())
                           Assert.StartsWith("Interarrival times for entity type Customer is read from a file. This file is not found", seen(0))
                           Assert.True(f.MenuItem19.Enabled And f.nextBtn.Enabled)
                       End Sub)
    End Sub

    ''' <summary>Run > Simulate with Service writing negated formulas on files at each exit: each file holds the formula's value.</summary>
    <Fact>
    Public Sub NegatedFormulasKeepTheirOperand()
        Dim values = Written({"-(2+3)", "-x+3", "2*-x", "-TNOW+1"}, "0.5")
        ' The exits are at 0.5, 1.5, 2.5 and 3.5.
        Assert.Equal({-5.0, -5, -5, -5}, values(0))
        Assert.Equal({1.0, 1, 1, 1}, values(1))
        Assert.Equal({-4.0, -4, -4, -4}, values(2))
        Assert.Equal({0.5, -0.5, -1.5, -2.5}, values(3))
    End Sub

    ''' <summary>
    ''' Run > Simulate with a service of 2.5, so two customers wait in Line at the first exit: a zero
    ''' divisor, answered Yes, gives 0, and the rank of the queue's first customer plus 5 gives 6.
    ''' </summary>
    <Fact>
    Public Sub ZeroDivisorAndQueueRankGiveTheirValues()
        Dim values = Written({"1/0", "rankMin(Line,1)+5"}, "2.5")
        Assert.Equal({0.0}, values(0))
        Assert.Equal({6.0}, values(1))
    End Sub

    ''' <summary>
    ''' Runs Run > Simulate on the one-server model with x = 2, a customer every 1 and the service given,
    ''' up to 4, Service writing each formula on its own file at exit; returns the values on each file.
    ''' </summary>
    Private Shared Function Written(ByVal formulas As String(), ByVal service As String) As Double()()
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "written" & Guid.NewGuid().ToString("N"))).FullName
        Dim model = RunTests.ModelOnX(Path.GetFileName(dir), service, 4, "2", formulas.Select(Function(x, i) " Service: at exit write value of (" & x & ") on file " & Path.Combine(dir, i & ".txt")))
        Within(60, Sub(f) RunTests.Run(f, model, Sub() f.MenuItem20.PerformClick(), Path.Combine(dir, "Results.txt")))
        ' Each line is "time,value".
        Return formulas.Select(Function(x, i) System.IO.File.ReadAllLines(Path.Combine(dir, i & ".txt")).Select(Function(l) CDbl(l.Split(","c)(1))).ToArray()).ToArray()
    End Function

    ''' <summary>
    ''' Run > Simulate with a service of LN(0): after the Log message the run asks, under Argument Error
    ''' with LN's text, whether to go on; Yes goes on to the next customer, who asks again (answered No).
    ''' </summary>
    <Fact>
    Public Sub LnOfZeroAsksWhetherToGoOn()
        Dim questions As New List(Of String)
        Dim name = "LnZero" & Guid.NewGuid().ToString("N")
        Within(60, Sub(f) RunTests.Run(f, RunTests.Model(name, "4", "LN(0)", runLength:=10), Sub() f.MenuItem20.PerformClick(), Path.Combine(RunTests.Dir, name & "Results.txt"),
                                       Function(d)
                                           If d.Text <> "Argument Error" Then Return False
                                           questions.Add(DialogText(d))
                                           Return Click(d, If(questions.Count = 1, "Yes", "No"))
                                       End Function))
        Assert.Equal(2, questions.Count)
        Assert.Equal("In expression LN(0)the argument of LN is not positive. The simulation may continue when the the result of LN is replaced by 0, or the simulation may be aborted. To continue the simulation? (Answer No aborts.)", questions(1))
    End Sub
End Class
