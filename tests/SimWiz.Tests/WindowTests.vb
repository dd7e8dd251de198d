Imports System.IO
Imports System.Reflection
Imports SimWiz

''' <summary>Windows as Mono shows them: the licence link, and buttons placed from the window's size.</summary>
Public Class WindowTests
    ''' <summary>
    ''' Help > About > License hands the licence to the viewer (xdg-open, which finds no display and
    ''' ends at once, or none where it is not installed) and returns; About's Close still closes it.
    ''' </summary>
    <Fact>
    Public Sub LicenseReturnsAndAboutStaysUsable()
        Within(120, Sub(f)
                        Dim failure As Exception = Nothing
                        WithoutDisplay(Sub()
                                           Dim shown = Answering(Sub() f.MenuItem39.PerformClick(), Sub(d)
                                                                                                         Try
                                                                                                             Click(d, "License")
                                                                                                         Catch ex As Exception
                                                                                                             failure = ex
                                                                                                         End Try
                                                                                                         Click(d, "Close")
                                                                                                     End Sub)
                                           Assert.Equal({"About SimWiz"}, shown)
                                       End Sub)
                        Assert.Null(failure)
               End Sub)
    End Sub

    ''' <summary>
    ''' View > Outline of Delays, and the plot that a run of a model with a Plot task pops up, show
    ''' their button inside the window as they open.
    ''' </summary>
    <Fact>
    Public Sub MoreObjectsAndPlotSaveLieInsideTheirWindows()
        Within(120, Sub(f)
                        DisplayF = Nothing
                        f.MenuItem10.PerformClick()
                        Application.DoEvents()
                        Assert.True(DisplayF.ClientRectangle.Contains(DisplayF.btnSave.Bounds), DisplayF.btnSave.Bounds.ToString())
                        Dim file = RunTests.Model("Plotted", "EXPO(4)", "UNIF(1, 3)", runLength:=100)
                        System.IO.File.AppendAllText(file, "Miscellaneous Operations" & vbCrLf & " Service: at exit plot (TNOW) vs. (TNOW)" & vbCrLf)
                        Dim results = Path.Combine(RunTests.Dir, "PlottedResults.txt")
                        System.IO.File.Delete(results)
                        RunTests.Run(f, file, Sub() f.MenuItem20.PerformClick(), results)
                        Dim plot = Application.OpenForms.OfType(Of frmPlot)().Single()
                        Assert.True(plot.ClientRectangle.Contains(plot.Button1.Bounds), plot.Button1.Bounds.ToString())
                        plot.Close()
                        DisplayF.Close()
                        DisplayF = Nothing
                    End Sub)
    End Sub

    ''' <summary>Hands the outline window a mouse event (OnMouseDown, OnDoubleClick...) as the form raises it.</summary>
    Private Shared Sub Raise(ByVal name As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(DisplayF, {e})
    End Sub

    ''' <summary>A double-click on the empty area of View > Outline of Delays opens nothing and fails nowhere.</summary>
    <Fact>
    Public Sub DoubleClickOffEveryNodeDoesNothing()
        Within(120, Sub(f)
                        DisplayF = Nothing
                        f.MenuItem10.PerformClick()
                        Application.DoEvents()
                        Dim corner = DisplayF.ClientSize
                        Raise("OnMouseDown", New MouseEventArgs(MouseButtons.Left, 2, corner.Width - 3, corner.Height - 3, 0))
                        Raise("OnDoubleClick", EventArgs.Empty)
                        Assert.Empty(Application.OpenForms.OfType(Of frmInfo)())
                        DisplayF.Close()
                        DisplayF = Nothing
                    End Sub)
    End Sub

    ''' <summary>
    ''' Split leaves randomly to Left or Right, and Right goes on to Left. On the delay chart page,
    ''' in reverse mode, a press on the link Split-Left turns it: Split keeps one exit, and Run >
    ''' Check Model no longer holds Split to its old rule for two exits.
    ''' </summary>
    <Fact>
    Public Sub ReversingALinkDropsTheOldExitRule()
        Dim model = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "window" & Guid.NewGuid().ToString("N"))).FullName, "Reverse.swm")
        File.WriteAllText(model, String.Join(vbCrLf, {
            "Entity Types that Pass Through the System", " Customer", "", "Delays where Entities Wait",
            " Split waits for nothing - waits 0 time", " Left waits for nothing - waits 0 time", " Right waits for nothing - waits 0 time", "",
            "Entity Entries to Delays", " Customer arrives at Split", "",
            "Possible Moves between Connected Delays", " from Split to Left", " from Split to Right", " from Right to Left", "",
            "Rules for Exiting Delays", " Split:randomly", "  Left with probability 0.5", "  Right with probability 0.5", "",
            "Graphical Representation - Location of Delays", " Split: X=20, Y=40 F=1", " Left: X=300, Y=40 F=1", " Right: X=160, Y=200 F=1", ""}))
        Within(120, Sub(f)
                        DisplayF = Nothing
                        LoadModel(model, False)
                        Assert.Equal("randomly", Delays(0).delaySelection.Description)
                        goToStageNo(StepKind.DelayChart)
                        reverseR.Checked = True
                        DisplayF.Refresh()
                        Dim a = Delays(0).getCenterPoint, b = Delays(1).getCenterPoint
                        Raise("OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, (a.X + b.X) \ 2, a.Y, 0))
                        Assert.Same(Delays(1), Connections(0).getFromNode)
                        Dim seen = Answering(Sub() f.MenuItem19.PerformClick(), Sub(d) If Not Click(d, "OK") Then Click(d, "No"))
                        Assert.Equal({OnePart(OnePartTypes.DoneNoErr)}, seen)
                        moveR.Checked = True
                        stageIndex = StepKind.Introduction
                        DisplayF.Close()
                        DisplayF = Nothing
                    End Sub)
    End Sub
End Class
