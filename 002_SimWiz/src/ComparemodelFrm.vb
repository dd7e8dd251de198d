''' <summary>
''' Collects the models to be compared and runs the comparison on them. The shared modelnames array
''' is kept parallel to ListBox1. When a model is added, it is loaded with LoadModel, its
''' replication count, file path and title are stored, and a response function is chosen for it or
''' copied from the previous model. Delete and Clear remove entries from both the list and the array
''' together. Compare needs at least two models; it runs a two-way ANOVA, prints the result and
''' closes the form.
''' </summary>
Public Class CompareModelFrm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnCompare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompare.Click
        ' A comparison needs at least two models.
        If ListBox1.Items.Count < 2 Then
            MsgBox(ExperimentDesign.edErrMasg(6), MsgBoxStyle.Exclamation, ExperimentDesign.edErrMasg(0))
            Return
        End If
        makeANOVA2way()
        printOutAnova()
        Me.Close()
    End Sub

    Private Sub deleteItem(ByVal I As Integer)
        ListBox1.Items.RemoveAt(I)
        If ListBox1.Items.Count = 0 Then
            modelnames = Nothing
            Return
        End If
        For J As Integer = I To UBound(modelnames) - 1
            modelnames(J) = modelnames(J + 1)
        Next
        I = UBound(modelnames) - 1
        ReDim Preserve modelnames(I)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim isel As Integer
        isel = Me.ListBox1.SelectedIndex
        If isel < 0 Then
            MsgBox(ExperimentDesign.edErrMasg(7), MsgBoxStyle.Information)
            Return
        End If
        deleteItem(isel)
    End Sub

    Private Sub redefResponse(ByVal I As Integer)
        selectAresponse(True)
        modelnames(I).respFunc = ResponseFuncT
        modelnames(I).respRoot = ResponseRootT
        modelnames(I).is4min = Not isResponse2MaxT
        ResponseFunc = ResponseFuncT
        ResponseRoot = ResponseRootT
        lblResponse.Text = Resonse4user()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim mdlFname As String
        Dim N As Integer
        Dim I As Integer
        Dim dlgOpen As New OpenFileDialog
        dlgOpen.Filter = "Model files (*.swm)|*.swm|Text files (*.txt)|*.txt|All files (*.*)|*.*"
        If dlgOpen.ShowDialog <> DialogResult.OK Then Return ' cancel pressed
        mdlFname = dlgOpen.FileName
        ' Reserve slot N for the new model before it is loaded.
        If modelnames Is Nothing Then
            N = 0
            ReDim modelnames(N)
        Else
            N = UBound(modelnames) + 1
            ReDim Preserve modelnames(N)
        End If
        LoadModel(mdlFname, False)
        modelnames(N).repls = Nreplications
        modelnames(N).fname = mdlFname
        mdlFname = ExtractFileTitle(mdlFname)
        mdlFname = DropExtension(mdlFname)
        modelnames(N).modelName = mdlFname
        ' A duplicate title removes the new slot again. The item has not been added to the list
        ' yet, so the list and the array stay aligned. Example: adding a second file also titled
        ' "shop" gives N = 1, and the array shrinks back to one entry.
        If N > 0 Then
            For I = 0 To N - 1
                If mdlFname = modelnames(I).modelName Then
                    MsgBox(ExperimentDesign.edErrMasg(10), MsgBoxStyle.Critical)
                    ReDim Preserve modelnames(N - 1)
                    Return
                End If
            Next
        End If
        ListBox1.Items.Add(mdlFname)
        ' If the response is the same as before, the user can either copy the previous model's
        ' response or define a new one.
        If isSameResponseAsBefore() Then
            If MsgBox(ExperimentDesign.edErrMasg(8), MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                modelnames(N).respFunc = modelnames(N - 1).respFunc
                modelnames(N).respRoot = modelnames(N - 1).respRoot
                modelnames(N).is4min = modelnames(N - 1).is4min
            Else
                redefResponse(N)
            End If
            Return
        End If
        If N = 0 Then ' first model code is redefining the response
            redefResponse(N)
            Return
        End If
        ' If the user declines to define a response for this model, the model is removed again.
        If MsgBox(ExperimentDesign.edErrMasg(9), MsgBoxStyle.OkCancel + MsgBoxStyle.Information) = MsgBoxResult.Ok Then
            redefResponse(N)
        Else
            deleteItem(N)
        End If

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ListBox1.Items.Clear()
        modelnames = Nothing
    End Sub

End Class
