''' <summary>
''' Public class whose declaration here contains no fields, methods or other members.
''' </summary>
Public Class EWayBillUserControl

End Class
