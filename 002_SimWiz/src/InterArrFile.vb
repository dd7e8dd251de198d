Partial Public Class InterArrFile

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Colour painted in the swatch and copied to the entity's entityColor on Apply; it changes
    ''' only when the colour dialog returns OK.
    ''' </summary>
    Public theColor As Color
    ''' <summary>
    ''' Picture file name that is sent to the picture dialog through pictureString, shown in
    ''' lblArenaName via ArenaPics.nameArena, and saved as picName on Apply.
    ''' </summary>
    Public thePic As String

    Private Sub Bcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bcancel.Click
        Me.Close()
    End Sub 'Bcancel_Click

    Private Sub Bapply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bapply.Click
        Dim tmpFileNameString As String = Tattrval.Text
        Dim fileKind As varKinds = varKinds.inFile
        Dim tmpLongName As String = ""
        ' Apply is rejected only when isNewNameOK returns False and also fills tmpLongName; a
        ' False result with an empty long name still goes on to save.
        If isNewNameOK(tmpFileNameString, fileKind, tmpLongName, False, False) = False And tmpLongName <> "" Then
            MsgBox(shortMsg(17), MsgBoxStyle.Exclamation, MsgBoxHeads(MsgBoxHeadTypes.inputErr))
            Exit Sub
        End If
        ' Every write below goes to Entities(iEntity), so iEntity must already index the entity
        ' this form edits.
        Entities(iEntity).rewind = rbtnRewind.Checked
        Entities(iEntity).ExInterArrival.Expression = Tattrval.Text
        ' Nothing NofOKvars does here stops the save; the text is stored on the next line either
        ' way.
        NofOKvars(Tperarr.Text, True, False)
        Entities(iEntity).ExEntPerArr.Expression = Tperarr.Text
        NofOKvars(Tmaxarr.Text, True, False)
        ' ExMaxArr is replaced by a new ExpressionClass, whereas the other expressions have their
        ' Expression text set in place.
        Entities(iEntity).ExMaxArr = New ExpressionClass(Tmaxarr.Text)
        ' The holding cost must be numeric: "2.5" stores 2.5, while "abc" shows the cost error,
        ' keeps the old holdCost, and Apply still finishes.
        If IsNumeric(Tholding.Text) Then
            Entities(iEntity).holdCost = CSng(Tholding.Text)
        Else
            OnePartMsg(MsgBoxTexts.OnePartTypes.ierrCost)
        End If
        NofOKvars(T1stcreat.Text, True, False)
        Entities(iEntity).ExFirstArr.Expression = T1stcreat.Text
        'assume this is the only inter-arrival file entity
        Entities(iEntity).innerGener = False
        'color
        Entities(iEntity).entityColor = theColor
        Entities(iEntity).picName = thePic
        ' Flags the model as edited after all entity fields are written.
        modelChanged = True
        Me.Close()
    End Sub 'Bapply_Click

    Private Sub Bperarr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bperarr.Click
        'Entity per arrival-- as assignment
        Dim Box As New ExpressionBuilder

        FindCheck.AllVars(False)
        ' The builder opens against the NE corner, and its text box starts with the current field
        ' text.
        Box.Location = location4corner(Box.Size, FourCorners.NE)
        Box.TextBox1.Text = Tperarr.Text
        Box.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        Box.Dispose()

        ' The builder reports through the shared replaceExpression and expressionString, and the
        ' field changes only when the flag is set.
        If replaceExpression Then Tperarr.Text = expressionString
    End Sub 'Bperarr_Click

    Private Sub Bmaxarr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bmaxarr.Click
        'Maximum arrivals -- as assignment
        Dim Box As New ExpressionBuilder

        FindCheck.AllVars(False)
        Box.Location = location4corner(Box.Size, FourCorners.NE)
        Box.TextBox1.Text = Tmaxarr.Text
        Box.ShowDialog()
        Box.Dispose()
        If replaceExpression Then Tmaxarr.Text = expressionString
    End Sub 'Bmaxarr_Click

    Private Sub B1stcreat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B1stcreat.Click
        Dim Box As New ExpressionBuilder

        FindCheck.AllVars(False)
        Box.Location = location4corner(Box.Size, FourCorners.NE)
        Box.TextBox1.Text = T1stcreat.Text
        Box.ShowDialog()
        Box.Dispose()
        If replaceExpression Then T1stcreat.Text = expressionString
    End Sub 'B1stcreat_Click

    ''' <summary>
    ''' Unlike the other builder buttons here, this handler has no Handles clause.
    ''' </summary>
    Private Sub Bholding_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Box As New ExpressionBuilder

        FindCheck.AllVars(False)
        Box.Location = location4corner(Box.Size, FourCorners.NE)
        Box.TextBox1.Text = Tholding.Text
        Box.ShowDialog()
        Box.Dispose()

        If replaceExpression Then Tholding.Text = expressionString
    End Sub 'Bholding_Click

    Private Sub InterArrFile_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim g As System.Drawing.Graphics
        g = e.Graphics
        Dim tmpBrush As New System.Drawing.SolidBrush(theColor)
        ' The swatch is a fixed 20 by 20 square at client point 100,250, redrawn from theColor on
        ' every paint.
        g.FillRectangle(tmpBrush, 100, 250, 20, 20)
        tmpBrush.Dispose()
        lblArenaName.Text = ArenaPics.nameArena(thePic)
    End Sub 'InterArrFile_Paint

    Private Sub btnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor.Click
        ' On Cancel, ColorDialog1.Color still holds its last value, so it is copied only on OK.
        If ColorDialog1.ShowDialog() = DialogResult.OK Then theColor = ColorDialog1.Color
        ' Invalidate forces a repaint, so the swatch shows the new colour; it runs even after
        ' Cancel.
        Me.Invalidate()
    End Sub 'btnColor_Click

    Private Sub btnPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPicture.Click
        ' The process working directory is changed before the picture dialog opens, and PropPic
        ' and Npics are set as shared values first.
        ChDir(picDirectory)
        PropPic = False
        Npics = 24
        Dim pics As New ArenaPics
        pics.Location = location4corner(pics.Size, FourCorners.SE)
        pictureString = thePic
        ' pictureString passes the current file name into the picture dialog and carries the
        ' chosen one back.
        pics.ShowDialog()
        ' The name is read back whatever way the dialog closed, so it is whatever pictureString
        ' holds afterwards.
        thePic = pictureString
        lblArenaName.Text = ArenaPics.nameArena(thePic)

    End Sub 'btnPicture_Click

    Private Sub Battrval_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Battrval.Click
        Dim SimDlg As New OpenFileDialog
        SimDlg.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
        ' Only OK replaces the path; the text box keeps the full path the dialog returns.
        If SimDlg.ShowDialog() = DialogResult.OK Then Tattrval.Text = SimDlg.FileName
    End Sub 'Battrval_Click

    Private Sub InterArrFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub 'InterArrFile_Load

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' The compiled help file is looked for beside the executable and opened at the keyword
        ' index entry.
        Help.ShowHelp(btnHelp, DirectoryOfExe & "\SimWizHelp.chm", HelpNavigator.KeywordIndex, "Entity Parameters Popup")
    End Sub 'btnHelp_Click

End Class 'InterArrFile
