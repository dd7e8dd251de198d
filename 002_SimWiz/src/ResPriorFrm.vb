''' <summary>
''' Writes a priority from 1 to 3, read from each row's three radio buttons, onto the delay object
''' whose name matches that row's label text. Two fixed rows come first, then NcomptongD further
''' rows held in L and Rb, which must have at least that many entries before Button1 is clicked.
''' Button2 closes without changes.
''' </summary>
Public Class ResPriorFrm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Public NcomptongD As Integer
    Public L() As System.Windows.Forms.Label, G() As System.Windows.Forms.GroupBox, Rb(,) As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The first checked button wins, and 3 is returned whenever rb1 and rb2 are both unchecked, so
    ''' rb3 is never read.
    ''' </summary>
    Public Function Hi2Lo2Number(ByVal rb1 As RadioButton, ByVal rb2 As RadioButton, ByVal rb3 As RadioButton) As Integer
        If rb1.Checked Then Return 1
        If rb2.Checked Then Return 2
        Return 3
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim delay As DelayClass = find.delayClassByName(Lab1.Text, False, "")
        ' An unknown name stops here: earlier priorities stay set, the form stays open and
        ' modelChanged is not set.
        If delay Is Nothing Then Return
        delay.Priority = Hi2Lo2Number(RB11, RB12, RB13)

        delay = find.delayClassByName(Lab2.Text, False, "")
        If delay Is Nothing Then Return
        delay.Priority = Hi2Lo2Number(RB21, RB22, RB23)

        Dim I As Integer
        For I = 0 To NcomptongD - 1
            delay = find.delayClassByName(L(I).Text, False, "")
            If delay Is Nothing Then Return
            delay.Priority = Hi2Lo2Number(Rb(I, 0), Rb(I, 1), Rb(I, 2))
        Next

        ' This is reached only when every row's name was found.
        modelChanged = True
        Close()
    End Sub
End Class
