Partial Public Class DataImportExportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the import's task once a bill and its lines are committed: posts the bill's
    ''' account vouchers (from BillUpdate_Accounts) into the company's books as a new voucher.
    ''' </summary>
    Private Function u_PostToAPI(ByVal vouchers As List(Of AccountVoucherClass)) As Boolean
        If vouchers Is Nothing OrElse vouchers.Count = 0 Then Return False
        Return transactionmodule.InsertAccountingVoucher("new", vouchers)
    End Function

End Class
