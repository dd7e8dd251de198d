Imports System.Diagnostics
Imports System.IO
Imports SimWiz

''' <summary>
''' Each test below checks startup in a different way: the wizard's shared state after opening, a
''' separate process started with a model path, and a load that follows a failed one.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartsOnTheIntroductionPageWithTheDefaultModel()
        WithMainWindow(Sub(f)
                           ' A fresh window opens on the introduction page with a default model of
                           ' exactly one entity and one delay, whose first names are checked here.
                           Assert.Equal(StepKind.Introduction, CType(stageIndex, StepKind))
                           Assert.StartsWith("This Wizard will assist you", explLbl.Text)
                           Assert.True(explLbl.Visible)
                           Assert.Equal(1, Nentities)
                           Assert.Equal("Entity1", Entities(0).Name)
                           Assert.Equal(1, Ndelays)
                           Assert.Equal("Process1", Delays(0).Name)
                           Assert.Equal("0", VersionLetter)
                       End Sub)
    End Sub

    ''' <summary>SimWiz.exe "model.swm" opens with that model (its name is in the window title).</summary>
    <Fact>
    Public Sub OpensTheModelNamedOnTheCommandLine()
        Dim model = Path.Combine(Path.GetTempPath(), "Command Line.swm")
        File.Copy(Path.Combine(ExeFolder, "Examples", "Super00.swm"), model, True)
        ' The program runs under mono as its own process, and both paths are quoted because the
        ' model path contains a space.
        Using p = Process.Start("mono", """" & Path.Combine(ExeFolder, "SimWiz.exe") & """ """ & model & """")
            Try
                Dim titles As String = ""
                ' Polls up to 60 times at 500 ms, giving the window about 30 seconds to appear.
                For i = 1 To 60
                    Threading.Thread.Sleep(500)
                    Dim x = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    titles = x.StandardOutput.ReadToEnd()
                    x.WaitForExit()
                    ' xwininfo prints window names in double quotes, so a quote followed by the
                    ' model name matches a title that begins with it.
                    If titles.Contains("""Command Line") Then Exit For
                Next
                Assert.Contains("""Command Line", titles)
            Finally
                ' Kill sits in Finally so the started program ends whether or not the assertion
                ' passes.
                p.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>A model whose reading fails (an entity colour that is no number) leaves no file open: a good model loads after it.</summary>
    <Fact>
    Public Sub AModelThatFailsToReadLetsTheNextOneLoad()
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "start" & Guid.NewGuid().ToString("N"))).FullName
        Dim good = Path.Combine(dir, "Good.swm"), bad = Path.Combine(dir, "Bad.swm")
        File.Copy(Path.Combine(ExeFolder, "Examples", "Super00.swm"), good)
        ' Replacing only the numeric colour with a word makes the read throw InvalidCastException.
        File.WriteAllText(bad, File.ReadAllText(good).Replace("Entity color: -16776961", "Entity color: blue"))
        WithMainWindow(Sub(f)
                           Assert.ThrowsAny(Of InvalidCastException)(Sub() LoadModel(bad, False))
                           LoadModel(good, False)
                           Assert.Equal({"Line", "Checkout"}, {Delays(0).Name, Delays(1).Name})
                           Assert.StartsWith("Good - ", f.Text)
                           ' DisplayF is module state outside f, so it is closed and cleared for
                           ' the next test.
                           DisplayF.Close()
                           DisplayF = Nothing
                       End Sub)
    End Sub
End Class
