''' <summary>
''' Controls and layout for this panel are defined in its designer partial.
''' </summary>
Public Class CashAdvisorUserControl

End Class
