' Dialog that edits one expression per cell of an nRows by nCols variable, with each cell listed
' in ListBox1 as text followed by "= " and the expression. The caller fills the input fields and
' the list before showing it. Build opens ExpressionBuilder on the selected entry and writes the
' result back. Apply copies every entry into the named attribute's Ex grid, marks it as a
' variable, closes both forms and flags the model as changed.
Option Strict On
Public Class ExpressionValsFrm

    ' inputs
    Public expresnName As String
    Public nRows As Integer
    Public nCols As Integer
    Public rowIndexKind As AttribClass.indexKind
    Public colIndexKind As AttribClass.indexKind
    ''' <summary>
    ''' Closed by Apply together with this form.
    ''' </summary>
    Public calledFrom As Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Close()
    End Sub

    Private Sub BtnBuild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuild.Click
        Dim b As ExpressionBuilder
        Dim i As Integer
        Dim expresn As String
        Dim position As Integer

        i = ListBox1.SelectedIndex
        If i < 0 Then
            ' With nothing selected, the dialog reports it and leaves the list unchanged.
            CannotProcessMsg(cannitReqs.row)
            Exit Sub
        End If

        expresn = CType(ListBox1.Items.Item(i), String)
        ' Skips the '=' and the character after it; with no '=', InStr gives 0, so the text is
        ' taken from the second character on.
        position = InStr(expresn, "=") + 2

        b = New ExpressionBuilder
        AllVars(False)
        b.Location = location4corner(b.Size, FourCorners.NE)

        b.TextBox1.Text = Mid(expresn, position)
        b.ShowDialog()
        b.Dispose()

        ' replaceExpression and expressionString are shared values read after the builder closes;
        ' when the flag is set, only the text after the prefix is replaced.
        If replaceExpression Then
            'update the expression in the listbox
            expresn = Mid(expresn, 1, position - 1) + expressionString
            ListBox1.Items.Item(i) = expresn
        End If

    End Sub


    Private Sub BtnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnApply.Click
        Dim i As Integer
        Dim j As Integer
        Dim position As Integer
        Dim index As Integer
        Dim a As AttribClass

        a = attribClassByName(expresnName, True, True, NameInventory.varKinds.variable)
        a.VarNotAttrib = True
        ' Any earlier Ex grid is discarded; for example, nRows 2 and nCols 3 give Ex(1, 2), which
        ' has six cells.
        ReDim a.Ex(nRows - 1, nCols - 1)

        a.rowIndexKind = rowIndexKind
        a.colIndexKind = colIndexKind

        'change the "kind" list to make it a variable, since variables are saved as expression
        index = nameIndexByName(expresnName, False)
        ' A name that is not found (negative index) leaves the kind list unchanged.
        If index >= 0 Then AllNames(0, index) = "variable"

        index = 0

        For i = 0 To nRows - 1
            For j = 0 To nCols - 1
                position = InStr(CType(ListBox1.Items.Item(index), String), "=") + 2
                ' Items are read in row-major order, so cell (i, j) takes item i * nCols + j; with
                ' nCols 3, cell (1, 2) takes item 5, and the list must hold at least nRows * nCols
                ' items.
                a.Ex(i, j) = New ExpressionClass(Mid(CType(ListBox1.Items.Item(index), String), position))
                index = index + 1
            Next
        Next

        ' properties that determine what should be shown in tables
        a.maxColN = nCols - 1
        a.maxRowN = nRows - 1

        ' The calling form is closed before this dialog.
        calledFrom.Close()
        modelChanged = True
        Close()

    End Sub

End Class
