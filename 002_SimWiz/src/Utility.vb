' Shared helpers for reading one number per line from a VB file number, checking numeric input and
' collecting read errors in ErrRepFileOnSaveFile. IsNumericE reports a failed check through
' msgReadErr only when given an error text, and msgReadErr shows a box only while ErrRepFileOn is
' set. The other helpers search arrays, test files and folders by trying to open or create them,
' and place a form at a screen corner. They also pull the first argument from the command line and
' open a written file with the system's program.
Imports System.IO
Module Utility
    Public Enum ReadError
        noError = 0
        fileError = 1
        endOfFile = 2
        notNumber = 3
    End Enum
    Public Enum PosNeg
        notRestricted = 0
        nonNegative = 1
        Positive = 2
    End Enum
    Public Enum FourCorners
        NW = 0
        NE = 1
        SW = 2
        SE = 3
    End Enum
    ''' <summary>
    ''' Any name containing "C:" is taken as complete; others get path and a backslash in front, so
    ''' "a.txt" with path "D:\x" gives "D:\x\a.txt".
    ''' </summary>
    Public Function addPathIfNeeded(ByVal toFileName As String, ByVal path As String) As String
        If InStr(toFileName, "C:") > 0 Then
            Return toFileName
        End If
        Return path & "\" & toFileName
    End Function
    ''' <summary>
    ''' Reads one line and returns it as a number, or 0.0 with errorInd set to endOfFile, notNumber
    ''' or fileError, so callers must check errorInd rather than the value. A non-numeric line is
    ''' still consumed.
    ''' </summary>
    Public Function readNextNumber(ByVal fileNumber As Integer, ByVal to2rewined As Boolean, ByRef errorInd As ReadError) As Double
        errorInd = ReadError.noError
        Try
            If EOF(fileNumber) Then
                ' With to2rewined the file wraps to its start; the second EOF test makes an empty
                ' file return endOfFile instead of recursing forever.
                If to2rewined Then
                    Seek(fileNumber, 1)
                    If EOF(fileNumber) Then
                        errorInd = ReadError.endOfFile
                        Return 0.0
                    End If
                    Return readNextNumber(fileNumber, to2rewined, errorInd)
                Else
                    errorInd = ReadError.endOfFile
                    Return 0.0
                End If
            End If
            Dim aString As String = LineInput(fileNumber)
            If IsNumeric(aString) Then
                Return CDbl(aString)
            Else
                errorInd = ReadError.notNumber
                Return 0.0
            End If
        Catch
            errorInd = ReadError.fileError
            Return 0.0
        End Try
    End Function
    Function IsNumericE(ByVal X As Object, Optional ByVal restriction As PosNeg = PosNeg.notRestricted, Optional ByVal errorText As String = "", Optional ByVal fromLine As String = "") As Boolean
        Dim ans As Boolean = IsNumeric(X)
        ' AndAlso keeps CDbl from running on non-numeric input; nonNegative accepts 0, Positive
        ' does not.
        If ans AndAlso restriction = PosNeg.nonNegative AndAlso CDbl(X) < 0 Then ans = False
        If ans AndAlso restriction = PosNeg.Positive AndAlso CDbl(X) <= 0 Then ans = False
        If ans Then Return ans
        ' Without an error text a failed check is silent.
        If errorText = "" Then Return ans
        msgReadErr(errorText, fromLine)
        Return ans
    End Function
    Public Sub msgReadErr(ByVal errorText As String, ByVal fromLine As String)
        Dim S As String
        ' The message is errorText, then readErrTxt(1), then the offending line in brackets.
        S = errorText + readErrTxt(1) + "[" + fromLine + "]"
        ' Every message is appended to the saved text, even when no box is shown.
        If ErrRepFileOn Then
            MsgBox(S, MsgBoxStyle.Exclamation, readErrTxt(0))
        End If
        ErrRepFileOnSaveFile = ErrRepFileOnSaveFile + S + vbNewLine
    End Sub
    Public Function isMember(ByVal name As String, ByVal array() As String) As Boolean
        If array Is Nothing Then Return False
        Dim k As Integer
        For k = 0 To UBound(array)
            If array(k) = name Then
                Return True
            End If
        Next k
        Return False
    End Function
    ''' <summary>
    ''' Returns the first matching index, or -1 when absent or when array is Nothing; "=" on Object
    ''' values is resolved at run time.
    ''' </summary>
    Public Function indexOf(ByVal member As Object, ByVal array() As Object) As Integer
        If array Is Nothing Then Return -1
        Dim k As Integer
        For k = 0 To UBound(array)
            If array(k) = member Then
                Return k
            End If
        Next k
        Return -1
    End Function
    Function isMatrixNumeric(ByVal A As ExpressionClass(,)) As Boolean
        Dim i, j As Integer
        For i = 0 To UBound(A, 1)
            For j = 0 To UBound(A, 2)
                ' Every element's Expression must read as a number.
                If Not IsNumeric(A(i, j).Expression) Then Return False
            Next j
        Next i
        Return True
    End Function
    Function location4corner(ByVal S As System.Drawing.Size, ByVal corner As FourCorners) As System.Drawing.Point
        ' Uses the bounds of the screen holding point (2,2) and keeps 30 pixels free at the
        ' bottom; for a 1920x1080 screen and a 400x300 form, SE gives (1520, 750).
        Dim P As System.Drawing.Point = New System.Drawing.Point(2, 2)
        Dim B As System.Drawing.Rectangle = Screen.GetBounds(P)
        Select Case corner
            Case FourCorners.NE
                Return New System.Drawing.Point(B.Width - S.Width, 0)
            Case FourCorners.NW
                Return New System.Drawing.Point(0, 0)
            Case FourCorners.SE
                Return New System.Drawing.Point(B.Width - S.Width, B.Height - 30 - S.Height)
            Case FourCorners.SW
                Return New System.Drawing.Point(0, B.Height - 30 - S.Height)
        End Select
    End Function
    Public Function DoesFileExists(ByVal pathName As String) As Boolean
        'Returns TRUE is exists, FALSE otherwise.
        Try
            Dim FileNo As Integer = FreeFile()
            ' Only an IOException counts as missing; other exceptions from FileOpen reach the
            ' caller.
            FileOpen(FileNo, pathName, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
            FileClose(FileNo)
            Return True
        Catch e As IOException
            Return False
        End Try
    End Function
    Public Function DoesDirExist(ByVal pathName As String, ByVal createEnyhow As Boolean) As Boolean
        'Returns TRUE if exists, FALSE if does not exist. Also if createEnyhow is true then directory will be created
        Try
            ' Existence is tested by creating the folder: an IOException means it was already
            ' there. On success the folder is removed again unless createEnyhow, and the result is
            ' False even when the folder is left created.
            MkDir(pathName)
            If Not createEnyhow Then
                RmDir(pathName)
            End If
            Return False
        Catch e As IOException
            Return True
        End Try
    End Function
    Public Function CommandLineParameters() As String
        Dim i As Integer
        Dim mess As String = ""
        mess = Environment.CommandLine
        ' Mono quotes only the arguments with blanks: a program started with one file is given the
        ' line Windows gives it, the program and the file each quoted.
        Dim args() As String = Environment.GetCommandLineArgs()
        If UBound(args) = 1 Then mess = """" & Join(args, """ """) & """"
        ' Drops everything up to the third quote, so "prog.exe" "file.txt" becomes file.txt" and
        ' the trailing quote is cut below; a quote that is missing or in the last place empties
        ' the text.
        For i = 1 To 3
            Dim j As Integer = InStr(mess, """")
            If j > 0 And j < Len(mess) Then
                mess = Mid(mess, j + 1)
            Else
                mess = ""
            End If
        Next
        ' Removes the closing quote; a single remaining character yields "".
        If Len(mess) > 1 Then
            mess = Mid(mess, 1, Len(mess) - 1)
        Else
            mess = ""
        End If
        Return mess
    End Function
    ''' <summary>
    ''' Opens a file the program wrote, or a link, with the program the system gives its kind. Mono's
    ''' Process.Start finds xdg-open for a file but never runs it ("Access denied"), so on Linux
    ''' xdg-open is started itself; where it is not installed, nothing opens.
    ''' </summary>
    Public Sub openWrittenFile(ByVal fileName As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Try
                ' Backslashes become slashes and the whole name is quoted, so a path with blanks
                ' reaches xdg-open as one argument.
                Process.Start("xdg-open", """" & fileName.Replace("\", "/") & """")
            Catch ex As System.ComponentModel.Win32Exception
            End Try
        Else
            Process.Start(fileName)
        End If
    End Sub
End Module
