''' <summary>
''' Grid of vehicle trip and fuel records; entry row starts hidden.
''' </summary>
Public Class VehicleDetailsListUC
    Public Sub New(MyDT As DataTable)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    Private Sub VehicleDetailsListUC_Load(sender As Object, e As EventArgs) Handles Me.Load


    End Sub

End Class
