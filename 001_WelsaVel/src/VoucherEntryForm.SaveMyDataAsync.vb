Partial Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The body of Save_Records' save task: writes the voucher and its GST lines in one
    ''' transaction, as a new voucher or over the one being modified (meNewModify).
    ''' </summary>
    Private Function SaveMyDataAsync(ByVal voucher As transactionmodule.AccountVoucherWithGstClass) As Boolean
        Return transactionmodule.InsertAccountingVoucherWithGST(meNewModify, voucher)
    End Function

End Class
