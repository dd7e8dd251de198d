''' <summary>
''' Acts as a help window for the Super0x example models: when loaded it fills seven labels with
''' help texts, and seven other clickable labels each pass a fixed example file under the
''' executable's Examples folder to LoadModel with True. btnClose just closes the window, and no
''' state is kept between handlers.
''' </summary>
Public Class Super0xModelHelpFrm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region


    ''' <summary>
    ''' Indexes 0 to 6 of MsgBoxTexts.Super0HelpMsg go to lbl00 through lbl06 in order, so that
    ''' collection needs at least seven entries or loading the form throws.
    ''' </summary>
    Private Sub Super0xModelHelpFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lbl00.Text = MsgBoxTexts.Super0HelpMsg(0)
        lbl01.Text = MsgBoxTexts.Super0HelpMsg(1)
        lbl02.Text = MsgBoxTexts.Super0HelpMsg(2)
        lbl03.Text = MsgBoxTexts.Super0HelpMsg(3)
        lbl04.Text = MsgBoxTexts.Super0HelpMsg(4)
        lbl05.Text = MsgBoxTexts.Super0HelpMsg(5)
        lbl06.Text = MsgBoxTexts.Super0HelpMsg(6)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Label names do not follow file numbers: lbl0 opens Super00, Label5 Super01, Label7 Super02
    ''' and Label13 Super03, so check each path when renaming or reordering labels.
    ''' </summary>
    Private Sub lbl0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl0.Click
        LoadModel(DirectoryOfExe & "\Examples\Super00.swm", True)
    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click
        LoadModel(DirectoryOfExe & "\Examples\Super01.swm", True)
    End Sub

    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.Click
        LoadModel(DirectoryOfExe & "\Examples\Super02.swm", True)
    End Sub

    Private Sub Label13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label13.Click
        LoadModel(DirectoryOfExe & "\Examples\Super03.swm", True)
    End Sub

    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.Click
        LoadModel(DirectoryOfExe & "\Examples\Super04.swm", True)
    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click
        LoadModel(DirectoryOfExe & "\Examples\Super05.swm", True)
    End Sub

    Private Sub Label15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label15.Click
        LoadModel(DirectoryOfExe & "\Examples\Super06.swm", True)
    End Sub
End Class
