''' <summary>
''' Opens the dialogs for resizing, aligning and same-sizing delay boxes. Each routine discards any
''' dialog of that kind already held in Globals and builds a fresh one whose list holds the names of
''' Globals.Delays(0) through Globals.Delays(Ndelays - 1). Every dialog is placed with
''' Utility.location4corner for the NE corner, and the stepping stage is switched to DelayChart
''' before Show is called. setUpAlign and setUpSameSize build the same BoxAlignFrm and differ only
''' in the text column, GroupBox1 visibility and IsAlign.
''' </summary>
Module BoxBeautifying
    ''' <summary> Code executed when the user want to resize boxes </summary>
    ''' <remarks> Sets up and shows the ResizeBoxesFrm form with the (filled in) list of delay boxes. </remarks>
    Public Sub setUpResize()
        ' Closing and clearing the old form first means the new dialog replaces an earlier one.
        ' When there is no earlier dialog, nothing is closed.
        If Globals.ResizeBoxesFrm1 IsNot Nothing Then Globals.ResizeBoxesFrm1.Close() : Globals.ResizeBoxesFrm1 = Nothing

        Globals.ResizeBoxesFrm1 = New ResizeBoxesFrm()
        For I As Integer = 0 To Globals.Ndelays - 1
            Globals.ResizeBoxesFrm1.ListBox1.Items.Add(Globals.Delays(I).getName())
        Next

        Globals.ResizeBoxesFrm1.Location = Utility.location4corner(Globals.ResizeBoxesFrm1.Size, Utility.FourCorners.NE)
        ' The stage change is made before Show, so the dialog appears with the delay chart stage
        ' already selected.
        GlobalStepping.goToStageNo(GlobalStepping.StepKind.DelayChart)
        Globals.ResizeBoxesFrm1.Show()
    End Sub
    ''' <summary>
    ''' Align and same-size share BoxAlignFrm. textColumn selects the text column in
    ''' Texts.BoxAlignFrmTxt, and IsAlign and GroupBox1 visibility tell the two uses apart.
    ''' </summary>
    Public Sub setUpAlign()

        Dim textColumn As Integer
        If Globals.BoxAlignFrm1 IsNot Nothing Then Globals.BoxAlignFrm1.Close() : Globals.BoxAlignFrm1 = Nothing
        Globals.BoxAlignFrm1 = New BoxAlignFrm()

        For I As Integer = 0 To Globals.Ndelays - 1
            Globals.BoxAlignFrm1.lstAllDelays.Items.Add(Globals.Delays(I).getName())
        Next


        Globals.BoxAlignFrm1.Location = Utility.location4corner(Globals.BoxAlignFrm1.Size, Utility.FourCorners.NE)
        GlobalStepping.goToStageNo(GlobalStepping.StepKind.DelayChart)
        ' Column 0 goes with IsAlign = True. Rows 0 to 3 give the caption and the texts of
        ' lblAlign, Label2 and btnResize.
        textColumn = 0
        Globals.BoxAlignFrm1.Text = Texts.BoxAlignFrmTxt(0, textColumn)
        Globals.BoxAlignFrm1.lblAlign.Text = Texts.BoxAlignFrmTxt(1, textColumn)
        Globals.BoxAlignFrm1.Label2.Text = Texts.BoxAlignFrmTxt(2, textColumn)
        Globals.BoxAlignFrm1.btnResize.Text = Texts.BoxAlignFrmTxt(3, textColumn)
        Globals.BoxAlignFrm1.GroupBox1.Visible = True

        Globals.BoxAlignFrm1.IsAlign = True
        Globals.BoxAlignFrm1.Show()
    End Sub

    Public Sub setUpSameSize()
        Dim textColumn As Integer
        If Globals.BoxAlignFrm1 IsNot Nothing Then Globals.BoxAlignFrm1.Close() : Globals.BoxAlignFrm1 = Nothing
        Globals.BoxAlignFrm1 = New BoxAlignFrm()

        For I As Integer = 0 To Globals.Ndelays - 1
            Globals.BoxAlignFrm1.lstAllDelays.Items.Add(Globals.Delays(I).getName())
        Next


        Globals.BoxAlignFrm1.Location = Utility.location4corner(Globals.BoxAlignFrm1.Size, Utility.FourCorners.NE)
        GlobalStepping.goToStageNo(GlobalStepping.StepKind.DelayChart)
        textColumn = 1
        Globals.BoxAlignFrm1.Text = Texts.BoxAlignFrmTxt(0, textColumn)
        Globals.BoxAlignFrm1.lblAlign.Text = Texts.BoxAlignFrmTxt(1, textColumn)
        Globals.BoxAlignFrm1.Label2.Text = Texts.BoxAlignFrmTxt(2, textColumn)
        Globals.BoxAlignFrm1.btnResize.Text = Texts.BoxAlignFrmTxt(3, textColumn)

        ' Hiding GroupBox1 and clearing IsAlign are what mark this instance as the same-size use
        ' of the shared form.
        Globals.BoxAlignFrm1.GroupBox1.Visible = False

        Globals.BoxAlignFrm1.IsAlign = False
        Globals.BoxAlignFrm1.Show()
    End Sub
End Module
