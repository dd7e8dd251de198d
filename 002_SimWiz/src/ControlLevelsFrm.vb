''' <summary>
''' Form for entering low and high limits for up to six controls, with a checkbox per row marking a
''' control as discrete. Apply checks the rows in order and writes each valid row into the matching
''' controlV entry. It stops at the first invalid row, so rows before it are already stored. Back
''' calls selectControls before closing.
''' </summary>
Public Class ControlLevelsFrm

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        selectControls()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hidden rows are skipped and count as valid; on any error a message names the control and
    ''' False is returned.
    ''' </summary>
    Private Function gotHiLoOK(ByVal I As Integer, ByVal chbx As CheckBox, ByVal txtLo As TextBox, ByVal txtHi As TextBox) As Boolean
        If chbx.Visible Then
            If IsNumeric(txtLo.Text) And IsNumeric(txtHi.Text) Then
                ' Discrete bounds must be whole numbers: for "2.5", CSng gives 2.5 but CInt gives
                ' 2, so the row is rejected.
                If chbx.Checked AndAlso _
                    ((CSng(txtLo.Text) <> CInt(txtLo.Text)) Or _
                    (CSng(txtHi.Text) <> CInt(txtHi.Text))) _
                Then
                    twoPartsMsg(MsgBoxTexts.twoPartsKind.LoHiNotInts, controlV(I).name, MsgBoxTexts.MsgBoxHeadTypes.inputErr)
                    Return False
                End If
                ' Equal bounds are rejected as well, so Hi - Lo is always positive below.
                If CSng(txtLo.Text) >= CSng(txtHi.Text) Then
                    twoPartsMsg(MsgBoxTexts.twoPartsKind.LoLarger, controlV(I).name, MsgBoxTexts.MsgBoxHeadTypes.inputErr)
                    Return False
                Else
                    controlV(I).Lo = CDbl(txtLo.Text)
                    controlV(I).Hi = CDbl(txtHi.Text)
                    controlV(I).isDiscrete = chbx.Checked
                    'isMiddle should only count those which have a value halfway between the lo and hi
                    If chbx.Checked Then
                        ' Discrete Lo 3 and Hi 4 have no whole value between them, while Lo 3 and
                        ' Hi 5 have the middle value 4.
                        If (controlV(I).Hi - controlV(I).Lo) = 1 Then
                            controlV(I).isMiddle = False
                        Else
                            controlV(I).isMiddle = True
                        End If
                    Else
                        controlV(I).isMiddle = True
                    End If
                    ' For Lo 3 and Hi 4 this gives 3.5, even when isMiddle is False.
                    controlV(I).TrueMidl = (controlV(I).Lo + controlV(I).Hi) / 2
                End If
            Else
                twoPartsMsg(MsgBoxTexts.twoPartsKind.LoHiNotnumbrs, controlV(I).name, MsgBoxTexts.MsgBoxHeadTypes.inputErr)
                Return False
            End If
        End If
        Return True
    End Function

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' Row indices 0 to 5 match controlV positions; the form closes only if every row passes.
        If Not gotHiLoOK(0, chbx0, txtLo0, txtHi0) Then Return
        If Not gotHiLoOK(1, chbx1, txtLo1, txtHi1) Then Return
        If Not gotHiLoOK(2, chbx2, txtLo2, txtHi2) Then Return
        If Not gotHiLoOK(3, chbx3, txtLo3, txtHi3) Then Return
        If Not gotHiLoOK(4, chbx4, txtLo4, txtHi4) Then Return
        If Not gotHiLoOK(5, chbx5, txtLo5, txtHi5) Then Return
        Me.Close()
    End Sub
End Class
