' Saves one inventory transaction (bill or challan) from the form's fields and module-level
' variables, then runs the follow-up work that depends on a successful save. It first normalises
' form state and builds a header object, a pay-mode list, a line-item list and, for accounted
' entries, a voucher list, and hands all four to InsertTransaction on a worker thread. Only if
' that save succeeds does it go on to log-book entries, sale exports, the inter-store stock copy,
' pending-challan conversion, test-report and extra-detail tables, and notifications. Most later
' stages catch and report their own errors, so the method can still return True when one of them
' fails.
Imports System.Data.OleDb
Imports System.Text
Imports System.Net.Http
Imports Newtonsoft.Json

Imports WelsaVel.appLogin_SER

Imports System.DirectoryServices.ActiveDirectory
Imports System.DirectoryServices
Imports System.Collections.Generic
Imports CaldaTro
Imports Microsoft.AspNetCore.SignalR.Client
Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Gmail.v1
Imports Google.Apis.Gmail.v1.Data
Imports Google.Apis.Services
Imports MimeKit
Imports Ionic.Zip
Imports Gma.QrCodeNet.Encoding
Imports Gma.QrCodeNet.Encoding.Windows.Render
Imports TaxProEInvoice.API
Imports TaxProEInvoice.Model
Imports System.ComponentModel
Imports System.Linq
Imports System.Web.Script.Serialization
Imports System.Web
Imports Google.Apis.Http
Imports System.Runtime.CompilerServices
Partial Friend Class transactionform
    ''' <summary>
    ''' Returns True only when the main Try reaches its end; any failure in the header-building
    ''' stage, a failed InsertTransaction or an uncaught exception returns False. The status
    ''' argument may be overwritten from the pay-mode split before it is used for the cash/credit
    ''' split and the header's Status.
    ''' </summary>
    Public Async Function Update_mainbillfile(mdistype As String, billno As String, billdt As Date, status As String, billtotal As Double, rnd_Renamed As Double) As Task(Of Boolean)
        Dim checkupdateornot As Boolean = False
        Dim myCashAmount1 As Double = 0
        Dim myCreditAmount1 As Double = 0
        Dim AppLogin_SER1 As New appLoginSer.appLoginSer1
        ' The stored last-transaction dates only move forward: a bill dated later than the stored
        ' value replaces it, and an earlier one leaves it alone. Challans move only the challan
        ' date, while bills move both the inventory-bill date and the accounts date.
        If MeAsChallan Then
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


            ' On a new entry these take the current user and time. When an existing entry is
            ' modified they already hold the original creator and time, which the header block
            ' below writes back as Ceby/Cedt so the creator is kept.
            If myEntryBy Is Nothing Then myEntryBy = currentuserNAME
            If myEntryDate Is Nothing Then myEntryDate = Format(Now, "dd-MM-yyyy HH:mm:ss")

            ' LOCAL and CENTRAL types clear sale-under and tax-under. For GST bills the header
            ' block later rebuilds Salun from txtType itself, so Taxun is written as empty for
            ' these two types.
            If txtType.Text.Trim = "LOCAL" Or txtType.Text.Trim = "CENTRAL" Then
                mySaleUnder = ""
                myTaxUnder = ""
            End If
            If mySaleTypeTaxPer = 0 Then mySaleTypeTaxPer = 0
            ' Comparing a String to Nothing with = is also true for an empty string, so these
            ' lines turn Nothing into "" and leave real codes unchanged.
            If MyOtherLedCode1 = Nothing Then MyOtherLedCode1 = ""
            If MyOtherLedCode2 = Nothing Then MyOtherLedCode2 = ""
            If MyOtherLedCode3 = Nothing Then MyOtherLedCode3 = ""
            ' "0" is the marker for "no pending voucher"; the pending-challan block near the end
            ' of the method runs only when this holds something else.
            If myPendingVoucher = String.Empty Then myPendingVoucher = "0"


            ' On a new entry the number is chosen here. If the user changed the bill number
            ' ("change"), the typed number is kept and the flag is reset. Otherwise, every
            ' non-purchase bill, and a challan only when the automatic-different-number settings
            ' are on with "C", gets a fresh number from GetNewBillNo. Purchases always keep
            ' MyTransNo as entered.
            If MyCheckTransaction = "new" Then
                If checkbillno = "change" Then
                    checkbillno = ""
                Else
                    If mdistype <> "P" Then 'only in sales side if new form used
                        If MeAsChallan = False OrElse (MeAsChallan = True AndAlso setupmodule.Setting.AutoDiffrentBill <> "N" AndAlso setupmodule.Setting.AutoDiffBillorChallan = "C") Then
                            MyTransNo = GetNewBillNo(mdistype, MeAsChallan, "yes", MySeries.Series)
                            checkbillno = ""
                        End If
                    End If
                End If
            End If
            If myCashReceived = 0 Then myCashReceived = 0
            If myCard1Amount = 0 Then myCard1Amount = 0
            If myCard2Amount = 0 Then myCard2Amount = 0
            If myChequeAmount = 0 Then myChequeAmount = 0
            If MyCashReceivedReturn = 0 Then MyCashReceivedReturn = 0
            MyTranTotals.Totalitemdisc = Val(lblTotalItemDiscount.Text)
            MyTranTotals.Billdis1 = Val(txtBillDis1Per.Text)
            MyTranTotals.Totalbilldiscount = Val(txtBillDis1Amount.Text)
            MyTranTotals.Billdis2 = Val(txtBillDis2Per.Text)
            MyTranTotals.Totalbilldiscount2 = Val(txtBillDis2Amount.Text)
            ' Each other add/less amount is stored with its sign flipped when its "Negative"
            ' setting is "Y", so a typed 150 is kept as -150 and takes effect as a deduction.
            MyOtherAmt1 = If(setupmodule.Setting.OtherAddLess1Negative = "Y", Val(txtOther1Amount.Text) * -1, Val(txtOther1Amount.Text))
            MyOtherAmt2 = If(setupmodule.Setting.OtherAddLess2Negative = "Y", Val(txtOther2Amount.Text) * -1, Val(txtOther2Amount.Text))
            MyOtherAmt3 = If(setupmodule.Setting.OtherAddLess3Negative = "Y", Val(txtOther3Amount.Text) * -1, Val(txtOther3Amount.Text))



            ' The default store is the user's own godown, except when that godown is "Z", in which
            ' case "A" is used.
            If myStoreFrom Is Nothing Then myStoreFrom = If(UserPower.Godwon <> "Z", UserPower.Godwon, "A")
            If myStoreTo = Nothing Then myStoreTo = ""


            ' When no excise header has been set and the excise total is zero, all excise fields
            ' are reset to empty and zero so the header block below never copies Nothing into
            ' them.
            If myExciseBEDHed = Nothing AndAlso myExciseBEDTot = 0 Then
                myExciseBEDHed = "" : myExciseBED = 0 : myExciseBEDTot = 0
                myExciseECHed = "" : myExciseEC = 0 : myExciseECTot = 0
                myExciseHECHed = "" : myExciseHEC = 0 : myExciseHECTot = 0
                myExciseMRP = 0
            End If

            If myCustCode Is Nothing Then myCustCode = String.Empty
            If myDoctCode Is Nothing Then myDoctCode = 0
            ' A pending-voucher number of 5 or less is replaced by a new one from
            ' GetVoucherNo_Pend, unless the party balance method is "O".
            If MySvoucherNo <= 5 AndAlso MyPartyBalMethod <> "O" Then
                MySvoucherNo = GetVoucherNo_Pend()
            End If
            ' The unique id is generated only once per entry. The same value is stamped on the
            ' header, on every pay-mode row and on every line-item row, and it is what ties those
            ' records together.
            If myUniqueId Is Nothing Then
                GetUniqueId = New UniqueRandomString
                myUniqueId = GetUniqueId.Generate
            End If
            Dim advb As Double = 0
            Dim olfb As Double = 0
            ' For cash bills nothing starts as outstanding. Otherwise the net amount label is
            ' parsed with its thousands commas removed, so "1,250.00" gives 1250. Payments made by
            ' parties other than the bill's party are then subtracted from it in the loop below.
            OutStandingAmountCheckInPayModesSplit = If(txtStatus.Text = "CASH", 0, Val(Replace(lblNetAmount.Text, ",", "")))
            Dim Dt As List(Of PayModesClass) = New List(Of PayModesClass)
            ' Any exception while reading the pay-mode rows is caught and ignored, so Dt, advb and
            ' olfb keep whatever they had gathered up to that row, and status keeps its incoming
            ' value.
            Try
                If myDtPayModes.Rows.Count > 0 Then
                    For Each row As DataRow In myDtPayModes.Rows
                        ' Only rows with both a positive amount and a positive net amount become
                        ' pay-mode records. Their date is the row's own date when the advance
                        ' setting is "J" and that date is valid, and the bill date otherwise.
                        If Val(row("amount")) > 0 AndAlso Val(row("netamo")) > 0 Then
                            Dim j = New PayModesClass With {.Unid = myUniqueId, .Voucher = MyVoucherNo, .Vcn = txtBillNo.Text, .Date = If(setupmodule.Setting.AdvanceFromJobDateorBillDate = "J" AndAlso IsDate(row("date")), Format(Convert.ToDateTime(row("date")), "dd-MM-yyyy"), Format(Convert.ToDateTime(txtBillDate.Text), "dd-MM-yyyy")), .Codep = row("codep"), .Ordno = row("ordno"), .Amount = Val(row("amount")), _
                                    .Retamo = Val(row("retamo")), .Netamo = Val(row("netamo")), .Ceby = EncryptData(currentuserNAME), .Cedt = EncryptData(Now), .Cmby = "", .Cmdt = "", .Mf1 = row("mf1") & String.Empty, .Mf2 = row("mf2") & String.Empty}
                            Dt.Add(j)
                            ' The identifiers are also written back into myDtPayModes, because
                            ' that same table is passed to BillUpdate_Accounts later in the
                            ' method.
                            row("unid") = myUniqueId : row("voucher") = MyVoucherNo : row("vcn") = txtBillNo.Text

                            ' Rows with ordno "C2" add to advb unless mf1 contains "From Job".
                            ' Every other counted row adds to olfb.
                            If row("ordno") = "C2" Then
                                If InStr(row("mf1"), "From Job") = 0 Then advb = advb + Val(row("netamo"))
                            Else
                                olfb = olfb + Val(row("netamo"))
                            End If

                            If row("codep") <> MyPartyCode AndAlso Val(row("netamo")) > 0 Then
                                OutStandingAmountCheckInPayModesSplit -= Val(row("netamo"))
                            End If
                        End If
                    Next
                    ' AndAlso binds tighter than OrElse, so any olfb above zero, or advb below the
                    ' bill total, gives SPLIT. With advb 300, olfb 0 and a total of 500 the status
                    ' is SPLIT; with advb 500, olfb 0 and a total of 500 it falls through to CASH.
                    If advb > 0 AndAlso olfb > 0 OrElse (olfb > 0 OrElse advb < billtotal) Then
                        status = "SPLIT"
                    ElseIf advb > 0 Then
                        status = "CASH"
                    ElseIf olfb > 0 Then
                        status = "CREDIT"
                    End If
                End If
            Catch ex As Exception
            End Try
            Dim meIsSaved As Boolean = False
            ' The header record collects the bill's totals, taxes, discounts, transport, export
            ' and excise details, and is passed to Update_DataTable_Mdis and then to
            ' InsertTransaction.
            Dim MdisTransactionClass As MdisTransactionClass = New MdisTransactionClass
            Try
                With MdisTransactionClass

                    .MeAsChallan = MeAsChallan

                    .Unid = myUniqueId
                    .Invtype = If(meAsGst = "yes", "G", "V") ' No use of V here or always G as would be gst
                    .InvtypeOld = Trim((MyInvTypeOld & String.Empty))
                    .Type = Trim(mdistype)
                    .Codep = Trim(MyPartyCode)
                    .Ccode = Trim(myCustCode)
                    .Dcode = myDoctCode
                    .Voucher = MyVoucherNo
                    .Svoucher = MySvoucherNo
                    ' Store codes are written only when the store setting is "I"; otherwise both
                    ' fields are empty.
                    .Godwon = If(setupmodule.Setting.StoreAsk = "I", myStoreFrom, "")
                    .Godwonto = If(setupmodule.Setting.StoreAsk = "I", myStoreTo, "")

                    .Taxes.Amountp = MyTranTotals.TotalTAXPAID
                    .Taxes.Amounte = MyTranTotals.TotalEXEMPTED
                    .Taxes.Amountt = MyTranTotals.TotalTAXABLE
                    'If New Form Then Insert Entry else updating modify entry By
                    If MyCheckTransaction = "new" Then
                        ' A new entry records the current user and time as creator and leaves the
                        ' modifier empty. All four values pass through EncryptData, including the
                        ' empty ones.
                        .Ceby = EncryptData(currentuserNAME)
                        .Cedt = EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
                        .Cmby = EncryptData("")
                        .Cmdt = EncryptData("")
                    Else
                        .Ceby = EncryptData(myEntryBy)
                        .Cedt = EncryptData(myEntryDate)
                        .Cmby = EncryptData(currentuserNAME)
                        .Cmdt = EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))
                    End If
                    .Taxes.Taxamo = MyTranTotals.Totalvat
                    .Taxes.Igstt = totalIgst
                    .Taxes.Sgstt = totalSgst
                    .Taxes.Cgstt = totalCgst

                    .Discount.Itemdis = MyTranTotals.Totalitemdisc
                    .Discount.Addis = MyTranTotals.Billdis1
                    .Discount.Bddis = MyTranTotals.Billdis2
                    .Discount.Addisamo = MyTranTotals.Totalbilldiscount
                    .Discount.Bddisamo = MyTranTotals.Totalbilldiscount2
                    ' The stored total discount is the sum of both bill-level discount amounts;
                    ' item discounts are kept separately in Itemdis.
                    .Discount.Discount = MyTranTotals.Totalbilldiscount + MyTranTotals.Totalbilldiscount2
                    .OtherAddLess.Othname1 = txtOtherAddLess1Per.Text
                    .OtherAddLess.Othcode1 = MyOtherLedCode1
                    .OtherAddLess.Othamt1 = MyOtherAmt1
                    .OtherAddLess.Otheffect1 = setupmodule.Setting.OthEffect1
                    .OtherAddLess.Othname2 = txtOtherAddLess2Per.Text
                    .OtherAddLess.Othcode2 = MyOtherLedCode2
                    .OtherAddLess.Othamt2 = MyOtherAmt2
                    .OtherAddLess.Otheffect2 = setupmodule.Setting.OthEffect2
                    .OtherAddLess.Othname3 = txtOtherAddLess3Per.Text
                    ' A SPLIT bill drops the third other add/less entirely: no ledger code, amount
                    ' or effect is stored for it.
                    If Trim(status) = "SPLIT" Then
                        .OtherAddLess.Othcode3 = ""
                        .OtherAddLess.Othamt3 = 0
                        .OtherAddLess.Otheffect3 = ""
                    Else
                        .OtherAddLess.Othcode3 = MyOtherLedCode3
                        .OtherAddLess.Othamt3 = MyOtherAmt3
                        .OtherAddLess.Otheffect3 = setupmodule.Setting.OthEffect3
                    End If
                    .Round = rnd_Renamed
                    ' Cash holds the cash part and Final the credit part. In SPLIT, for a total of
                    ' 1000 with CashFromJob 0, advb 300 and olfb 200, Cash is 300 and Final is
                    ' 700, while myCreditAmount1 is only 200. Any status other than CASH, CREDIT
                    ' or SPLIT is stored like CREDIT.
                    If Trim(status) = "CASH" Then
                        .Cash = billtotal
                        .Final = 0
                        myCashAmount1 = billtotal
                        myCreditAmount1 = 0
                    ElseIf Trim(status) = "CREDIT" Then
                        .Cash = 0
                        .Final = billtotal
                        myCashAmount1 = 0
                        myCreditAmount1 = billtotal
                    ElseIf Trim(status) = "SPLIT" Then
                        .Cash = CashFromJob + advb
                        .Final = olfb + (billtotal - (CashFromJob + advb) - olfb)
                        myCashAmount1 = CashFromJob + advb
                        myCreditAmount1 = olfb
                    Else
                        .Cash = 0
                        .Final = billtotal
                        myCashAmount1 = 0
                        myCreditAmount1 = billtotal
                    End If
                    .Ltype = Trim(txtCalculation.Text)
                    .Account = If(MeAsChallan = True, "N", "Y") ' at transaction to ledger

                    .Status = Trim(status) ' at transaction
                    .Mr = MyPartyMr
                    .Area = MyPartyArea
                    .Rout = MyPartyRout
                    With .TransportDetail
                        .Form = MyTranOtherDetails.MyForm
                        .Formno = MyTranOtherDetails.MyFormNo
                        .Duedays = MyTranOtherDetails.MyDueDays
                        .Ewaybill = MyTranOtherDetails.MyEWayBillNo
                        ' E-way bill and e-invoice dates are stored as dd-MM-yyyy only when they
                        ' parse as dates, and as empty strings otherwise.
                        .Ewaybilldate = If(IsDate(MyTranOtherDetails.MyEWayBillDate), Format(Convert.ToDateTime(MyTranOtherDetails.MyEWayBillDate), "dd-MM-yyyy"), String.Empty)
                        .EInvoiceNo = MyTranOtherDetails.MyEInvoiceNo
                        .EInvoiceDate = If(IsDate(MyTranOtherDetails.MyEInvoiceDate), Format(Convert.ToDateTime(MyTranOtherDetails.MyEInvoiceDate), "dd-MM-yyyy"), String.Empty)
                        .IRN = MyTranOtherDetails.MyEInvoiceIRN
                        .Transport = MyTranOtherDetails.MyTransposrt
                        .Docu1 = MyTranOtherDetails.MyVehicleNo
                        .Docu2 = MyTranOtherDetails.MyDrvMobile
                        .Lrno = MyTranOtherDetails.MyGrNo
                        ' A missing GR date or order date falls back to the bill date. Both are
                        ' parsed with DateCulture before being formatted as dd-MM-yyyy.
                        .Lrda = If(MyTranOtherDetails.MyGrDate <> Nothing, Format(Convert.ToDateTime(MyTranOtherDetails.MyGrDate, DateCulture), "dd-MM-yyyy"), Format(Convert.ToDateTime(txtBillDate.Text, DateCulture), "dd-MM-yyyy"))
                        .Nocs = MyTranOtherDetails.MyCases
                        .Pm = MyTranOtherDetails.MyPM
                        ' Order-by text is cut to 200 characters, and the order number and remarks
                        ' to 254, before being stored.
                        .Book = Mid(If(MyTranOtherDetails.MyOrderBy, ""), 1, 200)
                        .Orn = Mid(MyTranOtherDetails.MyOrderNo, 1, 254)
                        .Odate = If(MyTranOtherDetails.MyOrderDate <> Nothing, Format(Convert.ToDateTime(MyTranOtherDetails.MyOrderDate, DateCulture), "dd-MM-yyyy"), Format(Convert.ToDateTime(txtBillDate.Text, DateCulture), "dd-MM-yyyy"))
                        .Remark1 = Mid(MyTranOtherDetails.MyRemark1, 1, 254)
                        .Remark2 = Mid(MyTranOtherDetails.MyRemark2, 1, 254)
                        .Remark3 = Mid(MyTranOtherDetails.MyRemark3, 1, 254)
                        .Remark4 = Mid(MyTranOtherDetails.MyRemark4, 1, 254)

                        ' A new entry, or a saved one with no issue or dispatch time, is stamped
                        ' with the current time of day. These values are also written back into
                        ' MyTranOtherDetails, so a later modify keeps them.
                        If MyCheckTransaction = "new" OrElse (MyTranOtherDetails.MyIssueTime = String.Empty AndAlso MyTranOtherDetails.MyIssueTime.Length = 0) Then
                            MyTranOtherDetails.MyIssueTime = DateAndTime.TimeOfDay
                        End If
                        If MyCheckTransaction = "new" OrElse (MyTranOtherDetails.MyDispTime = String.Empty AndAlso MyTranOtherDetails.MyDispTime.Length = 0) Then
                            MyTranOtherDetails.MyDispTime = DateAndTime.TimeOfDay
                        End If

                        .Isuedate = MyTranOtherDetails.MyIssueTime
                        .Removdate = MyTranOtherDetails.MyDispTime
                        .Salinvno = MyTranOtherDetails.MyCrInvoiceNo
                        .Salinvdt = If(IsDate(MyTranOtherDetails.MyCrInvoiceDate), Format(Convert.ToDateTime(MyTranOtherDetails.MyCrInvoiceDate, DateCulture), "dd-MM-yyyy"), String.Empty)
                        .Crnorem = MyTranOtherDetails.MyCrReason

                    End With

                    With .ExportDetail

                        ' When VAT is used together with GST, the two export fields carry the bar
                        ' VAT and VAT cess totals instead of the export payment and LC number.
                        If setupmodule.Setting.VatWithGST = "Y" Then
                            .ExpPayment = BarVatTotal
                            .ExpLCNo = BarVatCessTotal
                        Else
                            .ExpPayment = MyTranOtherDetails.MyExpPayment
                            .ExpLCNo = MyTranOtherDetails.MyExpLCNo
                        End If


                        .ExpOriginCountry = MyTranOtherDetails.MyExpOriginCountry
                        .ExpDestCountry = MyTranOtherDetails.MyExpDestCountry
                        .ExpPortLoading = MyTranOtherDetails.MyExpPortOfLoading
                        .ExpPortDischarge = MyTranOtherDetails.MyExpPortOfDischarge
                        .ExpPreCariage = MyTranOtherDetails.MyExpPreCarriageBy
                        .ExpPlaceReceipt = MyTranOtherDetails.MyExpPlaceOfReceipt
                        .ExpFinalDest = MyTranOtherDetails.MyExpFinalCountry
                        .ExpBLNo = MyTranOtherDetails.MyExpBLNo
                        .ExpGrossWgt = MyTranOtherDetails.MyExpGrossWeight
                        .ExpFlighNo = MyTranOtherDetails.MyExpFlighNo
                        .ExpFOB = MyTranOtherDetails.MyExpFob
                        .ExpInsur = MyTranOtherDetails.MyExpInsurance
                        .ExpRemark5 = MyTranOtherDetails.MyExpRemark5

                    End With

                    .Gene1 = txtGeneral1.Text
                    .Gene2 = txtGeneral2.Text
                    .Gene3 = txtGeneral3.Text
                    .Gene4 = txtGeneral4.Text
                    .Gene5 = txtGeneral5.Text
                    .Gene6 = txtGeneral6.Text

                    .Isbachat = If(isWeldaLioInvoice = True, "Y", "N")
                    .Cardno = WeldaLioCardno


                    With .Taxes
                        ' For GST bills of type LOCAL or CENTRAL, the sale-under value comes from
                        ' the type box; every other case stores mySaleUnder as it stands.
                        If meAsGst = "yes" AndAlso (txtType.Text = "LOCAL" Or txtType.Text = "CENTRAL") Then
                            .Salun = If(txtType.Text = "LOCAL", "LOCAL", "CENTRAL")
                            .Taxun = myTaxUnder
                            .Tax = mySaleTypeTaxPer
                        Else
                            .Salun = mySaleUnder
                            .Taxun = myTaxUnder
                            .Tax = mySaleTypeTaxPer
                        End If
                    End With
                    ' Rfndexia takes CashFromJob only when the status text box reads SPLIT. This
                    ' checks txtStatus, not the status argument changed by the pay-mode split.
                    .Rfndexia = If(Trim(txtStatus.Text) = "SPLIT", CashFromJob, 0)
                    With .ExciseDuty

                        .Bedonp = myExciseMRP
                        ' An infinite assessable total is stored as 0.
                        .Assval = If(Double.IsInfinity(myExciseAssTot) = True, 0, myExciseAssTot)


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
                    ' New headers are never cancelled. Uncheck becomes "U" for sale-side types (S,
                    ' B, Q, O, L) when MarkCheckBill is "I", for receive-side types (P, R, W, C,
                    ' D) when it is "R", and for every type when it is "B".
                    .Canc = "N"
                    .Uncheck = "N"
                    If setupmodule.Setting.MarkCheckBill <> "N" Then
                        If setupmodule.Setting.MarkCheckBill = "I" AndAlso (mdistype = "S" Or mdistype = "B" Or mdistype = "Q" Or mdistype = "O" Or mdistype = "L") Then
                            .Uncheck = "U"
                        ElseIf setupmodule.Setting.MarkCheckBill = "R" AndAlso (mdistype = "P" Or mdistype = "R" Or mdistype = "W" Or mdistype = "C" Or mdistype = "D") Then
                            .Uncheck = "U"
                        ElseIf setupmodule.Setting.MarkCheckBill = "B" Then
                            .Uncheck = "U"
                        End If
                    End If


                    .AmtRcv = myCashReceived
                    .AmtCard1 = myCard1Amount
                    .AmtCard2 = myCard2Amount
                    .AmtCheque = myChequeAmount
                    .AmtRtn = MyCashReceivedReturn
                    .PrtNo = 0
                    .Sexiamo = MyTranTotals.TotalExtraSSex
                    .Syncs = "N"
                    .Misc4 = Trim(myOtherAmtExtraTotalString & String.Empty)
                    .Entryno = txtBillEntryNo.Text & String.Empty
                    .Chlno = txtChlno.Text
                    ' For P, C and D entries, the stock-receive date replaces the bill date as
                    ' PDate when that setting is "Y".
                    .PDate = If((mdistype = "P" Or mdistype = "C" Or mdistype = "D") And setupmodule.Setting.StockReceiveDate = "Y", Format(Convert.ToDateTime(txtStockRecDate.Text), "dd-MM-yyyy"), Format(billdt, "dd-MM-yyyy"))
                    ' A new entry takes MyTransNo and also pushes it into the open form instance
                    ' at TFindex. The listed modify sources keep the billno argument. Any other
                    ' MyCheckTransaction value leaves Date and Vcn unset.
                    If MyCheckTransaction = "new" Then
                        .Date = Format(billdt, "dd-MM-yyyy")
                        .Vcn = MyTransNo
                        transactionmodule.newTranForm(TFindex).txtBillNo.Text = MyTransNo
                        transactionmodule.newTranForm(TFindex).Refresh()
                    ElseIf MyCheckTransaction = "modify" Or MyCheckTransaction = "modify_fromNew" Or MyCheckTransaction = "Ledger" Or MyCheckTransaction = "DayBook" Or MyCheckTransaction = "ItemLedger" Or MyCheckTransaction = "GrossProfit" Or MyCheckTransaction = "OutStanding" Or MyCheckTransaction = SalePurchaseRegisterForm.Name Then
                        .Date = Format(billdt, "dd-MM-yyyy")
                        .Vcn = billno
                    End If

                End With
                ' Update_DataTable_Mdis receives the same arguments once the header object has
                ' been filled.
                Update_DataTable_Mdis(mdistype, billno, billdt, status, billtotal, rnd_Renamed)
            Catch ex As Exception
                ' A failure while building the header is reported and returns False before
                ' anything has been saved.
                ErrorInfoForm.lblLineNo.Text = "1"
                ErrorInfoForm.lblOnPage.Text = "Transaction"
                ErrorInfoForm.lblDetail.Text = "Saving Transaction- " & vbNewLine & ex.Message
                ErrorInfoForm.ShowDialog()
                Return False
            End Try
            Dim upWhatsapp As String = String.Empty
            Try
                ' Maps the type letter to a short label for the log book; an unknown type leaves
                ' upWhatsapp empty and the suffix is not added.
                Dim oDict = New Dictionary(Of String, String) From {
                    {"S", "Sale"},
                    {"P", "Purch"},
                    {"R", "S/R"},
                    {"B", "P/R"},
                    {"W", "SW/S"},
                    {"Q", "PW/S"},
                    {"O", "R/I"},
                    {"C", "R/R"},
                    {"L", "O/I"},
                    {"D", "O/R"},
                    {"V", "SO"},
                    {"M", "RI"},
                    {"N", "RR"}
                }
                If oDict.ContainsKey(mdistype) Then
                    upWhatsapp = oDict(mdistype) + If(MeAsChallan, "-Challan", "-Bill")
                End If
                ' New entries are logged when LogBook is "N" or "B", and modifications when it is
                ' "M" or "B". Type L is logged only when OtherIssueNotInLogBook is "N".
                If MyCheckTransaction = "new" AndAlso (setupmodule.Setting.LogBook = "N" Or setupmodule.Setting.LogBook = "B") Then
                    If mdistype <> "L" OrElse (mdistype = "L" And setupmodule.Setting.OtherIssueNotInLogBook = "N") Then
                        LogIn_LogOut(New UserLogBookClass With {.WorkType = "New", .Ext = compid, .TranType = upWhatsapp, .TranNo = txtBillNo.Text, .TranDt = txtBillDate.Text, .TranAmt = billtotal.ToString, .TranStatus = txtStatus.Text, .TranParty = MyPartyName + ", " + MyPartyCity, .Misc1 = "", .Misc2 = "", .Misc3 = "", .Misc4 = "", .Voucher = MyVoucherNo, .Unid = myUniqueId})
                        Exit Try
                    End If
                End If
                If MyCheckTransaction <> "new" AndAlso ((setupmodule.Setting.LogBook = "M") Or (setupmodule.Setting.LogBook = "B")) Then
                    If mdistype <> "L" OrElse (mdistype = "L" And setupmodule.Setting.OtherIssueNotInLogBook = "N") Then
                        ' A modification writes two log rows: the current values marked "Last",
                        ' and the values captured before editing (the old* fields) marked
                        ' "O"/"Prev".
                        LogIn_LogOut(New UserLogBookClass With {.WorkType = "Modify", .Ext = compid, .TranType = upWhatsapp, .TranNo = txtBillNo.Text, .TranDt = txtBillDate.Text, .TranAmt = billtotal.ToString, .TranStatus = txtStatus.Text, .TranParty = MyPartyName + ", " + MyPartyCity, .Misc1 = "", .Misc2 = "Last", .Misc3 = "", .Misc4 = "", .Voucher = MyVoucherNo, .Unid = myUniqueId})
                        LogIn_LogOut(New UserLogBookClass With {.WorkType = "Modify", .Ext = compid, .TranType = upWhatsapp, .TranNo = oldBillNo, .TranDt = oldBillDate, .TranAmt = oldBillamount.ToString, .TranStatus = oldStatus.TrimEnd, .TranParty = oldMyPartyName + ", " + oldMyPartyCity, .Misc1 = "O", .Misc2 = "Prev", .Misc3 = "", .Misc4 = "", .Voucher = MyVoucherNo, .Unid = myUniqueId})
                    End If
                End If
            Catch ex As Exception
                ' A log-book failure is only reported; the save goes on.
                ErrorInfoForm.lblLineNo.Text = "2"
                ErrorInfoForm.lblOnPage.Text = "Transaction"
                ErrorInfoForm.lblDetail.Text = "Saving Transaction" & vbNewLine & ex.Message
                ErrorInfoForm.ShowDialog()
            End Try


            Dim I = 1
            Dim DisTransactionList = New List(Of DisTransactionClass)

            Try
                ' Lines marked DELETE are left out unless deleted items are to be kept. Misc1 is
                ' then renumbered from 1 in sorted order, so rows with misc1 2, 5 and 9 are saved
                ' as 1, 2 and 3.
                Dim ot = If(setupmodule.Setting.DeletedItems = "Y", "", "mfritem<>'DELETE'")
                Dim res2 = dtDis.Select(ot, "misc1") ' sort by misc1
                For Each row As DataRow In res2
                    Dim DisTransactionClass = New DisTransactionClass
                    DisTransactionClass.Unid = myUniqueId
                    With DisTransactionClass
                        ' The unique id is written back into dtDis as well, because dtDis is
                        ' passed on to BillUpdate_Accounts and to the stock worker further on.
                        row("unid") = myUniqueId
                        .Flg = Trim(row("flg") & String.Empty)
                        .Flag = Trim(row("flag") & String.Empty) ' for db old flags like 5 entire note
                        ' Every saved line takes the header's bill number, voucher and party code
                        ' rather than the values held in the row.
                        .Vcn = Trim(MyTransNo)
                        .Date = Format(Convert.ToDateTime(row("Date")), "dd-MM-yyyy")
                        .Voucher = MyVoucherNo
                        .Codep = Trim(MyPartyCode)
                        .Code = Val(row("code"))
                        .Pack = Val(row("pack") & String.Empty)
                        With .Quantity
                            .Qty = Val(row("qty") & String.Empty)
                            .Free = Val(row("free") & String.Empty)
                            .WtQty = Val(row("wtQty") & String.Empty)
                            .HtQty = Val(row("htQty") & String.Empty)
                            .LnQty = Val(row("lnQty") & String.Empty)
                            .PcsQty = Val(row("pcsQty") & String.Empty)
                            .QtyOnUnit = Trim(row("qtyOnUnit") & String.Empty)
                        End With
                        .Sed = Val(row("sed") & String.Empty)
                        .Mrp = Val(row("mrp") & String.Empty)
                        .Rate = Val(row("Rate") & String.Empty)
                        .Sfrate = Val(row("sfRate") & String.Empty)
                        .Lprate = Val(row("lpRate") & String.Empty)
                        With .Discount
                            .Disc1 = Val(row("disc1") & String.Empty)
                            .Discamo1 = Val(row("discamo1") & String.Empty)
                            .Disc2 = Val(row("disc2") & String.Empty)
                            .Discamo2 = Val(row("discamo2") & String.Empty)
                            .Svdis = Val(row("svdis") & String.Empty)
                            .Svdis1 = Val(row("svdis1") & String.Empty)
                            .VdisT1 = Trim(row("vdisT1") & String.Empty)
                            .VdisT2 = Trim(row("vdisT2") & String.Empty)
                            .Vdisamo = Val(row("vdisamo") & String.Empty)
                            .Addis = Val(row("addis") & String.Empty)
                            .Bddis = Val(row("bddis") & String.Empty)
                            .Addisamo = Val(row("addisamo") & String.Empty)
                            .Bddisamo = Val(row("bddisamo") & String.Empty)
                            .Abcsamo = Val(row("abcsamo") & String.Empty)
                        End With
                        .Othexp = Trim(row("othexp") & String.Empty)
                        .Batch = Trim(row("batch") & String.Empty)
                        .Exp = If(IsDate(row("exp")), Format(Convert.ToDateTime(row("exp")), "dd-MM-yyyy"), String.Empty)  ' in case of date time sql column
                        .Mfd = If(IsDate(row("mfd")), Format(Convert.ToDateTime(row("mfd")), "dd-MM-yyyy"), String.Empty)
                        .Mfrmisc1 = Trim(row("mfrmisc1") & String.Empty)
                        With .Taxes
                            .Ssta = Val(row("ssta") & String.Empty)
                            .Tax = Trim(row("tax") & String.Empty)  'vat%
                            .Sstaamo = Val(row("sstaamo") & String.Empty)
                            .Igstp = Val(row("igstp") & String.Empty)
                            .Igstt = Val(row("igstt") & String.Empty)
                            .Sgstp = Val(row("sgstp") & String.Empty)
                            .Sgstt = Val(row("sgstt") & String.Empty)
                            .Cgstp = Val(row("cgstp") & String.Empty)
                            .Cgstt = Val(row("cgstt") & String.Empty)
                            .Lbtp = Val(row("lbtp") & String.Empty)
                            .Lbta = Val(row("lbta") & String.Empty)
                        End With
                        .Rate_qty = Val(row("rate_qty") & String.Empty)
                        .Rate_qty_dis = Val(row("rate_qty_dis") & String.Empty)
                        .Amount = Val(row("amount") & String.Empty)
                        .Ammmount = Val(row("ammmount") & String.Empty)
                        .Misc1 = I
                        .Misc2 = Trim(row("misc2") & String.Empty)
                        .Misc3 = Trim(row("misc3") & String.Empty)
                        .Mfritem = Trim(row("mfritem") & String.Empty)
                        .Godwon = Trim(row("godwon") & String.Empty)
                        .Clmamt = Val(row("clmamt") & String.Empty)
                        .Clmqty = Val(row("clmqty") & String.Empty)
                        .Rem1 = Trim(row("rem1") & String.Empty)
                        .Rem2 = Trim(row("rem2") & String.Empty)
                        .Rem3 = Trim(row("rem3") & String.Empty)
                        .Rem4 = Trim(row("rem4") & String.Empty)
                        .Rem5 = Trim(row("rem5") & String.Empty)
                        .Rem6 = Trim(row("rem6") & String.Empty)
                        .Rem7 = Trim(row("rem7") & String.Empty)
                        .Rem8 = Trim(row("rem8") & String.Empty)
                        .Sph = Trim(row("sph") & String.Empty)
                        .Cyl = Trim(row("cyl") & String.Empty)
                        .Axis = Trim(row("axis") & String.Empty)
                        .Addd = Trim(row("addd") & String.Empty)
                        With .ExciseDuty
                            .Bedyn = Trim(row("bedyn") & String.Empty)
                            .Bedonp = Val(row("bedonp") & String.Empty)
                            .Assval = Val(row("assval") & String.Empty)

                            .Bedp = Val(row("bedp") & String.Empty)
                            .Beda = Val(row("beda") & String.Empty)

                            .Ecessp = Val(row("ecessp") & String.Empty)
                            .Ecessa = Val(row("ecessa") & String.Empty)

                            .Hecessp = Val(row("hecessp") & String.Empty)
                            .Hecessa = Val(row("hecessa") & String.Empty)

                            .Exiamo = Val(row("exiamo") & String.Empty)
                        End With
                        .Mr = Trim(row("mr") & String.Empty)
                        .Area = Trim(row("area") & String.Empty)
                        .Rout = Trim(row("rout") & String.Empty)
                        .Cdate = If(IsDate(row("CDate")), Format(Convert.ToDateTime(row("cdate")), "dd-MM-yyyy"), String.Empty)
                        .Challan = Trim(row("challan") & String.Empty)
                        .Uncheck = Trim(row("uncheck") & String.Empty)
                        .Ssex = Val(row("ssex") & String.Empty) 'sample extra
                        .Nera = Trim(row("nera") & String.Empty) ' electritians
                        .Misc5 = Trim(row("misc5") & String.Empty) 'electritians
                        .Mtype = Trim(row("mtype") & String.Empty) 'electritians
                        .Cardno = Trim(row("cardno") & String.Empty)
                        .Isbachat = Trim(row("isbachat") & String.Empty)
                        I = I + 1
                        DisTransactionList.Add(DisTransactionClass)
                    End With
                Next

                Dim dtm2 As List(Of AccountVoucherClass) = New List(Of AccountVoucherClass)

                ' Challans skip the accounts voucher list, except other-issue (L) and
                ' other-receive (D) challans when their in-accounts setting is "Y". In that case
                ' dtm2 stays an empty list. Bills always build it through BillUpdate_Accounts.
                If MeAsChallan = True AndAlso Not (mdistype = "L" And setupmodule.Setting.OtherIssueInAccounts = "Y") AndAlso Not (mdistype = "D" And setupmodule.Setting.OtherReceiveInAccounts = "Y") Then
                    GoTo x2
                Else
                    dtm2 = Await BillUpdate_Accounts(MyVoucherNo, MyTransNo, mdistype, mydtMdis, dtDis, myDtPayModes)
                End If
x2:
                ' The header, line items, pay modes and voucher rows are saved together by
                ' InsertTransaction on a thread-pool thread, and its result decides whether the
                ' method goes on.
                meIsSaved = Await Task.Run(Function() InsertTransaction(MdisTransactionClass, DisTransactionList, Dt, dtm2))
            Catch ex As Exception
                ' An exception here leaves meIsSaved False, so the check that follows also stops
                ' the method.
                ErrorInfoForm.lblLineNo.Text = "3"
                ErrorInfoForm.lblOnPage.Text = "Transaction"
                ErrorInfoForm.lblDetail.Text = "Saving Transaction " & vbNewLine & ex.Message
                ErrorInfoForm.ShowDialog()
            End Try

            ' Nothing after this point runs for an unsaved bill: no exports, stock copy,
            ' pending-challan update or notifications.
            If meIsSaved = False Then MsgBox("Bill not saved try again") : Return False

            ' PathFinder takes priority, so the Melvario export runs only when no PathFinder path
            ' is set. Both apply to sale bills only.
            If PathFinderPath.Length > 0 AndAlso mdistype = "S" AndAlso MeAsChallan = False Then
                PathFinderEntry()
            ElseIf setupmodule.Setting.ExportSalesAlmeviaMall = "Y" AndAlso mdistype = "S" AndAlso MeAsChallan = False Then
                MelvarioExportSales()
            End If

            ' Uploads sale bills when the setting is "B" or "S", and other-issue (L) entries when
            ' it is "B" or "L", and only when WISUploadImport is "Y".
            If setupmodule.Setting.WISUploadImport = "Y" AndAlso ((mdistype = "S" Or mdistype = "L") AndAlso (((mdistype = "S" AndAlso (setupmodule.Setting.WISUploadImport_ForSalesOrOtherIsse = "B" Or setupmodule.Setting.WISUploadImport_ForSalesOrOtherIsse = "S")) OrElse ((mdistype = "L" AndAlso (setupmodule.Setting.WISUploadImport_ForSalesOrOtherIsse = "B" Or setupmodule.Setting.WISUploadImport_ForSalesOrOtherIsse = "L")))))) Then
                pleasewaitform.lblMsg2.Text = "Uploading to WIMS" : pleasewaitform.Refresh()
                Await UploadMyTrans()
            End If

            Try
                ' For an other-issue to party "165" with store selection on and the store not
                ' "01", a second set of lines is saved. These carry flg "D", flag "5" and godwon
                ' set to the receiving store, and only Qty and Free are copied from the
                ' quantities.
                If setupmodule.Setting.Store <> "01" AndAlso MyPartyCode = "165" AndAlso mdistype = "L" AndAlso setupmodule.Setting.StoreAsk = "I" Then
                    I = 1
                    DisTransactionList = New List(Of DisTransactionClass)

                    Dim ff = If(setupmodule.Setting.DeletedItems = "Y", "", "mfritem<>'DELETE'")
                    Dim res4 = dtDis.Select(ff, "misc1")
                    For Each row As DataRow In res4
                        Dim DisTransactionClass = New DisTransactionClass With {.Unid = myUniqueId, .Flg = "D", _
                                                                                    .Flag = "5", _
                                                                                    .Vcn = Trim(MyTransNo), _
                                                                                    .Date = Format(Convert.ToDateTime(row("date")), "dd-MM-yyyy"), _
                                                                                    .Voucher = MyVoucherNo, _
                                                                                    .Codep = Trim(MyPartyCode), _
                                                                                    .Code = Val(row("code")), _
                                                                                    .Pack = Val(row("pack") & String.Empty), _
                                                                                    .Sed = Val(row("sed") & String.Empty), _
                                                                                    .Mrp = Val(row("mrp") & String.Empty), _
                                                                                    .Rate = Val(row("Rate") & String.Empty), _
                                                                                    .Sfrate = Val(row("sfRate") & String.Empty), _
                                                                                    .Lprate = Val(row("lpRate") & String.Empty), _
                                                                                    .Othexp = Trim(row("othexp") & String.Empty), _
                                                                                    .Batch = Trim(row("batch") & String.Empty), _
                                                                                    .Exp = If(IsDate(row("exp")), Format(Convert.ToDateTime(row("exp")), "dd-MM-yyyy"), String.Empty), _
                                                                                    .Mfd = If(IsDate(row("mfd")), Format(Convert.ToDateTime(row("mfd")), "dd-MM-yyyy"), String.Empty), _
                                                                                    .Mfrmisc1 = Trim(row("mfrmisc1") & String.Empty), _
                                                                                    .Rate_qty = Val(row("rate_qty") & String.Empty), _
                                                                                    .Rate_qty_dis = Val(row("rate_qty_dis") & String.Empty), _
                                                                                    .Amount = Val(row("amount") & String.Empty), _
                                                                                    .Ammmount = Val(row("ammmount") & String.Empty), _
                                                                                    .Misc1 = I, _
                                                                                    .Misc2 = Trim(row("misc2") & String.Empty), _
                                                                                    .Misc3 = Trim(row("misc3") & String.Empty), _
                                                                                    .Mfritem = Trim(row("mfritem") & String.Empty), _
                                                                                    .Godwon = Trim(myStoreTo & String.Empty), _
                                                                                    .Clmamt = Val(row("clmamt") & String.Empty), _
                                                                                    .Clmqty = Val(row("clmqty") & String.Empty), _
                                                                                    .Rem1 = Trim(row("rem1") & String.Empty), _
                                                                                    .Rem2 = Trim(row("rem2") & String.Empty), _
                                                                                    .Rem3 = Trim(row("rem3") & String.Empty), _
                                                                                    .Rem4 = Trim(row("rem4") & String.Empty), _
                                                                                    .Rem5 = Trim(row("rem5") & String.Empty), _
                                                                                    .Rem6 = Trim(row("rem6") & String.Empty), _
                                                                                    .Rem7 = Trim(row("rem7") & String.Empty), _
                                                                                    .Rem8 = Trim(row("rem8") & String.Empty), _
                                                                                    .Sph = Trim(row("sph") & String.Empty), _
                                                                                    .Cyl = Trim(row("cyl") & String.Empty), _
                                                                                    .Axis = Trim(row("axis") & String.Empty), _
                                                                                    .Addd = Trim(row("addd") & String.Empty), _
                                                                                    .Mr = Trim(row("mr") & String.Empty), _
                                                                                    .Area = Trim(row("area") & String.Empty), _
                                                                                    .Rout = Trim(row("rout") & String.Empty), _
                                                                                    .Cdate = If(IsDate(row("CDate")), Format(Convert.ToDateTime(row("cdate")), "dd-MM-yyyy"), String.Empty), _
                                                                                    .Challan = Trim(row("challan") & String.Empty), _
                                                                                    .Uncheck = Trim(row("uncheck") & String.Empty), _
                                                                                    .Ssex = Val(row("ssex") & String.Empty), _
                                                                                    .Nera = Trim(row("nera") & String.Empty), _
                                                                                    .Misc5 = Trim(row("misc5") & String.Empty), _
                                                                                    .Mtype = Trim(row("mtype") & String.Empty), _
                                                                                    .Cardno = Trim(row("cardno") & String.Empty), _
                                                                                    .Isbachat = Trim(row("isbachat") & String.Empty)}
                        ' Quantity is a nested object, so these two values are set after the
                        ' initializer rather than inside it.
                        DisTransactionClass.Quantity.Qty = Val(row("qty") & String.Empty)
                        DisTransactionClass.Quantity.Free = Val(row("free") & String.Empty)
                        I = I + 1
                        DisTransactionList.Add(DisTransactionClass)
                    Next

                    InsertTransactionDis(DisTransactionList)

                    ' this is pos bill so delete stock from this location

                    Dim stockDt As DataTable = dtDis.Copy : For Each row1 As DataRow In stockDt.Rows : row1("godwon") = myStoreTo : row1("flg") = "D" : row1("flag") = "5" : Next
                    Dim arg As New ArgumentType With {._DisDt = stockDt.Copy, ._AutoResave = meAutoReSave}
                    Dim backgroundStock As New System.ComponentModel.BackgroundWorker
                    AddHandler backgroundStock.DoWork, AddressOf MainMdi.backgroundStock_DoWork
                    backgroundStock.RunWorkerAsync(argument:=arg)

                End If
            Catch ex As Exception
                ' A failure in the store copy is reported and the method carries on.
                ErrorInfoForm.lblLineNo.Text = "4"
                ErrorInfoForm.lblOnPage.Text = "Transaction"
                ErrorInfoForm.lblDetail.Text = "Saving Transaction- " & vbNewLine & ex.Message
                ErrorInfoForm.ShowDialog()
            End Try


            Using cn As New OleDbConnection(connectionString)
                cn.Open()

                Try
                    ' myPendingVoucher is placed as-is inside the IN (...) lists below, so it must
                    ' be a comma-separated list of voucher numbers.
                    If myPendingVoucher <> "0" Then
                        ' In update mode ("U"), the billed quantities are subtracted from the
                        ' challan lines. In the other mode, the pending challans' lines are
                        ' removed outright.
                        If setupmodule.Setting.ChallanUpdateDelete = "U" Then


                            Dim upStr As String = "update dis set qty=qty-?,free=free-? where code=? and vcn=? and voucher in(" & Trim(myPendingVoucher) & ") "

                            Dim addxstr As String = ""
                            ' Lines are matched by item code and challan number, plus extra keys
                            ' chosen by business type when batches are asked: lens values for
                            ' opticals, the four size quantities for timber, and batch otherwise.
                            ' Loaded orders match on batch only when batch-in-order is "Y".
                            If setupmodule.Setting.Askbatch = "Y" AndAlso meLoaded_Order = False Then
                                If InStr(comptype, "OPTICALS") > 0 Then
                                    addxstr = " and sph=? and cyl=? and axis=? and addd=? "
                                ElseIf comptype = "TIMBER MERCHANT" Then
                                    addxstr = " and wtQty=? and htQty=? and lnQty=? and pcsQty=? "
                                Else
                                    addxstr = " and batch=? "
                                End If
                            ElseIf setupmodule.Setting.Askbatch = "Y" AndAlso setupmodule.Setting.BatchInOrder = "Y" AndAlso meLoaded_Order = True Then
                                addxstr = " and batch=? "
                            End If
                            Using command As New OleDbCommand(upStr & addxstr, cn)
                                ' OleDb parameters are positional, so they must be added in the
                                ' same order as the ? marks: qty, free, code, vcn, then the extra
                                ' keys.
                                command.Parameters.Add("@qty", OleDbType.Double)
                                command.Parameters.Add("@free", OleDbType.Double)
                                command.Parameters.Add("@code", OleDbType.Double)
                                command.Parameters.Add("@vcn", OleDbType.VarChar)
                                If addxstr.Contains("sph=") Then
                                    command.Parameters.Add("@sph", OleDbType.VarChar)
                                    command.Parameters.Add("@cyl", OleDbType.VarChar)
                                    command.Parameters.Add("@axis", OleDbType.VarChar)
                                    command.Parameters.Add("@addd", OleDbType.VarChar)
                                ElseIf addxstr.Contains("wtQty=") Then
                                    command.Parameters.Add("@wt", OleDbType.Double)
                                    command.Parameters.Add("@ht", OleDbType.Double)
                                    command.Parameters.Add("@ln", OleDbType.Double)
                                    command.Parameters.Add("@pcs", OleDbType.Double)
                                ElseIf addxstr.Contains("batch=") Then
                                    command.Parameters.Add("@batch", OleDbType.VarChar)
                                End If
                                ' DELETE and CANCEL lines do not reduce challan quantities.
                                Dim res = dtDis.Select("mfritem<>'DELETE' and mfritem<>'CANCEL'")
                                For Each row As DataRow In res
                                    command.Parameters("@qty").Value = Val(row("qty"))
                                    command.Parameters("@free").Value = Val(row("free"))
                                    command.Parameters("@code").Value = Val(row("code"))
                                    command.Parameters("@vcn").Value = row("challan").ToString
                                    If addxstr.Contains("sph=") Then
                                        command.Parameters("@sph").Value = row("sph")
                                        command.Parameters("@cyl").Value = row("cyl")
                                        command.Parameters("@axis").Value = row("axis")
                                        command.Parameters("@addd").Value = row("addd")
                                    ElseIf addxstr.Contains("wtQty=") Then
                                        command.Parameters("@wt").Value = Val(row("wtQty"))
                                        command.Parameters("@ht").Value = Val(row("htQty"))
                                        command.Parameters("@ln").Value = Val(row("lnQty"))
                                        command.Parameters("@pcs").Value = Val(row("pcsQty"))
                                    ElseIf addxstr.Contains("batch=") Then
                                        command.Parameters("@batch").Value = row("batch")
                                    End If
                                    command.ExecuteNonQuery()
                                Next
                            End Using

                            ' Challan lines whose quantity and free have both reached zero or
                            ' below are deleted; a challan line of 10 billed in full drops to 0
                            ' and is removed.
                            Using delst As New OleDbCommand("delete from dis where qty<=0 and free<=0 and voucher in (" & Trim(myPendingVoucher) & ")", cn)
                                delst.ExecuteNonQuery()
                            End Using
                            ' Challan headers with no lines left are closed (account 'C') and
                            ' moved onto the new bill's voucher; L and D restrict this to their
                            ' own header types.
                            Dim str As String = "update mdis set account='C',voucher=" & MyVoucherNo & " where voucher in (" & Trim(myPendingVoucher) & ") and voucher not in(select voucher from dis) "
                            If mdistype = "L" Then str += " AND (type='S' or type='J' or type='V') "
                            If mdistype = "D" Then str += " AND (type='P' or type='J' or type='X') "

                            Using stC As New OleDbCommand(str, cn)
                                stC.ExecuteNonQuery()
                            End Using

                        Else 'if delete then full remove from db
                            Using delstm As New OleDbCommand("delete from dis where voucher in (" & Trim(myPendingVoucher) & ")", cn)
                                delstm.ExecuteNonQuery()
                            End Using
                            Dim strm As String = "update mdis set account='C',voucher=" & MyVoucherNo & " where voucher in (" & Trim(myPendingVoucher) & ") "
                            If mdistype = "L" Then strm += " AND (type='S' or type='J' or type='V') "
                            If mdistype = "D" Then strm += " AND (type='P' or type='J' or type='X') "

                            Using stmC As New OleDbCommand(strm, cn)
                                stmC.ExecuteNonQuery()
                            End Using
                        End If


                        Dim dt1 As New DataTable
                        ' Only the first matching row's status decides which columns are reduced.
                        ' Because + binds tighter than &, the CREDIT and CASH cases subtract the
                        ' sum: cash 200 and credit 800 give "final=final-1000".
                        Using ad1 As New OleDbDataAdapter("select status from mdis where voucher in (" & Trim(myPendingVoucher) & ") and account='S' ", cn)
                            ad1.Fill(dt1)
                        End Using
                        If dt1.Rows.Count > 0 Then
                            Dim stat As String = dt1.Rows(0).Item("status").ToString
                            Dim addMdisStr As String = "update mdis set account='N'"
                            If stat = "CREDIT" Then
                                addMdisStr += ",final=final-" & myCashAmount1 + myCreditAmount1
                            ElseIf stat = "CASH" Then
                                addMdisStr += ",cash=cash-" & myCashAmount1 + myCreditAmount1
                            ElseIf stat = "SPLIT" Then
                                addMdisStr += ",cash=cash-" & myCashAmount1 & ",final=final-" & myCreditAmount1
                            End If
                            addMdisStr += " where voucher in (" & Trim(myPendingVoucher) & ") and account='S' "
                            Using updSalesAMount As New OleDbCommand(addMdisStr, cn)
                                updSalesAMount.ExecuteNonQuery()
                            End Using

                        End If
                        ' Copies every pending header now marked account 'N' into a new row under
                        ' this bill's voucher, with cash and final replaced by this bill's split.
                        ' All other columns are carried over unchanged.
                        Dim mdisstr As String = "insert into mdis(invtype,type,codep,ccode,dcode,voucher,godwon,godwonto,amountp,amounte,amountt," & _
                                       "ceby,cedt,cmby,cmdt,taxamo,igstt,sgstt,cgstt,itemdis,addis,bddis,addisamo,bddisamo,discount,othname1,othcode1,othamt1,otheffect1,othname2,othcode2,othamt2,otheffect2,othname3,othcode3,othamt3,otheffect3," & _
                                       "round,cash,final,ltype,account,status,mr,area,rout,form,formno,duedays,transport,lrno,lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,remodate,expPayment, expLCNo, expOriginCountry, " & _
                                       "expDestCountry, expPortLoading, expPortDischarge, expPreCariage, expPlaceReceipt, expFinalDest, expBLNo, expGrossWgt, expFlighNo, expFOB, expInsur, expRemark5 " & _
                                       " ,gene1,gene2,gene3,gene4,gene5,gene6,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,uncheck,amtRcv,amtCard1,amtCard2,amtCheque,amtRtn,PrtNo,sexiamo,syncs,entryno,chlno,pdate,chdate,challan)" & _
                                       " select invtype,type,codep,ccode,dcode," & MyVoucherNo & ",godwon,godwonto,amountp,amounte,amountt," & _
                                       "ceby,cedt,cmby,cmdt,taxamo,igstt,sgstt,cgstt,itemdis,addis,bddis,addisamo,bddisamo,discount,othname1,othcode1,othamt1,otheffect1,othname2,othcode2,othamt2,otheffect2,othname3,othcode3,othamt3,otheffect3," & _
                                       "round," & myCashAmount1 & "," & myCreditAmount1 & ",ltype,account,status,mr,area,rout,form,formno,duedays,transport,lrno,lrda,nocs,pm,book,orn,odate,remark1,remark2,remark3,remark4,isuedate,remodate,expPayment, expLCNo, expOriginCountry, " & _
                                       "expDestCountry, expPortLoading, expPortDischarge, expPreCariage, expPlaceReceipt, expFinalDest, expBLNo, expGrossWgt, expFlighNo, expFOB, expInsur, expRemark5 " & _
                                       " ,gene1,gene2,gene3,gene4,gene5,gene6,salun,taxun,tax,rfndexia,bedonp,assval,bedhed,bedp,beda,ecesshed,ecessp,ecessa,hecesshed,hecessp,hecessa,canc,uncheck,amtRcv,amtCard1,amtCard2,amtCheque,amtRtn,PrtNo,sexiamo,syncs,entryno,chlno,pdate,chdate,challan" & _
                                       " from mdis where voucher in (" & Trim(myPendingVoucher) & ") and account='N'"
                        Using insertmdis As New OleDbCommand(mdisstr, cn)
                            insertmdis.ExecuteNonQuery()
                        End Using
                        ' On bills, and on L/D challans, the copied headers that carry a challan
                        ' number are then closed with account 'C'.
                        If MeAsChallan = False OrElse (MeAsChallan = True AndAlso (mdistype = "L" Or mdistype = "D")) Then
                            Dim stt2 As String = "update mdis set account='C' where voucher=" & MyVoucherNo & " and challan<>'' "
                            If mdistype = "L" Then stt2 += " AND (type='S' or type='J' or type='V') "
                            If mdistype = "D" Then stt2 += " AND (type='P' or type='J' or type='X') "
                            Using stC2 As New OleDbCommand(stt2, cn)
                                stC2.ExecuteNonQuery()
                            End Using
                        End If
                    End If
                Catch ex As Exception
                    ' Pending-challan failures are reported but do not stop the remaining steps,
                    ' and the method can still return True.
                    ErrorInfoForm.lblLineNo.Text = "5"
                    ErrorInfoForm.lblOnPage.Text = "Transaction"
                    ErrorInfoForm.lblDetail.Text = "Saving Transaction- " & vbNewLine & ex.Message
                    ErrorInfoForm.ShowDialog()
                End Try

                If setupmodule.Setting.TestReportItemWise <> "N" Then
                    Try
                        ' Test-report rows for this voucher are deleted and rewritten from
                        ' testRptDt, so a modify replaces them instead of adding to them.
                        Using delst As New OleDbCommand("delete from suptDis " & "where " & "voucher" & "=" & MyVoucherNo, cn)
                            delst.ExecuteNonQuery()
                        End Using
                        Dim txtstr As New StringBuilder, valstr As New StringBuilder
                        For Each col As DataColumn In testRptDt.Columns
                            ' The date and name columns are bracketed so the provider reads them
                            ' as column names, not reserved words. One ? is added per column in
                            ' the same order.
                            txtstr.Append(If(col.ColumnName = "date" Or col.ColumnName = "name", "[" & col.ColumnName & "]", col.ColumnName)).Append(",") : valstr.Append("?,")
                        Next
                        Dim col1 = txtstr.ToString.TrimEnd(","c)
                        Dim val1 = valstr.ToString.TrimEnd(","c)
                        Dim str As String = "insert into suptDis(" & col1 & ") values(" & val1 & ") "
                        Using insert2023 As New OleDbCommand(str, cn)

                            For Each cols As DataColumn In testRptDt.Columns
                                ' Parameter types follow the column: grdt is a date, strings are
                                ' VarChar, Double and Integer are Double, and anything else is
                                ' Char.
                                If cols.ColumnName = "grdt" Then
                                    insert2023.Parameters.Add("@" & cols.ColumnName, OleDbType.Date)
                                ElseIf cols.DataType = GetType(String) Then
                                    insert2023.Parameters.Add("@" & cols.ColumnName, OleDbType.VarChar)
                                ElseIf cols.DataType = GetType(Double) Or cols.DataType = GetType(Integer) Then
                                    insert2023.Parameters.Add("@" & cols.ColumnName, OleDbType.Double)
                                Else
                                    insert2023.Parameters.Add("@" & cols.ColumnName, OleDbType.Char)
                                End If
                            Next

                            For Each rows As DataRow In testRptDt.Rows
                                For Each cols As DataColumn In testRptDt.Columns
                                    If cols.ColumnName = "grdt" Then
                                        ' A null grdt is sent as DBNull. String and Char values
                                        ' are trimmed, and every other value goes through Val, so
                                        ' empty or non-numeric text is stored as 0.
                                        insert2023.Parameters("@" & cols.ColumnName).Value = If(IsDBNull(rows(cols.ColumnName)), DBNull.Value, Convert.ToDateTime(rows(cols.ColumnName)))
                                    ElseIf cols.DataType = GetType(String) Or cols.DataType = GetType(Char) Then
                                        insert2023.Parameters("@" & cols.ColumnName).Value = Trim(rows(cols.ColumnName).ToString)
                                    Else
                                        insert2023.Parameters("@" & cols.ColumnName).Value = Val(rows(cols.ColumnName).ToString)
                                    End If
                                Next

                                insert2023.ExecuteNonQuery()
                            Next
                        End Using
                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "6"
                        ErrorInfoForm.lblOnPage.Text = "Transaction"
                        ErrorInfoForm.lblDetail.Text = "Saving Test Report In Transaction " & vbNewLine & ex.Message
                        ErrorInfoForm.ShowDialog()
                    End Try
                End If

                ' Extra item detail is saved when bag weight is on, or when AskExtraItemDetail is
                ' "Y" or "I", or when it is "R" on P and D entries.
                If setupmodule.Setting.BagWeightInTransaction = "Y" OrElse (setupmodule.Setting.AskExtraItemDetail = "Y" Or setupmodule.Setting.AskExtraItemDetail = "I" Or (setupmodule.Setting.AskExtraItemDetail = "R" And (mdistype = "P" Or mdistype = "D"))) Then
                    Try
                        Using delst As New OleDbCommand("delete from subDis " & "where " & "voucher" & "=" & MyVoucherNo, cn)
                            delst.ExecuteNonQuery()
                        End Using
                        Dim txtstr As New StringBuilder, valstr As New StringBuilder
                        For Each col As DataColumn In dtSubDis.Columns
                            txtstr.Append("[" & col.ColumnName & "],") : valstr.Append("?,")
                        Next
                        Dim col1 = txtstr.ToString.TrimEnd(","c)
                        Dim val1 = valstr.ToString.TrimEnd(","c)
                        Using insert2023 As New OleDbCommand("insert into subDis(" & col1 & ") values(" & val1 & ")", cn)
                            For Each cols As DataColumn In dtSubDis.Columns
                                ' vcn and string columns are VarChar, edate is a date, and voucher
                                ' and numeric columns are Double. The order of the checks decides
                                ' the type when a column matches more than one.
                                If cols.ColumnName = "vcn" Or cols.DataType = GetType(String) Then
                                    insert2023.Parameters.Add("@" & cols.ColumnName, OleDbType.VarChar)
                                ElseIf cols.ColumnName = "edate" Then
                                    insert2023.Parameters.Add("@" & cols.ColumnName, OleDbType.Date)
                                ElseIf cols.ColumnName = "voucher" Or cols.DataType = GetType(Double) Or cols.DataType = GetType(Integer) Then
                                    insert2023.Parameters.Add("@" & cols.ColumnName, OleDbType.Double)
                                Else
                                    insert2023.Parameters.Add("@" & cols.ColumnName, OleDbType.Char)
                                End If
                            Next

                            For Each rows As DataRow In dtSubDis.Rows
                                For Each cols As DataColumn In dtSubDis.Columns
                                    ' Whatever the rows hold, vcn, edate and voucher are always
                                    ' filled from the current bill number, bill date and voucher.
                                    If cols.ColumnName = "vcn" Then
                                        insert2023.Parameters("@" & cols.ColumnName).Value = txtBillNo.Text
                                    ElseIf cols.ColumnName = "edate" Then
                                        insert2023.Parameters("@" & cols.ColumnName).Value = Convert.ToDateTime(txtBillDate.Text)
                                    ElseIf cols.ColumnName = "voucher" Then
                                        insert2023.Parameters("@" & cols.ColumnName).Value = MyVoucherNo
                                    ElseIf cols.DataType = GetType(String) Or cols.DataType = GetType(Char) Then
                                        insert2023.Parameters("@" & cols.ColumnName).Value = Trim(rows(cols.ColumnName).ToString)
                                    Else
                                        insert2023.Parameters("@" & cols.ColumnName).Value = Val(rows(cols.ColumnName).ToString)
                                    End If
                                Next

                                insert2023.ExecuteNonQuery()
                            Next
                        End Using
                    Catch ex As Exception
                        ErrorInfoForm.lblLineNo.Text = "7"
                        ErrorInfoForm.lblOnPage.Text = "Transaction"
                        ErrorInfoForm.lblDetail.Text = "Saving Extra Detail In Transaction " & vbNewLine & ex.Message
                        ErrorInfoForm.ShowDialog()
                    End Try
                End If

                ' The three other add/less ledger codes are kept in the in-memory settings and
                ' also written to slipno row 1 as footi1 to footi3.
                setupmodule.Setting.OtherAddLess1_LedgerCode = MyOtherLedCode1 & String.Empty
                setupmodule.Setting.OtherAddLess2_LedgerCode = MyOtherLedCode2 & String.Empty
                setupmodule.Setting.OtherAddLess3_LedgerCode = MyOtherLedCode3 & String.Empty

                Try
                    Using updf As New OleDbCommand("update slipno set footi1=?,footi2=?,footi3=? where srno=1", cn)
                        updf.Parameters.AddWithValue("@f1", MyOtherLedCode1 & String.Empty)
                        updf.Parameters.AddWithValue("@f2", MyOtherLedCode2 & String.Empty)
                        updf.Parameters.AddWithValue("@f3", MyOtherLedCode3 & String.Empty) : updf.ExecuteNonQuery()
                    End Using
                Catch ex As Exception
                    ' A failure here is shown with its full exception text, and saving continues.
                    MsgBox(ex.ToString)
                End Try


                ' The invoice detail update gets the bill total rounded half away from zero, so
                ' 1234.5 is sent as 1235.
                If ImportDataFrom = "server" AndAlso ImportExportWithSoftware = "TRACK" AndAlso mdistype = "S" AndAlso MeAsChallan = False Then
                    'In case of EditOrder in Trackmulti
                    Update_InvoiceDetail(MyCheckTransaction, MyTranOtherDetails.MyOrderNo, MyTransNo, billdt, Math.Round(billtotal, 0, MidpointRounding.AwayFromZero), oldBillNo)
                End If

                'Untility ISP Customer data
                If InStr(comptype, "INTERNET SERVICE PROVIDER") > 0 Then
                    Try
                        ' Each party keeps a single ISPbills row: the old one is deleted and one
                        ' is inserted pointing at this voucher and bill date. Errors here are
                        ' ignored.
                        Using del_custdet As New OleDbCommand("delete from ISPbills where codep=? ", cn)
                            del_custdet.Parameters.AddWithValue("@codep", MyPartyCode)
                            del_custdet.ExecuteNonQuery()
                        End Using
                        Using ins_custdet As New OleDbCommand("insert into ISPbills(codep,voucher,edate) values(?,?,?)", cn)
                            ins_custdet.Parameters.AddWithValue("@codep", MyPartyCode)
                            ins_custdet.Parameters.AddWithValue("@voucher", MyVoucherNo)
                            ins_custdet.Parameters.AddWithValue("@edate", Convert.ToDateTime(txtBillDate.Text)) : ins_custdet.ExecuteNonQuery()
                        End Using
                    Catch ex As Exception

                    End Try
                End If

                ' These flags are set whenever this point is reached, even if one of the reported
                ' stages above failed.
                meModifyOrNot = True
                checkupdateornot = True
            End Using
        Catch ex As Exception
            ' An uncaught failure anywhere in the save path is reported and returns False.
            ErrorInfoForm.lblLineNo.Text = "0"
            ErrorInfoForm.lblOnPage.Text = "Transaction"
            ErrorInfoForm.lblDetail.Text = "Saving Transaction-" & vbNewLine & ex.Message
            ErrorInfoForm.ShowDialog()
            Return False
        End Try

        Try
            ' Modifications prefix the message with "Modify ". This table differs from the
            ' log-book one: it has X and lacks M and N, so those two types get no type word.
            Dim messagetext As String = If(MyCheckTransaction = "new", "", "Modify ")
            Dim myDict3 = New Dictionary(Of String, String) From {{"S", "SALE"}, {"P", "PURCHASE"}, {"R", "S.REURN"}, {"B", "P.RETURN"}, {"W", "SW.RETURN"}, {"Q", "PW.RETURN"}, {"O", "R.ISSUE"}, {"C", "R.RECEIVE"}, {"L", "O.ISSUE"}, {"D", "O.RECEIVE"}, {"V", "S.ORDER"}, {"X", "P.ORDER"}}
            If myDict3.ContainsKey(mdistype) Then
                messagetext += myDict3.Item(mdistype)
            End If
            ' Customer and owner messages go through the same BackgroundWorker. A customer message
            ' is sent only when a party mobile number is present, and an owner message only when a
            ' company mobile number is present.
            If setupmodule.Setting.FCMNotificationToCustomer = "Y" AndAlso myPartyMobileNo.Length > 0 Then
                Dim filldata As New ArgumentNotification With {._msg = "Dear Sir, Your " & messagetext & " Bill no. is " & txtBillNo.Text & ", Date " & txtBillDate.Text & " and Amount " & lblNetAmount.Text & " is Generated. for More Detail click here. Thanks from " & compname, _
               ._toMobile = myPartyMobileNo, ._totype = "C", ._notify_type = "Inventory_Voucher", ._voucherno = MyVoucherNo, ._entry_type_for_title = ""}

                MainMdi.bgwNotification.RunWorkerAsync(filldata)
            End If
            If setupmodule.Setting.FCMNotificationToOwner = "Y" AndAlso compMobile.Length > 0 Then
                Dim filldata2 As New ArgumentNotification With {._msg = "Dear Sir, " & messagetext & " Bill no. " & txtBillNo.Text & ", Date " & txtBillDate.Text & " and Amount " & lblNetAmount.Text & " is Generated to Customer " & txtBillToName.Text & " " & MyPartyCity & ". for More Detail click here. Thanks from " & compshort & " " & compname, _
               ._toMobile = Replace(compMobile, "Mobile : ", ""), ._totype = "O", ._notify_type = "Inventory_Voucher", ._voucherno = MyVoucherNo, ._entry_type_for_title = messagetext}

                ' RunWorkerAsync throws while the worker is still busy, so the owner message polls
                ' every 100 ms until the customer message has finished.
                Do While MainMdi.bgwNotification.IsBusy
                    Await Task.Delay(100)
                Loop
                MainMdi.bgwNotification.RunWorkerAsync(filldata2)

            End If

        Catch ex As Exception
        End Try


        ' Notification errors are swallowed above, so they never change this result.
        Return checkupdateornot
    End Function
End Class
