Imports System.IO
Imports Microsoft.Office.Interop

Public Class ExcelReaderClass
    ' this class uses late binding to avoid having a dependency on a particular
    ' version of Excel being available at either development or runtime.
    Public Range(,) As String
    Public getOK As Boolean = False
    Dim MyXL
    Dim bNewExcel As Boolean

    Public Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As IntPtr) As IntPtr

    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr

    Private Sub DetectExcel()
        Dim hWnd As IntPtr, sClassName As String
        Const WM_USER = 1024
        sClassName = "XLMAIN"
        hWnd = FindWindow(sClassName, IntPtr.Zero)
        If hWnd = IntPtr.Zero Then Exit Sub
        SendMessage(hWnd, WM_USER + 18, IntPtr.Zero, IntPtr.Zero)

    End Sub
    Private Sub GetExcel(ByVal ExcelFileName As String)
        getOK = False
        ' Errors are suppressed while a running Excel is looked for; one in opening the file
        ' reaches the caller.
        On Error Resume Next

        ' start a new instance of Excel if none is running
        MyXL = GetObject(, "Excel.Application")
        ' Err.Number is set here only when no running Excel instance was found.
        If Err.Number <> 0 Then bNewExcel = True
        Err.Clear()

        DetectExcel()
        On Error GoTo 0
        MyXL = GetObject(ExcelFileName) ' this tells Excel to open the file.
        MyXL.Application.Visible = True
        MyXL.Parent.Windows(1).Visible = True

        getOK = True : End Sub

    Public Sub New(Optional ByVal ExcelFileName As Object = "")
        Dim temp As String
        getOK = False

        ' If the name is not an existing file, the user picks one, and cancelling ends the whole
        ' program.
        If File.Exists(ExcelFileName) Then
            temp = ExcelFileName
        Else
            With New OpenFileDialog
                If .ShowDialog() = DialogResult.OK Then
                    temp = .FileName
                Else
                    End
                End If
            End With
        End If
        If File.Exists(temp) = False Then End

        GetExcel(temp)
        While getOK = False
            Application.DoEvents()
        End While

        getOK = False
        ' Pumps messages until getOK becomes True again while the form, holding Me as caller, lets
        ' the user select a range.
        Dim pickerForm As New ToDoFrm : pickerForm.caller = Me : pickerForm.Show()
        While getOK = False
            Application.DoEvents()
        End While
        getOK = False : pickerForm.Close()

        ' now the area in the Excel sheet is selected; get the content in the array:
        Dim XL As Excel.Application : XL = MyXL.Application
        Dim WS As Excel.Worksheet : WS = XL.ActiveSheet
        Dim Rang As Excel.Range : Rang = XL.Selection
        Dim C, R, RAW, RAC As Integer
        C = Rang.Column
        R = Rang.Row
        RAW = Rang.Rows.Count
        RAC = Rang.Columns.Count

        ' The array is zero-based and sized to the selection, so B3:D4 gives Range(1,2) with R=3,
        ' C=2.
        ReDim Range(RAW - 1, RAC - 1)

        For Q = 0 To RAW - 1
            For P = 0 To RAC - 1
                ' Cells are read by absolute sheet position, row R+Q and column C+P.
                Range(Q, P) = XL.Cells(R + Q, C + P).Value
            Next
        Next
        ' Only an Excel started here is closed; one the user had running stays open.
        If bNewExcel Then XL.Quit()

        XL = Nothing : Rang = Nothing : WS = Nothing
    End Sub


End Class
