' Builds a point-of-sale sale from the form's payment table, item grid and labels, posts it to the
' server, and reads the voucher number, unique id and voucher code out of the reply text. After a
' successful post it asks the server for print data and prepares a PrintDocument. Two key handlers
' drive payment entry: Enter on a grid row that is not "C2" pays the pending amount at once. Enter
' on the "C2" row moves input to txtRec, where the amount received decides between saving and
' returning to the grid. UploadRequest, PrintInvVoucher, myUniqueId, MyVoucherNo, MyVcn, pd and
' MyPartyCode are form-level state shared across these steps.
Imports CaldaTro
Imports CaldaTro.Models
Imports CaldaTro.Models.ApiModels
Imports CaldaTro.Services
Imports Newtonsoft.Json
Partial Public Class BillingForm
    Inherits Form

    ''' <summary>
    ''' Returns True only when the reply contains the success marker. A reply without the marker
    ''' shows a message box and falls out of the Try, giving False. Any exception, including a
    ''' malformed reply, is swallowed and also gives False.
    ''' </summary>
    Public Async Function Update_mainbillfile_Api() As Task(Of Boolean)
        Try
            ' A fresh id is made on each call and sent as the order number. The server's own id
            ' replaces it after a successful post.
            GetUniqueId = New UniqueRandomString()
            myUniqueId = GetUniqueId.Generate()

            ' This login block is filled from MainModule. The same values are set again on the
            ' print request below.
            UploadRequest.EKyc = New Models.ApiModels.EKyc
            UploadRequest.EKyc.A = MainModule.EcServerPathForAPI
            UploadRequest.EKyc.B = MainModule.EcServerDataBase
            UploadRequest.EKyc.C = MainModule.EcServerUserId
            UploadRequest.EKyc.D = MainModule.EcServerUserPass
            UploadRequest.EKyc.E = MainModule.CuInfo.licNo
            UploadRequest.EKyc.F = MainModule.CompId
            UploadRequest.EKyc.DType = MainModule.ServerDType
            UploadRequest.EKyc.DtypeSmall = MainModule.ServerDType
            UploadRequest.EKyc.Username = MainModule.currentuserNAME
            UploadRequest.EKyc.Usermobile = pwd_UserMobileNo
            UploadRequest.EKyc.AppInstanceId = "1002"
            UploadRequest.EKyc.MainName = MainModule.compname
            UploadRequest.EKyc.Ltype = "O"
            UploadRequest.EKyc.UserId = MainModule.currentuserNAME
            UploadRequest.EKyc.UserType = "O"

            ' Val reads only a leading number, so an empty or non-numeric label gives 0.
            UploadRequest.NetTotal = Val(lblNetAmount.Text)
            UploadRequest.CustInfo = New Models.ApiModels.CustInfo

            UploadRequest.CustInfo.IsBachat = False
            UploadRequest.CustInfo.CardNo = "0"
            UploadRequest.CustInfo.CustName = CustomerName_Label.Text
            UploadRequest.CustInfo.CustMobile = CustomerMobile_Label.Text
            UploadRequest.CustInfo.CustAdd = ""
            UploadRequest.CustInfo.EDate = Format(Today, "dd-MM-yyyy")
            UploadRequest.CustInfo.EOrder = ""
            UploadRequest.CustInfo.EScanCode = ""
            UploadRequest.CustInfo.ECustId = ""
            UploadRequest.CustInfo.SalManId = ""
            UploadRequest.CustInfo.LedId = ""
            UploadRequest.CustInfo.Payment = New Models.ApiModels.Payment

            UploadRequest.CustInfo.Payment.PartyCode = "2001"
            UploadRequest.CustInfo.Payment.PayMode = New List(Of PayMode)

            If myDtPayModes.Rows.Count > 0 Then

                For Each pr As DataRow In myDtPayModes.Rows
                    ' A pay mode is sent only when both its amount and its netamo are positive.
                    ' The value posted is netamo, so a row holding 500 with netamo 0 is skipped
                    ' entirely.
                    If Val(pr("amount")) > 0 AndAlso Val(pr("netamo")) > 0 Then
                        Dim pm As New PayMode
                        pm.Id = pr("codep")
                        pm.OrdNo = pr("ordno")
                        pm.LedgerName = "CREDIT"
                        pm.Amount = Val(pr("netamo"))
                        UploadRequest.CustInfo.Payment.PayMode.Add(pm)
                    End If

                Next
            End If

            UploadRequest.CustInfo.SType = "S"

            UploadRequest.CustInfo.Store = "-"
            UploadRequest.CustInfo.StoreTo = "-"
            UploadRequest.CustInfo.Orderno = myUniqueId
            UploadRequest.CustInfo.IsChallan = False
            UploadRequest.CustInfo.SMode = "ADD"
            UploadRequest.CustInfo.Remark = ";;0"
            UploadRequest.ItemsDetail = New List(Of ItemsDetail)

            Dim sr As Integer = 0

            ' Only rows with misc1 of 1 or more are taken, sorted by misc1. Rows marked DELETE are
            ' left out unless stp_DeletedItems is "Y". SrNo counts 0, 1, 2 in that order, so gaps
            ' in misc1 do not show.
            For Each dr As DataRow In MyDtDisDGV.Select("misc1>=1 " & IIf(stp_DeletedItems = "Y", "", " and mfritem<>'DELETE'"), "misc1")
                Dim itd As New ItemsDetail

                itd.SrNo = sr
                sr = sr + 1
                itd.Id = dr("code").ToString
                itd.Qty = dr("qty").ToString
                itd.FreeQty = "0"
                itd.Rate = dr("rate").ToString
                itd.Narration = "-"
                itd.Cost = ""
                itd.Box = "0"
                itd.EnterAmount = ""
                itd.EnterStatus = ""
                itd.ItemRemark = ""
                itd.Conversion = "1"
                itd.Size = dr("batch")
                itd.Disc = dr("disc1")
                UploadRequest.ItemsDetail.Add(itd)
            Next

            Dim json As String = JsonConvert.SerializeObject(UploadRequest)

            Dim apimost As New ApiManager

            ' The post runs on a thread-pool thread so the form stays responsive while awaiting
            ' the reply string.
            VoucherUnid = Await Task.Run(Function() apimost.PostURI(MainModule.ServerAPI & "POS/UploadPosSale", UploadRequest))
            ' UCase makes the marker check case-insensitive.
            If InStr(UCase(VoucherUnid), "SUBMITED SUCCESFULY") > 0 Then
                ' The reply is split as text::voucher;;unid;;code. For example, "Submited
                ' Succesfuly::S-15;;AB12;;7" gives MyVoucherNo "S-15", myUniqueId "AB12" and MyVcn
                ' "7". A reply lacking "::" or either ";;" throws here and ends in the Catch.
                Dim voucherPart As String = VoucherUnid.Split(New String() {"::"}, StringSplitOptions.None)(1)
                Dim mypart() As String = voucherPart.Split(New String() {";;"}, StringSplitOptions.None)
                MyVoucherNo = mypart(0)
                myUniqueId = mypart(1)
                MyVcn = mypart(2)
                PrintInvVoucher.EKyc = New Models.PrintInventoryVoucherModel.InventoryEKyc
                PrintInvVoucher.EKyc.A = MainModule.EcServerPathForAPI
                PrintInvVoucher.EKyc.B = MainModule.EcServerDataBase
                PrintInvVoucher.EKyc.C = MainModule.EcServerUserId
                PrintInvVoucher.EKyc.D = MainModule.EcServerUserPass
                PrintInvVoucher.EKyc.E = MainModule.CuInfo.licNo
                PrintInvVoucher.EKyc.F = MainModule.CompId
                PrintInvVoucher.EKyc.DType = MainModule.ServerDType
                PrintInvVoucher.EKyc.DtypeSmall = MainModule.ServerDType
                PrintInvVoucher.EKyc.Username = MainModule.currentuserNAME
                PrintInvVoucher.EKyc.Usermobile = pwd_UserMobileNo
                PrintInvVoucher.EKyc.AppInstanceId = "1002"
                PrintInvVoucher.EKyc.MainName = MainModule.compname
                PrintInvVoucher.EKyc.Ltype = "O"
                PrintInvVoucher.EKyc.UserId = MainModule.currentuserNAME
                PrintInvVoucher.EKyc.UserType = "O"

                ' The print request names the sale by the server-returned id and voucher number,
                ' not by the locally generated one.
                PrintInvVoucher.EKyc.Unid = myUniqueId
                PrintInvVoucher.EKyc.Voucher = MyVoucherNo
                PrintInvVoucher.EKyc.IsReverse = False
                Dim mpios As New PrintInventoryVoucherServices
                MyPrintResponse = Await Task.Run(Function() mpios.PostURI(MainModule.ServerAPI & "PrintInventoryVoucher/PrintPurchaseVoucher", PrintInvVoucher))
                GetFormatNameAndSetting("S", False, "", MyVcn, 1)
                ' The document is only configured here, with its page handler and printer name.
                ' Nothing in this method starts printing.
                pd = New Printing.PrintDocument
                AddHandler pd.PrintPage, New Printing.PrintPageEventHandler(AddressOf pd_PrintPage)
                pd.PrinterSettings.PrinterName = ftp_PrinterName
                Return True
            Else
                MessageBox.Show("API Error: " + VoucherUnid)

            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Handles keys in the received-amount box. Escape hands focus back to the payment grid without
    ''' changing any row.
    ''' </summary>
    Private Async Sub txtAll_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRec.KeyDown

        If e.KeyCode = Keys.Escape Then
            Panel1.Enabled = False
            DGV_pay.Enabled = True
            DGV_pay.Focus()
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            ' The typed value is reformatted to stp_deci decimals. For example, with stp_deci 2,
            ' "850.5" becomes "850.50".
            sender.Text = Format(Val(sender.Text), "0." & StrDup(stp_deci, "0"))
            ' Full payment: the amount received covers the bill, so the row is completed, change
            ' is shown and the bill is saved.
            If Val(txtRec.Text) > 0 AndAlso Val(txtRec.Text) >= Val(LblBillAmount.Text) Then


                DGV_pay("pamount", DGV_pay.CurrentRow.Index).Value = Val(txtRec.Text)
                DGV_pay("retamo", DGV_pay.CurrentRow.Index).Value = Val(LblReturn.Text)
                DGV_pay("netamo", DGV_pay.CurrentRow.Index).Value = Val(LblBillAmount.Text)
                ' The change is received minus bill. For example, 1000 received on an 850 bill
                ' gives 150.00.
                LblReturn.Text = Format(Val(txtRec.Text) - Val(LblBillAmount.Text), "0." & StrDup(stp_deci, "0"))
                update_Cash()
                PanelPayments.Enabled = False
                PanelProgress.Visible = True
                PanelProgress.BringToFront()
                Refresh()
                ' The party code of the row used to finish payment is kept before saving.
                MyPartyCode = DGV_pay("codep", DGV_pay.CurrentRow.Index).Value
                Await SaveBill()

            Else
                ' Zero entered on the "C2" row records the net amount as paid, with no change, and
                ' saves.
                If Val(txtRec.Text) = 0 AndAlso DGV_pay("ordno", DGV_pay.CurrentRow.Index).Value = "C2" Then

                    DGV_pay("pamount", DGV_pay.CurrentRow.Index).Value = Val(lblNetAmount.Text)
                    DGV_pay("retamo", DGV_pay.CurrentRow.Index).Value = 0
                    DGV_pay("netamo", DGV_pay.CurrentRow.Index).Value = Val(LblBillAmount.Text)
                    LblReturn.Text = Format(0, "0." & StrDup(stp_deci, "0"))
                    update_Cash()
                    PanelPayments.Enabled = False
                    PanelProgress.Visible = True
                    PanelProgress.BringToFront()
                    Refresh()
                    MyPartyCode = DGV_pay("codep", DGV_pay.CurrentRow.Index).Value
                    Await SaveBill()

                Else


                    ' Partial payment: the typed amount is stored as both paid and net. Focus
                    ' returns to the grid so another mode can cover the rest, and nothing is
                    ' saved.
                    DGV_pay("pamount", DGV_pay.CurrentRow.Index).Value = Val(txtRec.Text)
                    DGV_pay("retamo", DGV_pay.CurrentRow.Index).Value = 0
                    DGV_pay("netamo", DGV_pay.CurrentRow.Index).Value = Val(txtRec.Text)
                    Panel1.Enabled = False
                    DGV_pay.Enabled = True
                    DGV_pay.Focus()
                    update_Cash()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handles keys on the payment grid. Escape behaves like clicking the return-from-payment
    ''' picture.
    ''' </summary>
    Private Async Sub DGVpay_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_pay.KeyDown

        If e.KeyCode = Keys.Escape Then
            ReturnFromPayment_PictureBox_Click(ReturnFromPayment_PictureBox, New System.EventArgs)
            Exit Sub

        End If
        ' The "C2" row takes its amount from txtRec, so the grid is disabled and input moves to
        ' the text box.
        If e.KeyCode = Keys.Enter AndAlso DGV_pay("ordno", DGV_pay.CurrentRow.Index).Value = "C2" Then

            DGV_pay.Enabled = False
            Panel1.Enabled = True
            txtRec.Focus()
            e.Handled = True
            Exit Sub
        End If

        ' Any other row is paid the whole pending amount at once with no change.
        If e.KeyCode = Keys.Enter AndAlso DGV_pay("ordno", DGV_pay.CurrentRow.Index).Value <> "C2" Then

            DGV_pay("pamount", DGV_pay.CurrentRow.Index).Value = Val(LblPendingAmount.Text)
            DGV_pay("retamo", DGV_pay.CurrentRow.Index).Value = 0
            DGV_pay("netamo", DGV_pay.CurrentRow.Index).Value = Val(LblPendingAmount.Text)
            update_Cash()
            ' Saving happens only when there are item rows and a positive net amount. Otherwise
            ' only the row values and cash totals are updated.
            If MyDtDisDGV.Rows.Count > 0 AndAlso Val(lblNetAmount.Text) > 0 Then
                PanelPayments.Enabled = False
                PanelProgress.Visible = True
                PanelProgress.BringToFront()
                Refresh()
                MyPartyCode = DGV_pay("codep", DGV_pay.CurrentRow.Index).Value
                e.Handled = True

                Await SaveBill()

            End If
            ' Marking the key handled stops the grid's own Enter handling, such as moving to the
            ' next row, in both paths.
            e.Handled = True
            Exit Sub
        End If

    End Sub

End Class
