Public Class MatchFrm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        'close this form w/o changing anything
        Close()
    End Sub

    Public Shared Sub syncWithOthers(ByVal D2sync() As DelayClass, ByVal matchNotbatch As Boolean, _
            Optional ByVal byAttribName As String = "", Optional ByVal temporary As Boolean = False)
        'IN: D2sync = array of 2 or more delays that are being synchronized/batched
        ' byAttribName = name of attribute (a variable) to be used in batch; this should be same
        '     for any and all delays being batched together.
        'OUT: a new exit detail for each dely, synchronizing (or if not matchNotbatch then batching)
        '     w/ expression text being namelist of the delays synchronizing with selected one-at-a-time


        'Expression is a string of the delay classes that must have
        ' leaving entity synchronized with the one selected in menu for the exiting variable's delay.

        Dim n As Integer, k As Integer, D2S As DelayClass, xd As ExitDetail
        Dim others As String
        others = ""

        If D2sync Is Nothing Then Exit Sub

        For k = 0 To UBound(D2sync)
            If k > 0 Then others &= ","
            others &= D2sync(k).getName
        Next k

        For n = 0 To UBound(D2sync)
            D2S = D2sync(n)
            xd = D2S.exitCondition
            If xd Is Nothing Then
                'this should never happen!
                xd = New ExitDetail
            End If
            If matchNotbatch Then
                xd.exitDetailKind = ExitDetail.exitDetailKinds.synchronizing
            Else
                xd.exitDetailKind = ExitDetail.exitDetailKinds.batch
                xd.isTemporary = temporary
            End If

            If byAttribName = "" Then
                xd.isSameAttr = False
            Else
                xd.isSameAttr = True
                xd.batchAttrName = byAttribName
            End If
            xd.ExText = New ExpressionClass(others)
            D2S.exitCondition = xd
        Next n

    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        'synchronize leaving of an entity in this delay with similar entities from all delaynames in lstMatch
        Dim exitVar As String
        Dim errorText As String
        Dim D2sync() As DelayClass

        If lstMatch.Items.Count < 2 Then
            CannotProcessMsg(cannitReqs.rightMust2D)
            Exit Sub
        End If
        errorText = ""
        If chbxIsSync.Checked Then
            isNewNameOK(txtAttrib.Text, varKinds.attribute, errorText, True, True)
            If errorText <> "" Then
                MsgBox(errorText, MsgBoxStyle.Exclamation, MsgBoxHeads(MsgBoxHeadTypes.inputErr))
                txtAttrib.Text = ""
                Exit Sub
            End If
        Else
            txtAttrib.Text = ""
        End If
        exitVar = txtAttrib.Text

        'convert others in list to a sync-list that prevents double counting
        ReDim D2sync(lstMatch.Items.Count - 1)
        For i As Integer = 0 To lstMatch.Items.Count - 1
            D2sync(i) = delayClassByName(CStr(lstMatch.Items(i)), False, "")
        Next i

        'apply synchronizing to each delay in lstmatch
        syncWithOthers(D2sync, True, exitVar)

        modelChanged = True
        Close()

    End Sub

    Private Sub chbxIsSync_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbxIsSync.CheckedChanged
        If chbxIsSync.Checked Then
            'leavings should be synchronized based on attribute
            lblAttr.Visible = True
            txtAttrib.Visible = True
            btnAttrib.Visible = True
        Else
            lblAttr.Visible = False
            txtAttrib.Visible = False
            btnAttrib.Visible = False
        End If
    End Sub

    Private Sub btnAttrib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAttrib.Click
        'use Expression Builder to get attribute
        Dim TheBuilder As New ExpressionBuilder

        FindCheck.AllVars(False)
        TheBuilder.Location = location4corner(TheBuilder.Size, FourCorners.NE)
        TheBuilder.TextBox1.Text = txtAttrib.Text

        TheBuilder.ShowDialog()
        TheBuilder.Dispose()

        'replace delay value with selected variable name
        If replaceExpression Then
            txtAttrib.Text = expressionString
        End If

    End Sub

    Private Sub btnToMatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToMatch.Click
        'move selected delayname from lstcandidates to next highest slot in lstmatch
        Dim ndx As Integer, DN As String
        ndx = lstCandidates.SelectedIndex
        If ndx < 0 Then
            CannotProcessMsg(cannitReqs.right)
            Exit Sub
        End If
        DN = CStr(lstCandidates.Items(ndx))
        lstMatch.Items.Add(DN)
        lstCandidates.Items.RemoveAt(ndx)
    End Sub

    Private Sub btnFromMatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFromMatch.Click
        'remove highligted delayname from lstmatch and return to lstcandidates

        If lstMatch.Items.Count < 2 Then Exit Sub

        Dim ndx As Integer, DN As String
        ndx = lstMatch.SelectedIndex
        If ndx < 1 Then
            CannotProcessMsg(cannitReqs.not1)
            Exit Sub
        End If
        DN = CStr(lstMatch.Items(ndx))
        lstCandidates.Items.Add(DN)
        lstMatch.Items.RemoveAt(ndx)
    End Sub
End Class
