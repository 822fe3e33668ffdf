Partial Module transactionmodule
    ' The bank reconciliation screens open, counted as the other lists' indexes are (alIndex, ledIndex).
    Public brIndex As Integer
End Module
