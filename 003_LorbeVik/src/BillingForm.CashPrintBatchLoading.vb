Imports System.ComponentModel

Partial Public Class BillingForm

    ''' <summary>
    ''' Copies the tendered pay modes from DGV_pay into myDtPayModes (the rows Update_mainbillfile
    ''' turns into pay modes), keeps the cash row's amount and change in myCashReceived and
    ''' MyCashReceivedReturn, and shows what is still to pay: the bill amount less every mode's net.
    ''' </summary>
    Private Sub update_Cash()
        Dim paid As Double = 0
        myDtPayModes.Rows.Clear()
        myCashReceived = 0
        MyCashReceivedReturn = 0
        For Each r As DataGridViewRow In DGV_pay.Rows
            Dim amount As Double = Val(r.Cells("pamount").Value & String.Empty)
            Dim netamo As Double = Val(r.Cells("netamo").Value & String.Empty)
            If amount > 0 Then
                Dim dr As DataRow = myDtPayModes.NewRow
                dr("codep") = r.Cells("codep").Value & String.Empty
                dr("ordno") = r.Cells("ordno").Value & String.Empty
                dr("amount") = amount
                dr("retamo") = Val(r.Cells("retamo").Value & String.Empty)
                dr("netamo") = netamo
                dr("mf1") = String.Empty
                dr("mf2") = String.Empty
                myDtPayModes.Rows.Add(dr)
                If (r.Cells("ordno").Value & String.Empty) = "C2" Then
                    myCashReceived = amount
                    MyCashReceivedReturn = Val(r.Cells("retamo").Value & String.Empty)
                End If
            End If
            paid += netamo
        Next
        LblPendingAmount.Text = Format(Val(LblBillAmount.Text) - paid, "0." & StrDup(stp_deci, "0"))
    End Sub

    ''' <summary>
    ''' Prints the bill just saved in its sale format (27), or, with task "wapp", sends the last
    ''' printed bill to the customer's WhatsApp. An online save leaves the server's print
    ''' commands in pd; otherwise the format is laid out from this bill's rows. D.M.P. formats go
    ''' raw to the printer.
    ''' </summary>
    Private Sub PrintTransaction(ByVal task As String)
        Try
            If task = "wapp" Then
                TxtBarcode.Text = String.Empty
                Dim mobile As String = IIf(CustomerMobile_Label.Text.Trim.Length > 0, CustomerMobile_Label.Text.Trim, myLastMobileForWhatsApp)
                Dim msg As String = GetWhatsAppCompanyInfo() & vbNewLine & "Bill No. " & MyTranNo & vbNewLine & "Date " & Format(MyBillDate, "dd-MM-yyyy") & vbNewLine & "Amount " & lblNetAmount.Text
                SendWhatsAppMessage(mobile, Uri.EscapeDataString(msg), String.Empty)
                Exit Sub
            End If
            myLastMobileForWhatsApp = CustomerMobile_Label.Text.Trim
            If MyPrintResponse IsNot Nothing AndAlso MyPrintResponse.Count > 0 Then
                pd.Print()
                MyPrintResponse = Nothing
                Exit Sub
            End If
            printDtMdis = MyDtMdis.Copy
            printDtBdis = MyDtDisDGV.Copy
            PrintingModule.PrintType = 27
            Dim doc As Printing.PrintDocument = format_LaserAll(PrintType, MyTranNo, MyVoucherNo, 1, False, "", "")
            If ftp_Dmp = "Y" Then
                print_DMPformat()
            ElseIf doc IsNot Nothing Then
                doc.Print()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the bills saved in this session (DtPrintMdis) in PrintPreviewForm, to view or print
    ''' one again. The billing form waits, disabled, until the preview closes.
    ''' </summary>
    Private Sub RePrintMethod()
        TxtBarcode.Text = String.Empty
        Me.Enabled = False
        PrintPreviewForm.FromForm = Me
        PrintPreviewForm.FromFormFocus = TxtBarcode
        PrintPreviewForm.Show()
        PrintPreviewForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Closing the POS: the stock of the items billed in this session (DtPrintDis) is updated,
    ''' the user's lock is released and the program ends.
    ''' </summary>
    Private Sub UpdateStockProcess()
        PanelProgress.Visible = True
        PanelProgress.BringToFront()
        Refresh()
        If DtPrintDis.Rows.Count > 0 Then
            Update_StockDis(DtPrintDis)
        End If
        MyLoginForm.CloseUser(currentuserId)
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Lists the batches of item itemcode (with stock, unless none has any) in DGVBatch; a batch
    ''' is picked there with Enter or a double click.
    ''' </summary>
    Private Sub LoadBatchList(ByVal itemcode As Double)
        DGVBatch.Rows.Clear()
        Dim rows() As DataRow = probatDt.Select("code=" & itemcode & " AND (balance+B_D-o_d)<>0", "")
        If rows.Length = 0 Then rows = probatDt.Select("code=" & itemcode, "")
        For Each row As DataRow In rows
            DGVBatch.Rows.Add()
            With DGVBatch.Rows(DGVBatch.Rows.Count - 1)
                .Cells("batchno").Value = row("batchno") & String.Empty
                .Cells("bsph").Value = row("sph") & String.Empty
                .Cells("bcyl").Value = row("cyl") & String.Empty
                .Cells("baxis").Value = row("axis") & String.Empty
                .Cells("mrp").Value = row("mrp") & String.Empty
                .Cells("BatchRate").Value = row("ratea") & String.Empty
                .Cells("id").Value = row("tempid")
            End With
        Next
        myItemFindCode = itemcode
        DGVBatch.Left = (Me.Width - DGVBatch.Width) / 2
        DGVBatch.Top = (Me.Height - DGVBatch.Height) / 2
        DGVBatch.Visible = True
        DGVBatch.BringToFront()
        DGVBatch.Focus()
    End Sub

    ''' <summary>
    ''' Adds the batch chosen in DGVBatch to the bill and returns to the barcode box.
    ''' </summary>
    Private Sub PickBatch()
        If DGVBatch.CurrentRow Is Nothing Then Exit Sub
        Dim batchId As Double = Val(DGVBatch.CurrentRow.Cells("id").Value & String.Empty)
        DGVBatch.Visible = False
        TxtBarcode.Text = String.Empty
        Sales_updatetemplist("", batchId, myItemFindCode)
        Bill_Calculations()
        UpdateDGV()
        Update_Netamounts()
        TxtBarcode.Focus()
    End Sub

    Private Sub DGVBatch_DoubleClick(sender As Object, e As EventArgs) Handles DGVBatch.DoubleClick
        PickBatch()
    End Sub

    Private Sub DGVBatch_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVBatch.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            PickBatch()
        ElseIf e.KeyCode = Keys.Escape Then
            DGVBatch.Visible = False
            TxtBarcode.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Saves a bill built by the old path: header, lines, vouchers and pay modes in one
    ''' transaction.
    ''' </summary>
    Private Function UPDATE_BOOKS(ByVal mdis As MdisTransactionClass, ByVal disList As List(Of DisTransactionClass), ByVal vouchers As List(Of AccountVoucherClass), ByVal payModes As List(Of PayModesClass)) As Boolean
        Return Transactionfunctions.InsertTransactionMdis("new", mdis, disList, vouchers, payModes)
    End Function

    ''' <summary>
    ''' Writes the account vouchers of a saved bill (from.Mdis) to the vouchers table.
    ''' </summary>
    Private Function insertIntoVoucherEntry(ByVal from As DisTransactionClass) As Boolean
        Return Transactionfunctions.InsertAccountVouchers(from.Mdis)
    End Function

    ''' <summary>
    ''' PbRefresh (F5) reloads every table in the background, then shows the item tiles again.
    ''' </summary>
    Private Sub BgwLoadData_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        LoadData()
    End Sub

    Private Sub BgwLoadData_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        PanelProgress.Visible = False
        TxtBarcode.Enabled = True
        Load_Items()
        TxtBarcode.Focus()
    End Sub

    ''' <summary>
    ''' Fills the three button columns of DGVButton with the item groups (sgcode GROUP), three to a
    ''' row, the code of each in the hidden id column beside it.
    ''' </summary>
    Private Sub DGVButtons_Load_Groups()
        Dim list As New List(Of KeyValuePair(Of String, String))
        For Each dr As DataRow In dtSupportAll.Select("sgcode='GROUP'", "sname")
            list.Add(New KeyValuePair(Of String, String)(dr("code") & String.Empty, dr("sname") & String.Empty))
        Next
        DGVButtons_Fill(list)
    End Sub

    ''' <summary>
    ''' Fills DGVButton with the items of group myGroupCode.
    ''' </summary>
    Private Sub DGVButtons_Load_Items()
        Dim list As New List(Of KeyValuePair(Of String, String))
        For Each dr As DataRow In itemDt.Select("gcode='" & Replace(myGroupCode & String.Empty, "'", "''") & "'", "billname")
            list.Add(New KeyValuePair(Of String, String)(dr("code") & String.Empty, dr("billname") & String.Empty))
        Next
        DGVButtons_Fill(list)
    End Sub

    Private Sub DGVButtons_Fill(ByVal list As List(Of KeyValuePair(Of String, String)))
        DGVButton.Rows.Clear()
        For i As Integer = 0 To list.Count - 1 Step 3
            DGVButton.Rows.Add()
            With DGVButton.Rows(DGVButton.Rows.Count - 1)
                For c As Integer = 0 To 2
                    If i + c < list.Count Then
                        .Cells("col" & (c + 1)).Value = list(i + c).Value
                        .Cells("id" & (c + 1)).Value = list(i + c).Key
                    End If
                Next
            End With
        Next
        DGVButton.Visible = True
        DGVButton.BringToFront()
    End Sub

    ''' <summary>
    ''' Enter adds the found item to the bill, as Enter in the barcode box adds the first match;
    ''' Escape returns to the barcode box.
    ''' </summary>
    Private Sub DGVFind_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVFind.KeyDown
        If e.KeyCode = Keys.Enter AndAlso DGVFind.CurrentRow IsNot Nothing Then
            e.Handled = True
            myItemFindCode = DGVFind.CurrentRow.Cells("code").Value
            Sales_updatetemplist("", 0, myItemFindCode)
            If stp_askbatch = "N" Then
                If GetWeldaLio_ItemWiseDiscount(0) = False Then
                    Bill_Calculations()
                    UpdateDGV()
                    Update_Netamounts()
                End If
            Else
                Bill_Calculations()
                UpdateDGV()
                Update_Netamounts()
            End If
            TxtBarcode.Text = String.Empty
            DGVFind.Visible = False
            TxtBarcode.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            DGVFind.Visible = False
            TxtBarcode.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Moving to a pay mode brings the amount still to pay up to date; choosing the cash mode puts
    ''' it in the received box.
    ''' </summary>
    Private Sub DGV_pay_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_pay.SelectionChanged
        If DGV_pay.CurrentRow Is Nothing Then Exit Sub
        update_Cash()
        If (DGV_pay.CurrentRow.Cells("ordno").Value & String.Empty) = "C2" Then
            txtRec.Text = Format(Val(LblPendingAmount.Text), "0." & StrDup(stp_deci, "0"))
        End If
    End Sub

    ''' <summary>
    ''' A new bill amount (the payment panel opening) sets the amount still to pay.
    ''' </summary>
    Private Sub LblBillAmount_TextChanged(sender As Object, e As EventArgs) Handles LblBillAmount.TextChanged
        update_Cash()
    End Sub

    ''' <summary>
    ''' A negative amount (short payment, change owed) shows in red, others in the designer's blue.
    ''' </summary>
    Private Sub PaymentAmount_TextChanged(sender As Object, e As EventArgs) Handles LblPendingAmount.TextChanged, LblReturn.TextChanged
        sender.ForeColor = IIf(Val(sender.Text) < 0, Color.Red, Color.Blue)
    End Sub

    Private Sub LblSupport_Click(sender As Object, e As EventArgs) Handles LblSupport.Click
        Me.Enabled = False
        Try
            TeamViewerQS()
        Catch ex As Exception
            MsgBox("Please Disable your Antivirus for some time or add Waves forlder to your antivirus settings.")
        End Try
        Me.Enabled = True
    End Sub

    Private Sub PbSetting_Click(sender As Object, e As EventArgs) Handles PbSetting.Click
        Me.Enabled = False
        Dim sf As New SettingForm
        sf.MeCallFrom = Me
        sf.Show()
        sf.BringToFront()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        LblDate.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
    End Sub

    ''' <summary>
    ''' Enter takes the customer's mobile number for the bill and goes on to payment; Escape
    ''' closes the box without a number.
    ''' </summary>
    Private Sub TxtCustMobileNo_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtCustMobileNo.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            CustomerMobile_Label.Text = Trim(TxtCustMobileNo.Text)
            PanelMobileNo.Visible = False
            SaveBill_PictureBox_Click(SaveBill_PictureBox, New System.EventArgs())
        ElseIf e.KeyCode = Keys.Escape Then
            TxtCustMobileNo.Text = String.Empty
            PanelMobileNo.Visible = False
            TxtBarcode.Focus()
        End If
    End Sub

    Private Sub txtRec_Enter(sender As Object, e As EventArgs) Handles txtRec.Enter
        txtRec.BackColor = Color.LightYellow
        txtRec.SelectAll()
    End Sub

    Private Sub txtRec_Leave(sender As Object, e As EventArgs) Handles txtRec.Leave
        txtRec.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' The change due: received less the bill amount, to stp_deci decimals.
    ''' </summary>
    Private Sub txtRec_TextChanged(sender As Object, e As EventArgs) Handles txtRec.TextChanged
        LblReturn.Text = Format(Val(txtRec.Text) - Val(LblBillAmount.Text), "0." & StrDup(stp_deci, "0"))
    End Sub
End Class
