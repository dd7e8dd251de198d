''' <summary>
''' Edits the arrival settings of the entity chosen by the shared index iEntity, keeping the colour
''' and picture name in form fields until Apply. Text boxes hold expressions for interarrival time,
''' entities per arrival, maximum arrivals and first creation. Each builder button opens
''' ExpressionBuilder seeded with its box's text and copies back the shared expressionString only
''' when replaceExpression is set. Apply writes the fields to Entities(iEntity), sets modelChanged
''' and closes, while Cancel closes without writing. The schedule button hands the entity itself to
''' SchedForm and may attach a new schedule to it outside Apply.
''' </summary>
Public Class AdvEntity

    Public Sub New()
        MyBase.New()
        ' The colour is read before the designer builds the controls, so iEntity must already
        ' point at the entity being edited.
        theColor = Entities(iEntity).entityColor
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public theColor As Color
    Public thePic As String
    Private Sub Bcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bcancel.Click
        Me.Close()
    End Sub

    Private Sub Bapply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bapply.Click

        Entities(iEntity).innerGener = moveR.Checked

        ' Each expression box goes through NofOKvars before being stored; its return value is not
        ' used, and the text is stored in any case.
        NameInventory.NofOKvars(Tattrval.Text, True, False)
        Entities(iEntity).ExInterArrival.Expression = Tattrval.Text


        NameInventory.NofOKvars(Tperarr.Text, True, False)
        Entities(iEntity).ExEntPerArr.Expression = Tperarr.Text

        NameInventory.NofOKvars(Tmaxarr.Text, True, False)
        ' Unlike the other expressions, maximum arrivals gets a fresh ExpressionClass rather than
        ' having its Expression property updated.
        Entities(iEntity).ExMaxArr = New ExpressionClass(Tmaxarr.Text)

        ' A non-numeric holding cost shows a message and keeps the previous value, yet the form
        ' still closes below; typing "abc" leaves holdCost unchanged.
        If IsNumeric(Tholding.Text) Then
            Entities(iEntity).holdCost = CSng(Tholding.Text)
        Else
            MsgBoxTexts.OnePartMsg(MsgBoxTexts.OnePartTypes.ierrCost)
        End If

        NameInventory.NofOKvars(T1stcreat.Text, True, False)
        Entities(iEntity).ExFirstArr.Expression = T1stcreat.Text

        Entities(iEntity).entityColor = theColor
        Entities(iEntity).picName = thePic

        modelChanged = True
        Me.Close()
    End Sub
    Private Sub Bperarr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bperarr.Click
        Dim aform As ExpressionBuilder = New ExpressionBuilder
        aform.Location = location4corner(aform.Size, FourCorners.NE)
        aform.TextBox1.Text = Tperarr.Text
        ' AllVars(False) runs before the builder is shown. The builder's outcome comes back
        ' through the shared replaceExpression and expressionString, not through the dialog
        ' result, so the box is untouched unless replaceExpression is set.
        AllVars(False)
        aform.ShowDialog()
        aform.Dispose()
        If replaceExpression Then Tperarr.Text = expressionString

    End Sub
    Private Sub Bmaxarr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bmaxarr.Click
        AllVars(False)
        Dim aform As ExpressionBuilder = New ExpressionBuilder
        aform.Location = location4corner(aform.Size, FourCorners.NE)
        aform.TextBox1.Text = Tmaxarr.Text
        aform.ShowDialog()
        aform.Dispose()
        If replaceExpression Then Tmaxarr.Text = expressionString

    End Sub
    Private Sub B1stcreat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B1stcreat.Click
        AllVars(False)
        Dim aform As ExpressionBuilder = New ExpressionBuilder
        aform.Location = location4corner(aform.Size, FourCorners.NE)
        aform.TextBox1.Text = T1stcreat.Text
        aform.ShowDialog()
        aform.Dispose()
        If replaceExpression Then T1stcreat.Text = expressionString

    End Sub

    ''' <summary>
    ''' Same builder pattern as the other buttons, applied to the holding cost box.
    ''' </summary>
    Private Sub Bholding_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AllVars(False)
        Dim aform As ExpressionBuilder = New ExpressionBuilder
        aform.Location = location4corner(aform.Size, FourCorners.NE)
        aform.TextBox1.Text = Tholding.Text
        aform.ShowDialog()
        aform.Dispose()
        If replaceExpression Then Tholding.Text = expressionString

    End Sub

    Private Sub Battrval_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Battrval.Click
        AllVars(False)
        Dim aform As ExpressionBuilder = New ExpressionBuilder
        aform.Location = location4corner(aform.Size, FourCorners.NE)
        aform.TextBox1.Text = Tattrval.Text
        AllVars(False)
        aform.ShowDialog()
        aform.Dispose()
        If replaceExpression Then Tattrval.Text = expressionString

    End Sub



    Private Sub BtnScehdule_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnScehdule.Click

        Dim f As SchedForm = New SchedForm

        f.presentEntity = Entities(iEntity)
        f.presentResource = Nothing
        ' A missing schedule is created on the entity before its flags are read, so the lines
        ' below never read from Nothing; an existing schedule instead fills the form's list.
        If Entities(iEntity).Scedule IsNot Nothing Then
            f.fillList(Entities(iEntity).Scedule.Scedule)
        Else
            Entities(iEntity).Scedule = New ScedulClass

        End If
        If Entities(iEntity).Scedule.periodicSchedule Then
            f.RbtnPeriodic.Checked = True
        Else
            f.RbtnNotPeriodic.Checked = True
            ' Only a non-periodic schedule shows varAfterSchedule, placed in the capacity box.
            f.TxtCapacity.Text = CStr(Entities(iEntity).Scedule.varAfterSchedule)

        End If
        f.Location = location4corner(f.Size, FourCorners.SE)
        f.ShowDialog()

    End Sub

    Private Sub btnColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnColor.Click

        ' The colour stays in theColor and reaches the entity only through Apply; Close discards
        ' it. Cancel keeps the colour as it was.
        If ColorDialog1.ShowDialog() = DialogResult.OK Then theColor = ColorDialog1.Color

        'square
        Me.Invalidate()

    End Sub

    Private Sub btnPicture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPicture.Click
        ' Sets the process working directory to picDirectory before ArenaPics opens, and the
        ' change stays in effect after the dialog closes.
        ChDir(picDirectory)
        PropPic = False
        Npics = 24
        Dim F As ArenaPics = New ArenaPics
        F.Location = location4corner(F.Size, FourCorners.SE)
        ' pictureString carries the current file name into ArenaPics and the chosen one back out.
        pictureString = thePic
        F.ShowDialog()
        thePic = pictureString
        lblArenaName.Text = ArenaPics.nameArena(thePic)

    End Sub

    Private Sub AdvEntity_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        Dim gr As System.Drawing.Graphics = e.Graphics
        Dim brush As SolidBrush = New SolidBrush(theColor)
        ' Draws a 20 by 20 swatch at (100, 220) in the pending colour, so the Invalidate in
        ' btnColor_Click shows a new pick at once. The brush is disposed after drawing, and the
        ' arena label is refreshed on every paint.
        gr.FillRectangle(brush, 100, 220, 20, 20)
        brush.Dispose()
        lblArenaName.Text = ArenaPics.nameArena(thePic)

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Opens the help file beside the executable at the keyword-index entry for this popup.
        Dim flp As String = DirectoryOfExe & "\SimWizHelp.chm"
        Help.ShowHelp(btnHelp, flp, HelpNavigator.KeywordIndex, _
        "Entity Parameters Popup")

    End Sub
End Class
