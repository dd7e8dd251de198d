Imports System.IO
Imports System.Reflection
Imports SimWiz

''' <summary>The wizard pages, the list buttons and the File menu of the main window.</summary>
Public Class WizardTests
    ''' <summary>
    ''' Each test gets its own new folder under the temp path, because xUnit makes a new instance of
    ''' the class per test; the GUID in "N" form (32 hex digits, no hyphens) keeps parallel or
    ''' repeated runs from sharing saved files.
    ''' </summary>
    Private ReadOnly dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "wizard" & Guid.NewGuid().ToString("N"))).FullName

    ''' <summary>Answers a file dialog with the path, any other dialog with OK, Apply or Close; keeps what each shows.</summary>
    Private Function Answer(ByVal act As Action, Optional ByVal fileName As String = "") As List(Of String)
        ' One entry per dialog, in the order the dialogs appear, so callers can assert on a dialog
        ' by its index.
        Dim shown As New List(Of String)
        Answering(act, Sub(d)
                           ' The entry starts with DialogText's result for the dialog, and each
                           ' TextBox or Label found adds "|" and its text, so "|Clerk|1|In
                           ' Process1, for" matches three such controls in a row.
                           Dim s = DialogText(d)
                           ' Controls walks nested containers too, so text and combo boxes inside
                           ' panels or group boxes are reached.
                           For Each c In Controls(d)
                               If TypeOf c Is TextBox Or TypeOf c Is Label Then s &= "|" & c.Text
                               ' A file dialog's name field is a combo box, so it gets the path;
                               ' with the default empty fileName no combo box is touched.
                               If TypeOf c Is ComboBox And fileName <> "" Then c.Text = fileName
                           Next
                           shown.Add(s)
                           ' OrElse stops at the first button Click reports as clicked, so Save
                           ' wins over Open, OK, Apply and Close; a dialog with none of them is
                           ' closed.
                           If Not (Click(d, "Save") OrElse Click(d, "Open") OrElse Click(d, "OK") OrElse Click(d, "Apply") OrElse Click(d, "Close")) Then d.Close()
                       End Sub)
        Return shown
    End Function

    ''' <summary>
    ''' Pre-order and depth first: each control comes before its own children, and all of a child's
    ''' descendants come before its next sibling.
    ''' </summary>
    Private Shared Iterator Function Controls(ByVal c As Control) As IEnumerable(Of Control)
        For Each x As Control In c.Controls
            Yield x
            For Each y In Controls(x) : Yield y : Next
        Next
    End Function

    ''' <summary>
    ''' Names are added one at a time in the order given, each with its own click; any dialog the
    ''' click raises is answered and its text dropped.
    ''' </summary>
    Private Sub Add(ByVal f As Form1, ParamArray names() As String)
        For Each n In names
            f.TextBox1.Text = n
            Answer(Sub() f.AddBtn.PerformClick())
        Next
    End Sub

    ''' <summary>
    ''' A negative right leaves the second list alone, for pages where only the left choice matters.
    ''' </summary>
    Private Sub Pick(ByVal f As Form1, ByVal left As Integer, ByVal right As Integer)
        f.ListBox1.SelectedIndex = left
        If right >= 0 Then f.ListBox2.SelectedIndex = right
    End Sub

    ''' <summary>Drags with the mouse in the outline window from one delay box to another.</summary>
    Private Sub Drag(ByVal a As DelayClass, ByVal b As DelayClass)
        ' OnMouseDown and OnMouseUp are protected members of Control, so they are reached by
        ' reflection; the point is 2 pixels inside the box's bottom-right corner, e.g. a box at X
        ' 100, width 40, WidthFactor 1.5, Y 50, height 30 is hit at (158, 78).
        Dim mouse = Sub(m As String, d As DelayClass) GetType(Control).GetMethod(m, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(DisplayF, {New MouseEventArgs(MouseButtons.Left, 1, CInt(d.getX + d.getW * d.WidthFactor - 2), CInt(d.getY + d.getH - 2), 0)})
        DisplayF.Refresh()
        ' Pressing on a and releasing on b makes one drag from a to b, with no moves in between.
        mouse("OnMouseDown", a)
        mouse("OnMouseUp", b)
    End Sub

    ''' <summary>2 entities, a queue Line before Process1 (which needs 1 Clerk) and a dummy after it, built page by page.</summary>
    Private Function Build(ByVal f As Form1) As List(Of String)
        ' Holds only the dialogs of the Apply clicks; the page changes and additions are answered
        ' and their texts dropped.
        Dim shown As New List(Of String)
        Answer(Sub() f.nextBtn.PerformClick())
        Add(f, "Customer")
        Answer(Sub() f.nextBtn.PerformClick())
        Add(f, "Line", "Done")
        Answer(Sub() f.nextBtn.PerformClick())
        ' With this option set, each drag below joins two delay boxes: box 1 (Line) to box 0
        ' (Process1), then Process1 to box 2 (Done), giving the two "from … to …" lines the save
        ' is checked for.
        connectR.Checked = True
        Drag(Delays(1), Delays(0))
        Drag(Delays(0), Delays(2))
        Answer(Sub() f.nextBtn.PerformClick())
        ' The DelayCause value is used as the index into the left list, and the right index picks
        ' the delay: 1 is Line and 2 is Done, matching the saved "waits for resource" and "waits
        ' for nothing" lines.
        Pick(f, DelayClass.DelayCause.resource, 1) : Answer(Sub() f.AddBtn.PerformClick())
        Pick(f, DelayClass.DelayCause.dummy, 2) : Answer(Sub() f.AddBtn.PerformClick())
        Answer(Sub() f.nextBtn.PerformClick())
        Add(f, "Clerk")
        ' This Apply gives shown(0), the dialog that sets Process1's need of 1 Clerk.
        Pick(f, 1, 0) : shown.AddRange(Answer(Sub() f.ButtonApply.PerformClick()))
        Answer(Sub() f.nextBtn.PerformClick())
        Pick(f, 0, 0) : shown.AddRange(Answer(Sub() f.ButtonApply.PerformClick()))
        Answer(Sub() f.nextBtn.PerformClick())
        ' Both left items are applied with the same right choice; each pass adds one entry to
        ' shown.
        For e = 0 To 1
            Pick(f, e, 1) : shown.AddRange(Answer(Sub() f.ButtonApply.PerformClick()))
        Next
        Answer(Sub() f.nextBtn.PerformClick())
        ' The last page takes only a left pick.
        Pick(f, 0, -1) : shown.AddRange(Answer(Sub() f.ButtonApply.PerformClick()))
        Return shown
    End Function

    ''' <summary>
    ''' The path goes into the dialog's name field; the file is read back at once, so the caller
    ''' compares exactly what was written.
    ''' </summary>
    Private Function Save(ByVal f As Form1, ByVal name As String) As String
        Dim p = Path.Combine(dir, name)
        Answer(Sub() f.MenuItem6.PerformClick(), p)
        Return File.ReadAllText(p)
    End Function

    ''' <summary>Opens a copy of an example model, or of its text with the change given, through File > Open.</summary>
    Private Function Open(ByVal f As Form1, ByVal name As String, Optional ByVal change As Func(Of String, String) = Nothing) As List(Of String)
        ' The example itself is never written; each call writes its own copy into this test's
        ' folder, changed first if a change is given.
        Dim p = Path.Combine(dir, name & ".swm")
        Dim text = File.ReadAllText(Path.Combine(ExeFolder, "Examples", "Super00.swm"))
        File.WriteAllText(p, If(change Is Nothing, text, change(text)))
        ' Returns the texts of the dialogs the Open raises, so a caller can look for read errors.
        Return Answer(Sub() f.MenuItem5.PerformClick(), p)
    End Function

    ''' <summary>The main window with a new model (File > New) and no outline window of an earlier test, as the program starts; left so.</summary>
    Private Sub WithNewModel(ByVal body As Action(Of Form1))
        WithMainWindow(Sub(f)
                           ' Forgetting the outline window and the change flag before File > New
                           ' means no save reminder comes up and no window of an earlier test is
                           ' reused.
                           DisplayF = Nothing
                           modelChanged = False
                           f.MenuItem4.PerformClick()
                           ' The cleanup runs even when an assert fails, so the next test finds a
                           ' fresh model.
                           Try
                               body(f)
                           Finally
                               ' Cleared again so the closing File > New does not ask to save what
                               ' the test changed.
                               modelChanged = False
                               f.MenuItem4.PerformClick()
                               disappearList(True)
                           End Try
                       End Sub)
    End Sub

    <Fact>
    Public Sub ModelBuiltThroughThePagesIsSavedAndOpenedAgain()
        WithNewModel(Sub(f)
                           ' The asserts rely on the order of Build's Apply dialogs: 0 is
                           ' Process1's need, 1 the resource data, 2 and 3 the two entity passes,
                           ' 4 the last page's details for Line.
                           Dim shown = Build(f)
                           Assert.Contains("|Clerk|1|In Process1, for", shown(0))
                           Assert.Contains("Resource's Data|", shown(1))
                           Assert.Contains("|1|Capacity:", shown(1))
                           Assert.StartsWith("Entity Parameters|", shown(3))
                           Assert.StartsWith("More Details for Line|", shown(4))
                           Dim saved = Save(f, "Bank.swm")
                           For Each line In {" Customer", " Line waits for resource to become free", " Done waits for nothing - waits 0 time",
                                             " Clerk", " from Line to Process1", " from Process1 to Done", " Process1 needs 1 units of Clerk"}
                               ' Appending the line break makes each expected text match a whole
                               ' line, not just the start of a longer one.
                               Assert.Contains(line & vbCrLf, saved)
                           Next
                           ' Answer covers any reminder File > New brings; a new model holds one
                           ' entity.
                           Answer(Sub() f.MenuItem4.PerformClick())
                           Assert.Equal(1, Nentities)
                           Answer(Sub() f.MenuItem5.PerformClick(), Path.Combine(dir, "Bank.swm"))
                           ' Opening the saved file and saving it again must give the same text,
                           ' character for character.
                           Assert.Equal(saved, Save(f, "Again.swm"))
                       End Sub)
    End Sub

    <Fact>
    Public Sub HtmlReportHoldsTheModelsNames()
        WithNewModel(Sub(f)
                           Open(f, "Report")
                           Try
                               ' The .htm extension makes the save write a report instead of a
                               ' model.
                               Save(f, "Report.htm")
                           Catch ex As ComponentModel.Win32Exception
                               ' Mono 6.8's Process.Start cannot open a document (Access denied); the report is written before.
                           End Try
                           Dim html = File.ReadAllText(Path.Combine(dir, "Report.htm"))
                           For Each name In {"Customer", "Line", "Checkout", "Cashier"}
                               Assert.Contains(name, html)
                           Next
                           ' The failure message lists the folder's files, to show what was
                           ' written instead.
                           Assert.True(File.Exists(Path.Combine(dir, "Report.gif")), String.Join(",", Directory.GetFiles(dir)))
                       End Sub)
    End Sub

    ''' <summary>Read errors of a bad file are reported once; the next file opened shows none of them.</summary>
    <Fact>
    Public Sub ReadErrorsAreShownForTheirFileOnly()
        WithNewModel(Sub(f)
                           ' Renaming the connection's source to a delay that does not exist makes
                           ' the reading fail.
                           Dim shown = Open(f, "Bad", Function(t) t.Replace(" from Line to Checkout", " from Nowhere to Checkout"))
                           Assert.Contains(shown, Function(s) s.StartsWith("Error while Reading the Model"))
                           ' A second, unchanged copy opened right after must raise no read error,
                           ' so errors are not carried over to the next file.
                           Assert.DoesNotContain(Open(f, "Good"), Function(s) s.StartsWith("Error while Reading the Model"))
                       End Sub)
    End Sub

    <Fact>
    Public Sub TheLastEntityCannotBeDeletedAndADeletedDelayLeavesNoConnection()
        WithNewModel(Sub(f)
                           Open(f, "Delete")
                           Answer(Sub() f.nextBtn.PerformClick())
                           Pick(f, 0, -1)
                           ' Deleting the only entity raises exactly one dialog, the last-remains
                           ' message, and the entity stays.
                           Assert.Equal({ReqCannotProcess(cannitReqs.lastRemains)}, Answer(Sub() f.DeleteBtn.PerformClick()))
                           Assert.Equal(1, Nentities)
                           Answer(Sub() f.nextBtn.PerformClick())
                           Pick(f, 0, -1)
                           Answer(Sub() f.DeleteBtn.PerformClick())
                           ' Deleting Line, the first delay, leaves Checkout alone in the list,
                           ' and no connection is left that names Line.
                           Assert.Equal({"Checkout"}, f.ListBox1.Items.Cast(Of String))
                           Assert.Equal(0, Nconnections)
                           ' Not even a remark or a connection in the saved text may still name
                           ' Line.
                           Assert.DoesNotContain("Line", Save(f, "Deleted.swm"))
                       End Sub)
    End Sub

    <Fact>
    Public Sub RenamedAndRemarkedDelayKeepsItsConnections()
        WithNewModel(Sub(f)
                           Open(f, "Rename")
                           Answer(Sub() f.nextBtn.PerformClick())
                           Answer(Sub() f.nextBtn.PerformClick())
                           Pick(f, 0, -1)
                           ' Edit loads the picked name into the text box, and Replace writes the
                           ' new name back onto the same delay.
                           Answer(Sub() f.EditBtn.PerformClick())
                           Assert.Equal("Line", f.TextBox1.Text)
                           f.TextBox1.Text = "Queue"
                           Answer(Sub() f.ReplaceBtn.PerformClick())
                           Pick(f, 0, -1)
                           Answering(Sub() f.cancelBtn.PerformClick(), Sub(d)
                                                                           ' The first text box of the dialog that comes up
                                                                           ' here gets the remark, and OK stores it.
                                                                           d.Controls.OfType(Of TextBox).First().Text = "one line only"
                                                                           Click(d, "OK")
                                                                       End Sub)
                           Dim saved = Save(f, "Renamed.swm")
                           ' Both the arrival and the connection now name Queue, so the rename
                           ' reached every place the delay is used.
                           Assert.Contains(" Customer arrives at Queue" & vbCrLf, saved)
                           Assert.Contains(" from Queue to Checkout" & vbCrLf, saved)
                           Assert.Contains("one line only", saved)
                       End Sub)
    End Sub

    ''' <summary>
    ''' Opens an example model and applies its Cashier on the resource data page, with fixed capacity
    ''' (choice 0) or a schedule (1). Each form of the program that opens is handed to act once it
    ''' shows (an exception closes it and is thrown here); a message box gets OK. Returns the dialogs' texts.
    ''' </summary>
    Private Function ResourceData(ByVal f As Form1, ByVal choice As Integer, ByVal act As Action(Of Form)) As List(Of String)
        ' Each choice opens its own copy, named by the choice number.
        Open(f, "Resource" & choice)
        goToStageNo(StepKind.ResourceData)
        Pick(f, 0, choice)
        Dim failure As Exception = Nothing
        Dim shown = Answering(Sub() f.ButtonApply.PerformClick(),
                              Sub(d)
                                  ' A form from another assembly, such as a message box, gets OK,
                                  ' and its text is still collected.
                                  If d.GetType().Assembly IsNot GetType(Form1).Assembly Then Click(d, "OK") : Return
                                  ' Posted with BeginInvoke, so the handler returns first and act
                                  ' runs later from the message loop, while the form is up.
                                  d.BeginInvoke(Sub()
                                                    Try
                                                        act(d)
                                                    Catch ex As Exception
                                                        ' Only the first exception is kept; later ones are
                                                        ' dropped.
                                                        failure = If(failure, ex)
                                                        d.Close()
                                                    End Try
                                                End Sub)
                              End Sub)
        ' The message carries the whole first exception, stack trace included, and it is kept as
        ' the inner exception too.
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
        Return shown
    End Function

    ''' <summary>A resource schedule whose end rate is not a number shows the message and stays open; with the rate corrected, Apply saves it and closes.</summary>
    <Fact>
    Public Sub ScheduleWithABadEndRateCanBeCorrected()
        WithNewModel(Sub(f)
                           Dim stayed, closed As Boolean
                           Dim shown = ResourceData(f, 1, Sub(d)
                                                              ' The resource form opens the schedule form and then
                                                              ' applies; every later form reaching here is the
                                                              ' schedule form.
                                                              If TypeOf d Is ResDataForm Then Click(d, "Add schedule") : Click(d, "Apply") : Return
                                                              Dim s = CType(d, SchedForm)
                                                              ' One period of 60 with value 1 is added before the
                                                              ' end capacity is set.
                                                              s.TxtDuration.Text = "60" : s.TxtValue.Text = "1" : s.AddBtn.PerformClick()
                                                              s.RbtnNotPeriodic.Checked = True
                                                              ' "abc" must be refused with the form left open; "2"
                                                              ' must be taken and the form closed, and that 2 is
                                                              ' what the schedule keeps afterwards.
                                                              s.TxtCapacity.Text = "abc" : s.Bok.PerformClick()
                                                              stayed = s.Visible
                                                              s.TxtCapacity.Text = "2" : s.Bok.PerformClick()
                                                              closed = Not s.Visible
                                                          End Sub)
                           Assert.Contains(OnePart(OnePartTypes.ierrAllNum), shown)
                           Assert.True(stayed And closed)
                           ' The corrected end rate is what the schedule of Cashier holds.
                           Assert.Equal(2, resourceClassByName("Cashier", False, "").Scedule.varAfterSchedule)
                       End Sub)
    End Sub

    ''' <summary>A capacity that is not a number is refused with its message before the costs are written; the form stays open.</summary>
    <Fact>
    Public Sub CapacityThatIsNotANumberChangesNoCost()
        WithNewModel(Sub(f)
                           Dim stayed As Boolean
                           Dim shown = ResourceData(f, 0, Sub(d)
                                                              Dim r = CType(d, ResDataForm)
                                                              ' The cost is valid and only the capacity is bad, so
                                                              ' a cost of 0 afterwards shows that nothing was
                                                              ' written once the check failed.
                                                              r.TxtBpertime.Text = "5" : r.TxtBcapacity.Text = "abc"
                                                              Click(d, "Apply")
                                                              stayed = d.Visible
                                                              Click(d, "Close")
                                                          End Sub)
                           Assert.Contains(OnePart(OnePartTypes.ierrUnitNumber), shown)
                           Assert.True(stayed)
                           Assert.Equal(0, resourceClassByName("Cashier", False, "").costPerBusyHour)
                       End Sub)
    End Sub

    ''' <summary>On a delay with one task before entry and one after exit, deleting the task before entry from the task list leaves the after-exit header and its task.</summary>
    <Fact>
    Public Sub DeletingTheOnlyTaskBeforeEntryLeavesTheTasksAfterExit()
        WithNewModel(Sub(f)
                           Open(f, "Tasks")
                           ' The first pass, moveR, adds a=1 before entry; the second, delConnR,
                           ' adds b=1 after exit.
                           goToStageNo(StepKind.AddionalTasks)
                           For Each r In {moveR, delConnR}
                               r.Checked = True
                               ' IndexOf finds Line wherever it sits in the list; the task kind's
                               ' value is used as the index into the right list.
                               Pick(f, f.ListBox1.Items.IndexOf("Line"), TaskClass.taskKind.Assign)
                               Answering(Sub() f.ButtonApply.PerformClick(), Sub(d)
                                                                                 Dim v = CType(d, varNameDo)
                                                                                 v.Txt1.Text = If(r Is moveR, "a", "b") : v.Txt2.Text = "1"
                                                                                 Click(d, "Continue...")
                                                                             End Sub)
                           Next
                           ' Item 1 is the before-entry task, since item 0 is a header.
                           Flist.ListBox1.SelectedIndex = 1
                           Flist.BtnDelete.PerformClick()
                           Assert.Equal({"** TASKS AFTER EXIT: **", "b=1"}, Flist.ListBox1.Items.Cast(Of String))
                           ' With its only task gone, the before-entry list itself is cleared, not
                           ' left empty.
                           Assert.Null(Flist.ownerDelay.PreTasks)
                       End Sub)
    End Sub

    ''' <summary>A picture chosen for an entity, generated or read from a file, is the one Apply saves.</summary>
    <Fact>
    Public Sub ChosenEntityPictureIsSaved()
        WithNewModel(Sub(f)
                           Open(f, "Picture")
                           goToStageNo(StepKind.EntitiesData)
                           For Each r In {moveR, delConnR}
                               r.Checked = True
                               Pick(f, 0, 0)
                               ' The first pass, moveR, uses a generated picture and the second,
                               ' delConnR, one read from a file.
                               Dim pic = If(r Is moveR, "blue ball", "truck")
                               Answering(Sub() f.ButtonApply.PerformClick(),
                                         Sub(d)
                                             If TypeOf d Is ArenaPics Then
                                                 CType(d, ArenaPics).ListBox1.SelectedItem = pic : Click(d, "Select")
                                             ElseIf TypeOf d Is AdvEntity Or TypeOf d Is InterArrFile Then
                                                 ' Posted so this handler returns first; the picture
                                                 ' list that "picture" opens then comes back to this
                                                 ' same handler.
                                                 d.BeginInvoke(Sub()
                                                                   Click(d, "picture")
                                                                   Click(d, "Apply")
                                                               End Sub)
                                             Else
                                                 Click(d, "OK")
                                             End If
                                         End Sub)
                               ' The saved name is "A", the picture's name without spaces, then
                               ' ".gif": "blue ball" becomes "Ablueball.gif".
                               Assert.Equal("A" & pic.Replace(" ", "") & ".gif", Entities(0).picName)
                           Next
                       End Sub)
    End Sub

    ''' <summary>Freeing resources in front of a delay is refused with its message; after the delay it opens its dialog.</summary>
    <Fact>
    Public Sub FreeInFrontIsRefusedAndAfterTheDelayOpensItsDialog()
        WithNewModel(Sub(f)
                           Open(f, "Free")
                           goToStageNo(StepKind.AddionalTasks)
                           For Each r In {moveR, delConnR}
                               r.Checked = True
                               Pick(f, f.ListBox1.Items.IndexOf("Checkout"), TaskClass.taskKind.Free)
                               Dim seen As New List(Of Type)
                               ' Any dialog without OK is closed, so the test never blocks on an
                               ' unexpected one.
                               Dim shown = Answering(Sub() f.ButtonApply.PerformClick(), Sub(d)
                                                                                            seen.Add(d.GetType())
                                                                                            If Not Click(d, "OK") Then d.Close()
                                                                                        End Sub)
                               If r Is moveR Then
                                   ' In front of the delay the only dialog is the refusal message.
                                   Assert.Equal({OnePart(OnePartTypes.ierrCombi)}, shown)
                               Else
                                   ' After the delay the only form that opens is the entry rule
                                   ' form.
                                   Assert.Equal({GetType(EntryRuleSelect)}, seen)
                               End If
                           Next
                       End Sub)
    End Sub

    ''' <summary>Cancel in the save reminder of File > Exit or of closing the window keeps the program open.</summary>
    <Fact>
    Public Sub ExitAndCloseAreCancelledInTheSaveReminder()
        WithNewModel(Sub(f)
                           ' Marking the model changed makes both Exit and the window's closing
                           ' show the save reminder.
                           modelChanged = True
                           Answering(Sub() f.MenuItem9.PerformClick(), "Cancel")
                           Answering(Sub() f.Close(), "Cancel")
                           Assert.True(f.Visible)
                       End Sub)
    End Sub

    <Fact>
    Public Sub SaveEncodedIsRefusedInTheFreeEdition()
        ' File > Save Encoded raises exactly one dialog, with the free-edition message.
        WithNewModel(Sub(f) Assert.Equal({extraMsgTxt(5)}, Answer(Sub() f.MenuItem7.PerformClick())))
    End Sub
End Class
