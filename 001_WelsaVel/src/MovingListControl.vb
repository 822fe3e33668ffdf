''' <summary>
''' Holds a date range plus Code, Pack and Lid values, which default to zero or empty.
''' </summary>
Public Class MovingListControl

    Public DateFrom As Date
    Public DateTo As Date
    Public Code As Double = 0
    Public Pack As Double = 0
    Public Lid As String = String.Empty
End Class
