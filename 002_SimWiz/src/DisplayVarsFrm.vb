''' <summary>
''' Lets the user choose names from ListBox1. Button1 stores each selected item in the shared
''' displVars array, or sets it to Nothing when nothing is selected, and closes. Button2 closes
''' without touching displVars, which DrawOutlay reads to show values.
''' </summary>
Public Class DisplayVarsFrm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Me.Close()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        displVars = Nothing

        If ListBox1.SelectedIndices.Count = 0 Then
            Me.Close()
            Exit Sub
        End If

        ReDim displVars(ListBox1.SelectedIndices.Count - 1)

        For indexSelected As Integer = 0 To ListBox1.SelectedIndices.Count - 1
            displVars(indexSelected) = ListBox1.Items.Item(ListBox1.SelectedIndices.Item(indexSelected))
        Next


        Me.Close()
    End Sub

End Class
