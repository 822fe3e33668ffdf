''' <summary>
''' The phone numbers of the licence holder (CuInfo.phone) and of the dealer (CoInfo.phone), as
''' GetLicenseInfo reads them and SetLicenseInfo shows them.
''' </summary>
Public Class PhoneClass
    Public Office1 As String = String.Empty
    Public Mobile As String = String.Empty
End Class
