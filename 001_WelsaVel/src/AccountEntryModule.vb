''' <summary>
''' The rows of the accounting tables as the sync upload (WavesSyncForm) and the outstanding editor
''' (OutStandingEditForm) carry them: one class per table, one property per column, dates as
''' dd-MM-yyyy text.
''' </summary>
Module AccountEntryModule

    ''' <summary>A row of vouchers.</summary>
    Public Class VoucherClass
        ''' <summary>
        ''' Dates here are text rather than Date, so callers format and parse them as dd-MM-yyyy
        ''' themselves.
        ''' </summary>
        Public Property E_date As String = String.Empty
        Public Property Unid As String = String.Empty
        ''' <summary>
        ''' Vchno is the voucher number as typed and trimmed. Voucher below is the numeric number
        ''' the lines are filed under.
        ''' </summary>
        Public Property Vchno As String = String.Empty
        ''' <summary>
        ''' The single entry gives each entry (E_no) its own number. The first entry keeps the
        ''' form's number and later entries take fresh ones from GetVoucherNo.
        ''' </summary>
        Public Property Voucher As Double
        Public Property Pcode As String = String.Empty
        Public Property Ordno As String = String.Empty
        ''' <summary>
        ''' This is the account on the opposite side: the cash/bank code on a party line, and the
        ''' party code on a cash/bank line.
        ''' </summary>
        Public Property Pcode1 As String = String.Empty
        ''' <summary>
        ''' The single entry writes "R" for a receipt and "P" for a payment.
        ''' </summary>
        Public Property Book As String = String.Empty
        ''' <summary>
        ''' The single entry writes " C" for a receipt and " G" for a payment, with the leading
        ''' space.
        ''' </summary>
        Public Property Type As String = String.Empty
        ''' <summary>
        ''' Cd is "Cr" or "Dr". The amount goes into Credit or Debit to match, and the other is 0.
        ''' </summary>
        Public Property Cd As String = String.Empty
        Public Property Remark As String = String.Empty
        Public Property Remark1 As String = String.Empty
        Public Property Chqno As String = String.Empty
        Public Property Bankn As String = String.Empty
        Public Property Bankb As String = String.Empty
        Public Property Eno As Double
        ''' <summary>
        ''' E_no is the grid row index plus one, so the third row is entry 3.
        ''' </summary>
        Public Property E_no As Double
        Public Property Ceby As String = String.Empty
        ''' <summary>
        ''' Cdt holds the save time as encrypted "dd-MM-yyyy HH:mm:ss" text.
        ''' </summary>
        Public Property Cdt As String = String.Empty
        Public Property Cmby As String = String.Empty
        Public Property Mdt As String = String.Empty
        Public Property Debit As Double
        Public Property Credit As Double
        Public Property Syncs As String = String.Empty
        ''' <summary>
        ''' Pdc is "Y" for a post-dated receipt or payment and "N" otherwise.
        ''' </summary>
        Public Property Pdc As String = String.Empty
        Public Property Gene1 As String = String.Empty
        Public Property Ccode As String = String.Empty
        ''' <summary>
        ''' The single entry writes 0 here.
        ''' </summary>
        Public Property No5 As Double
        Public Property Rdate As String = String.Empty
    End Class

    ''' <summary>A row of pendings (a bill and what is still due on it).</summary>
    Public Class PendingsClass
        Public Property Ord As String = String.Empty
        Public Property Ddate As String = String.Empty
        Public Property Vcn As String = String.Empty
        Public Property Invtype As String = String.Empty
        Public Property Final As Double
        Public Property Balance As Double
        Public Property Acgroup As String = String.Empty
        Public Property Voucher As Double
        Public Property Duedays As Double
        Public Property Rdate As String = String.Empty
        Public Property Duedate As String = String.Empty
        Public Property Readydate As String = String.Empty
        Public Property Pdless As Double
        Public Property Svoucher As Double
        Public Property Mr As String = String.Empty
        Public Property Rout As String = String.Empty
        Public Property Area As String = String.Empty
        Public Property Itemiss As Double
        Public Property Itemope As Double
        Public Property Remark As String = String.Empty
        Public Property Syncs As String = String.Empty
        Public Property Pdc As String = String.Empty
    End Class

    ''' <summary>A row of pend (a payment set against a bill, adjvoucher).</summary>
    Public Class PendClass
        Public Property Ord As String = String.Empty
        Public Property Ddate As String = String.Empty
        Public Property Vcn As String = String.Empty
        Public Property Final As Double
        Public Property Voucher As Double
        Public Property Duedays As Double
        Public Property Adjvoucher As Double
        Public Property Type As String = String.Empty
        Public Property Svoucher As Double
        Public Property Mr As String = String.Empty
        Public Property Rout As String = String.Empty
        Public Property Area As String = String.Empty
        Public Property Remark As String = String.Empty
        Public Property Syncs As String = String.Empty
        Public Property Pdc As String = String.Empty
    End Class

End Module
