' Lets the user pick up to six list entries as control parameters and rebuilds the shared controlV
' array from them. Each entry must match exactly one variable or one resource by name. Before the
' rebuild, the current name and range settings are copied aside so that setHiLo can give a
' re-selected control its earlier Lo, Hi and isDiscrete values. When every entry resolves and
' isControlVfull accepts the result, the control levels are shown and the form closes.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports system.Windows.Forms
Imports system.io
Public Class ControlsFrm
    ''' <summary>
    ''' Holds one control's earlier settings, keyed by name, so they survive controlV being rebuilt.
    ''' </summary>
    Structure oldControl
        Dim name As String
        Dim Hi, Lo As Double
        Dim isDiscrete As Boolean
    End Structure

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Copies Lo, Hi and isDiscrete from the first entry of C whose name matches
    ''' controlV(index).name. If no entry matches, or C is Nothing, the range collapses to origVal
    ''' and the control is continuous. Example: if C holds "X" with Lo 1 and Hi 5, a new "X" gets
    ''' 1..5, while a new "Y" with origVal 3 gets 3..3.
    ''' </summary>
    Private Sub setHiLo(ByVal C() As oldControl, ByVal index As Integer)
        'find the hi and lo and isdiscrete values in the oldControl array
        Dim I As Integer
        If C IsNot Nothing Then
            For I = 0 To UBound(C)
                If C(I).name = controlV(index).name Then
                    controlV(index).Lo = C(I).Lo
                    controlV(index).Hi = C(I).Hi
                    controlV(index).isDiscrete = C(I).isDiscrete
                    Exit Sub
                End If
            Next
        End If
        controlV(index).Lo = controlV(index).origVal
        controlV(index).Hi = controlV(index).origVal
        controlV(index).isDiscrete = False
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        If Me.ListBox1.SelectedIndices.Count = 0 Then Exit Sub
        If Me.ListBox1.SelectedIndices.Count > 6 Then
            MsgBox(edErrMasg(5), MsgBoxStyle.Exclamation, edErrMasg(0))
            Exit Sub
        End If
        Dim C() As ControlsFrm.oldControl
        'load the old control values in array C
        If controlV IsNot Nothing Then
            ' The snapshot has to be taken here because controlV is redimensioned below without
            ' Preserve, which discards its old contents.
            ReDim C(UBound(controlV))
            Dim I As Integer
            For I = 0 To UBound(controlV)
                C(I).name = controlV(I).name
                C(I).Hi = controlV(I).Hi
                C(I).Lo = controlV(I).Lo
                C(I).isDiscrete = controlV(I).isDiscrete
            Next
        End If
        'set control parameters based on the selected listbox items.
        ReDim controlV(Me.ListBox1.SelectedIndices.Count - 1)
        Dim selectedNo, N As Integer
        Dim A As AttribClass
        Dim R As ResourceClass
        ' Starting at -1 lets the first accepted entry land at index 0.
        N = -1
        For Each selectedNo In Me.ListBox1.SelectedIndices
            A = Find.attribClassByName(CStr(Me.ListBox1.Items.Item(selectedNo)), True, False, NameInventory.varKinds.variable)
            R = Find.resourceClassByName(CStr(Me.ListBox1.Items.Item(selectedNo)), False, "")
            ' The entry must resolve to exactly one kind. A name found as both a variable and a
            ' resource, or as neither, takes the error branch.
            If Not (A Is Nothing) And R Is Nothing Then
                N = N + 1
                controlV(N).Attr = A
                controlV(N).name = A.name
                ' The original value comes from the attribute's first expression, so CDbl needs
                ' that text to be numeric.
                controlV(N).origVal = CDbl(A.Ex(0, 0).Expression)
                setHiLo(C, N)
            ElseIf Not (R Is Nothing) And A Is Nothing Then
                N = N + 1
                controlV(N).Res = R
                controlV(N).name = R.Name
                ' A resource's starting value is its fixed capacity.
                controlV(N).origVal = R.fixedCapacity
                setHiLo(C, N)
            Else
                MsgBox(edErrMasg(2), MsgBoxStyle.Exclamation, edErrMasg(0))
                Close()
                Exit Sub
            End If
        Next selectedNo
        'validate the control values
        If Not isControlVfull() Then
            MsgBox(edErrMasg(2), MsgBoxStyle.Exclamation, edErrMasg(0))
            Close()
            Exit Sub
        Else
            populateControlLevelsAndShow()
        End If
        Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Dim helpFile As String = _
        DirectoryOfExe + "\SimWizHelp.chm"
        ' Opens the help file beside the executable at the "Parameters" keyword entry.
        Help.ShowHelp(Me.btnHelp, helpFile, HelpNavigator.KeywordIndex, "Parameters")
    End Sub
End Class
