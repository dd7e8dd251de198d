Imports System.Reflection
Imports SimWiz

Public Class HelpTests
    ''' <summary>
    ''' Opens the window of a Help menu item and clicks each of its model labels as the user does,
    ''' so the window's own handlers load the examples; for each gives the model loaded, its read
    ''' and check errors, and the step the check ends on.
    ''' </summary>
    Private Shared Function LoadEach(ByVal item As MenuItem, ByVal labels As Func(Of Form, Label())) As List(Of String)
        Dim found As New List(Of String)
        Answering(Sub() item.PerformClick(),
                  Sub(w)
                      For Each lbl In labels(w)
                          ErrRepFileOnSaveFile = ""
                          Answering(Sub() GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lbl, {EventArgs.Empty}),
                                    Sub(d) If d IsNot w Then d.Close())
                          Dim problems As String = ""
                          Dim stage = isModelOK(False, problems)
                          found.Add(thisModel & " " & ErrRepFileOnSaveFile & problems & stage.ToString())
                      Next
                      w.Close()
                  End Sub)
        Return found
    End Function

    <Fact>
    Public Sub EveryExampleOpensFromTheHelpMenuWithNoReadErrors()
        WithMainWindow(Sub(f)
                           Dim found = LoadEach(f.MenuItem35, Function(w)
                                                                  Dim h = CType(w, HelpExampleFrm)
                                                                  Return {h.lblC0, h.lblH0, h.lblI0, h.lblJ0, h.lblR0, h.lblTo0, h.lblTr0}
                                                              End Function)
                           found.AddRange(LoadEach(f.MenuItem36, Function(w)
                                                                     Dim s = CType(w, Super0xModelHelpFrm)
                                                                     Return {s.lbl0, s.Label5, s.Label7, s.Label13, s.Label11, s.Label9, s.Label15}
                                                                 End Function))
                           Dim models = {"CallCenter", "Hospital", "Inventory", "JobShop", "Repairman", "Toll", "Traffic",
                               "Super00", "Super01", "Super02", "Super03", "Super04", "Super05", "Super06"}
                           Assert.Equal(models.Select(Function(m) m & " Epilogue"), found)
                       End Sub)
    End Sub

    ''' <summary>The help file call (no help file is written) leaves the program going; About and Report a bug show their windows.</summary>
    <Fact>
    Public Sub HelpFileAboutAndBugReportOpenFromTheHelpMenu()
        WithMainWindow(Sub(f)
                           Answering(Sub() f.MenuItem34.PerformClick(), Sub(d) d.Close())
                           Dim shown = Answering(Sub() f.MenuItem39.PerformClick(), Sub(d) d.Close())
                           shown.AddRange(Answering(Sub() f.MenuItem37.PerformClick(), Sub(d) d.Close()))
                           Assert.Equal({"About SimWiz", "Report bug"}, shown)
                       End Sub)
    End Sub

    ''' <summary>A text-mode check of the one-server model whose clerk fails after EXPO(100) with no down time given reports the clerk's failure times.</summary>
    <Fact>
    Public Sub CheckReportsAFailureWithNoDownTime()
        WithMainWindow(Sub(f)
                           Dim file = RunTests.Model("FailsNoDownTime", "EXPO(4)", "UNIF(1, 3)")
                           IO.File.WriteAllText(file, IO.File.ReadAllText(file).Replace("units is 1", "units is 1" & vbCrLf & "  Subject to failures that happens after EXPO(100) time units"))
                           Answering(Sub() LoadModel(file, False), Sub(d) d.Close())
                           Dim problems As String = ""
                           isModelOK(False, problems)
                           Assert.Contains(checkErrList(checkErrNum.badFailor, "Clerk"), problems)
                       End Sub)
    End Sub
End Class
