Imports System.IO
Imports SimWiz

Public Class ExcelTests
    ''' <summary>
    ''' Writes m.swm beside xls: a Customer every 1 served 0.5 in Service, which reads Amount from
    ''' xls at entry and then does the given tasks, up to 7.8.
    ''' </summary>
    Private Shared Function ReadingModel(ByVal xls As String, ByVal ParamArray tasks() As String) As String
        Dim model As String = Path.Combine(Path.GetDirectoryName(xls), "m.swm")
        File.WriteAllText(model, String.Join(vbCrLf, {
            "Entity Types that Pass Through the System", " Customer", "",
            "Delays where Entities Wait", " Service waits for process (=activity) to end", "",
            "Expressions", " Amount = 0", "",
            "Entity Entries to Delays", " Customer arrives at Service", "",
            "Data of Entities", " Customer: interarrival time is 1", "",
            "Data of Delays", " Service: duration is 0.5", "",
            "Miscellaneous Operations", " Service: at entry read value of Amount from file " & xls}.Concat(tasks).Concat({"",
            "Simulate model up to:", " 7.8 time units 1 times and warm-up 0", ""})))
        Return model
    End Function

    ''' <summary>
    ''' A Read task on nums.xls (2.5, 7, 4.25 in A1:A3) feeds a Write task, one value an entity:
    ''' in order, then again from the top.
    ''' </summary>
    <Fact>
    Public Sub ReadTaskFeedsTheColumnOfAnXlsInOrderAndAgainFromTheTop()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "xl" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim xls As String = Path.Combine(dir, "nums.xls"), outFile As String = Path.Combine(dir, "out.txt")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "nums.xls"), xls)
        Dim model As String = ReadingModel(xls, " Service: at exit write value of (Amount) on file " & outFile)
        Dim clicks As Integer = 0, ticks As Integer = 0, reader As ExcelReaderClass = Nothing
        WithMainWindow(Sub(f)
                           LoadModel(model, False)
                           ' ToDoFrm is modeless: the timer clicks its button. Guard: after 60 s
                           ' it releases the reader's waits, and the test fails.
                           Dim tmr As New Timer With {.Interval = 200}
                           AddHandler tmr.Tick, Sub()
                                                    ticks += 1
                                                    For Each t In Application.OpenForms.OfType(Of ToDoFrm).Where(Function(x) x.Visible).ToList()
                                                        reader = t.caller : clicks += 1 : t.Button1.PerformClick()
                                                    Next
                                                    If ticks > 300 AndAlso reader IsNot Nothing Then reader.getOK = True
                                                End Sub
                           tmr.Start()
                           ' Run > Simulate; the results are not saved.
                           Answering(Sub() f.MenuItem20.PerformClick(), Sub(d) If Not Click(d, "Cancel") Then d.Close())
                           tmr.Dispose()
                       End Sub)
        Assert.True(ticks <= 300, "hung")
        Assert.Equal(1, clicks)
        Dim values = File.ReadAllLines(outFile).Select(Function(l) CDbl(l.Split(","c)(1)))
        Assert.Equal({2.5, 7, 4.25, 2.5, 7, 4.25, 2.5, 7}, values)
    End Sub

    ''' <summary>A Read task on an .xls that is plain text: Run > Simulate stops with the error of opening the file, and no range picker opens.</summary>
    <Fact>
    Public Sub ReadTaskOnAFileThatIsNoWorkbookStopsWithItsError()
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "xl" & Guid.NewGuid().ToString("N"))).FullName
        Dim xls As String = Path.Combine(dir, "notes.xls")
        File.WriteAllText(xls, "2.5" & vbCrLf & "7" & vbCrLf)
        Dim model As String = ReadingModel(xls)
        Dim pickers As Integer = 0, failure As Exception = Nothing
        WithMainWindow(Sub(f)
                           LoadModel(model, False)
                           ' A range picker that opens is counted and answered, so the run goes on.
                           Dim tmr As New Timer With {.Interval = 200}
                           AddHandler tmr.Tick, Sub()
                                                    For Each t In Application.OpenForms.OfType(Of ToDoFrm).Where(Function(x) x.Visible).ToList()
                                                        pickers += 1 : t.Button1.PerformClick()
                                                    Next
                                                End Sub
                           tmr.Start()
                           failure = Record.Exception(Sub() Answering(Sub() f.MenuItem20.PerformClick(), Sub(d) If Not Click(d, "Cancel") Then d.Close()))
                           tmr.Dispose()
                       End Sub)
        Assert.Equal(0, pickers)
        Dim opening = Assert.ThrowsAny(Of Exception)(Function() New Microsoft.Office.Interop.Excel.Workbook(xls))
        Assert.IsType(opening.GetType(), failure)
        Assert.Equal(opening.Message, failure.Message)
    End Sub
End Class
