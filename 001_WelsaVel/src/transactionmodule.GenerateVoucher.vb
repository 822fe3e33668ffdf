' Builds one account voucher entry from a source data row. Dates, audit fields, remark and order
' number come from the row, while amounts, codes and item data come from the arguments. Each call
' advances the caller's entry counter and stamps it on the entry, so successive calls number the
' lines of one voucher.
Partial Module transactionmodule
    Private Function GenerateVoucher(ByVal dr_Mdis As DataRow, ByVal pCode As String, ByVal cd As String, ByVal amount As Double, ByVal pcode1 As String, ByRef eIndex As Double, ByVal vchBook As String, ByVal vchType As String, icode As Double, iqty As Double, irate As Double, Optional ByVal payDate As Date? = Nothing, Optional ByVal TempLedgerPcode1 As String = "") As AccountVoucherClass
        Dim acv As AccountVoucherClass
        acv = New AccountVoucherClass
        ' The counter is incremented before use, so a caller starting at 0 gets entry number 1.
        eIndex = eIndex + 1

        acv.Unid = dr_Mdis("unid").ToString
        acv.Voucher = CDbl(dr_Mdis("voucher"))
        acv.Pcode = pCode
        ' A supplied payDate overrides the row's Date column.
        acv.E_date = If(payDate.HasValue, payDate.Value, CDate(dr_Mdis("Date")))
        acv.Cd = cd
        ' Only the side matching cd receives the amount, rounded to Setting.Deci places and made
        ' positive, and the other side gets "0". For example, cd "Cr" with -12.346 and two places
        ' gives Credit "12.35" and Debit "0". Any other cd leaves both sides at "0".
        acv.Debit = CStr(If(cd = "Dr", Math.Abs(Math.Round(amount, Setting.Deci)), 0))
        acv.Credit = CStr(If(cd = "Cr", Math.Abs(Math.Round(amount, Setting.Deci)), 0))
        acv.Pcode1 = pcode1
        acv.TempLedgerPCode1 = TempLedgerPcode1
        acv.Ceby = dr_Mdis("ceby").ToString
        acv.Cdt = dr_Mdis("cedt").ToString
        acv.Cmby = dr_Mdis("cmby").ToString
        acv.Mdt = dr_Mdis("cmdt").ToString
        acv.E_no = eIndex
        acv.Eno = eIndex
        acv.Book = vchBook
        acv.Type = vchType
        acv.Remark = dr_Mdis("vcn").ToString
        acv.Remark1 = ""
        acv.Mr = dr_Mdis("mr").ToString
        acv.Syncs = "N"
        acv.Gene1 = dr_Mdis("gene1").ToString
        acv.Ccode = dr_Mdis("ccode").ToString
        acv.Icode = icode
        acv.Iqty = iqty
        acv.Irate = irate
        acv.No5 = 0
        acv.Ordno = dr_Mdis("orn").ToString

        Return acv
    End Function

End Module
