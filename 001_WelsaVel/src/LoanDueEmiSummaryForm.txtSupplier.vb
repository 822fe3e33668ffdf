Partial Public Class LoanDueEmiSummaryForm
    ''' <summary>
    ''' The party box whose Tag holds the ledger code the pendings are read for
    ''' (SpLoanDueEmiForSummaryPendings); an empty Tag reads as 0, every party.
    ''' </summary>
    Friend WithEvents txtSupplier As New TextBox
End Class
