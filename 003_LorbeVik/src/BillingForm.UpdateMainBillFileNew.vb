' Saves the current bill from the billing form as one transaction. The method first gets a new
' bill number and a unique id, and it fills in defaults for any payment, store and excise fields
' still unset. It then turns the pay-mode rows into payment records and derives the bill status
' from them. Next it fills the bill header and runs the item-line and account-voucher updates on
' background tasks. It combines the results, writes them, and finally starts an SMS send that is
' not awaited.
Imports LorbeVik.TransactionDataClasses

Partial Public Class BillingForm
    Inherits Form


    ''' <summary>
    ''' Returns True only when the final write reports success. Any exception caught while reading
    ''' pay modes or building the header shows a message box and returns False. Errors in the later
    ''' update steps are shown but leave the result at False.
    ''' </summary>
    Public Async Function Update_mainbillfile_New() As Task(Of Boolean)
        Dim allSuccessed As Boolean = False
        Dim Mysw As Stopwatch = New Stopwatch()
        Mysw.Start()

        ' Creator name and creation time are stored encrypted. The modified-by and modified-on
        ' fields get the encrypted form of an empty string.
        Dim EmployeeName As String = EncryptData(currentuserNAME)
        Dim processtime As String = EncryptData(Now.ToString("dd-MM-yyyy HH:mm:ss"))
        Dim nulltime As String = EncryptData("")

        Dim IssueTime As String = Format(TimeOfDay, "hh:mm:ss tt")
        Dim BillTime As String = Today.ToString("dd-MM-yyyy")
        Dim DispTime As String = Format(Now, "dd-MM-yyyy hh:mm:ss tt")

        Dim Mytaxableamount As String = totalTAXPAID
        Dim Myexceamount As String = totalEXEMPTED
        Dim MytaxAmount As String = totalTAXABLE
        Dim MyNetAmount As String = lblNetAmount.Text

        Dim MyPartyName As String = CustomerName_Label.Text
        Dim MyPartyMobile As String = CustomerMobile_Label.Text
        Dim MyPartyCity As String = CustomerAdd_Label.Text

        Dim myRound As Double = Val(txtRoundOff.Text)
        ' The user-wise series is passed only when it is neither "00" nor empty; otherwise an
        ' empty series is used. The new number is stored in MyTranNo, which is written to every
        ' pay mode, the header and the update calls below.
        MyTranNo = Transactionfunctions.getnewbillno(MyMdisType, MeAsChallan, "no", IIf(pwd_UserWiseSeries <> "00" And pwd_UserWiseSeries <> "", pwd_UserWiseSeries, ""), MyVoucherNo, MySVoucherNo)
        ' One unique id is generated per save and shared by the pay modes, the header, the
        ' item-line update and the voucher update, so these records can be matched to each other.
        GetUniqueId = New UniqueRandomString
        myUniqueId = GetUniqueId.Generate
        MyBillDate = Today.Date


        Try
            Dim myIt As DisTransactionClass
            Dim myDt As MdisTransactionClass
            Dim myPayModes As List(Of PayModesClass)

            ' Amounts that are still unset are set to zero before they are copied into the
            ' header's received, card, cheque and returned fields.
            If myPendingVoucher = String.Empty Then
                myPendingVoucher = "0"
            End If
            If myCashReceived = Nothing Then
                myCashReceived = 0
            End If

            If myCard1Amount = Nothing Then

                myCard1Amount = 0

            End If
            If myCard2Amount = Nothing Then

                myCard2Amount = 0

            End If

            If myChequeAmount = Nothing Then
                myChequeAmount = 0

            End If

            If MyCashReceivedReturn = Nothing Then
                MyCashReceivedReturn = 0
            End If
            ' Val reads the leading number from the label and yields 0 for blank or non-numeric
            ' text. The two bill-level discounts are then forced to zero, so the header's total
            ' Discount always comes out as 0 on this path.
            totalitemdisc = Val(lblTotalItemDiscount.Text)

            billdis1 = 0
            totalbilldiscount = 0


            billdis2 = 0
            totalbilldiscount2 = 0


            MyOtherAmt1 = Nothing
            MyOtherAmt2 = Nothing
            MyOtherAmt3 = Nothing

            ' The setup store is used unless it is "Z", in which case "A" is used. If the setup
            ' value itself is Nothing, IIf returns Nothing and the next line falls back to "A".
            If myStoreFrom Is Nothing Then
                myStoreFrom = IIf(pwd_Godwon <> "Z", pwd_Godwon, "A") 'From setup or Default
            End If
            If myStoreFrom Is Nothing Then myStoreFrom = "A" 'Ask
            If myStoreTo = Nothing Then myStoreTo = ""

            ' When there is no BED head and the BED total is zero, every excise field is reset to
            ' empty or zero, so no stale values from an earlier bill reach the ExciseDuty block.
            If myExciseBEDHed = Nothing And myExciseBEDTot = 0.0 Then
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

            Dim MdiValToWrite As Double
            Dim totCash As Double = 0
            Dim totFinal As Double = 0
            myPayModes = New List(Of PayModesClass)

            ' An exception while reading pay modes is shown in a message box and the bill is not
            ' saved.
            Try
                ' Only rows with positive amount and positive netamo become payment records. The
                ' unid, voucher and vcn values are also written back into the row, because
                ' myDtPayModes itself is passed to the accounts update later.
                If myDtPayModes.Rows.Count > 0 Then
                    For Each dr As DataRow In myDtPayModes.Rows
                        If Val(dr("amount")) > 0 AndAlso Val(dr("netamo")) > 0 Then
                            Dim newPayMode As New PayModesClass With {
                                .Unid = myUniqueId,
                                .Voucher = MyVoucherNo,
                                .Vcn = MyTranNo,
                                .Date = MyBillDate,
                                .Codep = dr("codep"),
                                .Ordno = dr("ordno"),
                                .Amount = Val(dr("amount")),
                                .Retamo = Val(dr("retamo")),
                                .Netamo = Val(dr("netamo")),
                                .Ceby = EncryptData(currentuserNAME),
                                .Cedt = EncryptData(Now),
                                .Cmby = "",
                                .Cmdt = "",
                                .Mf1 = dr("mf1") & String.Empty,
                                .Mf2 = dr("mf2") & String.Empty}
                            myPayModes.Add(newPayMode)
                            dr("unid") = myUniqueId
                            dr("voucher") = MyVoucherNo
                            dr("vcn") = MyTranNo
                            ' Rows with ordno "C2" count as cash and all others count toward the
                            ' final amount. For example, C2 with 500 and another mode with 300
                            ' gives totCash 500, totFinal 300 and status SPLIT. If no row
                            ' qualifies, MyStatus keeps whatever value it had before.
                            If dr("ordno") = "C2" Then
                                totCash += Val(dr("netamo"))
                            Else
                                totFinal += Val(dr("netamo"))
                            End If
                        End If
                    Next
                    If totCash > 0 AndAlso totFinal > 0 Then
                        MyStatus = "SPLIT"
                    ElseIf totCash > 0 Then
                        MyStatus = "CASH"
                    ElseIf totFinal > 0 Then
                        MyStatus = "CREDIT"
                    End If
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
                Return False
            End Try

            myDt = New MdisTransactionClass
            Try
                With myDt
                    .MeAsChallan = MeAsChallan
                    .Unid = myUniqueId
                    .Invtype = "G"
                    .InvtypeOld = "G"
                    .Type = Trim(MyMdisType)
                    .Codep = Trim(MyPartyCode)
                    .Ccode = ""
                    .Dcode = 0

                    .Voucher = MyVoucherNo
                    .Svoucher = MySVoucherNo
                    ' Store codes are saved only when the store-ask setting is "I"; otherwise both
                    ' are blank.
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

                    .Ceby = EmployeeName
                    .Cedt = processtime
                    .Cmby = nulltime
                    .Cmdt = nulltime

                    .Taxes.Taxamo = totalvat
                    .Taxes.Igstt = totalIgst
                    .Taxes.Sgstt = totalSgst
                    .Taxes.Cgstt = totalCgst

                    .Discount.Itemdis = totalitemdisc
                    .Discount.Addis = billdis1
                    .Discount.Bddis = billdis2
                    .Discount.Addisamo = totalbilldiscount
                    .Discount.Bddisamo = totalbilldiscount2
                    .Discount.Discount = totalbilldiscount + totalbilldiscount2 '  Note in the program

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
                    ' For CASH, the whole net amount from the label goes to Cash. For CREDIT, and
                    ' for any other status, it goes to Final. SPLIT instead uses the pay-mode
                    ' totals, so with a net of 800 from 500 C2 and 300 other, Cash is 500 and
                    ' Final is 300.
                    If Trim(MyStatus) = "CASH" Then
                        .Cash = Val(lblNetAmount.Text)
                        .Final = 0
                        MdiValToWrite = Val(lblNetAmount.Text)
                    ElseIf Trim(MyStatus) = "CREDIT" Then
                        .Cash = 0
                        .Final = Val(lblNetAmount.Text)
                        MdiValToWrite = Val(lblNetAmount.Text)
                    ElseIf Trim(MyStatus) = "SPLIT" Then
                        .Cash = totCash
                        .Final = totFinal
                    Else
                        .Cash = 0
                        .Final = Val(lblNetAmount.Text)
                        MdiValToWrite = Val(lblNetAmount.Text)
                    End If
                    .Ltype = "P"
                    .Account = "Y"
                    .Status = Trim(MyStatus)
                    .Mr = ""
                    .Area = ""
                    .Rout = ""
                    .TransportDetail.Form = ""
                    .TransportDetail.Formno = ""
                    .TransportDetail.Duedays = Nothing
                    .TransportDetail.Ewaybill = ""
                    .TransportDetail.Ewaybilldate = String.Empty
                    .TransportDetail.EInvoiceNo = ""
                    .TransportDetail.EInvoiceDate = String.Empty
                    .TransportDetail.IRN = ""
                    .TransportDetail.Transport = ""
                    .TransportDetail.Docu1 = ""
                    .TransportDetail.Docu2 = ""
                    .TransportDetail.Lrno = ""
                    .TransportDetail.Lrda = Format(Today.Date, "dd-MM-yyyy")
                    .TransportDetail.Nocs = Nothing
                    .TransportDetail.Pm = ""
                    .TransportDetail.Book = ""
                    .TransportDetail.Orn = ""
                    .TransportDetail.Odate = Format(Today.Date, "dd-MM-yyyy")
                    .TransportDetail.Remark1 = ""
                    .TransportDetail.Remark2 = ""
                    .TransportDetail.Remark3 = ""
                    .TransportDetail.Remark4 = ""
                    ' The issue and dispatch times are also kept in the form's fields, not only in
                    ' the transport detail.
                    myIssueTime = Format(TimeOfDay, "hh:mm:ss tt")
                    myDispTime = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                    .TransportDetail.Isuedate = myIssueTime
                    .TransportDetail.Removdate = myDispTime
                    .TransportDetail.Salinvno = ""
                    .TransportDetail.Salinvdt = String.Empty
                    .TransportDetail.Crnorem = ""
                    .ExportDetail.ExpPayment = ""
                    .ExportDetail.ExpLCNo = ""
                    .ExportDetail.ExpOriginCountry = ""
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

                    'Party Details are written in account 

                    .Gene1 = CustomerName_Label.Text
                    .Gene2 = CustomerMobile_Label.Text
                    .Gene3 = CustomerAdd_Label.Text
                    .Gene4 = ""
                    .Gene5 = ""
                    .Gene6 = ""

                    ' Isbachat is "Y" or "N" depending on isWeldaLioInvoice, and the card number
                    ' is copied as it stands.
                    If isWeldaLioInvoice Then
                        .Isbachat = "Y"
                    Else
                        .Isbachat = "N"
                    End If

                    .Cardno = WeldaLioCardNo
                    With .Taxes
                        .Salun = "LOCAL"
                        .Taxun = ""
                        .Tax = 0
                    End With

                    .Rfndexia = Nothing

                    With .ExciseDuty
                        .Bedonp = myExciseMRP
                        ' An infinite assessable total is stored as 0, so a value that cannot be
                        ' represented is never written to the record.
                        If Double.IsInfinity(myExciseAssTot) Then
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
                    ' Uncheck is "U" when the setting is "B", or when it is "I" and the type is
                    ' "S" or "L"; every other case gives "N". For example, setting "I" with type
                    ' "D" gives "N".
                    If stp_MarkCheckBill <> "N" Then
                        If (stp_MarkCheckBill = "I" And (MyMdisType = "S" Or MyMdisType = "L")) Then
                            .Uncheck = "U"
                        ElseIf stp_MarkCheckBill = "B" Then
                            .Uncheck = "U"
                        Else
                            .Uncheck = "N"
                        End If
                    Else
                        .Uncheck = "N"
                    End If


                    .AmtRcv = myCashReceived
                    .AmtCard1 = myCard1Amount
                    .AmtCard2 = myCard2Amount
                    .AmtCheque = myChequeAmount
                    .AmtRtn = MyCashReceivedReturn

                    .PrtNo = 0
                    .Sexiamo = totalExtraSSex

                    .Syncs = "N"
                    .Misc4 = ""
                    .Entryno = ""
                    .Chlno = ""
                    ' The bill date is stored in both date fields as dd-MM-yyyy text, taken from
                    ' the MyBillDate fixed when the number was issued.
                    .PDate = Format(MyBillDate, "dd-MM-yyyy")
                    .Date = Format(MyBillDate, "dd-MM-yyyy")
                    .Vcn = MyTranNo

                End With

                ' This call is inside the same Try as the header build, so if it throws, the save
                ' stops and returns False before any update runs.
                Update_DataTable_Mdis()


            Catch ex1 As Exception
                MsgBox(ex1.Message)
                Return False
            End Try

            Try
                ' The item-line update runs off the UI thread and returns the line records that
                ' are combined with the vouchers below.
                Dim myDis As List(Of DisTransactionClass) = Await Task.Run(Function()
                                                                               Return Transactionfunctions.BillUpdate(myUniqueId, MyVoucherNo, MyTranNo, MyMdisType, MyDtMdis, MyDtDisDGV, MySeries, MyBillDate)
                                                                           End Function)

                Dim myMdis As List(Of AccountVoucherClass) = New List(Of AccountVoucherClass)
                ' Account vouchers are built only for non-challan bills, for type "L" when other
                ' issues go to accounts, or for type "D" when other receipts go to accounts.
                ' Otherwise an empty list is passed on.
                If (MeAsChallan = False) Or (MyMdisType = "L" And stp_OtherIssueInAccounts = "Y") Or (MyMdisType = "D" And stp_OtherReceiveInAccounts = "Y") Then
                    myMdis = Await Transactionfunctions.BillUpdate_Accounts(MyVoucherNo, myUniqueId, MyTranNo, MyMdisType, MyDtMdis, MyDtDisDGV, myDtPayModes)
                End If

                ' The payments, lines and vouchers are combined into one object and written
                ' together. insertIntoVoucherEntry runs after writePragati returns, whatever
                ' Boolean that call gives, and the task's result is that Boolean.
                Dim pragatiTask = Task.Run(Function()
                                               myIt = New DisTransactionClass
                                               myIt.Payment = myPayModes
                                               myIt.Dis = myDis
                                               myIt.Mdis = myMdis
                                               Dim tmpSts As Boolean = myIt.writePragati()
                                               insertIntoVoucherEntry(from:=myIt)
                                               Return tmpSts
                                           End Function)
                Dim pragatiOk As Boolean = Await pragatiTask

                ' allSuccessed takes the Boolean returned by writePragati once the item lines,
                ' vouchers and the writePragati task have finished without throwing.
                allSuccessed = pragatiOk
                'Newly added as per instruction by dating on 21 SEP 2023 - sms is being sent based on client's instruction
                Dim smsAmount As String = lblNetAmount.Text
                ' The SMS values are copied into locals before the background call, so later
                ' changes to the form or to MyStatus and MyTranNo after this point do not alter
                ' the message.
                Dim smsParty As String = CustomerName_Label.Text & "," & CustomerMobile_Label.Text
                Dim smsStatus As String = MyStatus
                Dim smsTranNo As String = MyTranNo
                Dim smsType As String = MyMdisType
                Dim smsDate As Date = Today.Date
                ' This task is started but not awaited, so the method returns without waiting for
                ' it, and any exception it raises does not reach the Catch below.
                Task.Run(Function() myIt.sendSms(smsStatus, smsTranNo, smsType, smsAmount, smsParty, MyVoucherNo, smsDate))
            Catch ex As Exception
                ' A failure in any update step is shown here. allSuccessed then keeps False unless
                ' the write had already finished and reported success.
                MsgBox(ex.Message)
            End Try
        Catch ex As Exception
            ' Unlike the inner handlers, this one shows the full exception text, including the
            ' stack trace.
            MsgBox(ex.ToString())
        End Try
        ' Gives the write result, or False when a step failed before allSuccessed was set.
        Return allSuccessed
    End Function



End Class
