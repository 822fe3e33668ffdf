Partial Friend Class transactionform

    ''' <summary>
    ''' Saves the bill (header, item lines, pay modes and account vouchers) in one transaction
    ''' through transactionmodule.InsertTransactionMdis; a bill that is not "new" replaces the
    ''' stored one. Returns True once committed.
    ''' </summary>
    Private Function InsertTransaction(mdis As MdisTransactionClass, disList As List(Of DisTransactionClass), payModes As List(Of PayModesClass), vouchers As List(Of AccountVoucherClass)) As Boolean
        Return InsertTransactionMdis(MyCheckTransaction, mdis, disList, vouchers, payModes)
    End Function
End Class
