Imports System.IO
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
End Module
