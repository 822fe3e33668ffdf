Public Class LoanSeazeForm

    ''' <summary>
    ''' Constructing attaches this form to MainMdi and shows mainform, not this form.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        Me.MdiParent = MainMdi
        mainform.Show()

    End Sub
End Class
