''' <summary>The telephone numbers kept with the licensee and the company (CompanyModule).</summary>
Public Class PhoneClass
    Public Mobile As String = String.Empty
    Public Office1 As String = String.Empty
End Class
