''' <summary>
''' Lists readable picture names built from the Anames file names and, on Choose, stores the
''' selected file name in pictureString before closing. The constructor fills the list via loadIt in
''' Anames order, so a list index maps straight back to its file.
''' </summary>
Public Class ArenaPics
    Inherits System.Windows.Forms.Form

    Dim Anames() As String = {"Aairplane.gif", "Abike.gif", "Ablueball.gif", "Abluepage.gif", "Aboat.gif", _
    "Abox.gif", "Adiskette.gif", "Aenvelope.gif", "Afax.gif", "Agreenball.gif", "Agreenpage.gif", _
    "Aletter.gif", "Aman.gif", "Apackage.gif", "Aredball.gif", "Aredpage.gif", "Areport.gif", _
    "Atelephone.gif", "Atruck.gif", "Avan.gif", "Awidgets.gif", "Awoman.gif", "Ayellowball.gif", _
    "Ayellowpage.gif"}

    ''' <summary>
    ''' Drops the first character and the extension, then puts a space before ball or page:
    ''' Ablueball.gif gives blue ball, and Aman.gif gives man.
    ''' </summary>
    Shared Function nameArena(ByVal fileName As String) As String
        Dim N As Integer
        fileName = Mid(fileName, 2)
        N = InStr(fileName, ".")
        fileName = Microsoft.VisualBasic.Left(fileName, N - 1)
        N = InStr(fileName, "ball")
        If N > 0 Then
            fileName = Microsoft.VisualBasic.Left(fileName, N - 1) & " " & Mid(fileName, N)
        End If
        N = InStr(fileName, "page")
        If N > 0 Then
            fileName = Microsoft.VisualBasic.Left(fileName, N - 1) & " " & Mid(fileName, N)
        End If
        Return fileName
    End Function
    Sub New()
        MyBase.new()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        loadIt()
    End Sub
    Sub loadIt()
        ListBox1.Items.Clear()
        Dim i As Integer
        ' Only the first Npics entries of Anames are listed.
        For i = 0 To Npics - 1
            ListBox1.Items.Add(nameArena(Anames(i)))
        Next
    End Sub

    Private Sub Bcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bcancel.Click
        Close()
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
    End Sub

    Private Sub Bchoose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bchoose.Click
        Dim nPic As Integer
        Dim PicName As String
        nPic = ListBox1.SelectedIndex
        ' SelectedIndex is -1 when nothing is selected, so pictureString keeps its value; the form
        ' closes either way.
        If nPic >= 0 Then
            PicName = Anames(nPic)
            pictureString = PicName
        End If
        Close()
    End Sub

End Class
