Partial Public Class JobImportExportForm
    ''' <summary>
    ''' Import reads this flag to take each new pValue of a receipt/payment list; no code of the
    ''' form sets it yet, so it stays False.
    ''' </summary>
    Dim editmode As Boolean
End Class
