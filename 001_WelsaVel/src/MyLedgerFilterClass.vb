''' <summary>
''' The filters the ledger list (ledgerform) applies, set by the pickers that call it: the
''' account groups, areas, routes, salesmen and cities chosen there, each a list of quoted codes
''' ready for an "in (...)" clause, and whether only ledgers with a balance are shown ("yes").
''' </summary>
Public Class MyLedgerFilterClass
    Public Shared Property AcGroupCodeList As String = String.Empty
    Public Shared Property AreaCodeList As String = String.Empty
    Public Shared Property RoutCodeList As String = String.Empty
    Public Shared Property SalManCodeList As String = String.Empty
    Public Shared Property CityCodeList As String = String.Empty
    Public Shared Property BalanceOnly As String = "no"
End Class
