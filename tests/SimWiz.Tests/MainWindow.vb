Imports System.IO
Imports System.Threading.Tasks
Imports SimWiz

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Starts SimWiz's main window as its Sub Main does.</summary>
Public Module MainWindow
    ''' <summary>The folder of SimWiz.exe (the test host is another program).</summary>
    Public ReadOnly ExeFolder As String = Path.GetDirectoryName(GetType(Form1).Assembly.Location)

    Public Sub WithMainWindow(ByVal body As Action(Of Form1))
        OnSta(Sub()
                  ' A new program starts on the first page; the test process keeps the last one.
                  stageIndex = 0
                  Using f As New Form1()
                      f.Show()
                      Application.DoEvents()
                      DirectoryOfExe = ExeFolder
                      body(f)
                  End Using
              End Sub)
    End Sub

    ''' <summary>WithMainWindow, failing after the given seconds instead of hanging the suite.</summary>
    Public Sub Within(ByVal seconds As Integer, ByVal body As Action(Of Form1))
        Assert.True(Task.Run(Sub() WithMainWindow(body)).Wait(seconds * 1000), "the window hangs")
    End Sub

    ''' <summary>Runs act with no display, so the viewer the program opens (xdg-open) ends at once in its own process.</summary>
    Public Sub WithoutDisplay(ByVal act As Action)
        Dim display = Environment.GetEnvironmentVariable("DISPLAY")
        Environment.SetEnvironmentVariable("DISPLAY", Nothing)
        Try
            act()
        Finally
            Environment.SetEnvironmentVariable("DISPLAY", display)
        End Try
    End Sub
End Module
