''' <summary>
''' Exposes two dates, a numeric Code starting at zero and an initially empty Lid as public fields;
''' loading does nothing.
''' </summary>
Public Class MovingListMenuControl
    Public DateFrom As Date
    Public DateTo As Date
    Public Code As Double = 0
    Public Lid As String = String.Empty
    Private Sub MovingListMenuControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
