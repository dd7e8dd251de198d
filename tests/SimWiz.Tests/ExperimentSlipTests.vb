Imports System.IO
Imports SimWiz
Imports SimWiz.Tests.RunTests

''' <summary>A duration file read back, Entity Parameters re-applied and a design after Simulate.</summary>
Public Class ExperimentSlipTests
    ''' <summary>Arrivals every 5, durations 4 from a one-line file reread at its end: the clerk is 80% busy.</summary>
    <Fact>
    Public Sub DurationFileWithRereadDrivesTheRun()
        Dim durations = Path.Combine(Dir, "Fours.txt")
        WithMainWindow(Sub(f)
                           File.WriteAllText(durations, "4" & vbCrLf)
                           Assert.InRange(Number(RunTests.Simulate(f, "Reread", "5", "read from " & durations & " (on endfile reread from beginning)"), "Clerk +([\d.]+)"), 78, 82)
                       End Sub)
    End Sub

    ''' <summary>Entity Parameters on an entity reading a file takes the same file with "reread" as its end-of-file choice.</summary>
    <Fact>
    Public Sub EntityParametersReappliesItsFile()
        Dim arrivals = Path.Combine(Dir, "Fives.txt")
        WithMainWindow(Sub(f)
                           File.WriteAllText(arrivals, "5" & vbCrLf)
                           Run(f, Model("FromFile", "read from " & arrivals, "4"), Sub()
                                                                                     goToStageNo(StepKind.EntitiesData)
                                                                                     f.ListBox1.SelectedIndex = 0 : f.ListBox2.SelectedIndex = 0 : delConnR.Checked = True
                                                                                     f.ButtonApply.PerformClick()
                                                                                 End Sub, forms:=Function(d)
                                                                                                     If Not TypeOf d Is InterArrFile Then Return False
                                                                                                     CType(d, InterArrFile).rbtnRewind.Checked = True
                                                                                                     d.BeginInvoke(Sub()
                                                                                                                       Click(d, "Apply") : Click(d, "Close")
                                                                                                                   End Sub)
                                                                                                     Return True
                                                                                                 End Function)
                           Assert.True(Entities(0).rewind And Entities(0).ExInterArrival.Expression = arrivals)
                       End Sub)
    End Sub

    ''' <summary>Waiting time as response, the clerks (1 or 2) as control, Simulate, then Design and Run: the clerks are significant.</summary>
    <Fact>
    Public Sub DesignAfterSimulateFindsTheControlSignificant()
        Dim design = Path.Combine(Dir, "SlipDesign.txt"), results = Path.Combine(Dir, "SlipResults.txt")
        WithMainWindow(Sub(f)
                           File.Delete(design) : File.Delete(results)
                           Run(f, Model("Slip", "EXPO(4)", "UNIF(1, 3)", runLength:=2000), Sub()
                                                                                             f.MenuItem23.PerformClick() : f.MenuItem24.PerformClick()
                                                                                             f.MenuItem20.PerformClick() : f.MenuItem25.PerformClick()
                                                                                         End Sub, results & "|" & design, AddressOf Experiment)
                           Assert.InRange(Number(File.ReadAllText(design), "Clerk +\S+ +\S+ +\S+ +([\d.]+)"), 0, 0.05)
                       End Sub)
    End Sub

    ''' <summary>Antithetic runs, a statistic of x recorded at a delay's entry as response, x (0 or 4) as control: x is significant.</summary>
    <Fact>
    Public Sub AntitheticDesignReadsAStatisticAtEntry()
        Assert.Matches("(?m)^x +\S+ +\S+ +\S+ +0\.0[0-4]", DesignOnX("at entry record statistic about (x+UNIF(-1,1))", False, False, antithetic:=True))
    End Sub

    ''' <summary>
    ''' Designs on x (0, 2, 4; the middle level runs twice) minimizing Gain: the points whose mean Gain is
    ''' not significantly above the best are listed as best, 0 and 2 where 4 is far off, and every point
    ''' where none differs.
    ''' </summary>
    <Fact>
    Public Sub DesignListsAsBestThePointsThatDoNotDiffer()
        Assert.Matches("experiment:\s+x\s+0\s+2\s+2\s+A quadratic", DesignOnX("at exit record statistic about (UNIF(-1,1)+0.125*(x-0.9)*(x-0.9))", True, False))
        Assert.Matches("experiment:\s+x\s+0\s+2\s+2\s+4\s+Quadratic", DesignOnX("at exit record statistic about (UNIF(-1,1)+0.005*x*x)", True, False))
    End Sub
End Class
