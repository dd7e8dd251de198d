' A stand-in for GetObject, compiled into SimWiz: Microsoft.VisualBasic's needs COM, which Mono
' lacks. Standing in SimWiz's own namespace, it comes before the imported one in SimWiz's calls.
Friend Module GetObjectModule
    ''' <summary>
    ''' With a file, opens it as a workbook of the Excel stand-in. With a class alone, there is no
    ''' running program to hand back: error 429, as when none runs.
    ''' </summary>
    Friend Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
        If PathName = "" Then Err.Raise(429)
        Return New Microsoft.Office.Interop.Excel.Workbook(PathName)
    End Function
End Module
