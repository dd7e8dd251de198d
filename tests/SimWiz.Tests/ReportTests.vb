Imports System.IO
Imports System.Text.RegularExpressions
Imports SimWiz
Imports SimWiz.Tests.RunTests

''' <summary>The HTML report written by File > Save with an .htm name.</summary>
Public Class ReportTests
    ''' <summary>A model whose last move line names no delay is opened (its read error shown), then reported whole.</summary>
    <Fact>
    Public Sub ReportAfterARefusedMoveLineIsWhole()
        ' The extra line moves entities from Service to a delay named Nowhere, which no delay list
        ' in the model declares, so opening this file raises the read error.
        Dim bad = Model("Refused", "EXPO(4)", "UNIF(1, 3)", " from Line to Service" & vbCrLf & " from Service to Nowhere")
        Dim html = Path.Combine(Dir, "Refused.htm")
        WithMainWindow(Sub(f)
                           ' The report is deleted first, so the assertions read only what this
                           ' run writes and never a leftover from an earlier run.
                           File.Delete(html)
                           ' The names joined by "|" are given to the dialogs in the order the
                           ' actions ask for them: the bad model to File > Open (MenuItem5), then
                           ' the .htm name to File > Save (MenuItem6). The forms function closes
                           ' only the read error window and reports whether it handled the dialog.
                           Dim seen = Run(f, Model("Good", "EXPO(4)", "UNIF(1, 3)"), Sub()
                                                                                   f.MenuItem5.PerformClick()
                                                                                   f.MenuItem6.PerformClick()
                                                                               End Sub, bad & "|" & html, Function(d) TypeOf d Is ReadErrFrm AndAlso Click(d, "Close"))
                           ' Seen holds the texts of the windows shown, so this proves the refused
                           ' move line was reported before the save.
                           Assert.Contains("Error while Reading the Model", seen)
                           ' The closing tag shows the report was written to its end despite the
                           ' read error.
                           Assert.Contains("</html>", File.ReadAllText(html))
                       End Sub)
    End Sub

    ''' <summary>A second entity type (added on page 1) beside the one resource: no cell of the object table links without a name.</summary>
    <Fact>
    Public Sub ObjectTableLinksHaveNames()
        Dim html = Path.Combine(Dir, "Two.htm")
        WithMainWindow(Sub(f)
                           File.Delete(html)
                           ' NextBtn moves to page 1, where the text typed into TextBox1 is added
                           ' as a second entity type. The save then reports a table with two
                           ' entity types and one resource.
                           Run(f, Model("Two", "EXPO(4)", "UNIF(1, 3)"), Sub()
                                                                          f.nextBtn.PerformClick()
                                                                          f.TextBox1.Text = "VIP"
                                                                          f.AddBtn.PerformClick()
                                                                          f.MenuItem6.PerformClick()
                                                                      End Sub, html)
                           ' This pattern matches an in-page link whose text is empty, as a row
                           ' with no name would produce.
                           Assert.DoesNotMatch("<a href=""#L\d+""></a>", File.ReadAllText(html))
                       End Sub)
    End Sub

    ''' <summary>After the report, Run > Simulate writes the model back to its .swm, not over the report.</summary>
    <Fact>
    Public Sub SimulateAfterTheReportKeepsIt()
        Dim html = Path.Combine(Dir, "Kept.htm"), results = Path.Combine(Dir, "KeptResults.txt")
        WithMainWindow(Sub(f)
                           File.Delete(html)
                           File.Delete(results)
                           ' A run length of 100 keeps Simulate short. The second name answers the
                           ' dialog for the results file that Simulate asks for.
                           Run(f, Model("Kept", "EXPO(4)", "UNIF(1, 3)", runLength:=100), Sub()
                                                                                            f.MenuItem6.PerformClick()
                                                                                            f.MenuItem20.PerformClick()
                                                                                        End Sub, html & "|" & results)
                           ' If Simulate had saved over the report, the file would no longer end
                           ' in a closing html tag.
                           Assert.Contains("</html>", File.ReadAllText(html))
                       End Sub)
    End Sub

    ''' <summary>An attribute before a variable is deleted on the symbols page: the report's row of the variable still shows its own expression.</summary>
    <Fact>
    Public Sub VariableRowAfterADeletedAttributeShowsItsExpression()
        Dim m = Model("VarAfterAttr", "EXPO(4)", "UNIF(1, 3)"), html = Path.Combine(Dir, "VarAfterAttr.htm")
        ' This inserts an Attributes section (Weight) and an Expressions section (Limit = 7)
        ' before the resources, so the variable's row follows the attribute's.
        File.WriteAllText(m, File.ReadAllText(m).Replace("Resources for Processes", String.Join(vbCrLf, {"Attributes of Entities", " Weight", "", "Expressions", " Limit = 7", "", "Resources for Processes"})))
        WithMainWindow(Sub(f)
                           File.Delete(html)
                           Run(f, m, Sub()
                                         ' The symbols page lists both names in ListBox1. Weight
                                         ' is picked by its text, so the test does not depend on
                                         ' its position in the list.
                                         goToStageNo(StepKind.IdentifySymbols)
                                         f.ListBox1.SelectedIndex = f.ListBox1.Items.IndexOf("Weight")
                                         f.DeleteBtn.PerformClick()
                                         f.MenuItem6.PerformClick()
                                     End Sub, html)
                           Assert.Contains("<td>Limit = 7</td>", File.ReadAllText(html))
                       End Sub)
    End Sub

    ''' <summary>A time function's row in the object table links to its details: the schedule's durations and values.</summary>
    <Fact>
    Public Sub TimeFunctionRowLinksToItsSchedule()
        Dim m = Model("TimeFunc", "EXPO(4)", "UNIF(1, 3)"), html = Path.Combine(Dir, "TimeFunc.htm")
        ' Light is declared time-dependent. Its schedule has two rows, duration 1 with value 1 and
        ' duration 0.5 with value 0, repeated from the start.
        File.WriteAllText(m, File.ReadAllText(m).Replace("Resources for Processes", "Expressions" & vbCrLf & " Light time-dependent - see tabular data below" & vbCrLf & vbCrLf & "Resources for Processes") _
                              .Replace("Graphical Representation", String.Join(vbCrLf, {"Tabular Data", " Schedule for Light", "        1                   1", "      0.5                   0", "  When at end repeat from beginning", "", "Graphical Representation"})))
        WithMainWindow(Sub(f)
                           File.Delete(html)
                           Run(f, m, Sub() f.MenuItem6.PerformClick(), html)
                           Dim text = File.ReadAllText(html)
                           ' The captured anchor name, such as L12, ties the row's link to the
                           ' details section that follows.
                           Dim link = Regex.Match(text, "<a href=""#(L\d+)"">Light \(time function\)</a>")
                           Assert.True(link.Success, "the time function's row has no link")
                           ' The target anchor must carry the same name and be followed by the
                           ' schedule table, with one row for each duration and value pair in file
                           ' order.
                           Assert.Matches("<a name=""" & link.Groups(1).Value & """>Light \(time function\)</a></U>\s*<table border=2><tr><td>Duration</td><td>Value</td></tr><tr><td>1</td><td>1</td></tr><tr><td>0.5</td><td>0</td></tr>", text)
                       End Sub)
    End Sub
End Class
