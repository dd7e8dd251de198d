' Lets the user pick the index kind for the rows and, when the column list is shown, the columns
' of a named expression array, then opens a dialog listing one entry per element. Picking a list
' item fills the matching size textbox from the global counts, and it also sets whether the box
' can be edited. The select button checks the picks, and theSizeOf works out each dimension's
' size. fillTexts then builds the left-hand text for each element, adding any existing expression
' from ownerA, and the results go to ExpressionValsFrm, which is shown modally and then disposed.
' expresnName, and ownerA if present, must be set before the select button is used.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop

Public Class ExpressnBoundsFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Name shown in the dialog title and passed to arrayLHSStr for every element's left-hand text.
    ''' </summary>
    Public expresnName As String
    ''' <summary>
    ''' May be Nothing, or may have no Ex matrix; either case makes every element read "0".
    ''' </summary>
    Public ownerA As AttribClass
    ''' <summary>
    ''' Outcome of theSizeOf: the size is usable, the text was not numeric, or the size was below 2.
    ''' </summary>
    Private Enum textErrType
        noError = 0
        notNumber
        lessThan2
    End Enum

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Builds the Nrows*Ncols element strings in row-major order; for example, Nrows=2 and Ncols=3
    ''' give 6 entries, and row 2, column 1 goes to index 3 with ownerA.Ex(1,0).
    ''' </summary>
    Private Function fillTexts(ByVal I As AttribClass.indexKind, ByVal Nrows As Integer, _
                    ByVal J As AttribClass.indexKind, ByVal Ncols As Integer) As String()
        Dim emptyExpression As Boolean = False
        If ownerA Is Nothing Then
            emptyExpression = True
        ElseIf ownerA.Ex Is Nothing Then
            emptyExpression = True
        End If

        Dim arrayRefsLHS(Nrows * Ncols - 1) As String
        Dim ir, ico, Num As Integer
        Num = 0
        For ir = 1 To Nrows
            For ico = 1 To Ncols
                arrayRefsLHS(Num) = arrayLHSStr(expresnName, I, J, Ncols, ir, ico)
                If Not emptyExpression Then
                    ' The stored Ex may be smaller than the requested size, so elements past its
                    ' bounds get "0" instead of raising an index error.
                    If UBound(ownerA.Ex, 1) >= ir - 1 And UBound(ownerA.Ex, 2) >= ico - 1 Then
                        arrayRefsLHS(Num) = arrayRefsLHS(Num) & ownerA.Ex(ir - 1, ico - 1).Expression
                    Else
                        arrayRefsLHS(Num) = arrayRefsLHS(Num) & "0"
                    End If
                Else : arrayRefsLHS(Num) = arrayRefsLHS(Num) & "0"
                End If
                Num = Num + 1
            Next
        Next
        fillTexts = arrayRefsLHS
    End Function

    ''' <summary>
    ''' Index kinds with no Case here, such as numeric, leave whatever text the user typed in T.
    ''' </summary>
    Private Sub fillNumbers(ByVal L As ListBox, ByVal S As String, ByVal T As TextBox)
        Select Case S
            Case AttribClass.indexName(AttribClass.indexKind.delay)
                T.Text = CStr(Ndelays)
            Case AttribClass.indexName(AttribClass.indexKind.entity)
                T.Text = CStr(Nentities)
            Case AttribClass.indexName(AttribClass.indexKind.jobstep)
                T.Text = CStr(maxJobSteps)
            Case AttribClass.indexName(AttribClass.indexKind.resource)
                T.Text = CStr(Nresources - 1)  'First element is always the clock.
        End Select
    End Sub

    Private Function theSizeOf(ByVal I As AttribClass.indexKind, ByVal T As TextBox, ByRef errIndex As textErrType) As Integer
        'Return the integer amount corresponding to the integer type to be used as an index in this expression.
        'For safety the textbox is first set to read only.  Only numerical indicies must get settings from the textbox.

        T.ReadOnly = True  'Default.
        errIndex = textErrType.noError  'Assume no error.
        Dim theSize As Integer
        Select Case I
            Case AttribClass.indexKind.delay
                theSize = Ndelays
            Case AttribClass.indexKind.entity
                theSize = Nentities
            Case AttribClass.indexKind.jobstep
                theSize = maxJobSteps()
            Case AttribClass.indexKind.numeric
                T.ReadOnly = False  'Must be able to set this textbox.
                If IsNumeric(T.Text) = True Then
                    theSize = CInt(T.Text)
                Else
                    errIndex = textErrType.notNumber
                    theSize = 0
                End If
            Case AttribClass.indexKind.resource
                theSize = Nresources - 1
        End Select
        ' A non-numeric entry keeps notNumber rather than lessThan2, and the 0 written back
        ' replaces the typed text; a numeric entry of "1" gives lessThan2.
        If theSize < 2 And errIndex = textErrType.noError Then errIndex = textErrType.lessThan2
        T.Text = CStr(theSize)  'Fill textbox with theSize. 
        theSizeOf = theSize
    End Function
    Private Sub BtnSelect_Click(ByVal sender As System.Object, ByVal e As _
                                System.EventArgs) Handles BtnSelect.Click
        Dim errKind As textErrType  'Scratch.
        Dim frmQuestion As ExpressionValsFrm
        Dim selectR As Integer = ListRow.SelectedIndex
        Dim selectC As Integer = ListCol.SelectedIndex
        ' With the column list visible, both lists need a selection; otherwise only the row list
        ' does.
        If ListCol.Visible = True And (selectR < 0 Or selectC < 0) Then
            CannotProcessMsg(cannitReqs.both)
            Exit Sub
        End If
        If ListCol.Visible = False And selectR < 0 Then
            CannotProcessMsg(cannitReqs.item)
            Exit Sub
        End If
        ' The list position itself is cast to indexKind for sizing, so this relies on the list
        ' items being in the enum's order.
        Dim rows As Integer = theSizeOf(CType(selectR, AttribClass.indexKind), TxtNumRows, errKind) 'Number of rows gotten here.
        Select Case errKind
            Case textErrType.lessThan2
                OnePartMsg(OnePartTypes.ierrNoRow2)
                Exit Sub
            Case textErrType.notNumber
                CannotProcessMsg(cannitReqs.WrMaxRows)
                Exit Sub
        End Select
        Dim cols As Integer
        ' When the column list is hidden, the array becomes Nrows by 1, with column item 0
        ' supplying the column kind.
        If ListCol.Visible = True Then
            cols = theSizeOf(CType(selectC, AttribClass.indexKind), TxtNumCols, errKind) 'Number of cols gotten here.
            Select Case errKind
                Case textErrType.lessThan2
                    OnePartMsg(OnePartTypes.ierrNoCol2)
                    Exit Sub
                Case textErrType.notNumber
                    CannotProcessMsg(cannitReqs.WrMaxCols)
                    Exit Sub
            End Select
        Else : selectC = 0 : cols = 1
        End If
        Dim Irow As AttribClass.indexKind = AttribClass.indexKindFromName(CType(ListRow.Items(selectR), String))
        ' Even when hidden, ListCol must hold at least one item, because item selectC (0) is read
        ' here.
        Dim Icol As AttribClass.indexKind = AttribClass.indexKindFromName(CType(ListCol.Items(selectC), String))
        ' Each returned string becomes one dialog list entry, in the same row-major order.
        Dim arrayRefsLHS() As String = fillTexts(Irow, rows, Icol, cols)
        frmQuestion = New ExpressionValsFrm
        frmQuestion.Text = "Expressions for " & Me.expresnName
        frmQuestion.nCols = cols
        frmQuestion.nRows = rows
        frmQuestion.Location = Utility.location4corner(frmQuestion.Size, Utility.FourCorners.SE)
        frmQuestion.expresnName = Me.expresnName
        frmQuestion.rowIndexKind = Irow
        frmQuestion.colIndexKind = Icol
        ' Gives the dialog a reference back to this form.
        frmQuestion.calledFrom = Me
        Dim kk As Integer
        For kk = 0 To UBound(arrayRefsLHS)
            frmQuestion.ListBox1.Items.Add(arrayRefsLHS(kk))
        Next
        ' Blocks until the dialog closes; it is then disposed because ShowDialog does not dispose
        ' it.
        frmQuestion.ShowDialog()
        frmQuestion.Dispose()
    End Sub

    Private Sub ListRow_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListRow.SelectedIndexChanged
        Dim i As Integer = ListRow.SelectedIndex
        Dim s As String
        If i >= 0 Then
            s = CStr(ListRow.Items.Item(i))
            fillNumbers(ListRow, s, TxtNumRows)
        End If
        ' Only the first item, or no selection, leaves the row count editable.
        If i > 0 Then
            TxtNumRows.ReadOnly = True   'Cannot set.
        Else
            TxtNumRows.ReadOnly = False  'User must enter number of rows here.
        End If
    End Sub

    Private Sub ListCol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListCol.SelectedIndexChanged
        Dim i As Integer = ListCol.SelectedIndex
        Dim s As String
        If i >= 0 Then
            s = CStr(ListCol.Items.Item(i))
            fillNumbers(ListCol, s, TxtNumCols)
        End If
        ' Same rule as the row list: only the first column item, or no selection, allows typing a
        ' column count.
        If i > 0 Then
            TxtNumCols.ReadOnly = True   'Cannot set.
        Else
            TxtNumCols.ReadOnly = False  'User must enter number of columns here.
        End If
    End Sub
End Class
