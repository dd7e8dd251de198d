Public Class QdisciplForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be assigned before Apply is clicked, because Apply writes the discipline straight into
    ''' it.
    ''' </summary>
    Public D As DelayClass

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The list position is the qDiscipline value, so the rows follow qDiscText.
        ListBox1.Items.AddRange(DelayClass.qDiscText)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim i As Integer = ListBox1.SelectedIndex

        ' Disciplines from 2 upward order by an attribute; a system attribute is stored under its
        ' AllFunctions name, as the model reader does.
        If i >= DelayClass.qDiscipline.MinValFirst Then
            Dim isSys As Integer, sysAtt As Integer
            If isSysAttrib(Trim(txtAttribute.Text), isSys, sysAtt) Then
                D.QueueDiscipAttrib = AllFunctions(isSys, 2)
            Else
                Dim A As AttribClass = attribClassByName(txtAttribute.Text, False, True, varKinds.attribute)
                ' A rejected name has already been shown; the dialog stays open and D is unchanged.
                If A Is Nothing Then Return
                D.QueueDiscipAttrib = A.name
            End If
        End If
        D.QueueDiscipline = CType(i, DelayClass.qDiscipline)

        modelChanged = True

        Me.Close()
    End Sub

    ''' <summary>
    ''' Disciplines 0 and 1 take no attribute; from 2 upward the attribute name is shown.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        lblAttribute.Visible = ListBox1.SelectedIndex >= DelayClass.qDiscipline.MinValFirst
        txtAttribute.Visible = ListBox1.SelectedIndex >= DelayClass.qDiscipline.MinValFirst
    End Sub
End Class
