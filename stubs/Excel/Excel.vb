' A stand-in for Excel (namespace Microsoft.Office.Interop.Excel): only the members that
' ExcelReaderClass calls. A workbook reads its file with ExcelDataReader; with no window to
' select cells in, the selection is the first sheet's used range.
Imports System.IO
Imports ExcelDataReader

''' <summary>The Excel program that holds one open workbook.</summary>
Public Class Application
    Private book As Workbook
    Private ReadOnly windowList As New List(Of Window)

    Friend Sub New(ByVal aBook As Workbook)
        book = aBook
        windowList.Add(New Window)
    End Sub

    ''' <summary>Opened by GetObject, the program starts hidden.</summary>
    Public Property Visible As Boolean = False

    ''' <summary>The windows of the open workbooks, 1-based.</summary>
    Public ReadOnly Property Windows(ByVal Index As Integer) As Window
        Get
            Return windowList(Index - 1)
        End Get
    End Property

    Public ReadOnly Property ActiveSheet As Worksheet
        Get
            Return book.Sheets(0)
        End Get
    End Property

    Public ReadOnly Property Selection As Range
        Get
            Return ActiveSheet.UsedCells()
        End Get
    End Property

    ''' <summary>All cells of the active sheet, as a range from A1.</summary>
    Public ReadOnly Property Cells As Range
        Get
            Return New Range(ActiveSheet, 1, 1, 65536, 256)
        End Get
    End Property

    ''' <summary>Closes the workbook and the program.</summary>
    Public Sub Quit()
        book = Nothing
        windowList.Clear()
        Visible = False
    End Sub
End Class

Public Class Window
    Public Property Visible As Boolean = False
End Class

''' <summary>A workbook file, read whole when it is opened.</summary>
Public Class Workbook
    Friend ReadOnly Sheets As New List(Of Worksheet)

    Public Sub New(ByVal Filename As String)
        Using stream As FileStream = File.Open(Filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Using reader As IExcelDataReader = ExcelReaderFactory.CreateReader(stream)
                Do
                    Dim rows As New List(Of Object())
                    While reader.Read()
                        Dim row(reader.FieldCount - 1) As Object
                        For c As Integer = 0 To reader.FieldCount - 1
                            row(c) = reader.GetValue(c)
                        Next
                        rows.Add(row)
                    End While
                    Sheets.Add(New Worksheet(rows))
                Loop While reader.NextResult()
            End Using
        End Using
        Application = New Application(Me)
    End Sub

    Public ReadOnly Property Application As Application

    Public ReadOnly Property Parent As Application
        Get
            Return Application
        End Get
    End Property
End Class

Public Class Worksheet
    Private ReadOnly rows As List(Of Object())

    Friend Sub New(ByVal sheetRows As List(Of Object()))
        rows = sheetRows
    End Sub

    ''' <summary>The value in row r, column c (1-based); Nothing for an empty cell.</summary>
    Friend Function Cell(ByVal r As Integer, ByVal c As Integer) As Object
        If r > rows.Count OrElse c > rows(r - 1).Length Then Return Nothing
        Return rows(r - 1)(c - 1)
    End Function

    ''' <summary>The smallest rectangle that holds every cell with a value (A1 on an empty sheet).</summary>
    Friend Function UsedCells() As Range
        Dim top As Integer = 0, bottom As Integer = 0, left As Integer = 0, right As Integer = 0
        For r As Integer = 1 To rows.Count
            For c As Integer = 1 To rows(r - 1).Length
                If Cell(r, c) Is Nothing OrElse TypeOf Cell(r, c) Is DBNull Then Continue For
                If top = 0 Then top = r
                bottom = r
                If left = 0 OrElse c < left Then left = c
                If c > right Then right = c
            Next
        Next
        If top = 0 Then Return New Range(Me, 1, 1, 1, 1)
        Return New Range(Me, top, left, bottom - top + 1, right - left + 1)
    End Function
End Class

''' <summary>A rectangle of cells of a sheet.</summary>
Public Class Range
    Private Enum Counting
        Cells
        Rows
        Columns
    End Enum

    Private ReadOnly sheet As Worksheet
    Private ReadOnly nRows, nColumns As Integer
    Private ReadOnly counts As Counting

    Friend Sub New(ByVal aSheet As Worksheet, ByVal aRow As Integer, ByVal aColumn As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
        Me.New(aSheet, aRow, aColumn, rowCount, columnCount, Counting.Cells)
    End Sub

    Private Sub New(ByVal aSheet As Worksheet, ByVal aRow As Integer, ByVal aColumn As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer, ByVal countBy As Counting)
        sheet = aSheet
        Row = aRow
        Column = aColumn
        nRows = rowCount
        nColumns = columnCount
        counts = countBy
    End Sub

    ''' <summary>The first row and column (1-based).</summary>
    Public ReadOnly Property Row As Integer
    Public ReadOnly Property Column As Integer

    ''' <summary>The same cells, counted by row.</summary>
    Public ReadOnly Property Rows As Range
        Get
            Return New Range(sheet, Row, Column, nRows, nColumns, Counting.Rows)
        End Get
    End Property

    ''' <summary>The same cells, counted by column.</summary>
    Public ReadOnly Property Columns As Range
        Get
            Return New Range(sheet, Row, Column, nRows, nColumns, Counting.Columns)
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Select Case counts
                Case Counting.Rows : Return nRows
                Case Counting.Columns : Return nColumns
                Case Else : Return nRows * nColumns
            End Select
        End Get
    End Property

    ''' <summary>The cell at RowIndex, ColumnIndex counted from this range's first cell (1-based).</summary>
    Default Public ReadOnly Property Item(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Range
        Get
            Return New Range(sheet, Row + RowIndex - 1, Column + ColumnIndex - 1, 1, 1)
        End Get
    End Property

    ''' <summary>The value of the first cell.</summary>
    Public ReadOnly Property Value As Object
        Get
            Return sheet.Cell(Row, Column)
        End Get
    End Property
End Class
