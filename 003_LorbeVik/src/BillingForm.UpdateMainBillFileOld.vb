' Saves the bill on this form in stages. First it opens an OleDb transaction to find the latest
' invoice number for the current type and series, locking the table when DataFrom is "server". In
' the same transaction it reads and increments the voucher counters in slipno row 1, then commits.
' Next it turns the pay-mode rows, the form's fields and labels, and the item grid rows into
' PayModesClass, MdisTransactionClass and DisTransactionClass objects, all tagged with one unique
' id. UPDATE_BOOKS then writes them on a background task. Finally, optional notifications go to
' the customer and the owner through bgwNotification.
Imports System.Data.OleDb
Imports LorbeVik.BillingForm
Imports LorbeVik.TransactionDataClasses

Partial Public Class BillingForm
    Inherits Form

    ''' <summary>
    ''' Errors are shown with MsgBox rather than thrown. The result becomes True only after the
    ''' UPDATE_BOOKS task has been awaited without an exception, whatever Boolean that task returns.
    ''' Any failure before that point leaves the result False. The method reads and writes many
    ''' form-level fields, such as MyTranNo, MyVoucherNo and myUniqueId, so callers see those values
    ''' change.
    ''' </summary>
    Public Async Function Update_mainbillfile_Old() As Task(Of Boolean)
        Dim MyConnUp As OleDbConnection
        Dim MyTranUp As OleDbTransaction
        Dim MyAdapUp As OleDbDataAdapter
        Dim MyCmdUp As OleDbCommand
        Dim MyDt As DataTable
        Dim updateResult As Boolean = False
        MyConnUp = New OleDbConnection
        MyConnUp.ConnectionString = connectionString

        MyConnUp.Open()
        MyCmdUp = New OleDbCommand
        ' The connection must be open before BeginTransaction. This ReadCommitted transaction
        ' covers only the number lookup and the slipno counter update, and it is committed below.
        ' The bill rows themselves are written later, outside it, by UPDATE_BOOKS.
        MyTranUp = MyConnUp.BeginTransaction(IsolationLevel.ReadCommitted)
        ' MyBillDate is stamped onto the pay modes and onto the header's Date and PDate. Each save
        ' therefore carries the current day.
        MyBillDate = Today.Date
        Try
            ' An empty pending voucher is normalised to "0" so later code never sees an empty
            ' string.
            If myPendingVoucher = String.Empty Then myPendingVoucher = "0"
            MyCmdUp = New OleDbCommand
            MyCmdUp.Connection = MyConnUp
            ' On the server, TABLOCK with HOLDLOCK keeps the lock on mdis until the commit below.
            ' Two saves therefore cannot read the same latest number. The other branch uses plain
            ' trim() and takes no lock.
            If DataFrom = "server" Then
                ' lock table
                MyCmdUp.CommandText = "SELECT TOP 1 VCN from mdis WITH (TABLOCK, HOLDLOCK) where ltrim(rtrim([type]))=? and ltrim(rtrim(vcn))<>'' "
            Else
                MyCmdUp.CommandText = "SELECT TOP 1 VCN from mdis where trim([type])=? and trim(vcn)<>'' "
            End If
            ' OleDb binds "?" markers by position, not by name. Each AddWithValue here must follow
            ' the same order as the "?" markers appended to CommandText: type first, then the
            ' optional date, then the optional series.
            MyCmdUp.Parameters.AddWithValue("@type", Trim(MyMdisType))
            ' When numbering is date-based and the type is "S", only rows dated today are
            ' searched, so the sequence is looked up per day.
            If stp_InvoiceNoBases = "D" And MyMdisType = "S" Then
                MyCmdUp.CommandText = MyCmdUp.CommandText & " and date=? "
                MyCmdUp.Parameters.AddWithValue("@dt", Date.Today.Date)
            End If
            ' check invoice no wise seriess
            If pwd_UserWiseSeries <> "00" And pwd_UserWiseSeries <> "" Then
                ' The previous fragments already end with a space, so "and" joins correctly. For
                ' example, a series of "AB" produces left(vcn,2)=? bound to "AB". Ordering vcn in
                ' descending text order makes TOP 1 return the highest number within that series.
                MyCmdUp.CommandText = MyCmdUp.CommandText & "and left(vcn," & Len(pwd_UserWiseSeries) & ")=? order by vcn desc"
                MyCmdUp.Parameters.AddWithValue("@series", pwd_UserWiseSeries)
            Else
                MyCmdUp.CommandText = MyCmdUp.CommandText & " order by vcn desc"
            End If
            MyCmdUp.Transaction = MyTranUp
            MyDt = New DataTable
            MyAdapUp = New OleDbDataAdapter(MyCmdUp)
            MyAdapUp.Fill(MyDt)
            ' The highest existing vcn is advanced by Get_NextAlfaNumericValue. When no row
            ' matches, the sequence starts at "000001".
            If MyDt.Rows.Count > 0 Then
                MyTranNo = Get_NextAlfaNumericValue(MyDt.Rows(0).Item("vcn"))
            Else
                MyTranNo = "000001"
            End If
            ' The series argument is the user's series, or "" when it is "00" or blank.
            ' MyVoucherNo and MySVoucherNo still hold their values from before this save, because
            ' slipno is read only after this call.
            MyTranNo = Transactionfunctions.getnewbillno(MyMdisType, MeAsChallan, "no", IIf(pwd_UserWiseSeries <> "00" And pwd_UserWiseSeries <> "", pwd_UserWiseSeries, ""), MyVoucherNo, MySVoucherNo)
            MyCmdUp = New OleDbCommand
            MyCmdUp.Connection = MyConnUp
            MyCmdUp.Transaction = MyTranUp
            ' slipno row srno=1 holds the running voucher counters. Rows(0) requires that this row
            ' exists. If it is missing, the outer Catch runs and the transaction is never
            ' committed.
            MyCmdUp.CommandText = "select * from slipno where srno=1"
            MyAdapUp = New OleDbDataAdapter(MyCmdUp)
            MyDt = New DataTable
            MyAdapUp.Fill(MyDt)
            ' This bill takes the counters as read, and the next statement stores the following
            ' values. For example, voucher 41 stays on this bill and "42" is written back. The
            ' CStr calls show that the counters are written as text.
            MyVoucherNo = MyDt.Rows(0).Item("voucher")
            MySVoucherNo = MyDt.Rows(0).Item("svoucher")
            MyCmdUp = New OleDbCommand
            MyCmdUp.Transaction = MyTranUp
            MyCmdUp.Connection = MyConnUp
            MyCmdUp.CommandText = "UPDATE slipno SET voucher=?,svoucher=? where srno=1"
            MyCmdUp.Parameters.AddWithValue("@voucher", CStr(MyVoucherNo + 1))
            MyCmdUp.Parameters.AddWithValue("@svoucher", CStr(MySVoucherNo + 1))
            MyCmdUp.ExecuteNonQuery()
            ' The commit releases the table lock and reserves the number and vouchers. The
            ' connection is then closed, so the rest of the save needs no open connection here.
            MyTranUp.Commit()
            MyConnUp.Close()

            ' One generated id links the header, every item line and every pay mode of this bill.
            ' It is also written back into the source rows.
            GetUniqueId = New UniqueRandomString()
            myUniqueId = GetUniqueId.Generate()
            ' Amounts that are Nothing become 0, so the header's received, card, cheque and return
            ' fields always get a number.
            If myCashReceived = Nothing Then myCashReceived = 0
            If myCard1Amount = Nothing Then myCard1Amount = 0
            If myCard2Amount = Nothing Then myCard2Amount = 0
            If myChequeAmount = Nothing Then myChequeAmount = 0
            If MyCashReceivedReturn = Nothing Then MyCashReceivedReturn = 0

            ''check--TotalItemDiscount----------------------------------------------------
            totalitemdisc = Val(lblTotalItemDiscount.Text)
            billdis1 = 0
            totalbilldiscount = 0
            billdis2 = 0
            totalbilldiscount2 = 0

            MyOtherAmt1 = 0
            MyOtherAmt2 = 0
            MyOtherAmt3 = 0
            ' The default store comes from pwd_Godwon, unless that value is "Z", in which case it
            ' is "A". The next line covers the case where it is still Nothing.
            If myStoreFrom Is Nothing Then myStoreFrom = IIf(pwd_Godwon <> "Z", pwd_Godwon, "A") 'netext here
            If myStoreFrom Is Nothing Then myStoreFrom = "A" 'netext here
            If myStoreTo = Nothing Then myStoreTo = "" 'netext here
            ' The excise header fields are reset only when both the head and the total are unset.
            ' If either one is set, the earlier values are kept.
            If myExciseBEDHed = Nothing And myExciseBEDTot = Nothing Then
                myExciseBEDHed = ""
                myExciseBED = 0
                myExciseBEDTot = 0
                myExciseECHed = ""
                myExciseEC = 0
                myExciseECTot = 0
                myExciseHECHed = ""
                myExciseHEC = 0
                myExciseHECTot = 0
                myExciseMRP = 0
            End If

            Dim CashAmt As Double = 0
            Dim CreditAmt As Double = 0
            Dim myPaymodes_class As List(Of PayModesClass)
            myPaymodes_class = New List(Of PayModesClass)
            Try
                ' A pay-mode row counts only when both amount and netamo are positive. Each
                ' counted row gets unid, voucher and vcn written back into myDtPayModes. That
                ' table is later passed to BillUpdate_Accounts, which therefore sees the same
                ' keys.
                If myDtPayModes.Rows.Count > 0 Then
                    For Each myrow As DataRow In myDtPayModes.Rows
                        If Val(myrow("amount")) > 0 AndAlso Val(myrow("netamo")) > 0 Then

                            Dim pay As PayModesClass
                            pay = New PayModesClass
                            pay.Unid = myUniqueId
                            pay.Voucher = MyVoucherNo
                            pay.Vcn = MyTranNo
                            pay.Date = MyBillDate
                            pay.Codep = myrow("codep")
                            pay.Ordno = myrow("ordno")
                            pay.Amount = Val(myrow("amount"))
                            pay.Retamo = Val(myrow("retamo"))
                            pay.Netamo = Val(myrow("netamo"))
                            pay.Ceby = EncryptData(currentuserNAME)
                            pay.Cedt = EncryptData(Now)
                            pay.Cmby = ""
                            pay.Cmdt = ""
                            pay.Mf1 = myrow("mf1") & String.Empty
                            pay.Mf2 = myrow("mf2") & String.Empty
                            myPaymodes_class.Add(pay)

                            myrow("unid") = myUniqueId
                            myrow("voucher") = MyVoucherNo
                            myrow("vcn") = MyTranNo

                            ' netamo of "C2" rows adds to the cash total, and every other mode
                            ' adds to credit. For example, C2 with 300 and a card with 200 give
                            ' CashAmt 300 and CreditAmt 200, so the status is SPLIT.
                            If myrow("ordno") = "C2" Then ' cash
                                CashAmt = CashAmt + Val(myrow("netamo"))
                            Else
                                CreditAmt = CreditAmt + Val(myrow("netamo"))
                            End If
                        End If
                    Next


                    ' If neither total is positive, MyStatus keeps whatever value it already had.
                    ' That value then picks the branch in the Cash/Final split further down.
                    If CashAmt > 0 AndAlso CreditAmt > 0 Then
                        MyStatus = "SPLIT"
                    ElseIf CashAmt > 0 Then
                        MyStatus = "CASH"
                    ElseIf CreditAmt > 0 Then
                        MyStatus = "CREDIT"
                    End If
                End If
            Catch ex As Exception

            End Try

            Dim MyBillPostValue As Double
            Dim mdis As MdisTransactionClass
            mdis = New MdisTransactionClass
            Try
                With mdis
                    .MeAsChallan = MeAsChallan
                    .Unid = myUniqueId
                    .Invtype = "G" 'netext here 'corrected on 28-11-2019
                    .InvtypeOld = "G"
                    .Type = Trim(MyMdisType)
                    .Codep = Trim(MyPartyCode)
                    .Ccode = "" 'netext here
                    .Dcode = (0)
                    .Voucher = MyVoucherNo
                    .Svoucher = MySVoucherNo
                    ' Store codes are saved only when stp_StoreAsk is "I". Otherwise both godown
                    ' fields are blank.
                    If stp_StoreAsk = "I" Then
                        .Godwon = myStoreFrom
                        .Godwonto = myStoreTo
                    Else
                        .Godwon = ""
                        .Godwonto = ""
                    End If

                    .Taxes.Amountp = totalTAXPAID
                    .Taxes.Amounte = totalEXEMPTED
                    .Taxes.Amountt = totalTAXABLE

                    .Ceby = EncryptData(currentuserNAME)
                    ' The creation user and the timestamp text, in dd-MM-yyyy HH:mm:ss form, are
                    ' passed through EncryptData before being stored.
                    .Cedt = EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
                    .Cmby = EncryptData("")
                    .Cmdt = EncryptData("")

                    .Taxes.Taxamo = totalvat 'netext here
                    .Taxes.Igstt = totalIgst 'netext here
                    .Taxes.Sgstt = totalSgst 'netext here
                    .Taxes.Cgstt = totalCgst 'netext here

                    .Discount.Itemdis = totalitemdisc
                    .Discount.Addis = billdis1 'netext here
                    .Discount.Bddis = billdis2 'netext here
                    .Discount.Addisamo = totalbilldiscount
                    .Discount.Bddisamo = totalbilldiscount2
                    .Discount.Discount = (totalbilldiscount + totalbilldiscount2)

                    .OtherAddLess.Othname1 = ""
                    .OtherAddLess.Othcode1 = ""
                    .OtherAddLess.Othamt1 = MyOtherAmt1
                    .OtherAddLess.Otheffect1 = stp_othEffect1
                    .OtherAddLess.Othname2 = ""
                    .OtherAddLess.Othcode2 = ""
                    .OtherAddLess.Othamt2 = MyOtherAmt2
                    .OtherAddLess.Otheffect2 = stp_othEffect2
                    .OtherAddLess.Othcode3 = ""
                    .OtherAddLess.Othamt3 = MyOtherAmt3
                    .OtherAddLess.Otheffect3 = stp_othEffect3

                    .Round = Val(txtRoundOff.Text)

                    ' For CASH, the whole net label goes to Cash. For CREDIT, or any unrecognised
                    ' status, it all goes to Final. For SPLIT, the two pay-mode sums are used, so
                    ' with 300/200 the header gets Cash 300 and Final 200, whatever the label
                    ' shows.
                    If Trim(MyStatus) = "CASH" Then
                        .Cash = Val(lblNetAmount.Text)
                        .Final = 0
                        MyBillPostValue = Val(lblNetAmount.Text)
                    ElseIf Trim(MyStatus) = "CREDIT" Then
                        .Cash = 0
                        .Final = Val(lblNetAmount.Text)

                        MyBillPostValue = Val(lblNetAmount.Text)
                    ElseIf Trim(MyStatus) = "SPLIT" Then
                        .Cash = CashAmt
                        .Final = CreditAmt

                    Else
                        .Cash = 0
                        .Final = Val(lblNetAmount.Text)

                        MyBillPostValue = Val(lblNetAmount.Text)
                    End If
                    .Ltype = "P" 'netext here
                    .Account = "Y"
                    .Status = Trim(MyStatus)
                    .Mr = ""
                    .Area = ""
                    .Rout = ""

                    .TransportDetail.Form = "" 'netext here
                    .TransportDetail.Formno = "" 'netext here
                    .TransportDetail.Duedays = 0
                    .TransportDetail.Ewaybill = ""
                    .TransportDetail.Ewaybilldate = String.Empty 'netext here
                    .TransportDetail.EInvoiceNo = ""
                    .TransportDetail.EInvoiceDate = String.Empty 'netext here
                    .TransportDetail.IRN = ""
                    .TransportDetail.Transport = ""
                    .TransportDetail.Docu1 = ""
                    .TransportDetail.Docu2 = ""
                    .TransportDetail.Lrno = ""
                    .TransportDetail.Lrda = Format(Date.Today.Date, "dd-MM-yyyy") 'netext here
                    .TransportDetail.Nocs = 0
                    .TransportDetail.Pm = ""
                    .TransportDetail.Book = ""
                    .TransportDetail.Orn = "" 'netext here
                    .TransportDetail.Odate = Format(Date.Today.Date, "dd-MM-yyyy") 'netext here
                    .TransportDetail.Remark1 = ""
                    .TransportDetail.Remark2 = "" 'netext here
                    .TransportDetail.Remark3 = ""
                    .TransportDetail.Remark4 = ""
                    ' The issue time is a 12-hour clock string. The removal date combines the date
                    ' with that 12-hour time, and both are stored as text.
                    myIssueTime = Format(TimeOfDay, "hh:mm:ss tt") 'netext here
                    myDispTime = Format(Now, "dd-MM-yyyy hh:mm:ss tt") 'netext here
                    .TransportDetail.Isuedate = myIssueTime
                    .TransportDetail.Removdate = myDispTime
                    .TransportDetail.Salinvno = ""
                    .TransportDetail.Salinvdt = String.Empty 'netext here
                    .TransportDetail.Crnorem = ""

                    .ExportDetail.ExpPayment = ""
                    .ExportDetail.ExpLCNo = ""
                    .ExportDetail.ExpOriginCountry = "" 'netext here
                    .ExportDetail.ExpDestCountry = ""
                    .ExportDetail.ExpPortLoading = ""
                    .ExportDetail.ExpPortDischarge = ""
                    .ExportDetail.ExpPreCariage = ""
                    .ExportDetail.ExpPlaceReceipt = ""
                    .ExportDetail.ExpFinalDest = ""
                    .ExportDetail.ExpBLNo = ""
                    .ExportDetail.ExpGrossWgt = ""
                    .ExportDetail.ExpFlighNo = ""
                    .ExportDetail.ExpFOB = ""
                    .ExportDetail.ExpInsur = ""
                    .ExportDetail.ExpRemark5 = ""

                    .Gene1 = CustomerName_Label.Text
                    .Gene2 = CustomerMobile_Label.Text
                    .Gene3 = CustomerAdd_Label.Text
                    .Gene4 = "" 'netext here
                    .Gene5 = ""
                    .Gene6 = ""
                    ' Isbachat is saved as "Y" or "N" from the boolean flag, together with the
                    ' card number.
                    If isWeldaLioInvoice = True Then
                        .Isbachat = "Y"
                    Else
                        .Isbachat = "N"
                    End If
                    .Cardno = WeldaLioCardNo

                    .Taxes.Salun = "LOCAL"
                    .Taxes.Taxun = ""
                    .Taxes.Tax = (0)

                    .Rfndexia = 0
                    With .ExciseDuty
                        .Bedonp = myExciseMRP
                        ' An infinite assessable total is stored as 0, so the header never carries
                        ' Infinity.
                        If Double.IsInfinity(myExciseAssTot) = True Then
                            .Assval = 0
                        Else
                            .Assval = myExciseAssTot
                        End If
                        .Bedhed = myExciseBEDHed
                        .Bedp = myExciseBED
                        .Beda = myExciseBEDTot
                        .Ecesshed = myExciseECHed
                        .Ecessp = myExciseEC
                        .Ecessa = myExciseECTot
                        .Hecesshed = myExciseHECHed
                        .Hecessp = myExciseHEC
                        .Hecessa = myExciseHECTot
                    End With
                    .Canc = "N"
                    ' The check mark works as follows. "N" always gives "N". "I" gives "U" only
                    ' for types S and L. "B" always gives "U". Any other setting gives "N". For
                    ' example, "I" with type "D" gives "N".
                    If stp_MarkCheckBill = "N" Then
                        .Uncheck = "N"
                    Else
                        If stp_MarkCheckBill = "I" And (MyMdisType = "S" Or MyMdisType = "L") Then
                            .Uncheck = "U"
                        Else
                            If stp_MarkCheckBill = "B" Then 'on billing
                                .Uncheck = "U"
                            Else
                                .Uncheck = "N"
                            End If
                        End If
                    End If
                    .AmtRcv = myCashReceived
                    .AmtCard1 = myCard1Amount
                    .AmtCard2 = myCard2Amount
                    .AmtCheque = myChequeAmount
                    .AmtRtn = MyCashReceivedReturn

                    .PrtNo = (0)

                    .Sexiamo = totalExtraSSex

                    .Syncs = "N"

                    .Misc4 = ""
                    .Entryno = ""
                    .Chlno = ""
                    .PDate = Format(MyBillDate, "dd-MM-yyyy") 'netext here
                    .Date = Format(MyBillDate, "dd-MM-yyyy") 'netext here
                    ' The vcn from getnewbillno becomes the header's bill number. Every item line
                    ' and pay mode carries the same value.
                    .Vcn = MyTranNo
                End With
                ' Update_DataTable_Mdis is called only after the header is fully filled. If
                ' building the header throws, a message is shown, but the item lines and
                ' UPDATE_BOOKS still run with the partly filled mdis.
                Update_DataTable_Mdis()

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            '---------------------------------------------------------
            '-------------Acc Post code----------------------------
            '---------------------------------------------------------
            Dim updated_bydelivery_boy As String = String.Empty
            updated_bydelivery_boy = ""
            Try
                ' Type "S" maps to "Sale-Challan" and type "L" maps to "O/I-Challan". Any other
                ' type gives an empty label.
                updated_bydelivery_boy = IIf(MyMdisType = "S", "Sale-Challan", IIf(MyMdisType = "L", "O/I-Challan", ""))
                If (stp_LogBook = "N" Or stp_LogBook = "B") And ((MyMdisType <> "L") Or (MyMdisType = "L" And stp_OtherIssueNotInLogBook = "N")) Then
                End If
            Catch ex As Exception

            End Try
            '---------------------------------------------------------
            '-------------------------------------------
            Dim tmppwdmr As String = String.Empty
            Dim tmppwdarea As String = String.Empty

            Dim counter As Integer = 1
            Dim aid As String = String.Empty

            Dim CessPer As Double = 0
            Dim ExtraCess As Double = 0
            Dim CessAmount As Double = 0
            Dim HCessAmount As Double = 0
            Dim ExtraCessAmount As Double = 0
            Try
                Dim myDistran_class As List(Of DisTransactionClass)
                myDistran_class = New List(Of DisTransactionClass)
                ' The filter is built once, with counter at 1. It takes grid rows with misc1>=1 in
                ' misc1 order and drops rows whose mfritem is 'DELETE', unless stp_DeletedItems is
                ' "Y". Misc1 is then renumbered from counter. For example, rows 1,2,4 with row 2
                ' deleted post as 1,2.
                For Each extractrow As DataRow In MyDtDisDGV.Select("misc1>=" & counter & IIf(stp_DeletedItems = "Y", "", " and mfritem<>'DELETE'"), "misc1")
                    Dim poststock As DisTransactionClass
                    poststock = New DisTransactionClass
                    With poststock
                        .Unid = myUniqueId
                        ' The id is written back into MyDtDisDGV. That table is passed to
                        ' BillUpdate_Accounts, which sees the same id.
                        extractrow("unid") = myUniqueId
                        .Flg = Trim(extractrow("flg") & String.Empty)
                        .Flag = Trim(extractrow("flag") & String.Empty)
                        .Vcn = Trim(MyTranNo)
                        ' The Date column must convert to a DateTime. If any line fails here, the
                        ' jump goes to the Catch below, UPDATE_BOOKS is skipped and the method
                        ' returns False.
                        .Date = Format(Convert.ToDateTime(extractrow("Date")), "dd-MM-yyyy")
                        .Voucher = MyVoucherNo
                        .Codep = Trim(MyPartyCode)
                        .Code = Val(extractrow("code"))
                        ' Appending String.Empty turns DBNull into "". Val then gives 0 and Trim
                        ' gives "", so empty grid cells post as zeros and blanks.
                        .Pack = Val(extractrow("pack") & String.Empty)

                        .Quantity.Qty = Val(extractrow("qty") & String.Empty)
                        .Quantity.Free = Val(extractrow("free") & String.Empty)
                        .Quantity.WtQty = Val(extractrow("wtQty") & String.Empty)
                        .Quantity.HtQty = Val(extractrow("htQty") & String.Empty)
                        .Quantity.LnQty = Val(extractrow("lnQty") & String.Empty)
                        .Quantity.PcsQty = Val(extractrow("pcsQty") & String.Empty)
                        .Quantity.QtyOnUnit = Trim(extractrow("qtyOnUnit") & String.Empty)


                        .Sed = Val(extractrow("sed") & String.Empty)
                        .Mrp = Val(extractrow("mrp") & String.Empty)
                        .Rate = Val(extractrow("Rate") & String.Empty)
                        .Sfrate = Val(extractrow("sfRate") & String.Empty)
                        .Lprate = Val(extractrow("lpRate") & String.Empty)

                        .Discount.Disc1 = Val(extractrow("disc1") & String.Empty)
                        .Discount.Discamo1 = Val(extractrow("discamo1") & String.Empty)
                        .Discount.Disc2 = Val(extractrow("disc2") & String.Empty)
                        .Discount.Discamo2 = Val(extractrow("discamo2") & String.Empty)
                        .Discount.Svdis = Val(extractrow("svdis") & String.Empty)
                        .Discount.Svdis1 = Val(extractrow("svdis1") & String.Empty)
                        .Discount.VdisT1 = Trim(extractrow("vdisT1") & String.Empty)
                        .Discount.VdisT2 = Trim(extractrow("vdisT2") & String.Empty)
                        .Discount.Vdisamo = Val(extractrow("vdisamo") & String.Empty)
                        .Discount.Addis = Val(extractrow("addis") & String.Empty)
                        .Discount.Bddis = Val(extractrow("bddis") & String.Empty)
                        .Discount.Addisamo = Val(extractrow("addisamo") & String.Empty)
                        .Discount.Bddisamo = Val(extractrow("bddisamo") & String.Empty)
                        .Discount.Abcsamo = Val(extractrow("abcsamo") & String.Empty)
                        .Othexp = Trim(extractrow("othexp") & String.Empty)
                        .Batch = Trim(extractrow("batch") & String.Empty)
                        ' Expiry, manufacture and CDate values are optional, so IsDate guards each
                        ' conversion, and invalid or empty values post as "".
                        If IsDate(extractrow("exp")) Then
                            .Exp = Format(Convert.ToDateTime(extractrow("exp")), "dd-MM-yyyy")
                        Else
                            .Exp = String.Empty
                        End If
                        If IsDate(extractrow("mfd")) Then
                            .Mfd = Format(Convert.ToDateTime(extractrow("mfd")), "dd-MM-yyyy")
                        Else
                            .Mfd = String.Empty
                        End If

                        .Mfrmisc1 = Trim(extractrow("mfrmisc1") & String.Empty)

                        .Taxes.Ssta = Val(extractrow("ssta") & String.Empty)
                        .Taxes.Tax = Trim(extractrow("tax") & String.Empty)
                        .Taxes.Sstaamo = Val(extractrow("sstaamo") & String.Empty)
                        .Taxes.Igstp = Val(extractrow("igstp") & String.Empty)
                        .Taxes.Igstt = Val(extractrow("igstt") & String.Empty)
                        .Taxes.Sgstp = Val(extractrow("sgstp") & String.Empty)
                        .Taxes.Sgstt = Val(extractrow("sgstt") & String.Empty)
                        .Taxes.Cgstp = Val(extractrow("cgstp") & String.Empty)
                        .Taxes.Cgstt = Val(extractrow("cgstt") & String.Empty)
                        .Taxes.Lbtp = Val(extractrow("lbtp") & String.Empty)
                        .Taxes.Lbta = Val(extractrow("lbta") & String.Empty)

                        .Rate_qty = Val(extractrow("rate_qty") & String.Empty)
                        .Rate_qty_dis = Val(extractrow("rate_qty_dis") & String.Empty)

                        .Amount = Val(extractrow("amount") & String.Empty)
                        .Ammmount = Val(extractrow("ammmount") & String.Empty)
                        .Misc1 = counter
                        .Misc2 = Trim(extractrow("misc2") & String.Empty)
                        .Misc3 = Trim(extractrow("misc3") & String.Empty)
                        .Mfritem = Trim(extractrow("mfritem") & String.Empty)
                        .Godwon = Trim(extractrow("godwon") & String.Empty)

                        .Clmamt = Val(extractrow("clmamt") & String.Empty)
                        .Clmqty = Val(extractrow("clmqty") & String.Empty)

                        .Rem1 = Trim(extractrow("rem1") & String.Empty)
                        .Rem2 = Trim(extractrow("rem2") & String.Empty)
                        .Rem3 = Trim(extractrow("rem3") & String.Empty)
                        .Rem4 = Trim(extractrow("rem4") & String.Empty)
                        .Rem5 = Trim(extractrow("rem5") & String.Empty)
                        .Rem6 = Trim(extractrow("rem6") & String.Empty)
                        .Rem7 = Trim(extractrow("rem7") & String.Empty)
                        .Rem8 = Trim(extractrow("rem8") & String.Empty)
                        .Sph = Trim(extractrow("sph") & String.Empty)
                        .Cyl = Trim(extractrow("cyl") & String.Empty)
                        .Axis = Trim(extractrow("axis") & String.Empty)
                        .Addd = Trim(extractrow("addd") & String.Empty)

                        With .ExciseDuty
                            .Bedyn = Trim(extractrow("bedyn") & String.Empty)
                            .Bedonp = Val(extractrow("bedonp") & String.Empty)
                            .Assval = Val(extractrow("assval") & String.Empty)
                            .Bedp = Val(extractrow("bedp") & String.Empty)
                            .Beda = Val(extractrow("beda") & String.Empty)
                            .Ecessp = Val(extractrow("ecessp") & String.Empty)
                            .Ecessa = Val(extractrow("ecessa") & String.Empty)
                            .Hecessp = Val(extractrow("hecessp") & String.Empty)
                            .Hecessa = Val(extractrow("hecessa") & String.Empty)
                            .Exiamo = Val(extractrow("exiamo") & String.Empty)
                        End With
                        .Mr = Trim(extractrow("mr") & String.Empty)
                        .Area = Trim(extractrow("area") & String.Empty)
                        .Rout = Trim(extractrow("rout") & String.Empty)
                        If IsDate(extractrow("CDate")) Then
                            .Cdate = Format(Convert.ToDateTime(extractrow("cdate")), "dd-MM-yyyy")
                        Else
                            .Cdate = String.Empty
                        End If
                        .Challan = Trim(extractrow("challan") & String.Empty)
                        .Uncheck = Trim(extractrow("uncheck") & String.Empty)
                        .Ssex = Val(extractrow("ssex") & String.Empty)
                        .Nera = Trim(extractrow("nera") & String.Empty)

                        .Misc5 = Trim(extractrow("misc5") & String.Empty)

                        ' Each line carries the bill type and the card fields, as well as the
                        ' unique id, vcn and voucher, which link it to the header.
                        .Mtype = MyMdisType
                        .Cardno = WeldaLioCardNo
                        .Isbachat = isWeldaLioInvoice

                    End With
                    ' The counter increases only for rows that passed the filter, so posted Misc1
                    ' values are consecutive from 1.
                    counter = counter + 1
                    myDistran_class.Add(poststock)
                Next

                Dim updated_bydelivery_boss As String
                updated_bydelivery_boss = ""
                Dim myMdis_Class_Account As List(Of AccountVoucherClass)
                myMdis_Class_Account = New List(Of AccountVoucherClass)

                ' Account entries are built for every non-challan bill. Challans get them only for
                ' type L when stp_OtherIssueInAccounts is "Y", or type D when
                ' stp_OtherReceiveInAccounts is "Y". Otherwise an empty list goes to UPDATE_BOOKS.
                If Not MeAsChallan Or (MyMdisType = "L" And stp_OtherIssueInAccounts = "Y") Or (MyMdisType = "D" And stp_OtherReceiveInAccounts = "Y") Then
                    myMdis_Class_Account = Await Transactionfunctions.BillUpdate_Accounts(MyVoucherNo,
                                                                          myUniqueId,
                                                                          MyTranNo,
                                                                          MyMdisType,
                                                                          MyDtMdis,
                                                                          MyDtDisDGV,
                                                                          myDtPayModes)
                End If

                ' Start puts UPDATE_BOOKS on the thread pool so the form stays responsive. Await
                ' then resumes here on the form's context. The header, the lines, the account
                ' entries and the pay modes are all passed in one call.
                Dim thread As New Task(Of Boolean)(Function()
                                                       Return UPDATE_BOOKS(mdis, myDistran_class, myMdis_Class_Account, myPaymodes_class)
                                                   End Function)
                thread.Start()

                Await thread
                updateResult = True
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        '----------------------------------------------------------------------------------------
        Try
            Dim r As String = String.Empty
            ' The notification label is "SALE" for type S and "O.ISSUE" for type L. It is blank
            ' for other types.
            r = IIf(MyMdisType = "S", "SALE", IIf(MyMdisType = "L", "O.ISSUE", ""))
            ' This runs whether or not the save succeeded. The customer message is sent only when
            ' its setting is "Y" and a mobile number is shown. The owner message removes the
            ' "Mobile : " prefix from compMobile before sending.
            If stp_FCMNotificationToCustomer = "Y" Then If CustomerMobile_Label.Text.Trim.Length > 0 Then Dim n As New ArgumentNotification With {._msg = ("Dear Sir, Your " & r & " Bill no. is " & MyTranNo & ", Date " & Date.Today.Date & " and Amount " & lblNetAmount.Text & " is Generated. for More Detail click here. Thanks from " & compname), ._toMobile = CustomerMobile_Label.Text, ._totype = "C"} : bgwNotification.RunWorkerAsync(n)
            If stp_FCMNotificationToOwner = "Y" Then If compMobile.Length > 0 Then Dim n2 As New ArgumentNotification With {._msg = ("Dear Sir, " & r & " Bill no. " & MyTranNo & ", Date " & Date.Today.Date & " and Amount " & lblNetAmount.Text & " is Generated to Customer " & CustomerName_Label.Text & " " & CustomerAdd_Label.Text & ". for More Detail click here. Thanks from " & compshort & " " & compname), ._toMobile = Replace(compMobile, "Mobile : ", ""), ._totype = "O"} : bgwNotification.RunWorkerAsync(n2)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        '------------------------------------------------------------------------------------------------------
        Return updateResult
    End Function
End Class
