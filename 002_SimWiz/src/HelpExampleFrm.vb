''' <summary>
''' Help window listing example models: on load it fills each label pair from the matching
''' ExampleHelpMsg row, and clicking a row's first label opens that example. Seven rows pass a model
''' file from the Examples folder under DirectoryOfExe to GlobalStepping.LoadModel. The S row opens
''' a separate help form instead. Label rows, message rows and click handlers must stay in the same
''' order.
''' </summary>
Public Class HelpExampleFrm

    ''' <summary>
    ''' Rows 0 to 7 follow the label letters C, H, I, J, R, S, To and Tr. Column 0 feeds the
    ''' clickable label and column 1 its companion label, so adding an example means a new message
    ''' row, a label pair and a click handler.
    ''' </summary>
    Private Sub HelpExampleFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'initialize labels of Help buttons

        Me.lblC0.Text = ExampleHelpMsg(0, 0)
        Me.lblC1.Text = ExampleHelpMsg(0, 1)

        Me.lblH0.Text = ExampleHelpMsg(1, 0)
        Me.lblH1.Text = ExampleHelpMsg(1, 1)

        Me.lblI0.Text = ExampleHelpMsg(2, 0)
        Me.lblI1.Text = ExampleHelpMsg(2, 1)

        Me.lblJ0.Text = ExampleHelpMsg(3, 0)
        Me.lblJ1.Text = ExampleHelpMsg(3, 1)

        Me.lblR0.Text = ExampleHelpMsg(4, 0)
        Me.lblR1.Text = ExampleHelpMsg(4, 1)

        Me.lblS0.Text = ExampleHelpMsg(5, 0)
        Me.lblS1.Text = ExampleHelpMsg(5, 1)

        Me.lblTo0.Text = ExampleHelpMsg(6, 0)
        Me.lblTo1.Text = ExampleHelpMsg(6, 1)

        Me.lblTr0.Text = ExampleHelpMsg(7, 0)
        Me.lblTr1.Text = ExampleHelpMsg(7, 1)

    End Sub

    ''' <summary>
    ''' The path is DirectoryOfExe concatenated with a literal "\Examples\..." suffix, so the file
    ''' name here must match the file shipped in that folder.
    ''' </summary>
    Private Sub lblC0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblC0.Click
        'get example with name in label
        GlobalStepping.LoadModel(DirectoryOfExe & "\Examples\CallCenter.swm", True)

    End Sub
    Private Sub lblH0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblH0.Click
        'get example with name in label
        GlobalStepping.LoadModel(DirectoryOfExe & "\Examples\Hospital.swm", True)

    End Sub

    Private Sub lblI0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblI0.Click
        'get example with name in label
        GlobalStepping.LoadModel(DirectoryOfExe & "\Examples\Inventory.swm", True)

    End Sub

    Private Sub lblJ0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblJ0.Click
        'get example with name in label
        GlobalStepping.LoadModel(DirectoryOfExe & "\Examples\JobShop.swm", True)

    End Sub

    Private Sub lblR0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblR0.Click
        'get example with name in label
        GlobalStepping.LoadModel(DirectoryOfExe & "\Examples\Repairman.swm", True)

    End Sub

    ''' <summary>
    ''' Unlike the other rows, this one loads no model. Each click creates and shows a new modeless
    ''' instance, so repeated clicks open several windows.
    ''' </summary>
    Private Sub lblS0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblS0.Click
        'show help window of the Super0x model
        Dim S0HelpFrm As New Super0xModelHelpFrm
        S0HelpFrm.Show()

    End Sub

    Private Sub lblTo0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTo0.Click
        'get example with name in label
        GlobalStepping.LoadModel(DirectoryOfExe & "\Examples\Toll.swm", True)

    End Sub

    Private Sub lblTr0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTr0.Click
        'get example with name in label
        GlobalStepping.LoadModel(DirectoryOfExe & "\Examples\Traffic.swm", True)

    End Sub

    ''' <summary>
    ''' Only this window is closed; forms opened with Show from lblS0 are separate instances.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub

    Private Sub lblH1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblH1.Click

    End Sub

    Private Sub lblR1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblR1.Click

    End Sub
End Class
