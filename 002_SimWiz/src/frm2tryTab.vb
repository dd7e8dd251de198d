' Shows one list box per tab, filled with the non-graphic object names of four kinds. On the
' Details button it builds an info table for the selected name and opens it in a frmInfo window.
' The constructor must call MyInit before populate, because populate fills the list boxes that
' MyInit creates. The tab order fixes the kind: entities, resources, then the kinds handled by
' infoA and infoO.
Option Strict Off
Option Explicit On
Public Class frm2tryTab

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.TabControl1.SelectedIndex = 0
        MyInit()
        populate()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' With N = 3, the zero-based loops below cover four tabs, indices 0 to 3, so TabControl1 needs
    ''' at least four pages.
    ''' </summary>
    Private Const N = 3
    Private lbx() As System.Windows.Forms.ListBox

    ''' <summary>
    ''' Creates one list box per tab page and docks each at the page's top-left with a fixed size.
    ''' The array holds them so other methods can reach each one by tab index.
    ''' </summary>
    Private Sub MyInit()
        ReDim lbx(N)
        Dim k As Integer
        For k = 0 To N
            lbx(k) = New System.Windows.Forms.ListBox
            Me.TabControl1.TabPages(k).Controls.Add(lbx(k))
            lbx(k).Location = New System.Drawing.Point(0, 0)
            lbx(k).Size = New System.Drawing.Size(240, 126)
            lbx(k).HorizontalScrollbar = True
            lbx(k).CausesValidation = True
            lbx(k).Enabled = True
            lbx(k).Visible = True
        Next

    End Sub
    ''' <summary>
    ''' Row k of the first dimension of NonGraphObjs feeds list box k. Entries with an empty name
    ''' are skipped, so list positions need not match array columns.
    ''' </summary>
    Sub populate()
        Dim i, k As Integer
        Dim objKind(,) As IDobject
        objKind = NonGraphObjs()

        For k = 0 To N
            lbx(k).Items.Clear()
            For i = 0 To UBound(objKind, 2)
                If objKind(k, i).name <> "" Then
                    lbx(k).Items.Add(objKind(k, i).name)
                End If
            Next
        Next

    End Sub

    Private Sub btnDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDetails.Click
        Dim frmI As New frmInfo
        Dim Ent As EntityClass
        Dim selTabInd As Integer = TabControl1.SelectedIndex
        If (selTabInd < 0) Then
            MsgBox(shortMsg(18), vbExclamation, MsgBoxHeads(MsgBoxHeadTypes.cannotProcess))
            Exit Sub
        End If
        ' The lookup goes by the displayed name, not by this index, because skipped blank entries
        ' make the index differ from the array column.
        Dim listIndex As Object = lbx(selTabInd).SelectedIndex
        If (listIndex < 0) Then
            MsgBox(ReqCannotProcess(cannitReqs.item), vbExclamation, MsgBoxHeads(MsgBoxHeadTypes.cannotProcess))
            Exit Sub
        End If
        Dim obName As String = lbx(selTabInd).Items(listIndex)
        Dim stg() As Integer
        Dim resultS(,) As String = Nothing

        Select Case selTabInd
            Case 0
                Ent = entityClassByName(obName, "")
                If Not Ent Is Nothing Then
                    ' Only entities give frmInfo an Ent, which its colour swatch row needs.
                    frmI.Ent = Ent
                    resultS = infoE(Ent, stg)
                End If
            Case 1
                Dim RSC As ResourceClass
                RSC = resourceClassByName(obName, False, "")
                If Not RSC Is Nothing Then resultS = InfoR(RSC, stg)

            Case 2
                resultS = infoA(obName, stg)

            Case 3
                resultS = infoO(obName, stg)
        End Select
        ' A Nothing result, for example an entity or resource name that found no match, opens no
        ' window.
        If Not resultS Is Nothing Then
            frmI.Text = obName
            frmI.Info = resultS
            frmI.Stage = stg
            frmI.Show()
        End If
    End Sub

    Private Sub frm2tryTab_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        moreObjects = Nothing
    End Sub
End Class
