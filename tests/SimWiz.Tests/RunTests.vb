Imports System.IO
Imports System.Text.RegularExpressions
Imports SimWiz

''' <summary>Run, Experiment and Options menus on small models written to a temp folder.</summary>
Public Class RunTests
    Friend Shared ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "SimWizRun")

    ''' <summary>Writes a one-server model: Customer waits in Line, then Clerk serves it in Service.</summary>
    Friend Shared Function Model(ByVal name As String, ByVal arrival As String, ByVal service As String, Optional ByVal move As String = " from Line to Service", Optional ByVal runLength As Integer = 10000) As String
        Directory.CreateDirectory(Dir)
        Dim file = Path.Combine(Dir, name & ".swm")
        System.IO.File.WriteAllText(file, String.Join(vbCrLf, {
            "Basic Objects of Simulation", "===", "Entity Types that Pass Through the System", " Customer", "",
            "Delays where Entities Wait", " Line waits for resource to become free", " Service waits for process (=activity) to end", "",
            "Resources for Processes", " Clerk", "", "Routing Entities Through Delays", "===",
            "Entity Entries to Delays", " Customer arrives at Line", "", "Possible Moves between Connected Delays", move, "",
            "Interaction between Objects", "===", "Resources for Process Delays", " Service needs 1 units of Clerk", "",
            "Data of Entities", "===", " Customer: interarrival time is " & arrival, "",
            "Data of Delays", "===", " Service: duration is " & service, "",
            "Data of Resources", "===", " Clerk: number of available units is 1", "",
            "Graphical Representation - Location of Delays", "===", " Line: X=20, Y=40 F=1", " Service: X=140, Y=40 F=1", "",
            "Simulate model up to:", "===", " " & runLength & " time units 1 times and warm-up 0", ""}))
        Return file
    End Function

    ''' <summary>
    ''' Opens the model and runs act with its dialogs answered: forms first, else each file dialog
    ''' takes the next of saveTo's files (split at "|"), a message box gets OK or Yes. It runs
    ''' without a display (WithoutDisplay). Returns the dialogs' texts.
    ''' </summary>
    Friend Shared Function Run(ByVal f As Form1, ByVal file As String, ByVal act As Action, Optional ByVal saveTo As String = Nothing, Optional ByVal forms As Func(Of Form, Boolean) = Nothing) As List(Of String)
        Dim files As New Queue(Of String)(If(saveTo, "").Split("|"c))
        Dim seen As List(Of String) = Nothing
        WithoutDisplay(Sub()
                           LoadModel(file, False)
                           seen = Answering(act, Sub(d)
                                                     If forms IsNot Nothing AndAlso forms(d) Then Return
                                                     Dim box = FindBox(d)
                                                     If box Is Nothing Then
                                                         If Not Click(d, "OK") Then Click(d, "Yes")
                                                     Else
                                                         box.Text = files.Dequeue()
                                                         If Not Click(d, "Save") Then Click(d, "Open")
                                                     End If
                                                 End Sub)
                       End Sub)
        Return seen
    End Function

    Private Shared Function FindBox(ByVal c As Control) As Control
        For Each k As Control In c.Controls
            ' The file-name box is the one that can be typed in.
            If TypeOf k Is ComboBox AndAlso CType(k, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then Return k
            Dim inner = FindBox(k)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>Run > Simulate on the one-server model with these times; returns the results report it saves.</summary>
    Friend Shared Function Simulate(ByVal f As Form1, ByVal name As String, ByVal arrival As String, ByVal service As String) As String
        Dim results = Path.Combine(Dir, name & "Results.txt")
        System.IO.File.Delete(results)
        Run(f, Model(name, arrival, service), Sub() f.MenuItem20.PerformClick(), results)
        Return System.IO.File.ReadAllText(results)
    End Function

    Friend Shared Function Number(ByVal report As String, ByVal pattern As String) As Double
        Return Double.Parse(Regex.Match(report, pattern).Groups(1).Value, Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Run > Simulate: arrivals every 4 on average, service UNIF(1, 3) of mean 2 on one clerk:
    ''' about 2500 entries and exits in 10000 time units and a utilisation near 2/4.
    ''' </summary>
    <Fact>
    Public Sub SimulateWritesAResultsReportThatFitsTheModel()
        WithMainWindow(Sub(f)
                           Dim report = Simulate(f, "One", "EXPO(4)", "UNIF(1, 3)")
                           Dim entries = Number(report, "Customer +(\d+) ")
                           Assert.InRange(entries, 2250, 2750)
                           Assert.InRange(entries - Number(report, "Customer +\d+ +(\d+)"), 0, 2)
                           Assert.InRange(Number(report, "Clerk +([\d.]+)"), 42, 58)
                           Assert.True(f.MenuItem19.Enabled And f.nextBtn.Enabled)
                       End Sub)
    End Sub

    ''' <summary>NORM and EXPO times (through invF): arrivals every 5, service NORM(3, 0.5), 60% busy.</summary>
    <Fact>
    Public Sub SimulatesNormalAndExponentialTimes()
        WithMainWindow(Sub(f)
                           Dim report = Simulate(f, "Norm", "EXPO(5)", "NORM(3, 0.5)")
                           Assert.InRange(Number(report, "Customer +(\d+) "), 1800, 2200)
                           Assert.InRange(Number(report, "Clerk +([\d.]+)"), 52, 68)
                       End Sub)
    End Sub

    ''' <summary>
    ''' Run > Check model finds no error in the one-server model. A run stops before simulating
    ''' and opens the page of the error: a delay no entity reaches (isModelOK's graph check), an
    ''' expression with a name nothing defines.
    ''' </summary>
    <Fact>
    Public Sub RunErrorsStopTheRunAndOpenTheirPage()
        WithMainWindow(Sub(f)
                           Dim seen = Run(f, Model("One", "EXPO(4)", "UNIF(1, 3)"), Sub() f.MenuItem19.PerformClick())
                           Assert.Equal({OnePart(OnePartTypes.DoneNoErr)}, seen)
                           seen = Run(f, Model("NoFlow", "EXPO(4)", "UNIF(1, 3)", ""), Sub() f.MenuItem20.PerformClick())
                           Assert.Contains("delays with no incoming arrows", seen(0))
                           Assert.Equal(StepKind.DelayChart, CType(stageIndex, StepKind))
                           Assert.False(System.IO.File.Exists(Path.Combine(Dir, "NoFlowResults.txt")))
                           seen = Run(f, Model("Unknown", "EXPO(mu)", "UNIF(1, 3)"), Sub() f.MenuItem20.PerformClick())
                           Assert.StartsWith("Symbol mu is not yet defined", seen(0))
                           Assert.Equal(StepKind.IdentifySymbols, CType(stageIndex, StepKind))
                           ' The page is kept in a module for the next window of this process.
                           stageIndex = StepKind.Introduction
                           Assert.True(f.MenuItem19.Enabled And f.nextBtn.Enabled)
                       End Sub)
    End Sub

    ''' <summary>
    ''' Experiment: the customers' waiting time as response, the clerks (1 or 2) as control; the
    ''' design runs its replications and writes OneDesign.txt with the ANOVA and regression.
    ''' </summary>
    <Fact>
    Public Sub ExperimentWritesTheDesignFile()
        Dim design = Path.Combine(Dir, "OneDesign.txt")
        WithMainWindow(Sub(f)
                           System.IO.File.Delete(design)
                           Dim seen = Run(f, Model("One", "EXPO(4)", "UNIF(1, 3)", runLength:=2000), Sub()
                                                                                       f.MenuItem23.PerformClick()
                                                                                       f.MenuItem24.PerformClick()
                                                                                       f.MenuItem25.PerformClick()
                                                                                   End Sub, design, AddressOf Experiment)
                           Dim text = System.IO.File.ReadAllText(design)
                           Assert.Contains("Linear Regression", text)
                           Assert.True(Number(text, "Clerk +(-?[\d.]+) ") < 0, "more clerks, less waiting")
                           Assert.Equal(2, Number(text, "tried in this experiment:\s+Clerk\s+(\d+)"))
                       End Sub)
    End Sub

    ''' <summary>Answers the response, controls and levels forms of the Experiment menu: waiting time, clerks 1 or 2.</summary>
    Friend Shared Function Experiment(ByVal d As Form) As Boolean
        Return Experiment(d, "  Customer", "Waiting Time", "Clerk", "1", "2", True)
    End Function

    ''' <summary>
    ''' Answers the Experiment menu's forms: response (with its statistic, if any; maximized if asked),
    ''' one control, cleared of an earlier design's, and its levels lo to hi (discrete if asked).
    ''' </summary>
    Friend Shared Function Experiment(ByVal d As Form, ByVal response As String, ByVal statistic As String, ByVal control As String,
                                      ByVal lo As String, ByVal hi As String, ByVal discrete As Boolean, Optional ByVal maximize As Boolean = False) As Boolean
        If TypeOf d Is ResponseFrm Then
            Dim r = CType(d, ResponseFrm)
            r.rbtMax.Checked = maximize : r.rbtMin.Checked = Not maximize
            r.ListBox1.SelectedIndex = r.ListBox1.Items.IndexOf(response)
            If statistic IsNot Nothing Then r.ListBox2.SelectedIndex = r.ListBox2.Items.IndexOf(statistic)
            Click(d, "Apply")
        ElseIf TypeOf d Is ControlsFrm Then
            ' Controls of an earlier design stay selected.
            With CType(d, ControlsFrm).ListBox1 : .ClearSelected() : .SelectedIndex = .Items.IndexOf(control) : End With
            ' Apply opens the levels form, whose modal loop must not run inside the answering timer.
            d.BeginInvoke(Sub() Click(d, "Apply"))
        ElseIf TypeOf d Is ControlLevelsFrm Then
            Dim l = CType(d, ControlLevelsFrm)
            l.txtLo0.Text = lo : l.txtHi0.Text = hi : l.chbx0.Checked = discrete
            Click(d, "Apply")
        Else
            Return False
        End If
        Return True
    End Function

    ''' <summary>The one-server model with a customer every 1, the expression x = x and Service's tasks (lines of Miscellaneous Operations).</summary>
    Friend Shared Function ModelOnX(ByVal name As String, ByVal service As String, ByVal runLength As Integer, ByVal x As String, ByVal tasks As IEnumerable(Of String)) As String
        Dim swm = Model(name, "1", service, runLength:=runLength)
        System.IO.File.WriteAllText(swm, System.IO.File.ReadAllText(swm) _
            .Replace("Routing Entities", "Expressions" & vbCrLf & " x = " & x & vbCrLf & vbCrLf & "Routing Entities") _
            .Replace("Graphical", String.Join(vbCrLf, {"Miscellaneous Operations"}.Concat(tasks)) & vbCrLf & vbCrLf & "Graphical"))
        Return swm
    End Function

    ''' <summary>
    ''' The one-server model with x = 1, Service recording Gain by task ("at exit record statistic about
    ''' (...)"), and Experiment's Design and Run on it: Gain the response, x (0 to 4) the control, with
    ''' antithetic runs if asked. Returns the design file.
    ''' </summary>
    Friend Shared Function DesignOnX(ByVal task As String, ByVal discrete As Boolean, ByVal maximize As Boolean, Optional ByVal antithetic As Boolean = False) As String
        Dim id = "Gain" & Guid.NewGuid().ToString("N"), design = Path.Combine(Dir, id & "Design.txt"), swm = ModelOnX(id, "0.5", 50, "1", {" Service: " & task & " at Gain"})
        Dim was = useAntithetic
        Try
            WithMainWindow(Sub(f) Run(f, swm, Sub()
                                                   useAntithetic = antithetic
                                                   f.MenuItem23.PerformClick() : f.MenuItem24.PerformClick() : f.MenuItem25.PerformClick()
                                               End Sub, design, Function(d) Experiment(d, "  Gain", Nothing, "x", "0", "4", discrete, maximize)))
        Finally
            useAntithetic = was
        End Try
        Return System.IO.File.ReadAllText(design)
    End Function

    ''' <summary>
    ''' Experiment > Compare models: One (service of mean 2) and Fast (mean 1), the customers'
    ''' waiting time as response; the comparison writes FastANOVA.txt.
    ''' </summary>
    <Fact>
    Public Sub CompareModelsWritesTheANOVAFile()
        Dim anova = Path.Combine(Dir, "FastANOVA.txt")
        WithMainWindow(Sub(f)
                           System.IO.File.Delete(anova)
                           Dim one = Model("One", "EXPO(4)", "UNIF(1, 3)", runLength:=2000)
                           Dim fast = Model("Fast", "EXPO(4)", "UNIF(0.5, 1.5)", runLength:=2000)
                           Run(f, one, Sub() f.MenuItem26.PerformClick(), one & "|" & fast & "|" & anova,
                                          Function(d)
                                              If Not TypeOf d Is CompareModelFrm Then Return Experiment(d)
                                              d.BeginInvoke(Sub()
                                                                Click(d, "Add Model") : Click(d, "Add Model") : Click(d, "Compare")
                                                            End Sub)
                                              Return True
                                          End Function)
                           Dim text = System.IO.File.ReadAllText(anova)
                           Assert.Contains("Models                    1", text)
                           ' Each model runs two replications (streams) even if it asks for one.
                           Assert.True(Number(text, "Fast +[\d.]+ +([\d.]+)") > 0)
                           Assert.True(Number(text, "One +([\d.]+)") > Number(text, "Fast +([\d.]+)"), "slower service, longer wait")
                       End Sub)
    End Sub

    ''' <summary>
    ''' A VIP at Desk every 7 puts the customer in service (2.5 of every 10) back in Line; a Write task
    ''' at Service's entry shows its ResidualT: 1.5 at 21, 0.5 at 42.
    ''' </summary>
    <Fact>
    Public Sub RemovedEntityKeepsItsFractionalResidualTime()
        Dim temp = Path.Combine(Path.GetTempPath(), "vip" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(temp)
        Dim model = Path.Combine(temp, "Vip.swm"), written = Path.Combine(temp, "residual.txt")
        System.IO.File.WriteAllText(model, String.Join(vbCrLf, {
            "Entity Types that Pass Through the System", " Customer", " VIP", "",
            "Delays where Entities Wait", " Line waits for resource to become free", " Service waits for process (=activity) to end",
            " Desk waits for nothing - waits 0 time", "", "Resources for Processes", " Clerk", "",
            "Entity Entries to Delays", " Customer arrives at Line", " VIP arrives at Desk", "",
            "Possible Moves between Connected Delays", " from Line to Service", "",
            "Replacing An Entity when Another Entity Passes over", " Desk: at entrance replace from Service to Line the first entity", "",
            "Resources for Process Delays", " Service needs 1 units of Clerk", "",
            "Data of Entities", " Customer: interarrival time is 10", " VIP: interarrival time is 7", "",
            "Data of Delays", " Service: duration is 2.5", "", "Data of Resources", " Clerk: number of available units is 1", "",
            "Miscellaneous Operations", " Service: at entry write value of (ResidualT) on file " & written, "",
            "Simulate model up to:", " 50 time units 1 times and warm-up 0", ""}))
        WithMainWindow(Sub(f) Run(f, model, Sub() f.MenuItem20.PerformClick(), Path.Combine(temp, "VipResults.txt")))
        Dim values = System.IO.File.ReadAllLines(written).Select(Function(l) CDbl(l.Split(","c)(1)))
        Assert.Equal({0, 0, 0, 1.5, 0, 0, 0.5, 0}, values)
    End Sub

    ''' <summary>
    ''' A design on x (0, 2, 4) maximizing Gain, recorded as -(x-3)^2 plus noise: the printed optimum
    ''' is where the printed fitted surface a + b x + c x^2 (x coded -1 to 1) is largest, near x = 3.
    ''' </summary>
    <Fact>
    Public Sub MaximizedQuadraticDesignPrintsTheSurfaceMaximum()
        Dim text = DesignOnX("at exit record statistic about (UNIF(-1,1)-(x-3)*(x-3))", True, True)
        Dim surface = text.Replace("+ ", "").Replace("- ", "-")
        Dim b = Number(surface, "Gain = \S+ (\S+) x "), c = Number(surface, "Gain = \S+ \S+ x (\S+) x\^2")
        Assert.True(c < 0, "a surface with a maximum")
        Assert.Equal(2 - b / c, Number(text, "fitted surface:\s+x\s+([\d.]+)"), 1)
    End Sub
End Class
