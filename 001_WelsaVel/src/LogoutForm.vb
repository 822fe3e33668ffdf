Public Class LogoutForm

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        Me.MdiParent = MainMdi
        mainform.Show()

    End Sub

    ''' <summary>
    ''' Pins the form to the top-left corner, sized mainwidth by mainheight2, on each load.
    ''' </summary>
    Private Sub LogoutForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        Me.Height = mainheight2
        Me.Width = mainwidth
        WebBrowser1.Update()

    End Sub
End Class
