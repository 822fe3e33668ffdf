''' <summary>
''' Declares a public class whose body here adds no members or behaviour.
''' </summary>
Public Class FeesEmiForm

End Class
