' Saves one inventory bill or challan from the transaction form. Form state and settings are
' normalised, then turned into a header record, one line record per item row, payment-mode splits
' and, for accounted entries, account vouchers, which InsertTransaction receives on a thread-pool
' task. Only if that returns True do the follow-up stages run: exports and uploads, a mirrored
' store-transfer line set, pending-voucher merging, test-report and extra-detail rows, remembered
' ledger codes and notifications. These issue OleDb commands on one shared connection, opened and
' closed around each command, and each stage has its own Try that reports a stage number through
' ErrorInfoForm.
Imports System.Math
Imports System.Data.SqlClient
Imports System.Speech
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports System.Web
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The result is True only when the main body finishes without an uncaught exception and the
    ''' insert succeeds. mdistype is the single-letter entry type that drives most branches. billno
    ''' becomes the stored Vcn only when an existing entry is modified. status may be replaced by
    ''' one derived from the payment rows. billtotal is split into cash and credit portions.
    ''' rnd_Renamed is stored unchanged as the round-off.
    ''' </summary>
    Public Async Function Update_mainbillfile_Old(mdistype As String, billno As String, billdt As Date, status As String, billtotal As Double, ByVal rnd_Renamed As Double) As Task(Of Boolean)

        ' Becomes True only at the very end of the main Try, after every follow-up stage has run
        ' or caught its own error.
        Dim MySave As Boolean = False
        ' CRAmount and DRAmount hold the cash-side and credit-side portions chosen from the
        ' status. They are later subtracted from a pending voucher's header and written as cash
        ' and final into its copied header.
        Dim CRAmount As Double = 0
        Dim DRAmount As Double = 0
        Dim AppLogin = New appLoginSer.appLoginSer1()

        ' The last-transaction dates only move forward: a later bill date replaces them, and an
        ' earlier one leaves them alone. Challans advance only the challan date, while bills
        ' advance both the bill date and the accounts date. This runs before the Try, so bill date
        ' text that Convert.ToDateTime cannot parse raises through the returned task and does not
        ' reach ErrorInfoForm.
        If Me.MeAsChallan = True Then
            If myLastTransactionDateInventoryChallan < Convert.ToDateTime(txtBillDate.Text) Then
                myLastTransactionDateInventoryChallan = Convert.ToDateTime(txtBillDate.Text)
            End If
        Else
            If myLastTransactionDateInventoryBills < Convert.ToDateTime(txtBillDate.Text) Then
                myLastTransactionDateInventoryBills = Convert.ToDateTime(txtBillDate.Text)
            End If
            If myLastTransactionDateAccounts < Convert.ToDateTime(txtBillDate.Text) Then
                myLastTransactionDateAccounts = Convert.ToDateTime(txtBillDate.Text)
            End If
        End If

        Try
            Dim uploadMyTrans As Boolean

            ' Creator name and time are filled only when nothing was loaded, so a modified entry
            ' keeps its original values. For entries that are not new, these are written back,
            ' encrypted, as the creator fields.
            If Me.myEntryBy Is Nothing Then
                Me.myEntryBy = currentuserNAME
            End If

            If Me.myEntryDate Is Nothing Then
                Me.myEntryDate = Format(Now, "dd-MM-yyyy HH:mm:ss")
            End If

            ' For plain LOCAL or CENTRAL types, the sale-under and tax-under values are cleared.
            ' The tax block further down then takes the sale-under text from the type box for GST
            ' bills, or this emptied value otherwise, and the tax-under value is empty either way.
            If txtType.Text.Trim = "LOCAL" Or txtType.Text.Trim = "CENTRAL" Then
                Me.mySaleUnder = ""
                Me.myTaxUnder = ""
            End If

            If Me.mySaleTypeTaxPer = 0 Then
                Me.mySaleTypeTaxPer = 0
            End If

            ' In VB, a string compared to Nothing is also equal when it is empty, so both Nothing
            ' and "" end up as "". The pending voucher follows the same rule: Nothing or ""
            ' becomes "0". The pending-voucher stage reads "0" as having nothing to merge.
            If Me.MyOtherLedCode1 = Nothing Then Me.MyOtherLedCode1 = ""
            If Me.MyOtherLedCode2 = Nothing Then Me.MyOtherLedCode2 = ""
            If Me.MyOtherLedCode3 = Nothing Then Me.MyOtherLedCode3 = ""
            If Me.myPendingVoucher = String.Empty Then Me.myPendingVoucher = "0"

            ' Only new entries get a number here. A checkbillno of "change" is consumed, and the
            ' typed number is kept. Otherwise purchases ("P") keep their typed number. Challans
            ' are numbered only when AutoDiffrentBill is not "N" and AutoDiffBillorChallan is "C".
            ' Every other new bill calls GetNewBillNo with the current series. For example, a new
            ' sale bill gets a fresh number, but a new purchase bill does not.
            If Me.MyCheckTransaction = "new" Then
                If Me.checkbillno = "change" Then
                    Me.checkbillno = ""
                Else
                    If (mdistype <> "P" And (Me.MeAsChallan = False Or (Me.MeAsChallan = True And Setting.AutoDiffrentBill <> "N" And Setting.AutoDiffBillorChallan = "C"))) Then
                        Me.MyTransNo = GetNewBillNo(mdistype, Me.MeAsChallan, "yes", Me.MySeries.Series)
                        Me.checkbillno = ""
                    End If
                End If
            End If

            If Me.myCashReceived = 0 Then Me.myCashReceived = 0
            If Me.myCard1Amount = 0 Then Me.myCard1Amount = 0
            If Me.myCard2Amount = 0 Then Me.myCard2Amount = 0
            If Me.myChequeAmount = 0 Then Me.myChequeAmount = 0
            If Me.MyCashReceivedReturn = 0 Then Me.MyCashReceivedReturn = 0

            ' Val reads digits up to the first character it cannot parse, so these boxes must hold
            ' plain numbers. For example, "1250.5" gives 1250.5 and "12a" gives 12.
            MyTranTotals.Totalitemdisc = Val(lblTotalItemDiscount.Text)
            MyTranTotals.Billdis1 = Val(txtBillDis1Per.Text)
            MyTranTotals.Totalbilldiscount = Val(txtBillDis1Amount.Text)
            MyTranTotals.Billdis2 = Val(txtBillDis2Per.Text)
            MyTranTotals.Totalbilldiscount2 = Val(txtBillDis2Amount.Text)

            ' Each of the three other add/less amounts is sign-flipped when its Negative setting
            ' is "Y". For example, 50 typed in the box is stored as -50 with the setting on and as
            ' 50 with it off.
            If Setting.OtherAddLess1Negative = "Y" Then
                MyOtherAmt1 = Val(txtOther1Amount.Text) * (-1)
            Else
                MyOtherAmt1 = Val(txtOther1Amount.Text)
            End If

            If Setting.OtherAddLess2Negative = "Y" Then
                MyOtherAmt2 = Val(txtOther2Amount.Text) * (-1)
            Else
                MyOtherAmt2 = Val(txtOther2Amount.Text)
            End If
            If Setting.OtherAddLess3Negative = "Y" Then
                MyOtherAmt3 = Val(txtOther3Amount.Text) * (-1)
            Else
                MyOtherAmt3 = Val(txtOther3Amount.Text)
            End If

            ' The source store defaults to the user's own godown, or to "A" when that godown is
            ' "Z". The following line covers a user godown that is itself Nothing.
            If Me.myStoreFrom Is Nothing Then Me.myStoreFrom = IIf(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
            If Me.myStoreFrom Is Nothing Then Me.myStoreFrom = "A"

            If Me.myStoreTo = Nothing Then Me.myStoreTo = ""

            ' The excise fields are reset as a block only when there is no BED head and no BED
            ' total. If either is present, all ten values pass through unchanged. "And" here
            ' evaluates both sides.
            If Me.myExciseBEDHed = Nothing And Me.myExciseBEDTot = 0 Then
                Me.myExciseBEDHed = ""
                Me.myExciseBED = 0
                Me.myExciseBEDTot = 0
                Me.myExciseECHed = ""
                Me.myExciseEC = 0
                Me.myExciseECTot = 0
                Me.myExciseHECHed = ""
                Me.myExciseHEC = 0
                Me.myExciseHECTot = 0
                Me.myExciseMRP = 0
            End If

            If Me.myCustCode Is Nothing Then Me.myCustCode = String.Empty
            If Me.myDoctCode Is Nothing Then Me.myDoctCode = 0


            ' A stored Svoucher of 5 or less is replaced by GetVoucherNo_Pend. The exception is a
            ' party balance method of "O", in which case the existing value is saved as it is.
            If Me.MySvoucherNo <= 5 Then
                If Me.MyPartyBalMethod <> "O" Then
                    Me.MySvoucherNo = GetVoucherNo_Pend()
                End If
            End If

            ' The unique id is created once per entry. It is stamped on the header, each payment
            ' row, each line row and the logbook entries, and written back into myDtPayModes and
            ' dtDis, which links all saved pieces of one bill. A modified entry keeps the id it
            ' was loaded with.
            If Me.myUniqueId = Nothing Then
                GetUniqueId = New UniqueRandomString
                Me.myUniqueId = GetUniqueId.Generate
            End If

            ' This single connection serves every direct command in the follow-up stages. Each
            ' command opens it right before executing and closes it right after.
            Dim con As New OleDb.OleDbConnection
            con.ConnectionString = connectionString
            Dim Qury As String = String.Empty
            Dim cmd As New OleDb.OleDbCommand
            Dim CashAmountFromJob As Double = 0
            Dim PendingAmountFromJob As Double = 0

            ' The outstanding figure starts at 0 for CASH. Otherwise it starts at the net amount
            ' with commas removed, so "1,250.00" becomes 1250. The payment loop then subtracts
            ' rows paid by other parties.
            If Me.txtStatus.Text = "CASH" Then
                Me.OutStandingAmountCheckInPayModesSplit = 0
            Else
                Me.OutStandingAmountCheckInPayModesSplit = Val(Replace(Me.lblNetAmount.Text, ",", ""))
            End If

            Dim MyPaymodes As New List(Of PayModesClass)
            ' Only rows with both amount and netamo above zero are kept. Each kept row becomes a
            ' PayModesClass record, and the row itself is stamped with the unique id, voucher and
            ' bill number. Any exception in this block is discarded, leaving the list and the
            ' status with whatever was built before the failing row.
            Try
                If Me.myDtPayModes.Rows.Count > 0 Then
                    For Each dr1 As DataRow In Me.myDtPayModes.Rows
                        If Val(dr1("amount")) > 0 AndAlso Val(dr1("netamo")) > 0 Then
                            Dim add_UserDef As New PayModesClass
                            With add_UserDef
                                .Unid = Me.myUniqueId
                                .Voucher = Me.MyVoucherNo
                                .Vcn = Me.txtBillNo.Text
                                ' With AdvanceFromJobDateorBillDate set to "J", a row carrying a
                                ' valid date keeps that date. Every other row, and every row when
                                ' the setting differs, is dated with the bill date. Both are
                                ' stored as dd-MM-yyyy text.
                                If Setting.AdvanceFromJobDateorBillDate = "J" AndAlso IsDate(dr1("date")) Then
                                    .Date = Format(Convert.ToDateTime(dr1("date")), "dd-MM-yyyy")
                                Else
                                    .Date = Format(Convert.ToDateTime(Me.txtBillDate.Text), "dd-MM-yyyy")
                                End If
                                .Codep = dr1("codep")
                                .Ordno = dr1("ordno")
                                .Amount = Val(dr1("amount"))
                                .Retamo = Val(dr1("retamo"))
                                .Netamo = Val(dr1("netamo"))
                                .Ceby = EncryptData(currentuserNAME)
                                .Cedt = EncryptData(Now)
                                .Cmby = ""
                                .Cmdt = ""
                                .Mf1 = dr1("mf1") & String.Empty
                                .Mf2 = dr1("mf2") & String.Empty
                            End With
                            MyPaymodes.Add(add_UserDef)
                            dr1("unid") = Me.myUniqueId
                            dr1("voucher") = Me.MyVoucherNo
                            dr1("vcn") = Me.txtBillNo.Text
                            ' Rows with ordno "C2" count as cash unless mf1 contains "From Job",
                            ' in which case they count toward neither total. Every other ordno
                            ' counts as pending. Example: a C2 row of 300, a From Job C2 row of
                            ' 100 and another row of 200 give cash 300 and pending 200.
                            If dr1("ordno") = "C2" Then
                                If InStr(dr1("mf1"), "From Job") = 0 Then
                                    CashAmountFromJob += Val(dr1("netamo"))
                                End If
                            Else
                                PendingAmountFromJob += Val(dr1("netamo"))
                            End If
                            ' A row paid by a party other than the bill party lowers the
                            ' outstanding amount. For example, net 1000 with 200 from another
                            ' party leaves 800.
                            If dr1("codep") <> Me.MyPartyCode AndAlso Val(dr1("netamo")) > 0 Then
                                Me.OutStandingAmountCheckInPayModesSplit -= Val(dr1("netamo"))
                            End If
                        End If
                    Next
                    ' Any pending amount, or cash below the bill total, makes the status SPLIT.
                    ' Otherwise positive cash makes it CASH, and if neither applies the caller's
                    ' status stays. With billtotal 1000, cash 1000 and pending 0 give CASH, while
                    ' cash 600 gives SPLIT. When the table has rows but none qualify, cash is 0,
                    ' so any positive total also gives SPLIT.
                    If (CashAmountFromJob > 0 AndAlso PendingAmountFromJob > 0) Or PendingAmountFromJob > 0 Or CashAmountFromJob < billtotal Then
                        status = "SPLIT"
                    Else
                        If CashAmountFromJob > 0 Then
                            status = "CASH"
                        Else
                            If PendingAmountFromJob > 0 Then status = "CREDIT"
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
            Dim add As Boolean = False
            ' Header record for InsertTransaction. add stays False until the awaited insert
            ' reports success.
            Dim MyData As New MdisTransactionClass
            Try

                With MyData
                    .MeAsChallan = Me.MeAsChallan
                    .Unid = Me.myUniqueId
                    ' Invtype is "G" when meAsGst is "yes" and "V" otherwise. The previously
                    ' stored type is carried alongside in InvtypeOld.
                    If Me.meAsGst = "yes" Then
                        .Invtype = "G"
                    Else
                        .Invtype = "V"
                    End If

                    .InvtypeOld = Trim(Me.MyInvTypeOld + String.Empty)
                    .Type = Trim(mdistype)
                    .Codep = Trim(Me.MyPartyCode)
                    .Ccode = Trim(Me.myCustCode)
                    .Dcode = Me.myDoctCode
                    .Voucher = Me.MyVoucherNo
                    .Svoucher = Me.MySvoucherNo
                    ' Stores are recorded only when StoreAsk is "I". With any other setting, both
                    ' godown fields are saved empty, even though myStoreFrom was defaulted above.
                    If Setting.StoreAsk = "I" Then
                        .Godwon = Me.myStoreFrom
                        .Godwonto = Me.myStoreTo
                    Else
                        .Godwon = ""
                        .Godwonto = ""
                    End If

                    .Taxes.Amountp = Me.MyTranTotals.TotalTAXPAID
                    .Taxes.Amounte = Me.MyTranTotals.TotalEXEMPTED
                    .Taxes.Amountt = Me.MyTranTotals.TotalTAXABLE

                    ' A new entry records the current user and time as creator, with empty
                    ' modifier fields. Any other entry keeps the creator captured at load and
                    ' records the current user and time as modifier. All four values pass through
                    ' EncryptData.
                    If Me.MyCheckTransaction = "new" Then
                        .Ceby = EncryptData(currentuserNAME)
                        .Cedt = EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
                        .Cmby = EncryptData("")
                        .Cmdt = EncryptData("")
                    Else
                        .Ceby = EncryptData(Me.myEntryBy)
                        .Cedt = EncryptData(Me.myEntryDate)
                        .Cmby = EncryptData(currentuserNAME)
                        .Cmdt = EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
                    End If
                    .Taxes.Taxamo = Me.MyTranTotals.Totalvat
                    .Taxes.Igstt = Me.totalIgst
                    .Taxes.Sgstt = Me.totalSgst
                    .Taxes.Cgstt = Me.totalCgst

                    .Discount.Itemdis = Me.MyTranTotals.Totalitemdisc
                    .Discount.Addis = Me.MyTranTotals.Billdis1
                    .Discount.Bddis = Me.MyTranTotals.Billdis2

                    .Discount.Addisamo = Me.MyTranTotals.Totalbilldiscount
                    .Discount.Bddisamo = Me.MyTranTotals.Totalbilldiscount2
                    ' The total discount is the sum of both bill discount amounts, so 20 and 30
                    ' give 50. The item discount total is stored separately.
                    .Discount.Discount = Me.MyTranTotals.Totalbilldiscount + Me.MyTranTotals.Totalbilldiscount2

                    .OtherAddLess.Othname1 = Me.txtOtherAddLess1Per.Text
                    .OtherAddLess.Othcode1 = Me.MyOtherLedCode1
                    .OtherAddLess.Othamt1 = Me.MyOtherAmt1
                    .OtherAddLess.Otheffect1 = Setting.OthEffect1

                    .OtherAddLess.Othname2 = Me.txtOtherAddLess2Per.Text
                    .OtherAddLess.Othcode2 = Me.MyOtherLedCode2
                    .OtherAddLess.Othamt2 = Me.MyOtherAmt2
                    .OtherAddLess.Otheffect2 = Setting.OthEffect2

                    .OtherAddLess.Othname3 = Me.txtOtherAddLess3Per.Text
                    ' For SPLIT, the third other add/less is saved with an empty code, zero amount
                    ' and empty effect, though its name is still kept. The first two are never
                    ' dropped.
                    If Trim(status) = "SPLIT" Then
                        .OtherAddLess.Othcode3 = ""
                        .OtherAddLess.Othamt3 = 0
                        .OtherAddLess.Otheffect3 = ""
                    Else
                        .OtherAddLess.Othcode3 = Me.MyOtherLedCode3
                        .OtherAddLess.Othamt3 = Me.MyOtherAmt3
                        .OtherAddLess.Otheffect3 = Setting.OthEffect3
                    End If
                    .Round = rnd_Renamed

                    ' The bill total is split into cash and credit parts by status, and any status
                    ' other than CASH, CREDIT or SPLIT is handled like CREDIT. For SPLIT, Final
                    ' reduces to billtotal minus cash. Example: billtotal 1000, CashFromJob 100,
                    ' cash rows 300 and pending 200 give Cash 400 and Final 600. CRAmount is then
                    ' 400, and DRAmount is only the pending 200.
                    If Trim(status) = "CASH" Then
                        .Cash = billtotal
                        .Final = 0
                        CRAmount = billtotal
                        DRAmount = 0
                    ElseIf Trim(status) = "CREDIT" Then
                        .Cash = 0
                        .Final = billtotal
                        CRAmount = 0
                        DRAmount = billtotal
                    ElseIf Trim(status) = "SPLIT" Then
                        .Cash = Me.CashFromJob + CashAmountFromJob
                        .Final = PendingAmountFromJob + (billtotal - (Me.CashFromJob + CashAmountFromJob) - PendingAmountFromJob)
                        CRAmount = Me.CashFromJob + CashAmountFromJob
                        DRAmount = PendingAmountFromJob
                    Else
                        .Cash = 0
                        .Final = billtotal
                        CRAmount = 0
                        DRAmount = billtotal
                    End If
                    .Ltype = Trim(Me.txtCalculation.Text)
                    ' Challans are saved with Account "N" and bills with "Y".
                    If Me.MeAsChallan = True Then
                        .Account = "N"
                    Else
                        .Account = "Y"
                    End If
                    .Status = Trim(status)
                    .Mr = Me.MyPartyMr
                    .Area = Me.MyPartyArea
                    .Rout = Me.MyPartyRout

                    With .TransportDetail
                        .Form = Me.MyTranOtherDetails.MyForm
                        .Formno = Me.MyTranOtherDetails.MyFormNo
                        .Duedays = Me.MyTranOtherDetails.MyDueDays
                        .Ewaybill = Me.MyTranOtherDetails.MyEWayBillNo
                        ' E-way bill, e-invoice and credit invoice dates are stored as dd-MM-yyyy
                        ' when they parse as dates. Otherwise they are stored as an empty string.
                        If IsDate(Me.MyTranOtherDetails.MyEWayBillDate) Then .Ewaybilldate = Format(Convert.ToDateTime(Me.MyTranOtherDetails.MyEWayBillDate), "dd-MM-yyyy") Else .Ewaybilldate = String.Empty

                        .EInvoiceNo = Me.MyTranOtherDetails.MyEInvoiceNo
                        If IsDate(Me.MyTranOtherDetails.MyEInvoiceDate) Then .EInvoiceDate = Format(Convert.ToDateTime(Me.MyTranOtherDetails.MyEInvoiceDate), "dd-MM-yyyy") Else .EInvoiceDate = String.Empty

                        .IRN = Me.MyTranOtherDetails.MyEInvoiceIRN
                        .Transport = Me.MyTranOtherDetails.MyTransposrt
                        .Docu1 = Me.MyTranOtherDetails.MyVehicleNo
                        .Docu2 = Me.MyTranOtherDetails.MyDrvMobile
                        .Lrno = Me.MyTranOtherDetails.MyGrNo
                        ' An empty GR date or order date falls back to the bill date. Both are
                        ' parsed with DateCulture and stored as dd-MM-yyyy.
                        If Me.MyTranOtherDetails.MyGrDate <> Nothing Then
                            .Lrda = Format(Convert.ToDateTime(Me.MyTranOtherDetails.MyGrDate, DateCulture), "dd-MM-yyyy")
                        Else
                            .Lrda = Format(Convert.ToDateTime(Me.txtBillDate.Text, DateCulture), "dd-MM-yyyy")
                        End If
                        .Nocs = Me.MyTranOtherDetails.MyCases
                        .Pm = Me.MyTranOtherDetails.MyPM
                        ' Mid keeps at most the first 200 characters of the ordered-by text and
                        ' the first 254 of the order number and each remark, so longer text is cut
                        ' rather than rejected.
                        .Book = Mid(Me.MyTranOtherDetails.MyOrderBy & "", 1, 200)
                        .Orn = Mid(Me.MyTranOtherDetails.MyOrderNo, 1, 254)
                        If Me.MyTranOtherDetails.MyOrderDate <> Nothing Then
                            .Odate = Format(Convert.ToDateTime(Me.MyTranOtherDetails.MyOrderDate, DateCulture), "dd-MM-yyyy")
                        Else
                            .Odate = Format(Convert.ToDateTime(Me.txtBillDate.Text, DateCulture), "dd-MM-yyyy")
                        End If

                        .Remark1 = Mid(Me.MyTranOtherDetails.MyRemark1, 1, 254)
                        .Remark2 = Mid(Me.MyTranOtherDetails.MyRemark2, 1, 254)
                        .Remark3 = Mid(Me.MyTranOtherDetails.MyRemark3, 1, 254)
                        .Remark4 = Mid(Me.MyTranOtherDetails.MyRemark4, 1, 254)

                        ' A new entry always takes the current time for issue and dispatch. A
                        ' modified entry keeps the times it was loaded with and fills only one
                        ' that is empty. The value is written back into MyTranOtherDetails, so it
                        ' stays on the form for a later save.
                        If Me.MyCheckTransaction = "new" Then
                            Me.MyTranOtherDetails.MyIssueTime = TimeOfDay
                        Else
                            If Me.MyTranOtherDetails.MyIssueTime = String.Empty Then
                                If Me.MyTranOtherDetails.MyIssueTime.Length = 0 Then
                                    Me.MyTranOtherDetails.MyIssueTime = TimeOfDay
                                Else
                                End If
                            Else
                            End If
                        End If

                        If Me.MyCheckTransaction = "new" Then
                            Me.MyTranOtherDetails.MyDispTime = TimeOfDay
                        Else
                            If Me.MyTranOtherDetails.MyDispTime = String.Empty Then
                                If Me.MyTranOtherDetails.MyDispTime.Length = 0 Then
                                    Me.MyTranOtherDetails.MyDispTime = TimeOfDay
                                Else
                                End If
                            Else
                            End If
                        End If

                        .Isuedate = Me.MyTranOtherDetails.MyIssueTime
                        .Removdate = Me.MyTranOtherDetails.MyDispTime
                        .Salinvno = Me.MyTranOtherDetails.MyCrInvoiceNo
                        If IsDate(Me.MyTranOtherDetails.MyCrInvoiceDate) Then .Salinvdt = Format(Convert.ToDateTime(Me.MyTranOtherDetails.MyCrInvoiceDate, DateCulture), "dd-MM-yyyy") Else .Salinvdt = String.Empty

                        .Crnorem = Me.MyTranOtherDetails.MyCrReason
                    End With

                    With .ExportDetail
                        ' Store the VAT totals in the export payment and LC number when VAT is kept with GST
                        If Setting.VatWithGST = "Y" Then
                            .ExpPayment = Me.BarVatTotal
                            .ExpLCNo = Me.BarVatCessTotal
                        Else
                            .ExpPayment = Me.MyTranOtherDetails.MyExpPayment
                            .ExpLCNo = Me.MyTranOtherDetails.MyExpLCNo
                        End If
                        .ExpOriginCountry = Me.MyTranOtherDetails.MyExpOriginCountry
                        .ExpDestCountry = Me.MyTranOtherDetails.MyExpDestCountry
                        .ExpPortLoading = Me.MyTranOtherDetails.MyExpPortOfLoading
                        .ExpPortDischarge = Me.MyTranOtherDetails.MyExpPortOfDischarge
                        .ExpPreCariage = Me.MyTranOtherDetails.MyExpPreCarriageBy
                        .ExpPlaceReceipt = Me.MyTranOtherDetails.MyExpPlaceOfReceipt
                        .ExpFinalDest = Me.MyTranOtherDetails.MyExpFinalCountry
                        .ExpBLNo = Me.MyTranOtherDetails.MyExpBLNo
                        .ExpGrossWgt = Me.MyTranOtherDetails.MyExpGrossWeight
                        .ExpFlighNo = Me.MyTranOtherDetails.MyExpFlighNo
                        .ExpFOB = Me.MyTranOtherDetails.MyExpFob
                        .ExpInsur = Me.MyTranOtherDetails.MyExpInsurance
                        .ExpRemark5 = Me.MyTranOtherDetails.MyExpRemark5

                    End With

                    .Gene1 = Me.txtGeneral1.Text
                    .Gene2 = Me.txtGeneral2.Text
                    .Gene3 = Me.txtGeneral3.Text
                    .Gene4 = Me.txtGeneral4.Text
                    .Gene5 = Me.txtGeneral5.Text
                    .Gene6 = Me.txtGeneral6.Text
                    If Me.isWeldaLioInvoice Then
                        .Isbachat = "Y"
                    Else
                        .Isbachat = "N"
                    End If
                    .Cardno = Me.WeldaLioCardno
                    With .Taxes
                        ' For GST bills of type LOCAL or CENTRAL, the sale-under text is the type
                        ' itself, and every other bill takes the stored sale-under. Tax-under and
                        ' tax percent always come from the form's stored values.
                        If Me.meAsGst = "yes" And (Me.txtType.Text = "LOCAL" Or Me.txtType.Text = "CENTRAL") Then
                            If Me.txtType.Text = "LOCAL" Then
                                .Salun = "LOCAL"
                                .Taxun = Me.myTaxUnder
                                .Tax = Me.mySaleTypeTaxPer
                            ElseIf Me.txtType.Text = "CENTRAL" Then
                                .Salun = "CENTRAL"
                                .Taxun = Me.myTaxUnder
                                .Tax = Me.mySaleTypeTaxPer
                            End If
                        Else
                            .Salun = Me.mySaleUnder
                            .Taxun = Me.myTaxUnder
                            .Tax = Me.mySaleTypeTaxPer
                        End If
                    End With
                    ' The refund field is keyed on the status box shown on the form, not on the
                    ' status derived from the payment rows. A bill made SPLIT by its payment rows
                    ' while the box shows another status therefore stores 0 here.
                    If Trim(Me.txtStatus.Text) = "SPLIT" Then
                        .Rfndexia = Me.CashFromJob
                    Else
                        .Rfndexia = 0
                    End If

                    With .ExciseDuty
                        .Bedonp = Me.myExciseMRP
                        ' An infinite assessable value, as Double division by zero produces, is
                        ' stored as 0.
                        If Double.IsInfinity(Me.myExciseAssTot) Then
                            .Assval = 0
                        Else
                            .Assval = Me.myExciseAssTot
                        End If
                        .Bedhed = Me.myExciseBEDHed
                        .Bedp = Me.myExciseBED
                        .Beda = Me.myExciseBEDTot
                        .Ecesshed = Me.myExciseECHed
                        .Ecessp = Me.myExciseEC
                        .Ecessa = Me.myExciseECTot
                        .Hecesshed = Me.myExciseHECHed
                        .Hecessp = Me.myExciseHEC
                        .Hecessa = Me.myExciseHECTot
                    End With

                    .Canc = "N"

                    ' MarkCheckBill "N" gives Uncheck "N" for every type. "I" gives "U" for types
                    ' S, B, Q, O and L, "R" gives "U" for P, R, W, C and D, and "B" gives "U" for
                    ' every type. Every other combination gives "N". Example: with setting "I", a
                    ' type P entry gets "N" and a type S entry gets "U".
                    If Setting.MarkCheckBill = "N" Then
                        .Uncheck = "N"
                    Else
                        If (Setting.MarkCheckBill = "I" And (mdistype = "S" Or mdistype = "B" Or mdistype = "Q" Or mdistype = "O" Or mdistype = "L")) Then
                            .Uncheck = "U"
                        ElseIf (Setting.MarkCheckBill = "R" And (mdistype = "P" Or mdistype = "R" Or mdistype = "W" Or mdistype = "C" Or mdistype = "D")) Then
                            .Uncheck = "U"
                        ElseIf Setting.MarkCheckBill = "B" Then
                            .Uncheck = "U"
                        Else
                            .Uncheck = "N"
                        End If
                    End If

                    .AmtRcv = Me.myCashReceived
                    .AmtCard1 = Me.myCard1Amount
                    .AmtCard2 = Me.myCard2Amount
                    .AmtCheque = Me.myChequeAmount
                    .AmtRtn = Me.MyCashReceivedReturn
                    .PrtNo = 0
                    .Sexiamo = Me.MyTranTotals.TotalExtraSSex
                    ' A freshly built header starts with print number 0 and Syncs "N".
                    .Syncs = "N"

                    .Misc4 = Trim(Me.myOtherAmtExtraTotalString + String.Empty)
                    .Entryno = Me.txtBillEntryNo.Text + String.Empty
                    .Chlno = Me.txtChlno.Text
                    ' For types P, C and D with StockReceiveDate "Y", the stock receive date box
                    ' supplies PDate. Otherwise PDate equals the bill date.
                    If (mdistype = "P" Or mdistype = "C" Or mdistype = "D") And Setting.StockReceiveDate = "Y" Then
                        .PDate = Format(Convert.ToDateTime(Me.txtStockRecDate.Text), "dd-MM-yyyy")
                    Else
                        .PDate = Format(billdt, "dd-MM-yyyy")
                    End If

                    ' A new entry takes the number assigned above and shows it in the bill number
                    ' box of the form instance at TFindex. Modify and report-originated modes keep
                    ' billno instead. Any other mode leaves Date and Vcn unset on the header.
                    If Me.MyCheckTransaction = "new" Then
                        .Date = Format(billdt, "dd-MM-yyyy")
                        .Vcn = Me.MyTransNo
                        newTranForm(TFindex).txtBillNo.Text = Me.MyTransNo
                        newTranForm(TFindex).Refresh()

                    ElseIf Me.MyCheckTransaction = "modify" Or Me.MyCheckTransaction = "modify_fromNew" Or Me.MyCheckTransaction = "Ledger" Or Me.MyCheckTransaction = "DayBook" Or Me.MyCheckTransaction = "ItemLedger" Or Me.MyCheckTransaction = "GrossProfit" Or Me.MyCheckTransaction = "OutStanding" Or Me.MyCheckTransaction = SalePurchaseRegisterForm.Name Then

                        .Date = Format(billdt, "dd-MM-yyyy")
                        .Vcn = billno
                    End If

                End With


                ' Runs only after the header is complete. An exception in building the header or
                ' in this call shows stage 1 and returns False before InsertTransaction is
                ' reached.
                Me.Update_DataTable_Mdis(mdistype, billno, billdt, status, billtotal, rnd_Renamed)

            Catch ex As Exception
                ErrorInfoForm.lblLineNo.Text = "1"
                ErrorInfoForm.lblOnPage.Text = "Transaction"
                ErrorInfoForm.lblDetail.Text = "Saving Transaction- " & vbNewLine & ex.Message
                ErrorInfoForm.ShowDialog()
                Return False
            End Try

            Dim mylogbooktype As String = String.Empty

            Try
                If Me.MeAsChallan = False Then
                    ' The logbook type is built from the type letter with a Bill or Challan
                    ' suffix, so "R" as a bill gives "S/R-Bill". An unknown letter gives "".
                    mylogbooktype = IIf(mdistype = "S", "Sale-Bill", IIf(mdistype = "P", "Purch-Bill", IIf(mdistype = "R", "S/R-Bill", IIf(mdistype = "B", "P/R-Bill", IIf(mdistype = "W", "SW/S-Bill", IIf(mdistype = "Q", "PW/S-Bill", IIf(mdistype = "O", "R/I-Bill", IIf(mdistype = "C", "R/R-Bill", IIf(mdistype = "L", "O/I-Bill", IIf(mdistype = "D", "O/R-Bill", IIf(mdistype = "V", "SO-Bill", IIf(mdistype = "M", "RI-Bill", IIf(mdistype = "N", "RR-Bill", "")))))))))))))
                Else
                    mylogbooktype = IIf(mdistype = "S", "Sale-Challan", IIf(mdistype = "P", "Purch-Challan", IIf(mdistype = "R", "S/R-Challan", IIf(mdistype = "B", "P/R-Challan", IIf(mdistype = "W", "SW/S-Challan", IIf(mdistype = "Q", "PW/S-Challan", IIf(mdistype = "O", "R/I-Challan", IIf(mdistype = "C", "R/R-Challan", IIf(mdistype = "L", "O/I-Challan", IIf(mdistype = "D", "O/R-Challan", IIf(mdistype = "V", "SO-Challan", IIf(mdistype = "M", "RI-Challan", IIf(mdistype = "N", "RR-Challan", "")))))))))))))
                End If
                ' New entries are logged once when LogBook is "N" or "B". The second branch does
                ' not test the mode, so whenever the first does not apply and LogBook is "M" or
                ' "B", two Modify entries are written. These are the current values marked "Last"
                ' and the loaded old values marked "Prev" with Misc1 "O". Type L is logged only
                ' when OtherIssueNotInLogBook is "N". A logbook failure shows stage 2, and the
                ' save continues.
                If Me.MyCheckTransaction = "new" And (Setting.LogBook = "N" Or Setting.LogBook = "B") And (mdistype <> "L" Or (mdistype = "L" And Setting.OtherIssueNotInLogBook = "N")) Then
                    LogIn_LogOut(New UserLogBookClass With {.WorkType = "New", .Ext = compid, .TranType = mylogbooktype, .TranNo = Me.txtBillNo.Text, .TranDt = Me.txtBillDate.Text, .TranAmt = billtotal.ToString, .TranStatus = Me.txtStatus.Text, .TranParty = Me.MyPartyName & ", " & Me.MyPartyCity, .Misc1 = "", .Misc2 = "", .Misc3 = "", .Misc4 = "", .Voucher = Me.MyVoucherNo, .Unid = Me.myUniqueId})
                ElseIf (Setting.LogBook = "M" Or Setting.LogBook = "B") And (mdistype <> "L" Or (mdistype = "L" And Setting.OtherIssueNotInLogBook = "N")) Then
                    LogIn_LogOut(New UserLogBookClass With {.WorkType = "Modify", .Ext = compid, .TranType = mylogbooktype, .TranNo = Me.txtBillNo.Text, .TranDt = Me.txtBillDate.Text, .TranAmt = billtotal.ToString, .TranStatus = Me.txtStatus.Text, .TranParty = Me.MyPartyName & ", " & Me.MyPartyCity, .Misc1 = "", .Misc2 = "Last", .Misc3 = "", .Misc4 = "", .Voucher = Me.MyVoucherNo, .Unid = Me.myUniqueId})
                    LogIn_LogOut(New UserLogBookClass With {.WorkType = "Modify", .Ext = compid, .TranType = mylogbooktype, .TranNo = Me.oldBillNo, .TranDt = Me.oldBillDate, .TranAmt = Me.oldBillamount.ToString, .TranStatus = Me.oldStatus.TrimEnd(), .TranParty = Me.oldMyPartyName & ", " & Me.oldMyPartyCity, .Misc1 = "O", .Misc2 = "Prev", .Misc3 = "", .Misc4 = "", .Voucher = Me.MyVoucherNo, .Unid = Me.myUniqueId})
                End If
            Catch ex As Exception
                ErrorInfoForm.lblLineNo.Text = "2"
                ErrorInfoForm.lblOnPage.Text = "Transaction"
                ErrorInfoForm.lblDetail.Text = "Saving Transaction" & vbNewLine & ex.Message
                ErrorInfoForm.ShowDialog()
            End Try
            Dim Qurys As String = String.Empty
            Dim Qury1 As String = String.Empty
            Dim k As Integer = 1
            Dim MySiz As String = String.Empty
            Dim MyEnDt As String = String.Empty
            Dim MyMfg As String = String.Empty
            Dim MyCdt As String = String.Empty

            Dim myMdis As New List(Of DisTransactionClass)

            Try
                ' An empty filter selects all rows, so deleted items are included when
                ' DeletedItems is "Y"; otherwise rows with mfritem DELETE are skipped. Rows are
                ' taken in misc1 order and renumbered from k, which closes gaps. For example,
                ' misc1 1, 2 and 3 with row 2 deleted are saved as 1 and 2.
                For Each dr As DataRow In Me.dtDis.Select(IIf(Setting.DeletedItems = "Y", "", "mfritem<>'DELETE'"), "misc1")
                    Dim add_UserDef1 As New DisTransactionClass
                    With add_UserDef1
                        .Unid = Me.myUniqueId

                        dr("unid") = Me.myUniqueId

                        .Flg = Trim(dr("flg") & String.Empty)
                        .Flag = Trim(dr("flag") & String.Empty)
                        ' Each line takes the transaction number and party code from the form, not
                        ' from the row, so every line shares the party of the header.
                        .Vcn = Trim(Me.MyTransNo)
                        .Date = Format(Convert.ToDateTime(dr("Date")), "dd-MM-yyyy")
                        .Voucher = Me.MyVoucherNo
                        .Codep = Trim(Me.MyPartyCode)

                        .Code = Val(dr("code"))
                        .Pack = Val(dr("pack") & String.Empty)
                        With .Quantity
                            .Qty = Val(dr("qty") & String.Empty)
                            .Free = Val(dr("free") & String.Empty)
                            .WtQty = Val(dr("wtQty") & String.Empty)
                            .HtQty = Val(dr("htQty") & String.Empty)
                            .LnQty = Val(dr("lnQty") & String.Empty)
                            .PcsQty = Val(dr("pcsQty") & String.Empty)
                            .QtyOnUnit = Trim(dr("qtyOnUnit") & String.Empty)
                        End With

                        .Sed = Val(dr("sed") & String.Empty)
                        .Mrp = Val(dr("mrp") & String.Empty)
                        .Rate = Val(dr("Rate") & String.Empty)
                        .Sfrate = Val(dr("sfRate") & String.Empty)
                        .Lprate = Val(dr("lpRate") & String.Empty)

                        With .Discount
                            .Disc1 = Val(dr("disc1") & String.Empty)
                            .Discamo1 = Val(dr("discamo1") & String.Empty)
                            .Disc2 = Val(dr("disc2") & String.Empty)
                            .Discamo2 = Val(dr("discamo2") & String.Empty)
                            .Svdis = Val(dr("svdis") & String.Empty)
                            .Svdis1 = Val(dr("svdis1") & String.Empty)
                            .VdisT1 = Trim(dr("vdisT1") & String.Empty)
                            .VdisT2 = Trim(dr("vdisT2") & String.Empty)
                            .Vdisamo = Val(dr("vdisamo") & String.Empty)
                            .Addis = Val(dr("addis") & String.Empty)
                            .Bddis = Val(dr("bddis") & String.Empty)
                            .Addisamo = Val(dr("addisamo") & String.Empty)
                            .Bddisamo = Val(dr("bddisamo") & String.Empty)
                            .Abcsamo = Val(dr("abcsamo") & String.Empty)
                        End With

                        .Othexp = Trim(dr("othexp") & String.Empty)
                        .Batch = Trim(dr("batch") & String.Empty)
                        ' Expiry, manufacture and C dates are stored as dd-MM-yyyy when the cell
                        ' parses as a date. Otherwise they are stored as an empty string.
                        If IsDate(dr("exp")) Then
                            .Exp = Format(Convert.ToDateTime(dr("exp")), "dd-MM-yyyy")
                        Else
                            .Exp = String.Empty
                        End If
                        If IsDate(dr("mfd")) Then
                            .Mfd = Format(Convert.ToDateTime(dr("mfd")), "dd-MM-yyyy")
                        Else
                            .Mfd = String.Empty
                        End If
                        .Mfrmisc1 = Trim(dr("mfrmisc1") & String.Empty)
                        With .Taxes
                            .Ssta = Val(dr("ssta") & String.Empty)
                            .Tax = Trim(dr("tax") & String.Empty)
                            .Sstaamo = Val(dr("sstaamo") & String.Empty)
                            .Igstp = Val(dr("igstp") & String.Empty)
                            .Igstt = Val(dr("igstt") & String.Empty)
                            .Sgstp = Val(dr("sgstp") & String.Empty)
                            .Sgstt = Val(dr("sgstt") & String.Empty)
                            .Cgstp = Val(dr("cgstp") & String.Empty)
                            .Cgstt = Val(dr("cgstt") & String.Empty)
                            .Lbtp = Val(dr("lbtp") & String.Empty)
                            .Lbta = Val(dr("lbta") & String.Empty)
                        End With

                        .Rate_qty = Val(dr("rate_qty") & String.Empty)
                        .Rate_qty_dis = Val(dr("rate_qty_dis") & String.Empty)
                        .Amount = Val(dr("amount") & String.Empty)
                        .Ammmount = Val(dr("ammmount") & String.Empty)
                        .Misc1 = k
                        .Misc2 = Trim(dr("misc2") & String.Empty)
                        .Misc3 = Trim(dr("misc3") & String.Empty)
                        .Mfritem = Trim(dr("mfritem") & String.Empty)
                        .Godwon = Trim(dr("godwon") & String.Empty)
                        .Clmamt = Val(dr("clmamt") & String.Empty)
                        .Clmqty = Val(dr("clmqty") & String.Empty)

                        .Rem1 = Trim(dr("rem1") & String.Empty)
                        .Rem2 = Trim(dr("rem2") & String.Empty)
                        .Rem3 = Trim(dr("rem3") & String.Empty)
                        .Rem4 = Trim(dr("rem4") & String.Empty)
                        .Rem5 = Trim(dr("rem5") & String.Empty)
                        .Rem6 = Trim(dr("rem6") & String.Empty)
                        .Rem7 = Trim(dr("rem7") & String.Empty)
                        .Rem8 = Trim(dr("rem8") & String.Empty)

                        .Sph = Trim(dr("sph") & String.Empty)
                        .Cyl = Trim(dr("cyl") & String.Empty)
                        .Axis = Trim(dr("axis") & String.Empty)
                        .Addd = Trim(dr("addd") & String.Empty)
                        With .ExciseDuty
                            .Bedyn = Trim(dr("bedyn") & String.Empty)
                            .Bedonp = Val(dr("bedonp") & String.Empty)
                            .Assval = Val(dr("assval") & String.Empty)
                            .Bedp = Val(dr("bedp") & String.Empty)
                            .Beda = Val(dr("beda") & String.Empty)
                            .Ecessp = Val(dr("ecessp") & String.Empty)
                            .Ecessa = Val(dr("ecessa") & String.Empty)
                            .Hecessp = Val(dr("hecessp") & String.Empty)
                            .Hecessa = Val(dr("hecessa") & String.Empty)
                            .Exiamo = Val(dr("exiamo") & String.Empty)
                        End With
                        'PROPERTIES FOR MOMENT CONTROL
                        .Mr = Trim(dr("mr") & String.Empty)
                        .Area = Trim(dr("area") & String.Empty)
                        .Rout = Trim(dr("rout") & String.Empty)
                        If IsDate(dr("CDate")) Then
                            .Cdate = Format(Convert.ToDateTime(dr("cdate")), "dd-MM-yyyy")
                        Else
                            .Cdate = String.Empty
                        End If

                        .Challan = Trim(dr("challan") & String.Empty)
                        .Uncheck = Trim(dr("uncheck") & String.Empty)
                        .Ssex = Val(dr("ssex") & String.Empty)
                        .Nera = Trim(dr("nera") & String.Empty)

                        'COLUMNS FOR PAYMENT DETAIL
                        .Misc5 = Trim(dr("misc5") & String.Empty)
                        .Mtype = Trim(dr("mtype") & String.Empty)
                        .Cardno = Trim(dr("cardno") & String.Empty)

                        .Isbachat = Trim(dr("isbachat") & String.Empty)

                    End With
                    k += 1
                    myMdis.Add(add_UserDef1)
                Next

                Dim myMtrans As New List(Of AccountVoucherClass)
                ' Account vouchers are built for every bill. For challans, they are built only for
                ' type L with OtherIssueInAccounts "Y" or type D with OtherReceiveInAccounts "Y".
                ' In all other cases InsertTransaction receives an empty voucher list.
                If (Me.MeAsChallan = False) Or
                        (mdistype = "L" And Setting.OtherIssueInAccounts = "Y") Or
                        (mdistype = "D" And Setting.OtherReceiveInAccounts = "Y") Then
                    myMtrans = Await BillUpdate_Accounts(Me.MyVoucherNo, Me.MyTransNo, mdistype, Me.mydtMdis, Me.dtDis, Me.myDtPayModes)
                End If

                ' InsertTransaction runs inside a task started on the thread pool, so the UI
                ' thread only awaits. An exception surfaces at the Await and leaves add False.
                Dim BillTask As New Task(Of Boolean)(
                      Function()
                          Return InsertTransaction(MyData, myMdis, MyPaymodes, myMtrans)
                      End Function)
                BillTask.Start()
                ' On a failed task, add stays False and the exception is shown as stage 3.
                add = Await BillTask
            Catch ex As Exception
                ErrorInfoForm.lblLineNo.Text = "3"
                ErrorInfoForm.lblOnPage.Text = "Transaction"
                ErrorInfoForm.lblDetail.Text = "Saving Transaction " & vbNewLine & ex.Message
                ErrorInfoForm.ShowDialog()
            End Try

            ' A failed insert ends the method with its default result, False, so none of the
            ' stages below run.
            If add = False Then
                MsgBox("Bill not saved try again")
                Exit Function
            End If

            ' These exports run for sale bills only. The path-finder export runs when a path is
            ' configured. The other sales export runs only when no path is set and its setting is
            ' "Y", so the two never run together.
            If pathFinderPath.Length > 0 And mdistype = "S" And Me.MeAsChallan = False Then
                Me.PathFinderEntry()
            ElseIf Setting.ExportSalesZalleTec = "Y" And mdistype = "S" And Me.MeAsChallan = False Then
                Me.MelvarioExportSales()

            End If

            ' The upload applies to type S when the setting is "B" or "S", and to type L when it
            ' is "B" or "L". The wait form's message is refreshed before the awaited upload.
            If Setting.WISUploadImport = "Y" AndAlso (mdistype = "S" Or mdistype = "L") AndAlso ((mdistype = "S" AndAlso (Setting.WISUploadImport_ForSalesOrOtherIsse = "B" Or Setting.WISUploadImport_ForSalesOrOtherIsse = "S")) Or (mdistype = "L" AndAlso (Setting.WISUploadImport_ForSalesOrOtherIsse = "B" Or Setting.WISUploadImport_ForSalesOrOtherIsse = "L"))) Then
                pleasewaitform.lblMsg2.Text = "Uploading to WIMS"
                pleasewaitform.Refresh()
                uploadMyTrans = Await Me.UploadMyTrans()
            End If

            Try
                ' With Store not "01", party code "165", type L and StoreAsk "I", a second line
                ' set is built from the same rows. It uses flg "D", flag "5" and the destination
                ' store as godown, and is numbered again from 1. Only this line list is passed to
                ' InsertTransactionDis.
                If Setting.Store <> "01" And Me.MyPartyCode = "165" And mdistype = "L" And Setting.StoreAsk = "I" Then
                    k = 1
                    myMdis = New List(Of DisTransactionClass)
                    For Each dr As DataRow In Me.dtDis.Select(IIf(Setting.DeletedItems = "Y", "", "mfritem<>'DELETE'"), "misc1")

                        Dim add_UserDef1 As New DisTransactionClass

                        With add_UserDef1

                            .Unid = Me.myUniqueId

                            .Flg = "D"

                            .Flag = "5"
                            .Vcn = Trim(Me.MyTransNo)
                            .Date = Format(Convert.ToDateTime(dr("date")), "dd-MM-yyyy")
                            .Voucher = Me.MyVoucherNo
                            .Codep = Trim(Me.MyPartyCode)

                            .Code = Val(dr("code"))
                            .Pack = Val(dr("pack") & String.Empty)

                            With .Quantity
                                .Qty = Val(dr("qty") & String.Empty)
                                .Free = Val(dr("free") & String.Empty)
                                .WtQty = Val(dr("wtQty") & String.Empty)
                                .HtQty = Val(dr("htQty") & String.Empty)
                                .LnQty = Val(dr("lnQty") & String.Empty)
                                .PcsQty = Val(dr("pcsQty") & String.Empty)
                                .QtyOnUnit = Trim(dr("qtyOnUnit") & String.Empty)
                            End With

                            .Sed = Val(dr("sed") & String.Empty)
                            .Mrp = Val(dr("mrp") & String.Empty)
                            .Rate = Val(dr("Rate") & String.Empty)
                            .Sfrate = Val(dr("sfRate") & String.Empty)
                            .Lprate = Val(dr("lpRate") & String.Empty)

                            With .Discount
                                .Disc1 = Val(dr("disc1") & String.Empty)
                                .Discamo1 = Val(dr("discamo1") & String.Empty)
                                .Disc2 = Val(dr("disc2") & String.Empty)
                                .Discamo2 = Val(dr("discamo2") & String.Empty)
                                .Svdis = Val(dr("svdis") & String.Empty)
                                .Svdis1 = Val(dr("svdis1") & String.Empty)
                                .VdisT1 = Trim(dr("vdisT1") & String.Empty)
                                .VdisT2 = Trim(dr("vdisT2") & String.Empty)
                                .Vdisamo = Val(dr("vdisamo") & String.Empty)
                                .Addis = Val(dr("addis") & String.Empty)
                                .Bddis = Val(dr("bddis") & String.Empty)
                                .Addisamo = Val(dr("addisamo") & String.Empty)
                                .Bddisamo = Val(dr("bddisamo") & String.Empty)
                                .Abcsamo = Val(dr("abcsamo") & String.Empty)
                            End With

                            .Othexp = Trim(dr("othexp") & String.Empty)
                            .Batch = Trim(dr("batch") & String.Empty)
                            If IsDate(dr("exp")) Then
                                .Exp = Format(Convert.ToDateTime(dr("exp")), "dd-MM-yyyy")
                            Else
                                .Exp = String.Empty
                            End If
                            If IsDate(dr("mfd")) Then
                                .Mfd = Format(Convert.ToDateTime(dr("mfd")), "dd-MM-yyyy")
                            Else
                                .Mfd = String.Empty
                            End If
                            .Mfrmisc1 = Trim(dr("mfrmisc1") & String.Empty)
                            With .Taxes
                                .Ssta = Val(dr("ssta") & String.Empty)
                                .Tax = Trim(dr("tax") & String.Empty)
                                .Sstaamo = Val(dr("sstaamo") & String.Empty)
                                .Igstp = Val(dr("igstp") & String.Empty)
                                .Igstt = Val(dr("igstt") & String.Empty)
                                .Sgstp = Val(dr("sgstp") & String.Empty)
                                .Sgstt = Val(dr("sgstt") & String.Empty)
                                .Cgstp = Val(dr("cgstp") & String.Empty)
                                .Cgstt = Val(dr("cgstt") & String.Empty)
                                .Lbtp = Val(dr("lbtp") & String.Empty)
                                .Lbta = Val(dr("lbta") & String.Empty)
                            End With

                            .Rate_qty = Val(dr("rate_qty") & String.Empty)
                            .Rate_qty_dis = Val(dr("rate_qty_dis") & String.Empty)
                            .Amount = Val(dr("amount") & String.Empty)
                            .Ammmount = Val(dr("ammmount") & String.Empty)
                            .Misc1 = k
                            .Misc2 = Trim(dr("misc2") & String.Empty)
                            .Misc3 = Trim(dr("misc3") & String.Empty)
                            .Mfritem = Trim(dr("mfritem") & String.Empty)
                            .Godwon = Trim(Me.myStoreTo & String.Empty)
                            .Clmamt = Val(dr("clmamt") & String.Empty)
                            .Clmqty = Val(dr("clmqty") & String.Empty)

                            .Rem1 = Trim(dr("rem1") & String.Empty)
                            .Rem2 = Trim(dr("rem2") & String.Empty)
                            .Rem3 = Trim(dr("rem3") & String.Empty)
                            .Rem4 = Trim(dr("rem4") & String.Empty)
                            .Rem5 = Trim(dr("rem5") & String.Empty)
                            .Rem6 = Trim(dr("rem6") & String.Empty)
                            .Rem7 = Trim(dr("rem7") & String.Empty)
                            .Rem8 = Trim(dr("rem8") & String.Empty)

                            .Sph = Trim(dr("sph") & String.Empty)
                            .Cyl = Trim(dr("cyl") & String.Empty)
                            .Axis = Trim(dr("axis") & String.Empty)
                            .Addd = Trim(dr("addd") & String.Empty)
                            With .ExciseDuty
                                .Bedyn = Trim(dr("bedyn") & String.Empty)
                                .Bedonp = Val(dr("bedonp") & String.Empty)
                                .Assval = Val(dr("assval") & String.Empty)
                                .Bedp = Val(dr("bedp") & String.Empty)
                                .Beda = Val(dr("beda") & String.Empty)
                                .Ecessp = Val(dr("ecessp") & String.Empty)
                                .Ecessa = Val(dr("ecessa") & String.Empty)
                                .Hecessp = Val(dr("hecessp") & String.Empty)
                                .Hecessa = Val(dr("hecessa") & String.Empty)
                                .Exiamo = Val(dr("exiamo") & String.Empty)
                            End With

                            'PROPERTIES FOR MOMENT CONTROL

                            .Mr = Trim(dr("mr") & String.Empty)

                            .Area = Trim(dr("area") & String.Empty)

                            .Rout = Trim(dr("rout") & String.Empty)

                            If IsDate(dr("CDate")) Then
                                .Cdate = Format(Convert.ToDateTime(dr("cdate")), "dd-MM-yyyy")
                            Else
                                .Cdate = String.Empty
                            End If

                            .Challan = Trim(dr("challan") & String.Empty)

                            .Uncheck = Trim(dr("uncheck") & String.Empty)

                            .Ssex = Val(dr("ssex") & String.Empty)

                            .Nera = Trim(dr("nera") & String.Empty)

                            'COLUMNS FOR PAYMENT DETAIL
                            .Misc5 = Trim(dr("misc5") & String.Empty)
                            .Mtype = Trim(dr("mtype") & String.Empty)
                            .Cardno = Trim(dr("cardno") & String.Empty)

                            .Isbachat = Trim(dr("isbachat") & String.Empty)

                        End With

                        k += 1

                        myMdis.Add(add_UserDef1)

                    Next


                    transactionmodule.InsertTransactionDis(myMdis)

                    con.Close()
                    Dim dtdistemp As New DataTable
                    ' The changes are made on a copy, so the form's dtDis keeps its source godown
                    ' and flags. The worker receives a further copy of that copy.
                    dtdistemp = dtDis.Copy
                    For Each dr As DataRow In dtdistemp.Rows
                        dr("godwon") = Me.myStoreTo
                        dr("flg") = "D"
                        dr("flag") = "5"
                    Next
                    Try
                        Dim arg As New ArgumentType
                        arg._DisDt = dtdistemp.Copy
                        arg._AutoResave = Me.meAutoReSave
                        ' The stock update runs on a BackgroundWorker that is started and not
                        ' awaited, so the method carries on while it runs. A failure to start it
                        ' is discarded.
                        Dim BgStockUpdate As New BackgroundWorker
                        AddHandler BgStockUpdate.DoWork, AddressOf MainMdi.backgroundStock_DoWork
                        BgStockUpdate.RunWorkerAsync(arg)
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
                ErrorInfoForm.lblLineNo.Text = "4"
                ErrorInfoForm.lblOnPage.Text = "Transaction"
                ErrorInfoForm.lblDetail.Text = "Saving Transaction- " & vbNewLine & ex.Message
                ErrorInfoForm.ShowDialog()
            End Try
            Try
                ' A pending voucher value other than "0" is placed directly inside SQL IN (...)
                ' lists. It must therefore be a comma-separated list of voucher numbers.
                If Me.myPendingVoucher <> "0" Then

                    ' With ChallanUpdateDelete "U", each billed line is subtracted from the
                    ' matching pending line, matched by code and challan number. For example,
                    ' pending qty 10 and free 2 billed as qty 4 leave 6 and 2. Extra keys apply
                    ' when batches are asked and the bill was not loaded from an order: lens
                    ' values for optical companies, four measurements for timber merchants, and
                    ' batch otherwise. Bills loaded from an order match by batch only with
                    ' BatchInOrder "Y".
                    If Setting.ChallanUpdateDelete = "U" Then
                        For Each dr As DataRow In Me.dtDis.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'")
                            Dim ExtraValues As New List(Of Object)
                            Qury = "update dis set qty=qty-?,free=free-? where code=? and vcn=? and voucher in(" & Trim(Me.myPendingVoucher) & ") "
                            If Setting.Askbatch = "Y" And Me.meLoaded_Order = False Then
                                If InStr(comptype, "OPTICALS") > 0 Then
                                    Qury = Qury & " and sph=? and cyl=? and axis=? and addd=? "
                                    ExtraValues.AddRange({dr("sph") & "", dr("cyl") & "", dr("axis") & "", dr("addd") & ""})
                                ElseIf comptype = "TIMBER MERCHANT" Then
                                    Qury = Qury & " and wtQty=? and htQty=? and lnQty=? and pcsQty=? "
                                    ExtraValues.AddRange({dr("wtQty"), dr("htQty"), dr("lnQty"), dr("pcsQty")})
                                Else
                                    Qury = Qury & " and batch=? "
                                    ExtraValues.Add(dr("batch") & "")
                                End If
                            ElseIf Setting.Askbatch = "Y" And Setting.BatchInOrder = "Y" And Me.meLoaded_Order = True Then
                                Qury = Qury & " and batch=? "
                                ExtraValues.Add(dr("batch") & "")
                            End If
                            cmd = New OleDb.OleDbCommand
                            cmd.Connection = con
                            cmd.CommandText = Qury
                            ' OleDb binds ? placeholders by position and ignores names. Parameters
                            ' must therefore be added in the order qty, free, code, vcn, then the
                            ' extra keys. The row's challan value fills the vcn placeholder.
                            cmd.Parameters.AddWithValue("@qty", dr("qty"))
                            cmd.Parameters.AddWithValue("@free", dr("free"))
                            cmd.Parameters.AddWithValue("@code", dr("code"))
                            cmd.Parameters.AddWithValue("@vcn", dr("challan"))
                            For Each ExtraValue As Object In ExtraValues
                                ' Naming each extra key from the running count keeps names
                                ' distinct. The first extra key after the four fixed ones becomes
                                ' @p4.
                                cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, ExtraValue)
                            Next
                            con.Open()
                            cmd.ExecuteNonQuery()
                            con.Close()
                        Next
                        ' Lines fully used up, with both qty and free at or below zero, are
                        ' removed from the pending vouchers.
                        Qury = "delete from dis where qty<=0 and free<=0 and voucher in (" & Trim(Me.myPendingVoucher) & ")"
                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = con
                        cmd.CommandText = Qury
                        con.Open()
                        cmd.ExecuteNonQuery()
                        con.Close()
                        ' Pending headers left with no lines are marked 'C' and moved to the new
                        ' voucher number. For type L only S, J and V headers qualify, and for type
                        ' D only P, J and X. Headers that still have lines keep their voucher.
                        Qury = "update mdis set account='C',voucher=" & Me.MyVoucherNo & " where voucher in (" & Trim(Me.myPendingVoucher) & ") and voucher not in(select voucher from dis) "
                        If mdistype = "L" Then
                            Qury = Qury & " AND (type='S' or type='J' or type='V') "
                        ElseIf mdistype = "D" Then
                            Qury = Qury & " AND (type='P' or type='J' or type='X') "
                        End If
                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = con
                        cmd.CommandText = Qury
                        con.Open()
                        cmd.ExecuteNonQuery()
                        con.Close()
                    Else
                        ' With any other ChallanUpdateDelete value, all lines of the pending
                        ' vouchers are removed. Their headers, filtered by type as above, are
                        ' marked 'C' and moved to the new voucher.
                        Qury = "delete from dis where voucher in (" & Trim(Me.myPendingVoucher) & ")"
                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = con
                        cmd.CommandText = Qury
                        con.Open()
                        cmd.ExecuteNonQuery()
                        con.Close()
                        Qury = "update mdis set account='C',voucher=" & Me.MyVoucherNo & " where voucher in (" & Trim(Me.myPendingVoucher) & ") "
                        If mdistype = "L" Then
                            Qury = Qury & " AND (type='S' or type='J' or type='V') "
                        ElseIf mdistype = "D" Then
                            Qury = Qury & " AND (type='P' or type='J' or type='X') "
                        End If
                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = con
                        cmd.CommandText = Qury
                        con.Open()
                        cmd.ExecuteNonQuery()
                        con.Close()
                    End If
                    ' Only headers still in the pending vouchers with account 'S' are adjusted.
                    ' The status of the first returned row alone decides which columns are
                    ' reduced.
                    Qury = "select status from mdis where voucher in (" & Trim(Me.myPendingVoucher) & ") and account='S' "
                    cmd = New OleDb.OleDbCommand
                    cmd.Connection = con
                    cmd.CommandText = Qury

                    Dim cmda As New OleDb.OleDbDataAdapter(cmd)
                    Dim dt As New DataTable

                    con.Open()
                    cmda.Fill(dt)
                    con.Close()

                    If dt.Rows.Count > 0 Then

                        Dim myoldstatus As String = dt.Rows(0)("status")

                        ' The bill's amounts are subtracted and account is set to 'N'. An old
                        ' CREDIT or CASH loses CRAmount plus DRAmount from final or cash, while
                        ' SPLIT loses each amount from its own column. Example: CRAmount 400 and
                        ' DRAmount 200 take 600 from a CREDIT final, or 400 from cash and 200 from
                        ' final for SPLIT. Any other status changes only the account.
                        Qury = "update mdis set account='N'"
                        If myoldstatus = "CREDIT" Then
                            Qury = Qury & ",final=final-" & CRAmount + DRAmount & " "
                        ElseIf myoldstatus = "CASH" Then
                            Qury = Qury & ",cash=cash-" & CRAmount + DRAmount & " "
                        ElseIf myoldstatus = "SPLIT" Then
                            Qury = Qury & ",cash=cash-" & CRAmount & " "
                            Qury = Qury & ",final=final-" & DRAmount & " "
                        End If
                        Qury = Qury & " where voucher in (" & Trim(Me.myPendingVoucher) & ") and account='S' "

                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = con
                        cmd.CommandText = Qury
                        con.Open()
                        cmd.ExecuteNonQuery()
                        con.Close()
                    End If

                    ' Every pending header now at account 'N' is copied into a new header under
                    ' the new voucher number. The copy keeps its other columns but takes CRAmount
                    ' as cash and DRAmount as final.
                    Qury = "insert into mdis(invtype,type,codep,ccode,dcode,voucher,godwon,godwonto,amountp,amounte,amountt,ceby,cedt,cmby,cmdt,taxamo,igstt,sgstt,cgstt,itemdis,addis,bddis,addisamo,bddisamo,discount,othname1,othcode1,othamt1,otheffect1,othname2,othcode2,othamt2,otheffect2,othname3,othcode3,othamt3,otheffect3,round,cash,final,ltype,account,status,mr,area,rout,form,formno,duedays,transport,lrno,lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,remodate,expPayment, expLCNo, expOriginCountry, expDestCountry, expPortLoading, expPortDischarge, expPreCariage, expPlaceReceipt, expFinalDest, expBLNo, expGrossWgt, expFlighNo, expFOB, expInsur, expRemark5  ,gene1,gene2,gene3,gene4,gene5,gene6,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,uncheck,amtRcv,amtCard1,amtCard2,amtCheque,amtRtn,PrtNo,sexiamo,syncs,entryno,chlno,pdate,chdate,challan) select invtype,type,codep,ccode,dcode," & Me.MyVoucherNo & ",godwon,godwonto,amountp,amounte,amountt,ceby,cedt,cmby,cmdt,taxamo,igstt,sgstt,cgstt,itemdis,addis,bddis,addisamo,bddisamo,discount,othname1,othcode1,othamt1,otheffect1,othname2,othcode2,othamt2,otheffect2,othname3,othcode3,othamt3,otheffect3,round," & CRAmount & "," & DRAmount & ",ltype,account,status,mr,area,rout,form,formno,duedays,transport,lrno,lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,remodate,expPayment, expLCNo, expOriginCountry, expDestCountry, expPortLoading, expPortDischarge, expPreCariage, expPlaceReceipt, expFinalDest, expBLNo, expGrossWgt, expFlighNo, expFOB, expInsur, expRemark5  ,gene1,gene2,gene3,gene4,gene5,gene6,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,uncheck,amtRcv,amtCard1,amtCard2,amtCheque,amtRtn,PrtNo,sexiamo,syncs,entryno,chlno,pdate,chdate,challan from mdis where voucher in (" & Trim(Me.myPendingVoucher) & ") and account='N'"
                    cmd = New OleDb.OleDbCommand
                    cmd.Connection = con
                    cmd.CommandText = Qury
                    con.Open()
                    cmd.ExecuteNonQuery()
                    con.Close()

                    ' Headers under the new voucher that carry a challan number are marked 'C'. L
                    ' and D challans use the same type filters as above, and challans of other
                    ' types are skipped.
                    If Me.MeAsChallan = False Or (Me.MeAsChallan = True And (mdistype = "L" Or mdistype = "D")) Then
                        Qury = "update mdis set account='C' where voucher=" & Me.MyVoucherNo & " and challan<>'' "
                        If mdistype = "L" Then
                            Qury = Qury & " AND (type='S' or type='J' or type='V') "
                        ElseIf mdistype = "D" Then
                            Qury = Qury & " AND (type='P' or type='J' or type='X') "
                        End If
                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = con
                        cmd.CommandText = Qury
                        con.Open()
                        cmd.ExecuteNonQuery()
                        con.Close()
                    End If
                End If
            Catch ex As Exception
                ErrorInfoForm.lblLineNo.Text = "5"
                ErrorInfoForm.lblOnPage.Text = "Transaction"
                ErrorInfoForm.lblDetail.Text = "Saving Transaction- " & vbNewLine & ex.Message
                ErrorInfoForm.ShowDialog()
            End Try

            ' Test-report rows are replaced, not merged: existing suptDis rows for the voucher are
            ' deleted and each testRptDt row is inserted again. Columns named date and name are
            ' bracketed, and Mid drops the trailing comma, so "a,b," becomes "a,b". With no
            ' columns, Mid gets a negative length and raises into the stage 6 handler.
            If Setting.TestReportItemWise <> "N" Then
                Try
                    cmd = New OleDb.OleDbCommand
                    cmd.Connection = con
                    cmd.CommandText = "delete from suptDis where voucher=" & Me.MyVoucherNo
                    con.Open()
                    cmd.ExecuteNonQuery()
                    con.Close()
                    Qurys = String.Empty
                    Qury1 = String.Empty
                    For Each dc As DataColumn In Me.testRptDt.Columns
                        Qurys = Qurys & IIf(dc.ColumnName = "date", "[date]", IIf(dc.ColumnName = "name", "[name]", dc.ColumnName)) & ","
                        Qury1 = Qury1 & "?,"
                    Next
                    Qurys = Mid(Qurys, 1, Len(Qurys) - 1)
                    Qury1 = Mid(Qury1, 1, Len(Qury1) - 1)
                    Qury = "insert into suptDis(" & Qurys & ") values(" & Qury1 & ") "
                    For Each dr As DataRow In Me.testRptDt.Rows
                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = con
                        cmd.CommandText = Qury
                        For Each dc As DataColumn In Me.testRptDt.Columns
                            ' Parameters are typed by column. grdt goes in as a date, or DBNull
                            ' when empty. Strings are trimmed, Double and Int32 values go through
                            ' Val as Double, and anything else is sent as trimmed Char.
                            If dc.ColumnName = "grdt" Then
                                cmd.Parameters.Add(dc.ColumnName, OleDb.OleDbType.Date)
                                If IsDBNull(dr(dc.ColumnName)) = False Then
                                    cmd.Parameters(dc.ColumnName).Value = Convert.ToDateTime(dr(dc.ColumnName))
                                Else
                                    cmd.Parameters(dc.ColumnName).Value = DBNull.Value
                                End If
                            Else
                                If dc.DataType Is GetType(System.String) Then
                                    cmd.Parameters.AddWithValue("@" & dc.ColumnName, Trim(dr(dc.ColumnName) & ""))
                                ElseIf dc.DataType Is GetType(System.Double) Then
                                    cmd.Parameters.Add(dc.ColumnName, OleDb.OleDbType.Double)
                                    cmd.Parameters(dc.ColumnName).Value = Val(dr(dc.ColumnName) & "")
                                ElseIf dc.DataType Is GetType(System.Int32) Then
                                    cmd.Parameters.Add(dc.ColumnName, OleDb.OleDbType.Double)
                                    cmd.Parameters(dc.ColumnName).Value = Val(dr(dc.ColumnName) & "")
                                Else
                                    cmd.Parameters.Add(dc.ColumnName, OleDb.OleDbType.Char)
                                    cmd.Parameters(dc.ColumnName).Value = Trim(dr(dc.ColumnName) & "")
                                End If
                            End If
                        Next
                        con.Open()
                        cmd.ExecuteNonQuery()
                        con.Close()
                    Next
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "6"
                    ErrorInfoForm.lblOnPage.Text = "Transaction"
                    ErrorInfoForm.lblDetail.Text = "Saving Test Report In Transaction " & vbNewLine & ex.Message
                    ErrorInfoForm.ShowDialog()
                End Try
            End If

            ' Extra detail rows are written when bag weights are on, or extra item detail is "Y"
            ' or "I", or "R" for types P and D. As with the test report, the voucher's existing
            ' rows are replaced. Every column name is bracketed.
            If Setting.BagWeightInTransaction = "Y" Or (Setting.AskExtraItemDetail = "Y" Or Setting.AskExtraItemDetail = "I" Or (Setting.AskExtraItemDetail = "R" And (mdistype = "P" Or mdistype = "D"))) Then
                Try
                    cmd = New OleDb.OleDbCommand
                    cmd.Connection = con
                    cmd.CommandText = "delete from subDis where voucher=" & Me.MyVoucherNo
                    con.Open()
                    cmd.ExecuteNonQuery()
                    con.Close()

                    Qurys = String.Empty
                    Qury1 = String.Empty
                    For Each dc As DataColumn In Me.dtSubDis.Columns
                        Qurys += "[" + dc.ColumnName + "],"
                        Qury1 += "?,"
                    Next
                    Qurys = Mid(Qurys, 1, Len(Qurys) - 1)
                    Qury1 = Mid(Qury1, 1, Len(Qury1) - 1)
                    Qury = "insert into subDis(" & Qurys & ") values(" & Qury1 & ") "

                    For Each dr As DataRow In Me.dtSubDis.Rows

                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = con
                        cmd.CommandText = Qury

                        For Each dc As DataColumn In Me.dtSubDis.Columns

                            ' The vcn, edate and voucher columns always take the current bill's
                            ' number, date and voucher, whatever the row holds.
                            If dc.ColumnName = "vcn" Then
                                cmd.Parameters.AddWithValue("@" & dc.ColumnName, Me.txtBillNo.Text)
                            ElseIf dc.ColumnName = "edate" Then
                                cmd.Parameters.AddWithValue("@" & dc.ColumnName, Convert.ToDateTime(Me.txtBillDate.Text))
                            ElseIf dc.ColumnName = "voucher" Then
                                cmd.Parameters.AddWithValue("@" & dc.ColumnName, Me.MyVoucherNo)
                            Else
                                If dc.DataType Is GetType(System.String) Then
                                    cmd.Parameters.AddWithValue("@" & dc.ColumnName, Trim(dr(dc.ColumnName) & String.Empty))
                                ElseIf dc.DataType Is GetType(System.Double) Then
                                    cmd.Parameters.Add(dc.ColumnName, OleDb.OleDbType.Double)
                                    cmd.Parameters(dc.ColumnName).Value = Val(dr(dc.ColumnName) & String.Empty)
                                ElseIf dc.DataType Is GetType(System.Int32) Then
                                    cmd.Parameters.Add(dc.ColumnName, OleDb.OleDbType.Double)
                                    cmd.Parameters(dc.ColumnName).Value = Val(dr(dc.ColumnName) & String.Empty)
                                Else
                                    cmd.Parameters.Add(dc.ColumnName, OleDb.OleDbType.Char)
                                    cmd.Parameters(dc.ColumnName).Value = Trim(dr(dc.ColumnName) & String.Empty)
                                End If
                            End If
                        Next

                        con.Open()
                        cmd.ExecuteNonQuery()
                        con.Close()

                    Next
                Catch ex As Exception
                    ErrorInfoForm.lblLineNo.Text = "7"
                    ErrorInfoForm.lblOnPage.Text = "Transaction"
                    ErrorInfoForm.lblDetail.Text = "Saving Extra Detail In Transaction " & vbNewLine & ex.Message
                    ErrorInfoForm.ShowDialog()
                End Try
            End If

            ' The three ledger codes are kept in Setting and saved to footi1 to footi3 of slipno
            ' row 1. A failure here shows the full exception text but does not stop the save.
            Setting.OtherAddLess1_LedgerCode = Me.MyOtherLedCode1 + String.Empty
            Setting.OtherAddLess2_LedgerCode = Me.MyOtherLedCode2 + String.Empty
            Setting.OtherAddLess3_LedgerCode = Me.MyOtherLedCode3 + String.Empty

            Try
                cmd = New OleDb.OleDbCommand
                cmd.Connection = con
                cmd.CommandText = "update slipno set footi1=?,footi2=?,footi3=? where srno=1"
                cmd.Parameters.AddWithValue("@f1", Me.MyOtherLedCode1 + String.Empty)
                cmd.Parameters.AddWithValue("@f2", Me.MyOtherLedCode2 + String.Empty)
                cmd.Parameters.AddWithValue("@f3", Me.MyOtherLedCode3 + String.Empty)
                con.Open()
                cmd.ExecuteNonQuery()
                con.Close()
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try

            ' The invoice detail update gets the bill total rounded to a whole number with
            ' midpoints away from zero. So 1250.5 gives 1251, where the default banker's rounding
            ' would give 1250.
            If ImportDataFrom = "server" And ImportExportWithSoftware = "TRACK" And mdistype = "S" And Me.MeAsChallan = False Then
                Update_InvoiceDetail(Me.MyCheckTransaction, Me.MyTranOtherDetails.MyOrderNo, Me.MyTransNo, billdt, Round(billtotal, 0, MidpointRounding.AwayFromZero), Me.oldBillNo)
            End If

            ' For ISP companies each party keeps one ISPbills row: the party's earlier rows are
            ' deleted, then this voucher and bill date are inserted. Any failure here is
            ' discarded.
            If InStr(comptype, "INTERNET SERVICE PROVIDER") > 0 Then
                Try
                    cmd = New OleDb.OleDbCommand
                    cmd.Connection = con
                    cmd.CommandText = "delete from ISPbills where codep=? "
                    cmd.Parameters.AddWithValue("@codep", Me.MyPartyCode & "")
                    con.Open()
                    cmd.ExecuteNonQuery()
                    con.Close()
                    cmd = New OleDb.OleDbCommand
                    cmd.Connection = con
                    cmd.CommandText = "insert into ISPbills(codep,voucher,edate) values(?,?,?)"
                    cmd.Parameters.AddWithValue("@codep", Me.MyPartyCode)
                    cmd.Parameters.AddWithValue("@voucher", Me.MyVoucherNo)
                    cmd.Parameters.AddWithValue("@edate", Convert.ToDateTime(Me.txtBillDate.Text))
                    con.Open()
                    cmd.ExecuteNonQuery()
                    con.Close()
                Catch ex As Exception
                End Try
            End If
            ' Reached only when no uncaught exception occurred. Stages 2 and 4 to 7 catch their
            ' own errors, so a failure there still lets the method return True.
            Me.meModifyOrNot = True
            MySave = True
        Catch ex As Exception
            ' Any uncaught error shows stage 0 with the message, then the full exception text, and
            ' returns False.
            ErrorInfoForm.lblLineNo.Text = "0"
            ErrorInfoForm.lblOnPage.Text = "Transaction"
            ErrorInfoForm.lblDetail.Text = "Saving Transaction-" & vbNewLine & ex.Message
            ErrorInfoForm.ShowDialog()
            MsgBox(ex.ToString)
            Return False
        End Try
        Try
            Dim mymech As String = String.Empty
            ' The label gets a "Modify " prefix for every mode other than new, so a modified
            ' purchase gives "Modify PURCHASE". Letters outside this list, such as M and N, give
            ' only the prefix, or "" for a new entry.
            mymech = IIf(Me.MyCheckTransaction <> "new", "Modify ", "") & IIf(mdistype = "S", "SALE", IIf(mdistype = "P", "PURCHASE", IIf(mdistype = "R", "S.REURN", IIf(mdistype = "B", "P.RETURN", IIf(mdistype = "W", "SW.RETURN", IIf(mdistype = "Q", "PW.RETURN", IIf(mdistype = "O", "R.ISSUE", IIf(mdistype = "C", "R.RECEIVE", IIf(mdistype = "L", "O.ISSUE", IIf(mdistype = "D", "O.RECEIVE", IIf(mdistype = "V", "S.ORDER", IIf(mdistype = "X", "P.ORDER", ""))))))))))))
            ' The customer notification needs its setting and a stored mobile number. The message
            ' is handed to MainMdi.bgwNotification without waiting.
            If Setting.FCMNotificationToCustomer = "Y" And Me.myPartyMobileNo.Length > 0 Then
                Dim arg As New ArgumentNotification
                arg._msg = "Dear Sir, Your " & mymech & " Bill no. is " & Me.txtBillNo.Text & ", Date " & Me.txtBillDate.Text & " and Amount " & Me.lblNetAmount.Text & " is Generated. for More Detail click here. Thanks from " & compname
                arg._toMobile = Me.myPartyMobileNo
                arg._totype = "C"
                arg._notify_type = "Inventory_Voucher"
                arg._voucherno = MyVoucherNo
                arg._entry_type_for_title = ""
                MainMdi.bgwNotification.RunWorkerAsync(arg)
            End If

            ' The owner message uses the same worker. RunWorkerAsync raises
            ' InvalidOperationException while the worker is still busy, and the Catch below
            ' discards it. With both settings on, the owner message therefore depends on the
            ' customer run having finished. The "Mobile : " prefix is stripped from the company
            ' number first.
            If Setting.FCMNotificationToOwner = "Y" And compMobile.Length > 0 Then
                Dim arg As New ArgumentNotification
                arg._msg = "Dear Sir, " + mymech & " Bill no. " & Me.txtBillNo.Text & ", Date " & Me.txtBillDate.Text & " and Amount " & Me.lblNetAmount.Text & " is Generated to Customer " & Me.txtBillToName.Text & " " & Me.MyPartyCity & ". for More Detail click here. Thanks from " & compshort & " " & compname
                arg._toMobile = Replace(compMobile, "Mobile : ", "")
                arg._totype = "O"
                arg._notify_type = "Inventory_Voucher"
                arg._voucherno = MyVoucherNo
                arg._entry_type_for_title = mymech
                MainMdi.bgwNotification.RunWorkerAsync(arg)
            End If


        Catch ex As Exception

        End Try
        ' Notification errors never change the result, since MySave was already set by the main
        ' body.
        Return (MySave)
    End Function

End Class
