''' <summary>
''' Window that shows text in a read-only, scrolling multiline box.
''' </summary>
Public Class DisplayNonEditableText

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()


        'Add any initialization after the InitializeComponent() call

    End Sub

End Class
