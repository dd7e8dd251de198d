Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs test code on an STA thread, as the programs' Sub Main does, and answers the modal
''' dialogs (message boxes and the programs' own forms) that the code under test opens.
''' </summary>
Public Module Ui
    Public Sub OnSta(ByVal action As Action)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    action()
                                Catch ex As Exception
                                    failure = ex
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
    End Sub

    ''' <summary>The text a message box shows (Mono draws it from a private field).</summary>
    Public Function DialogText(ByVal f As Form) As String
        Dim fld = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If fld IsNot Nothing Then Return CStr(fld.GetValue(f))
        Return f.Text
    End Function

    ''' <summary>Clicks the button of f whose text is caption (ignoring the &amp; marks).</summary>
    Public Function Click(ByVal f As Control, ByVal caption As String) As Boolean
        For Each c As Control In f.Controls
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = caption AndAlso c.Visible Then
                CType(c, Button).PerformClick()
                Return True
            End If
            If Click(c, caption) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Runs act; each modal form it opens is handed once to answer, which must close it. Returns
    ''' the text of every dialog that was answered, message boxes first with their message.
    ''' </summary>
    Public Function Answering(ByVal act As Action, ByVal answer As Action(Of Form)) As List(Of String)
        Dim seen As New List(Of String)
        Dim handled As New HashSet(Of Form)
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     If f.Modal AndAlso f.Visible AndAlso Not handled.Contains(f) Then
                                         handled.Add(f)
                                         seen.Add(DialogText(f))
                                         answer(f)
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Try
            act()
        Finally
            tmr.Stop()
            tmr.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>Answers every dialog with the button of the given caption.</summary>
    Public Function Answering(ByVal act As Action, Optional ByVal caption As String = "OK") As List(Of String)
        Return Answering(act, Sub(f) Click(f, caption))
    End Function
End Module
